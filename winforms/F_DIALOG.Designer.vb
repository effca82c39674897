<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_DIALOG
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_DIALOG))
        Me.L_1 = New System.Windows.Forms.Label()
        Me.L_2 = New System.Windows.Forms.Label()
        Me.L_3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.P_ERROR = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.P_RETURN = New System.Windows.Forms.Panel()
        Me.B_RETURN = New System.Windows.Forms.Button()
        Me.P_ERROR.SuspendLayout()
        Me.P_RETURN.SuspendLayout()
        Me.SuspendLayout()
        '
        'L_1
        '
        Me.L_1.AutoEllipsis = True
        Me.L_1.BackColor = System.Drawing.Color.Transparent
        Me.L_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_1.Font = New System.Drawing.Font("Lucida Sans Unicode", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.L_1.Location = New System.Drawing.Point(5, 8)
        Me.L_1.Name = "L_1"
        Me.L_1.Size = New System.Drawing.Size(510, 18)
        Me.L_1.TabIndex = 0
        Me.L_1.Text = "All operations have completed."
        '
        'L_2
        '
        Me.L_2.AutoEllipsis = True
        Me.L_2.BackColor = System.Drawing.Color.Transparent
        Me.L_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_2.Font = New System.Drawing.Font("Lucida Sans Unicode", 9.75!)
        Me.L_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.L_2.Location = New System.Drawing.Point(5, 28)
        Me.L_2.Name = "L_2"
        Me.L_2.Size = New System.Drawing.Size(510, 18)
        Me.L_2.TabIndex = 0
        Me.L_2.Text = "Could not find the required file in C:\MyDrive\Movie.mkv"
        '
        'L_3
        '
        Me.L_3.AutoEllipsis = True
        Me.L_3.BackColor = System.Drawing.Color.Transparent
        Me.L_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_3.Font = New System.Drawing.Font("Lucida Sans Unicode", 9.75!)
        Me.L_3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.L_3.Location = New System.Drawing.Point(5, 48)
        Me.L_3.Name = "L_3"
        Me.L_3.Size = New System.Drawing.Size(510, 18)
        Me.L_3.TabIndex = 0
        Me.L_3.Text = "Close or re-load file when ready."
        '
        'Label1
        '
        Me.Label1.AutoEllipsis = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(17, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(519, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ERROR  ERROR  ERROR  ERROR  ERROR  ERROR  ERROR  ERROR"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoEllipsis = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkGray
        Me.Label2.Location = New System.Drawing.Point(14, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(531, 66)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'Label4
        '
        Me.Label4.AutoEllipsis = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label4.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkGray
        Me.Label4.Location = New System.Drawing.Point(14, 108)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(365, 18)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "GENERATED ERROR DETAILS:  (COPIED TO CLIPBOARD)"
        '
        'P_ERROR
        '
        Me.P_ERROR.BackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(16, Byte), Integer), CType(CType(16, Byte), Integer))
        Me.P_ERROR.Controls.Add(Me.L_1)
        Me.P_ERROR.Controls.Add(Me.L_2)
        Me.P_ERROR.Controls.Add(Me.L_3)
        Me.P_ERROR.Font = New System.Drawing.Font("Lucida Sans Unicode", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.P_ERROR.Location = New System.Drawing.Point(16, 138)
        Me.P_ERROR.Name = "P_ERROR"
        Me.P_ERROR.Size = New System.Drawing.Size(524, 71)
        Me.P_ERROR.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoEllipsis = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkGray
        Me.Label3.Location = New System.Drawing.Point(14, 223)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(429, 18)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "NORMAL OPERATION AT THIS MOMENT CAN NOT BE GUARANTEED."
        '
        'Label5
        '
        Me.Label5.AutoEllipsis = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label5.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(20, 282)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(516, 18)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "ERROR  ERROR  ERROR  ERROR  ERROR  ERROR  ERROR  ERROR" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.AutoEllipsis = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label6.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DarkGray
        Me.Label6.Location = New System.Drawing.Point(14, 247)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(466, 18)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "IT'S RECOMMENDED YOU CLOSE BOX4 AND TRY AGAIN WITH A DIFFERENT FILE."
        '
        'P_RETURN
        '
        Me.P_RETURN.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.P_RETURN.Controls.Add(Me.B_RETURN)
        Me.P_RETURN.Location = New System.Drawing.Point(467, 0)
        Me.P_RETURN.Name = "P_RETURN"
        Me.P_RETURN.Size = New System.Drawing.Size(70, 28)
        Me.P_RETURN.TabIndex = 0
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
        'F_DIALOG
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(555, 308)
        Me.ControlBox = False
        Me.Controls.Add(Me.P_RETURN)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.P_ERROR)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "F_DIALOG"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.P_ERROR.ResumeLayout(False)
        Me.P_RETURN.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents L_1 As Label
    Friend WithEvents L_2 As Label
    Friend WithEvents L_3 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents P_ERROR As Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents P_RETURN As Panel
    Friend WithEvents B_RETURN As Button
End Class
