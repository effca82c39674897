<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UC_ENCODE
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.L_JOB = New System.Windows.Forms.Label()
        Me.L_SPEED = New System.Windows.Forms.Label()
        Me.L_TIME = New System.Windows.Forms.Label()
        Me.L_INPUT = New System.Windows.Forms.Label()
        Me.L_OUTPUT = New System.Windows.Forms.Label()
        Me.L1 = New System.Windows.Forms.Label()
        Me.L3 = New System.Windows.Forms.Label()
        Me.L4 = New System.Windows.Forms.Label()
        Me.L2 = New System.Windows.Forms.Label()
        Me.L_FRAME = New System.Windows.Forms.Label()
        Me.P_MOOV_ATOM = New System.Windows.Forms.PictureBox()
        Me.B_OUTPUT = New System.Windows.Forms.Button()
        Me.B_INPUT = New System.Windows.Forms.Button()
        CType(Me.P_MOOV_ATOM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'L_JOB
        '
        Me.L_JOB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_JOB.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_JOB.ForeColor = System.Drawing.Color.GreenYellow
        Me.L_JOB.Location = New System.Drawing.Point(408, 3)
        Me.L_JOB.Name = "L_JOB"
        Me.L_JOB.Size = New System.Drawing.Size(125, 17)
        Me.L_JOB.TabIndex = 0
        Me.L_JOB.Text = "01 - 07"
        Me.L_JOB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'L_SPEED
        '
        Me.L_SPEED.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_SPEED.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_SPEED.ForeColor = System.Drawing.Color.GreenYellow
        Me.L_SPEED.Location = New System.Drawing.Point(408, 37)
        Me.L_SPEED.Name = "L_SPEED"
        Me.L_SPEED.Size = New System.Drawing.Size(55, 17)
        Me.L_SPEED.TabIndex = 0
        Me.L_SPEED.Text = "512 FPS"
        Me.L_SPEED.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'L_TIME
        '
        Me.L_TIME.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_TIME.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_TIME.ForeColor = System.Drawing.Color.GreenYellow
        Me.L_TIME.Location = New System.Drawing.Point(408, 54)
        Me.L_TIME.Name = "L_TIME"
        Me.L_TIME.Size = New System.Drawing.Size(60, 17)
        Me.L_TIME.TabIndex = 0
        Me.L_TIME.Text = "0:00:00"
        Me.L_TIME.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'L_INPUT
        '
        Me.L_INPUT.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.L_INPUT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_INPUT.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_INPUT.ForeColor = System.Drawing.Color.DimGray
        Me.L_INPUT.Location = New System.Drawing.Point(42, 19)
        Me.L_INPUT.Name = "L_INPUT"
        Me.L_INPUT.Size = New System.Drawing.Size(330, 14)
        Me.L_INPUT.TabIndex = 0
        Me.L_INPUT.Text = "C:\Users\MyVideos\"
        '
        'L_OUTPUT
        '
        Me.L_OUTPUT.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.L_OUTPUT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_OUTPUT.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_OUTPUT.ForeColor = System.Drawing.Color.DimGray
        Me.L_OUTPUT.Location = New System.Drawing.Point(42, 57)
        Me.L_OUTPUT.Name = "L_OUTPUT"
        Me.L_OUTPUT.Size = New System.Drawing.Size(335, 14)
        Me.L_OUTPUT.TabIndex = 0
        Me.L_OUTPUT.Text = "C:\Users\MyVideos\"
        '
        'L1
        '
        Me.L1.AutoEllipsis = True
        Me.L1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L1.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L1.ForeColor = System.Drawing.Color.DarkGray
        Me.L1.Location = New System.Drawing.Point(360, 3)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(50, 17)
        Me.L1.TabIndex = 0
        Me.L1.Text = "JOB:"
        Me.L1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'L3
        '
        Me.L3.AutoEllipsis = True
        Me.L3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L3.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L3.ForeColor = System.Drawing.Color.DarkGray
        Me.L3.Location = New System.Drawing.Point(360, 37)
        Me.L3.Name = "L3"
        Me.L3.Size = New System.Drawing.Size(50, 17)
        Me.L3.TabIndex = 0
        Me.L3.Text = "SPEED:"
        Me.L3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'L4
        '
        Me.L4.AutoEllipsis = True
        Me.L4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L4.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L4.ForeColor = System.Drawing.Color.DarkGray
        Me.L4.Location = New System.Drawing.Point(360, 54)
        Me.L4.Name = "L4"
        Me.L4.Size = New System.Drawing.Size(50, 17)
        Me.L4.TabIndex = 0
        Me.L4.Text = "TIME:"
        Me.L4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'L2
        '
        Me.L2.AutoEllipsis = True
        Me.L2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L2.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L2.ForeColor = System.Drawing.Color.DarkGray
        Me.L2.Location = New System.Drawing.Point(360, 20)
        Me.L2.Name = "L2"
        Me.L2.Size = New System.Drawing.Size(50, 17)
        Me.L2.TabIndex = 0
        Me.L2.Text = "FRAME:"
        Me.L2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'L_FRAME
        '
        Me.L_FRAME.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_FRAME.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_FRAME.ForeColor = System.Drawing.Color.GreenYellow
        Me.L_FRAME.Location = New System.Drawing.Point(408, 20)
        Me.L_FRAME.Name = "L_FRAME"
        Me.L_FRAME.Size = New System.Drawing.Size(55, 17)
        Me.L_FRAME.TabIndex = 0
        Me.L_FRAME.Text = "01 - 07"
        Me.L_FRAME.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'P_MOOV_ATOM
        '
        Me.P_MOOV_ATOM.BackColor = System.Drawing.Color.Transparent
        Me.P_MOOV_ATOM.Image = My.Resources.Resources.j_spin_green
        Me.P_MOOV_ATOM.Location = New System.Drawing.Point(481, 21)
        Me.P_MOOV_ATOM.Name = "P_MOOV_ATOM"
        Me.P_MOOV_ATOM.Size = New System.Drawing.Size(32, 32)
        Me.P_MOOV_ATOM.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.P_MOOV_ATOM.TabIndex = 1
        Me.P_MOOV_ATOM.TabStop = False
        Me.P_MOOV_ATOM.Visible = False
        '
        'B_OUTPUT
        '
        Me.B_OUTPUT.AutoEllipsis = True
        Me.B_OUTPUT.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.B_OUTPUT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.B_OUTPUT.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.B_OUTPUT.FlatAppearance.BorderSize = 0
        Me.B_OUTPUT.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.B_OUTPUT.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.B_OUTPUT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_OUTPUT.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.B_OUTPUT.ForeColor = System.Drawing.Color.DarkGray
        Me.B_OUTPUT.Image = My.Resources.Resources.j_output
        Me.B_OUTPUT.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.B_OUTPUT.Location = New System.Drawing.Point(8, 38)
        Me.B_OUTPUT.Name = "B_OUTPUT"
        Me.B_OUTPUT.Size = New System.Drawing.Size(382, 36)
        Me.B_OUTPUT.TabIndex = 0
        Me.B_OUTPUT.TabStop = False
        Me.B_OUTPUT.Text = "          My.Video.Save.mp4"
        Me.B_OUTPUT.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.B_OUTPUT.UseVisualStyleBackColor = False
        '
        'B_INPUT
        '
        Me.B_INPUT.AutoEllipsis = True
        Me.B_INPUT.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.B_INPUT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.B_INPUT.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.B_INPUT.FlatAppearance.BorderSize = 0
        Me.B_INPUT.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.B_INPUT.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.B_INPUT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_INPUT.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.B_INPUT.ForeColor = System.Drawing.Color.DarkGray
        Me.B_INPUT.Image = My.Resources.Resources.j_input
        Me.B_INPUT.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.B_INPUT.Location = New System.Drawing.Point(8, 0)
        Me.B_INPUT.Name = "B_INPUT"
        Me.B_INPUT.Size = New System.Drawing.Size(382, 36)
        Me.B_INPUT.TabIndex = 0
        Me.B_INPUT.TabStop = False
        Me.B_INPUT.Text = "          Video.File.720p.mkv"
        Me.B_INPUT.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.B_INPUT.UseVisualStyleBackColor = False
        '
        'UC_ENCODE
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.Controls.Add(Me.P_MOOV_ATOM)
        Me.Controls.Add(Me.L_FRAME)
        Me.Controls.Add(Me.L2)
        Me.Controls.Add(Me.L4)
        Me.Controls.Add(Me.L3)
        Me.Controls.Add(Me.L1)
        Me.Controls.Add(Me.L_TIME)
        Me.Controls.Add(Me.L_SPEED)
        Me.Controls.Add(Me.L_OUTPUT)
        Me.Controls.Add(Me.L_INPUT)
        Me.Controls.Add(Me.B_OUTPUT)
        Me.Controls.Add(Me.B_INPUT)
        Me.Controls.Add(Me.L_JOB)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.LightGray
        Me.Name = "UC_ENCODE"
        Me.Size = New System.Drawing.Size(534, 74)
        CType(Me.P_MOOV_ATOM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents L_JOB As Label
    Friend WithEvents L_SPEED As Label
    Friend WithEvents L_TIME As Label
    Friend WithEvents B_INPUT As Button
    Friend WithEvents B_OUTPUT As Button
    Friend WithEvents L_INPUT As Label
    Friend WithEvents L_OUTPUT As Label
    Friend WithEvents L1 As Label
    Friend WithEvents L3 As Label
    Friend WithEvents L4 As Label
    Friend WithEvents L2 As Label
    Friend WithEvents L_FRAME As Label
    Friend WithEvents P_MOOV_ATOM As PictureBox
End Class
