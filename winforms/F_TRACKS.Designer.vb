<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_TRACKS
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
        Me.P_RETURN.SuspendLayout()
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
        'F_TRACKS
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(16, Byte), Integer), CType(CType(16, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(555, 308)
        Me.ControlBox = False
        Me.Controls.Add(Me.P_RETURN)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "F_TRACKS"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "F_TRACKS"
        Me.P_RETURN.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents P_RETURN As Panel
    Friend WithEvents B_RETURN As Button
End Class
