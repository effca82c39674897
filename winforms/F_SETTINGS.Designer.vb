<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_SETTINGS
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
        Me.L_SETTINGS = New System.Windows.Forms.Label()
        Me.PB_FF = New System.Windows.Forms.PictureBox()
        Me.LL_BOX4 = New System.Windows.Forms.LinkLabel()
        Me.T_LOG = New System.Windows.Forms.TextBox()
        Me.LL_FFMPEG = New System.Windows.Forms.LinkLabel()
        Me.LL_DAN = New System.Windows.Forms.LinkLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.B_THREADS = New System.Windows.Forms.Button()
        Me.L_THREADS = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.B_A_MODE = New System.Windows.Forms.Button()
        Me.CB_A_CODE = New System.Windows.Forms.ComboBox()
        Me.B_A_LANGUAGE = New System.Windows.Forms.Button()
        Me.L_AUDIO = New System.Windows.Forms.Label()
        Me.L_SUBTITLE = New System.Windows.Forms.Label()
        Me.B_S_MODE = New System.Windows.Forms.Button()
        Me.B_S_LANGUAGE = New System.Windows.Forms.Button()
        Me.CB_S_CODE = New System.Windows.Forms.ComboBox()
        Me.PB_BC = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PIC_SIG = New System.Windows.Forms.PictureBox()
        Me.P_RETURN.SuspendLayout()
        CType(Me.PB_FF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_BC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_SIG, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.B_RETURN.Font = New System.Drawing.Font("Calibri", 9.75!)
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
        'L_SETTINGS
        '
        Me.L_SETTINGS.AutoSize = True
        Me.L_SETTINGS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_SETTINGS.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_SETTINGS.ForeColor = System.Drawing.Color.SteelBlue
        Me.L_SETTINGS.Location = New System.Drawing.Point(3, 3)
        Me.L_SETTINGS.Name = "L_SETTINGS"
        Me.L_SETTINGS.Size = New System.Drawing.Size(117, 15)
        Me.L_SETTINGS.TabIndex = 0
        Me.L_SETTINGS.Text = "SETTINGS MANAGER"
        '
        'PB_FF
        '
        Me.PB_FF.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_FF.Image = My.Resources.Resources.ffmpeg
        Me.PB_FF.Location = New System.Drawing.Point(1, 243)
        Me.PB_FF.Name = "PB_FF"
        Me.PB_FF.Size = New System.Drawing.Size(64, 64)
        Me.PB_FF.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_FF.TabIndex = 341
        Me.PB_FF.TabStop = False
        '
        'LL_BOX4
        '
        Me.LL_BOX4.ActiveLinkColor = System.Drawing.Color.LightSteelBlue
        Me.LL_BOX4.AutoSize = True
        Me.LL_BOX4.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LL_BOX4.ForeColor = System.Drawing.Color.SteelBlue
        Me.LL_BOX4.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LL_BOX4.LinkColor = System.Drawing.Color.SteelBlue
        Me.LL_BOX4.Location = New System.Drawing.Point(63, 248)
        Me.LL_BOX4.Name = "LL_BOX4"
        Me.LL_BOX4.Size = New System.Drawing.Size(166, 13)
        Me.LL_BOX4.TabIndex = 0
        Me.LL_BOX4.TabStop = True
        Me.LL_BOX4.Text = "BOX4  1.0.0.0  ('LOVE ALL YOU CAN')"
        Me.LL_BOX4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LL_BOX4.VisitedLinkColor = System.Drawing.Color.SteelBlue
        '
        'T_LOG
        '
        Me.T_LOG.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.T_LOG.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.T_LOG.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T_LOG.ForeColor = System.Drawing.Color.DarkGray
        Me.T_LOG.HideSelection = False
        Me.T_LOG.Location = New System.Drawing.Point(198, 7)
        Me.T_LOG.Multiline = True
        Me.T_LOG.Name = "T_LOG"
        Me.T_LOG.ReadOnly = True
        Me.T_LOG.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.T_LOG.Size = New System.Drawing.Size(154, 36)
        Me.T_LOG.TabIndex = 0
        Me.T_LOG.TabStop = False
        Me.T_LOG.Visible = False
        Me.T_LOG.WordWrap = False
        '
        'LL_FFMPEG
        '
        Me.LL_FFMPEG.ActiveLinkColor = System.Drawing.Color.LightSteelBlue
        Me.LL_FFMPEG.AutoSize = True
        Me.LL_FFMPEG.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LL_FFMPEG.ForeColor = System.Drawing.Color.SteelBlue
        Me.LL_FFMPEG.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LL_FFMPEG.LinkColor = System.Drawing.Color.SteelBlue
        Me.LL_FFMPEG.Location = New System.Drawing.Point(63, 269)
        Me.LL_FFMPEG.Name = "LL_FFMPEG"
        Me.LL_FFMPEG.Size = New System.Drawing.Size(70, 13)
        Me.LL_FFMPEG.TabIndex = 0
        Me.LL_FFMPEG.TabStop = True
        Me.LL_FFMPEG.Text = "FFMPEG 3.2.2"
        Me.LL_FFMPEG.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LL_FFMPEG.VisitedLinkColor = System.Drawing.Color.SteelBlue
        '
        'LL_DAN
        '
        Me.LL_DAN.ActiveLinkColor = System.Drawing.Color.LightSteelBlue
        Me.LL_DAN.AutoSize = True
        Me.LL_DAN.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LL_DAN.ForeColor = System.Drawing.Color.SteelBlue
        Me.LL_DAN.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LL_DAN.LinkColor = System.Drawing.Color.SteelBlue
        Me.LL_DAN.Location = New System.Drawing.Point(63, 290)
        Me.LL_DAN.Name = "LL_DAN"
        Me.LL_DAN.Size = New System.Drawing.Size(143, 13)
        Me.LL_DAN.TabIndex = 0
        Me.LL_DAN.TabStop = True
        Me.LL_DAN.Text = "DYNAMIC AUDIO NORMALIZER"
        Me.LL_DAN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LL_DAN.VisitedLinkColor = System.Drawing.Color.SteelBlue
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(255, 248)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 15)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "20170119"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label4.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(255, 269)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 15)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "20161216"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label5.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(255, 290)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 15)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "(FFMPEG)"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.MediumSeaGreen
        Me.Label2.Location = New System.Drawing.Point(134, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(390, 26)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "A SINGLE THREAD CAN BE BENEFICIAL FOR LAPTOPS AND COMPUTER SYSTEMS WITH COOLING I" & _
    "SSUES."
        '
        'B_THREADS
        '
        Me.B_THREADS.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_THREADS.FlatAppearance.BorderSize = 0
        Me.B_THREADS.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_THREADS.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.B_THREADS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_THREADS.Font = New System.Drawing.Font("Calibri", 9.75!)
        Me.B_THREADS.ForeColor = System.Drawing.Color.DarkGray
        Me.B_THREADS.Location = New System.Drawing.Point(7, 65)
        Me.B_THREADS.Name = "B_THREADS"
        Me.B_THREADS.Size = New System.Drawing.Size(120, 23)
        Me.B_THREADS.TabIndex = 0
        Me.B_THREADS.TabStop = False
        Me.B_THREADS.Text = "MULTIPLE"
        Me.B_THREADS.UseVisualStyleBackColor = False
        '
        'L_THREADS
        '
        Me.L_THREADS.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer))
        Me.L_THREADS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_THREADS.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_THREADS.ForeColor = System.Drawing.Color.SteelBlue
        Me.L_THREADS.Location = New System.Drawing.Point(0, 45)
        Me.L_THREADS.Name = "L_THREADS"
        Me.L_THREADS.Size = New System.Drawing.Size(555, 13)
        Me.L_THREADS.TabIndex = 0
        Me.L_THREADS.Text = "  THREADS"
        '
        'Label6
        '
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label6.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.MediumSeaGreen
        Me.Label6.Location = New System.Drawing.Point(7, 206)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(320, 28)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "BOX4 MAKES USE OF OTHER SOFTWARE. LICENSES AND COPYRIGHTS ARE DISTRIBUTED ALONG W" & _
    "ITH THIS INSTALLATION OF BOX4."
        '
        'B_A_MODE
        '
        Me.B_A_MODE.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_A_MODE.FlatAppearance.BorderSize = 0
        Me.B_A_MODE.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_A_MODE.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.B_A_MODE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_A_MODE.Font = New System.Drawing.Font("Calibri", 9.75!)
        Me.B_A_MODE.ForeColor = System.Drawing.Color.DarkGray
        Me.B_A_MODE.Location = New System.Drawing.Point(7, 115)
        Me.B_A_MODE.Name = "B_A_MODE"
        Me.B_A_MODE.Size = New System.Drawing.Size(120, 23)
        Me.B_A_MODE.TabIndex = 0
        Me.B_A_MODE.TabStop = False
        Me.B_A_MODE.Text = "FIRST"
        Me.B_A_MODE.UseVisualStyleBackColor = False
        '
        'CB_A_CODE
        '
        Me.CB_A_CODE.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.CB_A_CODE.DropDownHeight = 138
        Me.CB_A_CODE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_A_CODE.DropDownWidth = 62
        Me.CB_A_CODE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_A_CODE.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CB_A_CODE.ForeColor = System.Drawing.Color.DarkGray
        Me.CB_A_CODE.FormattingEnabled = True
        Me.CB_A_CODE.IntegralHeight = False
        Me.CB_A_CODE.Location = New System.Drawing.Point(446, 115)
        Me.CB_A_CODE.Name = "CB_A_CODE"
        Me.CB_A_CODE.Size = New System.Drawing.Size(62, 23)
        Me.CB_A_CODE.TabIndex = 0
        Me.CB_A_CODE.TabStop = False
        '
        'B_A_LANGUAGE
        '
        Me.B_A_LANGUAGE.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_A_LANGUAGE.FlatAppearance.BorderSize = 0
        Me.B_A_LANGUAGE.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_A_LANGUAGE.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_A_LANGUAGE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_A_LANGUAGE.Font = New System.Drawing.Font("Calibri", 9.75!)
        Me.B_A_LANGUAGE.ForeColor = System.Drawing.Color.DarkGray
        Me.B_A_LANGUAGE.Location = New System.Drawing.Point(134, 115)
        Me.B_A_LANGUAGE.Name = "B_A_LANGUAGE"
        Me.B_A_LANGUAGE.Size = New System.Drawing.Size(304, 23)
        Me.B_A_LANGUAGE.TabIndex = 0
        Me.B_A_LANGUAGE.TabStop = False
        Me.B_A_LANGUAGE.Text = "NATIVE"
        Me.B_A_LANGUAGE.UseVisualStyleBackColor = False
        '
        'L_AUDIO
        '
        Me.L_AUDIO.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer))
        Me.L_AUDIO.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_AUDIO.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_AUDIO.ForeColor = System.Drawing.Color.SteelBlue
        Me.L_AUDIO.Location = New System.Drawing.Point(0, 95)
        Me.L_AUDIO.Name = "L_AUDIO"
        Me.L_AUDIO.Size = New System.Drawing.Size(555, 13)
        Me.L_AUDIO.TabIndex = 0
        Me.L_AUDIO.Text = "   SELECTION  (AUDIO)"
        '
        'L_SUBTITLE
        '
        Me.L_SUBTITLE.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer))
        Me.L_SUBTITLE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_SUBTITLE.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_SUBTITLE.ForeColor = System.Drawing.Color.SteelBlue
        Me.L_SUBTITLE.Location = New System.Drawing.Point(0, 145)
        Me.L_SUBTITLE.Name = "L_SUBTITLE"
        Me.L_SUBTITLE.Size = New System.Drawing.Size(555, 13)
        Me.L_SUBTITLE.TabIndex = 0
        Me.L_SUBTITLE.Text = "   SELECTION  (SUBTITLE)"
        '
        'B_S_MODE
        '
        Me.B_S_MODE.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_S_MODE.FlatAppearance.BorderSize = 0
        Me.B_S_MODE.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_S_MODE.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.B_S_MODE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_S_MODE.Font = New System.Drawing.Font("Calibri", 9.75!)
        Me.B_S_MODE.ForeColor = System.Drawing.Color.DarkGray
        Me.B_S_MODE.Location = New System.Drawing.Point(7, 165)
        Me.B_S_MODE.Name = "B_S_MODE"
        Me.B_S_MODE.Size = New System.Drawing.Size(120, 23)
        Me.B_S_MODE.TabIndex = 0
        Me.B_S_MODE.TabStop = False
        Me.B_S_MODE.Text = "NONE"
        Me.B_S_MODE.UseVisualStyleBackColor = False
        '
        'B_S_LANGUAGE
        '
        Me.B_S_LANGUAGE.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_S_LANGUAGE.FlatAppearance.BorderSize = 0
        Me.B_S_LANGUAGE.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_S_LANGUAGE.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_S_LANGUAGE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_S_LANGUAGE.Font = New System.Drawing.Font("Calibri", 9.75!)
        Me.B_S_LANGUAGE.ForeColor = System.Drawing.Color.DarkGray
        Me.B_S_LANGUAGE.Location = New System.Drawing.Point(134, 165)
        Me.B_S_LANGUAGE.Name = "B_S_LANGUAGE"
        Me.B_S_LANGUAGE.Size = New System.Drawing.Size(304, 23)
        Me.B_S_LANGUAGE.TabIndex = 0
        Me.B_S_LANGUAGE.TabStop = False
        Me.B_S_LANGUAGE.Text = "NATIVE"
        Me.B_S_LANGUAGE.UseVisualStyleBackColor = False
        '
        'CB_S_CODE
        '
        Me.CB_S_CODE.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.CB_S_CODE.DropDownHeight = 123
        Me.CB_S_CODE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_S_CODE.DropDownWidth = 62
        Me.CB_S_CODE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_S_CODE.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CB_S_CODE.ForeColor = System.Drawing.Color.DarkGray
        Me.CB_S_CODE.FormattingEnabled = True
        Me.CB_S_CODE.IntegralHeight = False
        Me.CB_S_CODE.Location = New System.Drawing.Point(446, 165)
        Me.CB_S_CODE.Name = "CB_S_CODE"
        Me.CB_S_CODE.Size = New System.Drawing.Size(62, 23)
        Me.CB_S_CODE.TabIndex = 0
        Me.CB_S_CODE.TabStop = False
        '
        'PB_BC
        '
        Me.PB_BC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_BC.Image = My.Resources.Resources.bitcoin
        Me.PB_BC.Location = New System.Drawing.Point(375, 252)
        Me.PB_BC.Name = "PB_BC"
        Me.PB_BC.Size = New System.Drawing.Size(135, 59)
        Me.PB_BC.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_BC.TabIndex = 342
        Me.PB_BC.TabStop = False
        Me.PB_BC.Visible = False
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkGray
        Me.Label1.Location = New System.Drawing.Point(375, 202)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(143, 49)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Please consider making a small donation for the use of this free program."
        Me.Label1.Visible = False
        '
        'PIC_SIG
        '
        Me.PIC_SIG.Image = My.Resources.Resources.sig
        Me.PIC_SIG.Location = New System.Drawing.Point(425, 285)
        Me.PIC_SIG.Name = "PIC_SIG"
        Me.PIC_SIG.Size = New System.Drawing.Size(86, 20)
        Me.PIC_SIG.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PIC_SIG.TabIndex = 343
        Me.PIC_SIG.TabStop = False
        '
        'F_SETTINGS
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(555, 308)
        Me.ControlBox = False
        Me.Controls.Add(Me.P_RETURN)
        Me.Controls.Add(Me.T_LOG)
        Me.Controls.Add(Me.PIC_SIG)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PB_BC)
        Me.Controls.Add(Me.CB_S_CODE)
        Me.Controls.Add(Me.B_S_LANGUAGE)
        Me.Controls.Add(Me.B_S_MODE)
        Me.Controls.Add(Me.L_SUBTITLE)
        Me.Controls.Add(Me.L_AUDIO)
        Me.Controls.Add(Me.B_A_LANGUAGE)
        Me.Controls.Add(Me.CB_A_CODE)
        Me.Controls.Add(Me.B_A_MODE)
        Me.Controls.Add(Me.L_THREADS)
        Me.Controls.Add(Me.B_THREADS)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.LL_DAN)
        Me.Controls.Add(Me.LL_FFMPEG)
        Me.Controls.Add(Me.LL_BOX4)
        Me.Controls.Add(Me.PB_FF)
        Me.Controls.Add(Me.L_SETTINGS)
        Me.Controls.Add(Me.Label6)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "F_SETTINGS"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "0"
        Me.P_RETURN.ResumeLayout(False)
        CType(Me.PB_FF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_BC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_SIG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents P_RETURN As Panel
    Friend WithEvents B_RETURN As Button
    Friend WithEvents L_SETTINGS As Label
    Friend WithEvents PB_FF As PictureBox
    Friend WithEvents LL_BOX4 As LinkLabel
    Friend WithEvents T_LOG As TextBox
    Friend WithEvents LL_FFMPEG As LinkLabel
    Friend WithEvents LL_DAN As LinkLabel
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents B_THREADS As Button
    Friend WithEvents L_THREADS As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents B_A_MODE As Button
    Friend WithEvents CB_A_CODE As ComboBox
    Friend WithEvents B_A_LANGUAGE As Button
    Friend WithEvents L_AUDIO As Label
    Friend WithEvents L_SUBTITLE As Label
    Friend WithEvents B_S_MODE As Button
    Friend WithEvents B_S_LANGUAGE As Button
    Friend WithEvents CB_S_CODE As ComboBox
    Friend WithEvents PB_BC As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents PIC_SIG As PictureBox
End Class
