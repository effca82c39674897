<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UC_JOB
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
        Me.B_INPUT = New System.Windows.Forms.Button()
        Me.L_INPUT = New System.Windows.Forms.Label()
        Me.B_OUTPUT = New System.Windows.Forms.Button()
        Me.L_OUTPUT = New System.Windows.Forms.Label()
        Me.L_JN = New System.Windows.Forms.Label()
        Me.P_JN = New System.Windows.Forms.Panel()
        Me.B_PROFILE = New System.Windows.Forms.Button()
        Me.P_FASTSTART = New System.Windows.Forms.Panel()
        Me.L_FASTSTART = New System.Windows.Forms.Label()
        Me.P_ENABLED = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'L_INPUT
        '
        Me.L_INPUT.AutoEllipsis = True
        Me.L_INPUT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_INPUT.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_INPUT.ForeColor = System.Drawing.Color.DimGray
        Me.L_INPUT.Location = New System.Drawing.Point(42, 19)
        Me.L_INPUT.Name = "L_INPUT"
        Me.L_INPUT.Size = New System.Drawing.Size(330, 14)
        Me.L_INPUT.TabIndex = 0
        Me.L_INPUT.Text = ""
        Me.L_INPUT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'B_INPUT
        '
        Me.B_INPUT.AutoEllipsis = True
        Me.B_INPUT.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.B_INPUT.FlatAppearance.BorderSize = 0
        Me.B_INPUT.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.B_INPUT.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer))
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
        Me.B_INPUT.Text = ""
        Me.B_INPUT.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.B_INPUT.UseVisualStyleBackColor = False
        '
        'L_OUTPUT
        '
        Me.L_OUTPUT.AutoEllipsis = True
        Me.L_OUTPUT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_OUTPUT.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_OUTPUT.ForeColor = System.Drawing.Color.DimGray
        Me.L_OUTPUT.Location = New System.Drawing.Point(42, 57)
        Me.L_OUTPUT.Name = "L_OUTPUT"
        Me.L_OUTPUT.Size = New System.Drawing.Size(335, 14)
        Me.L_OUTPUT.TabIndex = 0
        Me.L_OUTPUT.Text = ""
        Me.L_OUTPUT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'B_OUTPUT
        '
        Me.B_OUTPUT.AutoEllipsis = True
        Me.B_OUTPUT.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.B_OUTPUT.FlatAppearance.BorderSize = 0
        Me.B_OUTPUT.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.B_OUTPUT.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer))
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
        Me.B_OUTPUT.Text = ""
        Me.B_OUTPUT.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.B_OUTPUT.UseVisualStyleBackColor = False
        '
        'L_JN
        '
        Me.L_JN.AutoEllipsis = True
        Me.L_JN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_JN.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_JN.ForeColor = System.Drawing.Color.LightGray
        Me.L_JN.Location = New System.Drawing.Point(400, 2)
        Me.L_JN.Name = "L_JN"
        Me.L_JN.Size = New System.Drawing.Size(40, 32)
        Me.L_JN.TabIndex = 0
        Me.L_JN.Text = "01"
        Me.L_JN.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'P_JN
        '
        Me.P_JN.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.P_JN.Location = New System.Drawing.Point(400, 34)
        Me.P_JN.Name = "P_JN"
        Me.P_JN.Size = New System.Drawing.Size(40, 4)
        Me.P_JN.TabIndex = 0
        '
        'B_PROFILE
        '
        Me.B_PROFILE.AutoEllipsis = True
        Me.B_PROFILE.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.B_PROFILE.FlatAppearance.BorderSize = 0
        Me.B_PROFILE.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.B_PROFILE.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.B_PROFILE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_PROFILE.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.B_PROFILE.ForeColor = System.Drawing.Color.DarkGray
        Me.B_PROFILE.Location = New System.Drawing.Point(448, 2)
        Me.B_PROFILE.Name = "B_PROFILE"
        Me.B_PROFILE.Size = New System.Drawing.Size(80, 32)
        Me.B_PROFILE.TabIndex = 0
        Me.B_PROFILE.TabStop = False
        Me.B_PROFILE.Text = "MKV"
        Me.B_PROFILE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.B_PROFILE.UseVisualStyleBackColor = False
        '
        'P_FASTSTART
        '
        Me.P_FASTSTART.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.P_FASTSTART.Location = New System.Drawing.Point(450, 50)
        Me.P_FASTSTART.Name = "P_FASTSTART"
        Me.P_FASTSTART.Size = New System.Drawing.Size(12, 12)
        Me.P_FASTSTART.TabIndex = 0
        '
        'L_FASTSTART
        '
        Me.L_FASTSTART.AutoEllipsis = True
        Me.L_FASTSTART.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_FASTSTART.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_FASTSTART.ForeColor = System.Drawing.Color.DarkGray
        Me.L_FASTSTART.Location = New System.Drawing.Point(466, 46)
        Me.L_FASTSTART.Name = "L_FASTSTART"
        Me.L_FASTSTART.Size = New System.Drawing.Size(66, 20)
        Me.L_FASTSTART.TabIndex = 0
        Me.L_FASTSTART.Text = "FASTSTART"
        Me.L_FASTSTART.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'P_ENABLED
        '
        Me.P_ENABLED.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.P_ENABLED.Location = New System.Drawing.Point(0, 0)
        Me.P_ENABLED.Name = "P_ENABLED"
        Me.P_ENABLED.Size = New System.Drawing.Size(4, 74)
        Me.P_ENABLED.TabIndex = 0
        '
        'UC_JOB
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.Controls.Add(Me.L_INPUT)
        Me.Controls.Add(Me.L_OUTPUT)
        Me.Controls.Add(Me.B_INPUT)
        Me.Controls.Add(Me.B_OUTPUT)
        Me.Controls.Add(Me.L_JN)
        Me.Controls.Add(Me.P_JN)
        Me.Controls.Add(Me.B_PROFILE)
        Me.Controls.Add(Me.P_FASTSTART)
        Me.Controls.Add(Me.L_FASTSTART)
        Me.Controls.Add(Me.P_ENABLED)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.LightGray
        Me.Name = "UC_JOB"
        Me.Size = New System.Drawing.Size(534, 74)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents B_INPUT As Button
    Friend WithEvents L_INPUT As Label
    Friend WithEvents B_OUTPUT As Button
    Friend WithEvents L_OUTPUT As Label
    Friend WithEvents L_JN As Label
    Friend WithEvents P_JN As Panel
    Friend WithEvents B_PROFILE As Button
    Friend WithEvents P_FASTSTART As Panel
    Friend WithEvents L_FASTSTART As Label
    Friend WithEvents P_ENABLED As Panel
End Class
