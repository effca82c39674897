<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MAIN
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MAIN))
        Me.P_MAIN = New System.Windows.Forms.Panel()
        Me.P_BODY = New System.Windows.Forms.Panel()
        Me.P_NOT_SUPPORTED = New System.Windows.Forms.Panel()
        Me.B_NOT_SUPPORTED = New System.Windows.Forms.Button()
        Me.P_FOOTER = New System.Windows.Forms.Panel()
        Me.P_HEADER = New System.Windows.Forms.Panel()
        Me.B_START = New System.Windows.Forms.Button()
        Me.B_STOP = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.B_MIN = New System.Windows.Forms.Button()
        Me.B_SETTINGS = New System.Windows.Forms.Button()
        Me.B_PROFILES = New System.Windows.Forms.Button()
        Me.B_FILE = New System.Windows.Forms.Button()
        Me.B_FOLDER = New System.Windows.Forms.Button()
        Me.L_TITLE_2 = New System.Windows.Forms.Label()
        Me.L_TITLE_3 = New System.Windows.Forms.Label()
        Me.L_TITLE_1 = New System.Windows.Forms.Label()
        Me.B_CLOSE = New System.Windows.Forms.Button()
        Me.P_MAIN.SuspendLayout()
        Me.P_BODY.SuspendLayout()
        Me.P_NOT_SUPPORTED.SuspendLayout()
        Me.P_HEADER.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'P_MAIN
        '
        Me.P_MAIN.BackColor = System.Drawing.Color.Black
        Me.P_MAIN.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.P_MAIN.Controls.Add(Me.P_BODY)
        Me.P_MAIN.Controls.Add(Me.P_FOOTER)
        Me.P_MAIN.Controls.Add(Me.P_HEADER)
        Me.P_MAIN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.P_MAIN.Location = New System.Drawing.Point(4, 4)
        Me.P_MAIN.Name = "P_MAIN"
        Me.P_MAIN.Size = New System.Drawing.Size(555, 453)
        Me.P_MAIN.TabIndex = 0
        '
        'P_BODY
        '
        Me.P_BODY.AutoScroll = True
        Me.P_BODY.BackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(16, Byte), Integer), CType(CType(16, Byte), Integer))
        Me.P_BODY.Controls.Add(Me.P_NOT_SUPPORTED)
        Me.P_BODY.Location = New System.Drawing.Point(0, 137)
        Me.P_BODY.Name = "P_BODY"
        Me.P_BODY.Size = New System.Drawing.Size(555, 308)
        Me.P_BODY.TabIndex = 0
        '
        'P_NOT_SUPPORTED
        '
        Me.P_NOT_SUPPORTED.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.P_NOT_SUPPORTED.Controls.Add(Me.B_NOT_SUPPORTED)
        Me.P_NOT_SUPPORTED.Location = New System.Drawing.Point(160, 0)
        Me.P_NOT_SUPPORTED.Name = "P_NOT_SUPPORTED"
        Me.P_NOT_SUPPORTED.Size = New System.Drawing.Size(250, 74)
        Me.P_NOT_SUPPORTED.TabIndex = 0
        Me.P_NOT_SUPPORTED.Visible = False
        '
        'B_NOT_SUPPORTED
        '
        Me.B_NOT_SUPPORTED.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.B_NOT_SUPPORTED.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.B_NOT_SUPPORTED.FlatAppearance.BorderSize = 0
        Me.B_NOT_SUPPORTED.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.B_NOT_SUPPORTED.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.B_NOT_SUPPORTED.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_NOT_SUPPORTED.Font = New System.Drawing.Font("Calibri", 9.75!)
        Me.B_NOT_SUPPORTED.ForeColor = System.Drawing.Color.DarkGray
        Me.B_NOT_SUPPORTED.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.B_NOT_SUPPORTED.Location = New System.Drawing.Point(0, 0)
        Me.B_NOT_SUPPORTED.Name = "B_NOT_SUPPORTED"
        Me.B_NOT_SUPPORTED.Size = New System.Drawing.Size(250, 71)
        Me.B_NOT_SUPPORTED.TabIndex = 0
        Me.B_NOT_SUPPORTED.TabStop = False
        Me.B_NOT_SUPPORTED.Text = "UNSUPPORTED  VIDEO  CODEC"
        Me.B_NOT_SUPPORTED.UseVisualStyleBackColor = False
        '
        'P_FOOTER
        '
        Me.P_FOOTER.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.P_FOOTER.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.P_FOOTER.Location = New System.Drawing.Point(0, 449)
        Me.P_FOOTER.Name = "P_FOOTER"
        Me.P_FOOTER.Size = New System.Drawing.Size(555, 4)
        Me.P_FOOTER.TabIndex = 0
        '
        'P_HEADER
        '
        Me.P_HEADER.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.P_HEADER.Controls.Add(Me.B_START)
        Me.P_HEADER.Controls.Add(Me.B_STOP)
        Me.P_HEADER.Controls.Add(Me.PictureBox1)
        Me.P_HEADER.Controls.Add(Me.B_MIN)
        Me.P_HEADER.Controls.Add(Me.B_SETTINGS)
        Me.P_HEADER.Controls.Add(Me.B_PROFILES)
        Me.P_HEADER.Controls.Add(Me.B_FILE)
        Me.P_HEADER.Controls.Add(Me.B_FOLDER)
        Me.P_HEADER.Controls.Add(Me.L_TITLE_2)
        Me.P_HEADER.Controls.Add(Me.L_TITLE_3)
        Me.P_HEADER.Controls.Add(Me.L_TITLE_1)
        Me.P_HEADER.Controls.Add(Me.B_CLOSE)
        Me.P_HEADER.Dock = System.Windows.Forms.DockStyle.Top
        Me.P_HEADER.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold)
        Me.P_HEADER.Location = New System.Drawing.Point(0, 0)
        Me.P_HEADER.Name = "P_HEADER"
        Me.P_HEADER.Size = New System.Drawing.Size(555, 133)
        Me.P_HEADER.TabIndex = 0
        '
        'B_START
        '
        Me.B_START.BackColor = System.Drawing.Color.Transparent
        Me.B_START.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.B_START.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_START.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.B_START.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_START.Font = New System.Drawing.Font("Calibri", 9.75!)
        Me.B_START.ForeColor = System.Drawing.Color.DarkGray
        Me.B_START.Image = My.Resources.Resources.b_start
        Me.B_START.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.B_START.Location = New System.Drawing.Point(336, 65)
        Me.B_START.Name = "B_START"
        Me.B_START.Size = New System.Drawing.Size(74, 60)
        Me.B_START.TabIndex = 0
        Me.B_START.TabStop = False
        Me.B_START.Text = "START"
        Me.B_START.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.B_START.UseVisualStyleBackColor = False
        '
        'B_STOP
        '
        Me.B_STOP.BackColor = System.Drawing.Color.Transparent
        Me.B_STOP.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.B_STOP.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_STOP.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.B_STOP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_STOP.Font = New System.Drawing.Font("Calibri", 9.75!)
        Me.B_STOP.ForeColor = System.Drawing.Color.DarkGray
        Me.B_STOP.Image = My.Resources.Resources.b_stop
        Me.B_STOP.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.B_STOP.Location = New System.Drawing.Point(336, 65)
        Me.B_STOP.Name = "B_STOP"
        Me.B_STOP.Size = New System.Drawing.Size(74, 60)
        Me.B_STOP.TabIndex = 0
        Me.B_STOP.TabStop = False
        Me.B_STOP.Text = " STOP"
        Me.B_STOP.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.B_STOP.UseVisualStyleBackColor = False
        Me.B_STOP.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = My.Resources.Resources.beta_icon
        Me.PictureBox1.Location = New System.Drawing.Point(142, 11)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(64, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 19
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'B_MIN
        '
        Me.B_MIN.BackColor = System.Drawing.Color.Transparent
        Me.B_MIN.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.B_MIN.FlatAppearance.BorderSize = 0
        Me.B_MIN.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_MIN.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.B_MIN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_MIN.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.B_MIN.ForeColor = System.Drawing.Color.DarkGray
        Me.B_MIN.Location = New System.Drawing.Point(503, 1)
        Me.B_MIN.Name = "B_MIN"
        Me.B_MIN.Size = New System.Drawing.Size(25, 27)
        Me.B_MIN.TabIndex = 0
        Me.B_MIN.TabStop = False
        Me.B_MIN.Text = "-"
        Me.B_MIN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.B_MIN.UseVisualStyleBackColor = False
        '
        'B_SETTINGS
        '
        Me.B_SETTINGS.BackColor = System.Drawing.Color.Transparent
        Me.B_SETTINGS.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.B_SETTINGS.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_SETTINGS.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.B_SETTINGS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_SETTINGS.Font = New System.Drawing.Font("Calibri", 9.75!)
        Me.B_SETTINGS.ForeColor = System.Drawing.Color.DarkGray
        Me.B_SETTINGS.Image = My.Resources.Resources.b_settings
        Me.B_SETTINGS.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.B_SETTINGS.Location = New System.Drawing.Point(254, 65)
        Me.B_SETTINGS.Name = "B_SETTINGS"
        Me.B_SETTINGS.Size = New System.Drawing.Size(74, 60)
        Me.B_SETTINGS.TabIndex = 0
        Me.B_SETTINGS.TabStop = False
        Me.B_SETTINGS.Text = "SETTINGS"
        Me.B_SETTINGS.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.B_SETTINGS.UseVisualStyleBackColor = False
        '
        'B_PROFILES
        '
        Me.B_PROFILES.BackColor = System.Drawing.Color.Transparent
        Me.B_PROFILES.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.B_PROFILES.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_PROFILES.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.B_PROFILES.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_PROFILES.Font = New System.Drawing.Font("Calibri", 9.75!)
        Me.B_PROFILES.ForeColor = System.Drawing.Color.DarkGray
        Me.B_PROFILES.Image = My.Resources.Resources.b_profile
        Me.B_PROFILES.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.B_PROFILES.Location = New System.Drawing.Point(172, 65)
        Me.B_PROFILES.Name = "B_PROFILES"
        Me.B_PROFILES.Size = New System.Drawing.Size(74, 60)
        Me.B_PROFILES.TabIndex = 0
        Me.B_PROFILES.TabStop = False
        Me.B_PROFILES.Text = "PROFILES"
        Me.B_PROFILES.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.B_PROFILES.UseVisualStyleBackColor = False
        '
        'B_FILE
        '
        Me.B_FILE.BackColor = System.Drawing.Color.Transparent
        Me.B_FILE.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.B_FILE.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_FILE.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.B_FILE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_FILE.Font = New System.Drawing.Font("Calibri", 9.75!)
        Me.B_FILE.ForeColor = System.Drawing.Color.DarkGray
        Me.B_FILE.Image = My.Resources.Resources.b_file
        Me.B_FILE.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.B_FILE.Location = New System.Drawing.Point(90, 65)
        Me.B_FILE.Name = "B_FILE"
        Me.B_FILE.Size = New System.Drawing.Size(74, 60)
        Me.B_FILE.TabIndex = 0
        Me.B_FILE.TabStop = False
        Me.B_FILE.Text = "FILE"
        Me.B_FILE.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.B_FILE.UseVisualStyleBackColor = False
        '
        'B_FOLDER
        '
        Me.B_FOLDER.BackColor = System.Drawing.Color.Transparent
        Me.B_FOLDER.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.B_FOLDER.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_FOLDER.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.B_FOLDER.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_FOLDER.Font = New System.Drawing.Font("Calibri", 9.75!)
        Me.B_FOLDER.ForeColor = System.Drawing.Color.DarkGray
        Me.B_FOLDER.Image = My.Resources.Resources.b_folder
        Me.B_FOLDER.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.B_FOLDER.Location = New System.Drawing.Point(8, 65)
        Me.B_FOLDER.Name = "B_FOLDER"
        Me.B_FOLDER.Size = New System.Drawing.Size(74, 60)
        Me.B_FOLDER.TabIndex = 0
        Me.B_FOLDER.TabStop = False
        Me.B_FOLDER.Text = "FOLDER"
        Me.B_FOLDER.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.B_FOLDER.UseVisualStyleBackColor = False
        '
        'L_TITLE_2
        '
        Me.L_TITLE_2.AutoSize = True
        Me.L_TITLE_2.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_TITLE_2.ForeColor = System.Drawing.Color.Gray
        Me.L_TITLE_2.Location = New System.Drawing.Point(6, 41)
        Me.L_TITLE_2.Name = "L_TITLE_2"
        Me.L_TITLE_2.Size = New System.Drawing.Size(132, 17)
        Me.L_TITLE_2.TabIndex = 0
        Me.L_TITLE_2.Text = "movie re-packager"
        '
        'L_TITLE_3
        '
        Me.L_TITLE_3.AutoSize = True
        Me.L_TITLE_3.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_TITLE_3.ForeColor = System.Drawing.Color.GreenYellow
        Me.L_TITLE_3.Location = New System.Drawing.Point(97, 10)
        Me.L_TITLE_3.Name = "L_TITLE_3"
        Me.L_TITLE_3.Size = New System.Drawing.Size(41, 17)
        Me.L_TITLE_3.TabIndex = 0
        Me.L_TITLE_3.Text = "64 BIT"
        '
        'L_TITLE_1
        '
        Me.L_TITLE_1.AutoSize = True
        Me.L_TITLE_1.Font = New System.Drawing.Font("Corbel", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_TITLE_1.ForeColor = System.Drawing.Color.Gainsboro
        Me.L_TITLE_1.Location = New System.Drawing.Point(1, 4)
        Me.L_TITLE_1.Name = "L_TITLE_1"
        Me.L_TITLE_1.Size = New System.Drawing.Size(94, 39)
        Me.L_TITLE_1.TabIndex = 0
        Me.L_TITLE_1.Text = "BOX4"
        '
        'B_CLOSE
        '
        Me.B_CLOSE.BackColor = System.Drawing.Color.Transparent
        Me.B_CLOSE.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.B_CLOSE.FlatAppearance.BorderSize = 0
        Me.B_CLOSE.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.B_CLOSE.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.B_CLOSE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_CLOSE.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.B_CLOSE.ForeColor = System.Drawing.Color.DarkGray
        Me.B_CLOSE.Location = New System.Drawing.Point(529, 1)
        Me.B_CLOSE.Name = "B_CLOSE"
        Me.B_CLOSE.Size = New System.Drawing.Size(25, 27)
        Me.B_CLOSE.TabIndex = 0
        Me.B_CLOSE.TabStop = False
        Me.B_CLOSE.Text = "X"
        Me.B_CLOSE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.B_CLOSE.UseVisualStyleBackColor = False
        '
        'MAIN
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(563, 461)
        Me.ControlBox = False
        Me.Controls.Add(Me.P_MAIN)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Gainsboro
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MAIN"
        Me.Padding = New System.Windows.Forms.Padding(4)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.P_MAIN.ResumeLayout(False)
        Me.P_BODY.ResumeLayout(False)
        Me.P_NOT_SUPPORTED.ResumeLayout(False)
        Me.P_HEADER.ResumeLayout(False)
        Me.P_HEADER.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents P_MAIN As Panel
    Friend WithEvents P_FOOTER As Panel
    Friend WithEvents P_HEADER As Panel
    Friend WithEvents P_BODY As Panel
    Friend WithEvents B_CLOSE As Button
    Friend WithEvents L_TITLE_2 As Label
    Friend WithEvents L_TITLE_3 As Label
    Friend WithEvents L_TITLE_1 As Label
    Friend WithEvents B_FOLDER As Button
    Friend WithEvents B_START As Button
    Friend WithEvents B_SETTINGS As Button
    Friend WithEvents B_PROFILES As Button
    Friend WithEvents B_FILE As Button
    Friend WithEvents B_MIN As Button
    Friend WithEvents P_NOT_SUPPORTED As Panel
    Friend WithEvents B_NOT_SUPPORTED As Button
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents B_STOP As Button
End Class
