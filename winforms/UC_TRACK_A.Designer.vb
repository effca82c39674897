<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UC_TRACK_A
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Me.B_TRACK = New System.Windows.Forms.Button()
        Me.P_TRACK = New System.Windows.Forms.Panel()
        Me.B_CODEC = New System.Windows.Forms.Button()
        Me.B_BPS = New System.Windows.Forms.Button()
        Me.B_DAN = New System.Windows.Forms.Button()
        Me.L_INFO = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TT_A = New System.Windows.Forms.ToolTip(Me.components)
        Me.P_DEFAULT = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'B_TRACK
        '
        Me.B_TRACK.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_TRACK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.B_TRACK.FlatAppearance.BorderSize = 0
        Me.B_TRACK.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_TRACK.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.B_TRACK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_TRACK.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.B_TRACK.ForeColor = System.Drawing.Color.DarkGray
        Me.B_TRACK.Location = New System.Drawing.Point(0, 0)
        Me.B_TRACK.Name = "B_TRACK"
        Me.B_TRACK.Size = New System.Drawing.Size(33, 25)
        Me.B_TRACK.TabIndex = 0
        Me.B_TRACK.TabStop = False
        Me.B_TRACK.Text = " 01"
        Me.B_TRACK.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.B_TRACK.UseVisualStyleBackColor = False
        '
        'P_TRACK
        '
        Me.P_TRACK.BackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(16, Byte), Integer), CType(CType(16, Byte), Integer))
        Me.P_TRACK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.P_TRACK.Location = New System.Drawing.Point(28, 1)
        Me.P_TRACK.Name = "P_TRACK"
        Me.P_TRACK.Size = New System.Drawing.Size(4, 4)
        Me.P_TRACK.TabIndex = 116
        '
        'B_CODEC
        '
        Me.B_CODEC.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_CODEC.FlatAppearance.BorderSize = 0
        Me.B_CODEC.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_CODEC.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.B_CODEC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_CODEC.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.B_CODEC.ForeColor = System.Drawing.Color.DarkGray
        Me.B_CODEC.Location = New System.Drawing.Point(258, 0)
        Me.B_CODEC.Name = "B_CODEC"
        Me.B_CODEC.Size = New System.Drawing.Size(90, 25)
        Me.B_CODEC.TabIndex = 0
        Me.B_CODEC.TabStop = False
        Me.B_CODEC.Text = "AAC"
        Me.B_CODEC.UseVisualStyleBackColor = False
        '
        'B_BPS
        '
        Me.B_BPS.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_BPS.FlatAppearance.BorderSize = 0
        Me.B_BPS.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_BPS.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.B_BPS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_BPS.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.B_BPS.ForeColor = System.Drawing.Color.DarkGray
        Me.B_BPS.Location = New System.Drawing.Point(350, 0)
        Me.B_BPS.Name = "B_BPS"
        Me.B_BPS.Size = New System.Drawing.Size(90, 25)
        Me.B_BPS.TabIndex = 0
        Me.B_BPS.TabStop = False
        Me.B_BPS.Text = "160K"
        Me.B_BPS.UseVisualStyleBackColor = False
        '
        'B_DAN
        '
        Me.B_DAN.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_DAN.FlatAppearance.BorderSize = 0
        Me.B_DAN.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_DAN.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.B_DAN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_DAN.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.B_DAN.ForeColor = System.Drawing.Color.DarkGray
        Me.B_DAN.Location = New System.Drawing.Point(442, 0)
        Me.B_DAN.Name = "B_DAN"
        Me.B_DAN.Size = New System.Drawing.Size(92, 25)
        Me.B_DAN.TabIndex = 0
        Me.B_DAN.TabStop = False
        Me.B_DAN.Text = "ENABLED"
        Me.B_DAN.UseVisualStyleBackColor = False
        '
        'L_INFO
        '
        Me.L_INFO.AutoEllipsis = True
        Me.L_INFO.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.L_INFO.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_INFO.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_INFO.ForeColor = System.Drawing.Color.MediumSeaGreen
        Me.L_INFO.Location = New System.Drawing.Point(38, 4)
        Me.L_INFO.Name = "L_INFO"
        Me.L_INFO.Size = New System.Drawing.Size(215, 16)
        Me.L_INFO.TabIndex = 0
        Me.L_INFO.Text = "UNKNOWN"
        Me.L_INFO.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.Panel1.Location = New System.Drawing.Point(256, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(2, 25)
        Me.Panel1.TabIndex = 163
        '
        'P_DEFAULT
        '
        Me.P_DEFAULT.BackColor = System.Drawing.Color.DimGray
        Me.P_DEFAULT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.P_DEFAULT.Location = New System.Drawing.Point(0, 0)
        Me.P_DEFAULT.Name = "P_DEFAULT"
        Me.P_DEFAULT.Size = New System.Drawing.Size(2, 25)
        Me.P_DEFAULT.TabIndex = 168
        Me.P_DEFAULT.Visible = False
        '
        'UC_TRACK_A
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.Controls.Add(Me.P_DEFAULT)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.L_INFO)
        Me.Controls.Add(Me.B_DAN)
        Me.Controls.Add(Me.B_BPS)
        Me.Controls.Add(Me.B_CODEC)
        Me.Controls.Add(Me.P_TRACK)
        Me.Controls.Add(Me.B_TRACK)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.DarkGray
        Me.Name = "UC_TRACK_A"
        Me.Size = New System.Drawing.Size(534, 25)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents B_TRACK As Button
    Friend WithEvents P_TRACK As Panel
    Friend WithEvents B_CODEC As Button
    Friend WithEvents B_BPS As Button
    Friend WithEvents B_DAN As Button
    Friend WithEvents L_INFO As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents TT_A As ToolTip
    Friend WithEvents P_DEFAULT As Panel
End Class
