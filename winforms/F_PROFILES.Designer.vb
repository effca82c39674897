<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_PROFILES
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.P_RETURN = New System.Windows.Forms.Panel()
        Me.B_RETURN = New System.Windows.Forms.Button()
        Me.L_PROFILE = New System.Windows.Forms.Label()
        Me.B_MP4_DAN = New System.Windows.Forms.Button()
        Me.B_MP4_CODEC = New System.Windows.Forms.Button()
        Me.B_MP4_BPS = New System.Windows.Forms.Button()
        Me.L_MP4 = New System.Windows.Forms.Label()
        Me.L_MKV = New System.Windows.Forms.Label()
        Me.B_MKV_BPS = New System.Windows.Forms.Button()
        Me.B_MKV_CODEC = New System.Windows.Forms.Button()
        Me.B_MKV_DAN = New System.Windows.Forms.Button()
        Me.L_MKV_2 = New System.Windows.Forms.Label()
        Me.L_MKV_3 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.L_MKV_1 = New System.Windows.Forms.Label()
        Me.B_MP4_CODEC_2 = New System.Windows.Forms.Button()
        Me.B_MP4_BPS_2 = New System.Windows.Forms.Button()
        Me.B_MP4_DAN_2 = New System.Windows.Forms.Button()
        Me.P_SECONDARY = New System.Windows.Forms.Panel()
        Me.L_SECONDARY = New System.Windows.Forms.Label()
        Me.B_MKV_CODEC_2 = New System.Windows.Forms.Button()
        Me.B_MKV_BPS_2 = New System.Windows.Forms.Button()
        Me.B_MKV_DAN_2 = New System.Windows.Forms.Button()
        Me.P_PRIMARY = New System.Windows.Forms.Panel()
        Me.L_PRIMARY = New System.Windows.Forms.Label()
        Me.L_MP4_1 = New System.Windows.Forms.Label()
        Me.L_MP4_2 = New System.Windows.Forms.Label()
        Me.L_MP4_3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.P_PROFILE = New System.Windows.Forms.PictureBox()
        Me.P_CURRENT = New System.Windows.Forms.Panel()
        Me.L_CURRENT = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.P_RETURN.SuspendLayout()
        Me.P_SECONDARY.SuspendLayout()
        Me.P_PRIMARY.SuspendLayout()
        CType(Me.P_PROFILE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.P_CURRENT.SuspendLayout()
        Me.SuspendLayout()
        '
        'P_RETURN
        '
        Me.P_RETURN.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.P_RETURN.Controls.Add(Me.B_RETURN)
        Me.P_RETURN.Location = New System.Drawing.Point(438, 0)
        Me.P_RETURN.Name = "P_RETURN"
        Me.P_RETURN.Size = New System.Drawing.Size(70, 28)
        Me.P_RETURN.TabIndex = 0
        Me.P_RETURN.Visible = False
        '
        'B_RETURN
        '
        Me.B_RETURN.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_RETURN.Cursor = System.Windows.Forms.Cursors.Hand
        Me.B_RETURN.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.B_RETURN.FlatAppearance.BorderSize = 0
        Me.B_RETURN.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_RETURN.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.B_RETURN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_RETURN.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.B_RETURN.ForeColor = System.Drawing.Color.DarkGray
        Me.B_RETURN.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.B_RETURN.Location = New System.Drawing.Point(0, 0)
        Me.B_RETURN.Name = "B_RETURN"
        Me.B_RETURN.Size = New System.Drawing.Size(70, 25)
        Me.B_RETURN.TabIndex = 0
        Me.B_RETURN.TabStop = False
        Me.B_RETURN.Text = "RETURN"
        Me.B_RETURN.UseVisualStyleBackColor = False
        '
        'L_PROFILE
        '
        Me.L_PROFILE.AutoSize = True
        Me.L_PROFILE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_PROFILE.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_PROFILE.ForeColor = System.Drawing.Color.SteelBlue
        Me.L_PROFILE.Location = New System.Drawing.Point(3, 3)
        Me.L_PROFILE.Name = "L_PROFILE"
        Me.L_PROFILE.Size = New System.Drawing.Size(111, 15)
        Me.L_PROFILE.TabIndex = 0
        Me.L_PROFILE.Text = "PROFILE MANAGER"
        '
        'B_MP4_DAN
        '
        Me.B_MP4_DAN.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_MP4_DAN.FlatAppearance.BorderSize = 0
        Me.B_MP4_DAN.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_MP4_DAN.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.B_MP4_DAN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_MP4_DAN.Font = New System.Drawing.Font("Calibri", 9.75!)
        Me.B_MP4_DAN.ForeColor = System.Drawing.Color.DarkGray
        Me.B_MP4_DAN.Location = New System.Drawing.Point(388, 145)
        Me.B_MP4_DAN.Name = "B_MP4_DAN"
        Me.B_MP4_DAN.Size = New System.Drawing.Size(120, 23)
        Me.B_MP4_DAN.TabIndex = 0
        Me.B_MP4_DAN.TabStop = False
        Me.B_MP4_DAN.Text = "ENABLED"
        Me.B_MP4_DAN.UseVisualStyleBackColor = False
        '
        'B_MP4_CODEC
        '
        Me.B_MP4_CODEC.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_MP4_CODEC.FlatAppearance.BorderSize = 0
        Me.B_MP4_CODEC.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_MP4_CODEC.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.B_MP4_CODEC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_MP4_CODEC.Font = New System.Drawing.Font("Calibri", 9.75!)
        Me.B_MP4_CODEC.ForeColor = System.Drawing.Color.DarkGray
        Me.B_MP4_CODEC.Location = New System.Drawing.Point(134, 145)
        Me.B_MP4_CODEC.Name = "B_MP4_CODEC"
        Me.B_MP4_CODEC.Size = New System.Drawing.Size(120, 23)
        Me.B_MP4_CODEC.TabIndex = 0
        Me.B_MP4_CODEC.TabStop = False
        Me.B_MP4_CODEC.Text = "AAC"
        Me.B_MP4_CODEC.UseVisualStyleBackColor = False
        '
        'B_MP4_BPS
        '
        Me.B_MP4_BPS.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_MP4_BPS.FlatAppearance.BorderSize = 0
        Me.B_MP4_BPS.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_MP4_BPS.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.B_MP4_BPS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_MP4_BPS.Font = New System.Drawing.Font("Calibri", 9.75!)
        Me.B_MP4_BPS.ForeColor = System.Drawing.Color.DarkGray
        Me.B_MP4_BPS.Location = New System.Drawing.Point(261, 145)
        Me.B_MP4_BPS.Name = "B_MP4_BPS"
        Me.B_MP4_BPS.Size = New System.Drawing.Size(120, 23)
        Me.B_MP4_BPS.TabIndex = 0
        Me.B_MP4_BPS.TabStop = False
        Me.B_MP4_BPS.Text = "128K"
        Me.B_MP4_BPS.UseVisualStyleBackColor = False
        '
        'L_MP4
        '
        Me.L_MP4.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer))
        Me.L_MP4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_MP4.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_MP4.ForeColor = System.Drawing.Color.SteelBlue
        Me.L_MP4.Location = New System.Drawing.Point(0, 125)
        Me.L_MP4.Name = "L_MP4"
        Me.L_MP4.Size = New System.Drawing.Size(555, 13)
        Me.L_MP4.TabIndex = 0
        Me.L_MP4.Text = "  MP4"
        '
        'L_MKV
        '
        Me.L_MKV.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer))
        Me.L_MKV.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_MKV.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_MKV.ForeColor = System.Drawing.Color.SteelBlue
        Me.L_MKV.Location = New System.Drawing.Point(0, 45)
        Me.L_MKV.Name = "L_MKV"
        Me.L_MKV.Size = New System.Drawing.Size(555, 13)
        Me.L_MKV.TabIndex = 0
        Me.L_MKV.Text = "  MKV"
        '
        'B_MKV_BPS
        '
        Me.B_MKV_BPS.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_MKV_BPS.FlatAppearance.BorderSize = 0
        Me.B_MKV_BPS.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_MKV_BPS.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.B_MKV_BPS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_MKV_BPS.Font = New System.Drawing.Font("Calibri", 9.75!)
        Me.B_MKV_BPS.ForeColor = System.Drawing.Color.DarkGray
        Me.B_MKV_BPS.Location = New System.Drawing.Point(261, 65)
        Me.B_MKV_BPS.Name = "B_MKV_BPS"
        Me.B_MKV_BPS.Size = New System.Drawing.Size(120, 23)
        Me.B_MKV_BPS.TabIndex = 0
        Me.B_MKV_BPS.TabStop = False
        Me.B_MKV_BPS.Text = "128K"
        Me.B_MKV_BPS.UseVisualStyleBackColor = False
        '
        'B_MKV_CODEC
        '
        Me.B_MKV_CODEC.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_MKV_CODEC.FlatAppearance.BorderSize = 0
        Me.B_MKV_CODEC.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_MKV_CODEC.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.B_MKV_CODEC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_MKV_CODEC.Font = New System.Drawing.Font("Calibri", 9.75!)
        Me.B_MKV_CODEC.ForeColor = System.Drawing.Color.DarkGray
        Me.B_MKV_CODEC.Location = New System.Drawing.Point(134, 65)
        Me.B_MKV_CODEC.Name = "B_MKV_CODEC"
        Me.B_MKV_CODEC.Size = New System.Drawing.Size(120, 23)
        Me.B_MKV_CODEC.TabIndex = 0
        Me.B_MKV_CODEC.TabStop = False
        Me.B_MKV_CODEC.Text = "AAC"
        Me.B_MKV_CODEC.UseVisualStyleBackColor = False
        '
        'B_MKV_DAN
        '
        Me.B_MKV_DAN.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_MKV_DAN.FlatAppearance.BorderSize = 0
        Me.B_MKV_DAN.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_MKV_DAN.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.B_MKV_DAN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_MKV_DAN.Font = New System.Drawing.Font("Calibri", 9.75!)
        Me.B_MKV_DAN.ForeColor = System.Drawing.Color.DarkGray
        Me.B_MKV_DAN.Location = New System.Drawing.Point(388, 65)
        Me.B_MKV_DAN.Name = "B_MKV_DAN"
        Me.B_MKV_DAN.Size = New System.Drawing.Size(120, 23)
        Me.B_MKV_DAN.TabIndex = 0
        Me.B_MKV_DAN.TabStop = False
        Me.B_MKV_DAN.Text = "ENABLED"
        Me.B_MKV_DAN.UseVisualStyleBackColor = False
        '
        'L_MKV_2
        '
        Me.L_MKV_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer))
        Me.L_MKV_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_MKV_2.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_MKV_2.ForeColor = System.Drawing.Color.SteelBlue
        Me.L_MKV_2.Location = New System.Drawing.Point(261, 45)
        Me.L_MKV_2.Name = "L_MKV_2"
        Me.L_MKV_2.Size = New System.Drawing.Size(120, 12)
        Me.L_MKV_2.TabIndex = 0
        Me.L_MKV_2.Text = "BITRATE (BPS)"
        Me.L_MKV_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'L_MKV_3
        '
        Me.L_MKV_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer))
        Me.L_MKV_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_MKV_3.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_MKV_3.ForeColor = System.Drawing.Color.SteelBlue
        Me.L_MKV_3.Location = New System.Drawing.Point(388, 45)
        Me.L_MKV_3.Name = "L_MKV_3"
        Me.L_MKV_3.Size = New System.Drawing.Size(120, 12)
        Me.L_MKV_3.TabIndex = 0
        Me.L_MKV_3.Text = "D . A . N"
        Me.L_MKV_3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label29.Font = New System.Drawing.Font("Calibri", 8.25!)
        Me.Label29.ForeColor = System.Drawing.Color.MediumSeaGreen
        Me.Label29.Location = New System.Drawing.Point(4, 275)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(416, 13)
        Me.Label29.TabIndex = 0
        Me.Label29.Text = "SECONDARY  AUDIO  ARE  TRACKS  NOT  SELECTED  (ENABLED)  BY  DEFAULT  (SETTINGS  M" &
    "ENU)"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label30.Font = New System.Drawing.Font("Calibri", 8.25!)
        Me.Label30.ForeColor = System.Drawing.Color.MediumSeaGreen
        Me.Label30.Location = New System.Drawing.Point(4, 290)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(447, 13)
        Me.Label30.TabIndex = 0
        Me.Label30.Text = "YOU  CAN  ALSO  CHANGE  THE  OUTPUT  AUDIO  OPTIONS  INDIVIDUALLY  FROM  THE  TRA" &
    "CKS  PANEL"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'L_MKV_1
        '
        Me.L_MKV_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer))
        Me.L_MKV_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_MKV_1.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_MKV_1.ForeColor = System.Drawing.Color.SteelBlue
        Me.L_MKV_1.Location = New System.Drawing.Point(134, 45)
        Me.L_MKV_1.Name = "L_MKV_1"
        Me.L_MKV_1.Size = New System.Drawing.Size(120, 12)
        Me.L_MKV_1.TabIndex = 0
        Me.L_MKV_1.Text = "CODEC"
        Me.L_MKV_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'B_MP4_CODEC_2
        '
        Me.B_MP4_CODEC_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_MP4_CODEC_2.FlatAppearance.BorderSize = 0
        Me.B_MP4_CODEC_2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_MP4_CODEC_2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.B_MP4_CODEC_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_MP4_CODEC_2.Font = New System.Drawing.Font("Calibri", 9.75!)
        Me.B_MP4_CODEC_2.ForeColor = System.Drawing.Color.DarkGray
        Me.B_MP4_CODEC_2.Location = New System.Drawing.Point(134, 175)
        Me.B_MP4_CODEC_2.Name = "B_MP4_CODEC_2"
        Me.B_MP4_CODEC_2.Size = New System.Drawing.Size(120, 23)
        Me.B_MP4_CODEC_2.TabIndex = 0
        Me.B_MP4_CODEC_2.TabStop = False
        Me.B_MP4_CODEC_2.Text = "AAC"
        Me.B_MP4_CODEC_2.UseVisualStyleBackColor = False
        '
        'B_MP4_BPS_2
        '
        Me.B_MP4_BPS_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_MP4_BPS_2.FlatAppearance.BorderSize = 0
        Me.B_MP4_BPS_2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_MP4_BPS_2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.B_MP4_BPS_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_MP4_BPS_2.Font = New System.Drawing.Font("Calibri", 9.75!)
        Me.B_MP4_BPS_2.ForeColor = System.Drawing.Color.DarkGray
        Me.B_MP4_BPS_2.Location = New System.Drawing.Point(261, 175)
        Me.B_MP4_BPS_2.Name = "B_MP4_BPS_2"
        Me.B_MP4_BPS_2.Size = New System.Drawing.Size(120, 23)
        Me.B_MP4_BPS_2.TabIndex = 0
        Me.B_MP4_BPS_2.TabStop = False
        Me.B_MP4_BPS_2.Text = "128K"
        Me.B_MP4_BPS_2.UseVisualStyleBackColor = False
        '
        'B_MP4_DAN_2
        '
        Me.B_MP4_DAN_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_MP4_DAN_2.FlatAppearance.BorderSize = 0
        Me.B_MP4_DAN_2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_MP4_DAN_2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.B_MP4_DAN_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_MP4_DAN_2.Font = New System.Drawing.Font("Calibri", 9.75!)
        Me.B_MP4_DAN_2.ForeColor = System.Drawing.Color.DarkGray
        Me.B_MP4_DAN_2.Location = New System.Drawing.Point(388, 175)
        Me.B_MP4_DAN_2.Name = "B_MP4_DAN_2"
        Me.B_MP4_DAN_2.Size = New System.Drawing.Size(120, 23)
        Me.B_MP4_DAN_2.TabIndex = 0
        Me.B_MP4_DAN_2.TabStop = False
        Me.B_MP4_DAN_2.Text = "ENABLED"
        Me.B_MP4_DAN_2.UseVisualStyleBackColor = False
        '
        'P_SECONDARY
        '
        Me.P_SECONDARY.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.P_SECONDARY.Controls.Add(Me.L_SECONDARY)
        Me.P_SECONDARY.Location = New System.Drawing.Point(0, 175)
        Me.P_SECONDARY.Name = "P_SECONDARY"
        Me.P_SECONDARY.Size = New System.Drawing.Size(127, 13)
        Me.P_SECONDARY.TabIndex = 0
        Me.P_SECONDARY.Visible = False
        '
        'L_SECONDARY
        '
        Me.L_SECONDARY.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer))
        Me.L_SECONDARY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_SECONDARY.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_SECONDARY.ForeColor = System.Drawing.Color.SteelBlue
        Me.L_SECONDARY.Location = New System.Drawing.Point(0, 0)
        Me.L_SECONDARY.Name = "L_SECONDARY"
        Me.L_SECONDARY.Size = New System.Drawing.Size(125, 13)
        Me.L_SECONDARY.TabIndex = 0
        Me.L_SECONDARY.Text = "  SECONDARY"
        '
        'B_MKV_CODEC_2
        '
        Me.B_MKV_CODEC_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_MKV_CODEC_2.FlatAppearance.BorderSize = 0
        Me.B_MKV_CODEC_2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_MKV_CODEC_2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.B_MKV_CODEC_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_MKV_CODEC_2.Font = New System.Drawing.Font("Calibri", 9.75!)
        Me.B_MKV_CODEC_2.ForeColor = System.Drawing.Color.DarkGray
        Me.B_MKV_CODEC_2.Location = New System.Drawing.Point(134, 95)
        Me.B_MKV_CODEC_2.Name = "B_MKV_CODEC_2"
        Me.B_MKV_CODEC_2.Size = New System.Drawing.Size(120, 23)
        Me.B_MKV_CODEC_2.TabIndex = 0
        Me.B_MKV_CODEC_2.TabStop = False
        Me.B_MKV_CODEC_2.Text = "AAC"
        Me.B_MKV_CODEC_2.UseVisualStyleBackColor = False
        '
        'B_MKV_BPS_2
        '
        Me.B_MKV_BPS_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_MKV_BPS_2.FlatAppearance.BorderSize = 0
        Me.B_MKV_BPS_2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_MKV_BPS_2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.B_MKV_BPS_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_MKV_BPS_2.Font = New System.Drawing.Font("Calibri", 9.75!)
        Me.B_MKV_BPS_2.ForeColor = System.Drawing.Color.DarkGray
        Me.B_MKV_BPS_2.Location = New System.Drawing.Point(261, 95)
        Me.B_MKV_BPS_2.Name = "B_MKV_BPS_2"
        Me.B_MKV_BPS_2.Size = New System.Drawing.Size(120, 23)
        Me.B_MKV_BPS_2.TabIndex = 0
        Me.B_MKV_BPS_2.TabStop = False
        Me.B_MKV_BPS_2.Text = "128K"
        Me.B_MKV_BPS_2.UseVisualStyleBackColor = False
        '
        'B_MKV_DAN_2
        '
        Me.B_MKV_DAN_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_MKV_DAN_2.FlatAppearance.BorderSize = 0
        Me.B_MKV_DAN_2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_MKV_DAN_2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.B_MKV_DAN_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_MKV_DAN_2.Font = New System.Drawing.Font("Calibri", 9.75!)
        Me.B_MKV_DAN_2.ForeColor = System.Drawing.Color.DarkGray
        Me.B_MKV_DAN_2.Location = New System.Drawing.Point(388, 95)
        Me.B_MKV_DAN_2.Name = "B_MKV_DAN_2"
        Me.B_MKV_DAN_2.Size = New System.Drawing.Size(120, 23)
        Me.B_MKV_DAN_2.TabIndex = 0
        Me.B_MKV_DAN_2.TabStop = False
        Me.B_MKV_DAN_2.Text = "ENABLED"
        Me.B_MKV_DAN_2.UseVisualStyleBackColor = False
        '
        'P_PRIMARY
        '
        Me.P_PRIMARY.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.P_PRIMARY.Controls.Add(Me.L_PRIMARY)
        Me.P_PRIMARY.Location = New System.Drawing.Point(0, 95)
        Me.P_PRIMARY.Name = "P_PRIMARY"
        Me.P_PRIMARY.Size = New System.Drawing.Size(127, 13)
        Me.P_PRIMARY.TabIndex = 0
        Me.P_PRIMARY.Visible = False
        '
        'L_PRIMARY
        '
        Me.L_PRIMARY.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer))
        Me.L_PRIMARY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_PRIMARY.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_PRIMARY.ForeColor = System.Drawing.Color.SteelBlue
        Me.L_PRIMARY.Location = New System.Drawing.Point(0, 0)
        Me.L_PRIMARY.Name = "L_PRIMARY"
        Me.L_PRIMARY.Size = New System.Drawing.Size(125, 13)
        Me.L_PRIMARY.TabIndex = 0
        Me.L_PRIMARY.Text = "  PRIMARY"
        '
        'L_MP4_1
        '
        Me.L_MP4_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer))
        Me.L_MP4_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_MP4_1.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_MP4_1.ForeColor = System.Drawing.Color.SteelBlue
        Me.L_MP4_1.Location = New System.Drawing.Point(134, 125)
        Me.L_MP4_1.Name = "L_MP4_1"
        Me.L_MP4_1.Size = New System.Drawing.Size(120, 13)
        Me.L_MP4_1.TabIndex = 0
        Me.L_MP4_1.Text = "CODEC"
        Me.L_MP4_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'L_MP4_2
        '
        Me.L_MP4_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer))
        Me.L_MP4_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_MP4_2.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_MP4_2.ForeColor = System.Drawing.Color.SteelBlue
        Me.L_MP4_2.Location = New System.Drawing.Point(261, 125)
        Me.L_MP4_2.Name = "L_MP4_2"
        Me.L_MP4_2.Size = New System.Drawing.Size(120, 13)
        Me.L_MP4_2.TabIndex = 0
        Me.L_MP4_2.Text = "BITRATE (BPS)"
        Me.L_MP4_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'L_MP4_3
        '
        Me.L_MP4_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer))
        Me.L_MP4_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_MP4_3.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_MP4_3.ForeColor = System.Drawing.Color.SteelBlue
        Me.L_MP4_3.Location = New System.Drawing.Point(388, 125)
        Me.L_MP4_3.Name = "L_MP4_3"
        Me.L_MP4_3.Size = New System.Drawing.Size(120, 13)
        Me.L_MP4_3.TabIndex = 0
        Me.L_MP4_3.Text = "D . A . N"
        Me.L_MP4_3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Calibri", 8.25!)
        Me.Label1.ForeColor = System.Drawing.Color.MediumSeaGreen
        Me.Label1.Location = New System.Drawing.Point(4, 260)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(432, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "PRIMARY  AUDIO  REFERS  TO  THE  TRACKS  SELECTED  (ENABLED)  BY  DEFAULT  (SETT" &
    "INGS  MENU)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'P_PROFILE
        '
        Me.P_PROFILE.Image = My.Resources.Resources.b_profile_mp4_1
        Me.P_PROFILE.Location = New System.Drawing.Point(460, 201)
        Me.P_PROFILE.Name = "P_PROFILE"
        Me.P_PROFILE.Size = New System.Drawing.Size(52, 39)
        Me.P_PROFILE.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.P_PROFILE.TabIndex = 15
        Me.P_PROFILE.TabStop = False
        '
        'P_CURRENT
        '
        Me.P_CURRENT.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.P_CURRENT.Controls.Add(Me.L_CURRENT)
        Me.P_CURRENT.Location = New System.Drawing.Point(417, 240)
        Me.P_CURRENT.Name = "P_CURRENT"
        Me.P_CURRENT.Size = New System.Drawing.Size(138, 13)
        Me.P_CURRENT.TabIndex = 0
        Me.P_CURRENT.Visible = False
        '
        'L_CURRENT
        '
        Me.L_CURRENT.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer))
        Me.L_CURRENT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_CURRENT.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_CURRENT.ForeColor = System.Drawing.Color.SteelBlue
        Me.L_CURRENT.Location = New System.Drawing.Point(2, 0)
        Me.L_CURRENT.Name = "L_CURRENT"
        Me.L_CURRENT.Size = New System.Drawing.Size(136, 13)
        Me.L_CURRENT.TabIndex = 0
        Me.L_CURRENT.Text = "  CURRENT  PROFILE"
        '
        'Label4
        '
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label4.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.MediumSeaGreen
        Me.Label4.Location = New System.Drawing.Point(131, 203)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(335, 39)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "THE GLOBALLY SET PROFILE IN USE IS SET AS FOLLOWS - CLICK TO CHANGE" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ALL NEWLY LOADED FI" &
    "LES WILL HAVE THESE SETTINGS FOR THEIR OUTPUT" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "PREVIOUSLY QUEUED JOBS" &
    " ARE NOT CHANGED"
        '
        'F_PROFILES
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(555, 308)
        Me.ControlBox = False
        Me.Controls.Add(Me.P_PROFILE)
        Me.Controls.Add(Me.P_CURRENT)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.L_MP4_3)
        Me.Controls.Add(Me.L_MP4_2)
        Me.Controls.Add(Me.L_MP4_1)
        Me.Controls.Add(Me.P_PRIMARY)
        Me.Controls.Add(Me.B_MKV_DAN_2)
        Me.Controls.Add(Me.B_MKV_BPS_2)
        Me.Controls.Add(Me.B_MKV_CODEC_2)
        Me.Controls.Add(Me.P_SECONDARY)
        Me.Controls.Add(Me.B_MP4_DAN_2)
        Me.Controls.Add(Me.B_MP4_BPS_2)
        Me.Controls.Add(Me.B_MP4_CODEC_2)
        Me.Controls.Add(Me.L_MKV_1)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.L_MKV_3)
        Me.Controls.Add(Me.L_MKV_2)
        Me.Controls.Add(Me.B_MKV_DAN)
        Me.Controls.Add(Me.B_MKV_CODEC)
        Me.Controls.Add(Me.B_MKV_BPS)
        Me.Controls.Add(Me.L_MKV)
        Me.Controls.Add(Me.L_MP4)
        Me.Controls.Add(Me.B_MP4_BPS)
        Me.Controls.Add(Me.B_MP4_DAN)
        Me.Controls.Add(Me.B_MP4_CODEC)
        Me.Controls.Add(Me.L_PROFILE)
        Me.Controls.Add(Me.P_RETURN)
        Me.Controls.Add(Me.Label4)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "F_PROFILES"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.P_RETURN.ResumeLayout(False)
        Me.P_SECONDARY.ResumeLayout(False)
        Me.P_PRIMARY.ResumeLayout(False)
        CType(Me.P_PROFILE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.P_CURRENT.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents P_RETURN As Panel
    Friend WithEvents B_RETURN As Button
    Friend WithEvents L_PROFILE As Label
    Friend WithEvents B_MP4_DAN As Button
    Friend WithEvents B_MP4_CODEC As Button
    Friend WithEvents B_MP4_BPS As Button
    Friend WithEvents L_MP4 As Label
    Friend WithEvents L_MKV As Label
    Friend WithEvents B_MKV_BPS As Button
    Friend WithEvents B_MKV_CODEC As Button
    Friend WithEvents B_MKV_DAN As Button
    Friend WithEvents L_MKV_2 As Label
    Friend WithEvents L_MKV_3 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents L_MKV_1 As Label
    Friend WithEvents B_MP4_CODEC_2 As Button
    Friend WithEvents B_MP4_BPS_2 As Button
    Friend WithEvents B_MP4_DAN_2 As Button
    Friend WithEvents P_SECONDARY As Panel
    Friend WithEvents L_SECONDARY As Label
    Friend WithEvents B_MKV_CODEC_2 As Button
    Friend WithEvents B_MKV_BPS_2 As Button
    Friend WithEvents B_MKV_DAN_2 As Button
    Friend WithEvents P_PRIMARY As Panel
    Friend WithEvents L_PRIMARY As Label
    Friend WithEvents L_MP4_1 As Label
    Friend WithEvents L_MP4_2 As Label
    Friend WithEvents L_MP4_3 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents P_PROFILE As PictureBox
    Friend WithEvents P_CURRENT As Panel
    Friend WithEvents L_CURRENT As Label
    Friend WithEvents Label4 As Label
End Class
