<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UC_TRACK_V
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
        Me.B_TRACK = New System.Windows.Forms.Button()
        Me.P_TRACK = New System.Windows.Forms.Panel()
        Me.L_FILE = New System.Windows.Forms.Label()
        Me.L_INFO = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'B_TRACK
        '
        Me.B_TRACK.AutoEllipsis = True
        Me.B_TRACK.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.B_TRACK.FlatAppearance.BorderSize = 0
        Me.B_TRACK.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.B_TRACK.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.B_TRACK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_TRACK.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.B_TRACK.ForeColor = System.Drawing.Color.DarkGray
        Me.B_TRACK.Location = New System.Drawing.Point(0, 0)
        Me.B_TRACK.Name = "B_TRACK"
        Me.B_TRACK.Size = New System.Drawing.Size(33, 42)
        Me.B_TRACK.TabIndex = 0
        Me.B_TRACK.TabStop = False
        Me.B_TRACK.Text = " 00"
        Me.B_TRACK.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.B_TRACK.UseVisualStyleBackColor = False
        '
        'P_TRACK
        '
        Me.P_TRACK.BackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(16, Byte), Integer), CType(CType(16, Byte), Integer))
        Me.P_TRACK.Location = New System.Drawing.Point(28, 1)
        Me.P_TRACK.Name = "P_TRACK"
        Me.P_TRACK.Size = New System.Drawing.Size(4, 4)
        Me.P_TRACK.TabIndex = 0
        '
        'L_FILE
        '
        Me.L_FILE.AutoEllipsis = True
        Me.L_FILE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_FILE.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_FILE.ForeColor = System.Drawing.Color.LightGray
        Me.L_FILE.Location = New System.Drawing.Point(38, 3)
        Me.L_FILE.Name = "L_FILE"
        Me.L_FILE.Size = New System.Drawing.Size(496, 16)
        Me.L_FILE.TabIndex = 0
        Me.L_FILE.Text = ""
        Me.L_FILE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'L_INFO
        '
        Me.L_INFO.AutoEllipsis = True
        Me.L_INFO.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_INFO.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_INFO.ForeColor = System.Drawing.Color.MediumSeaGreen
        Me.L_INFO.Location = New System.Drawing.Point(38, 22)
        Me.L_INFO.Name = "L_INFO"
        Me.L_INFO.Size = New System.Drawing.Size(496, 16)
        Me.L_INFO.TabIndex = 0
        Me.L_INFO.Text = ""
        Me.L_INFO.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UC_TRACK_V
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.Controls.Add(Me.B_TRACK)
        Me.Controls.Add(Me.P_TRACK)
        Me.Controls.Add(Me.L_FILE)
        Me.Controls.Add(Me.L_INFO)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.LightGray
        Me.Name = "UC_TRACK_V"
        Me.Size = New System.Drawing.Size(534, 42)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents B_TRACK As Button
    Friend WithEvents P_TRACK As Panel
    Friend WithEvents L_FILE As Label
    Friend WithEvents L_INFO As Label
End Class
