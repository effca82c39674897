<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class UC_TRACK_S
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.B_TRACK = New System.Windows.Forms.Button()
        Me.P_TRACK = New System.Windows.Forms.Panel()
        Me.L_INFO = New System.Windows.Forms.Label()
        Me.L_I1 = New System.Windows.Forms.Label()
        Me.L_I2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.L_BITMAP = New System.Windows.Forms.Label()
        Me.TT_S = New System.Windows.Forms.ToolTip(Me.components)
        Me.L_FORCED = New System.Windows.Forms.Label()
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
        Me.P_TRACK.TabIndex = 128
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
        Me.L_INFO.Size = New System.Drawing.Size(100, 16)
        Me.L_INFO.TabIndex = 0
        Me.L_INFO.Text = "UNKNOWN"
        Me.L_INFO.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'L_I1
        '
        Me.L_I1.AutoEllipsis = True
        Me.L_I1.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.L_I1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_I1.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_I1.ForeColor = System.Drawing.Color.DarkGray
        Me.L_I1.Location = New System.Drawing.Point(258, 1)
        Me.L_I1.Name = "L_I1"
        Me.L_I1.Size = New System.Drawing.Size(276, 13)
        Me.L_I1.TabIndex = 0
        Me.L_I1.Text = "UNKNOWN"
        '
        'L_I2
        '
        Me.L_I2.AutoEllipsis = True
        Me.L_I2.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.L_I2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_I2.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_I2.ForeColor = System.Drawing.Color.DimGray
        Me.L_I2.Location = New System.Drawing.Point(258, 12)
        Me.L_I2.Name = "L_I2"
        Me.L_I2.Size = New System.Drawing.Size(276, 13)
        Me.L_I2.TabIndex = 0
        Me.L_I2.Text = "UNKNOWN"
        Me.L_I2.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.Panel1.ForeColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Location = New System.Drawing.Point(256, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(2, 25)
        Me.Panel1.TabIndex = 166
        '
        'L_BITMAP
        '
        Me.L_BITMAP.AutoEllipsis = True
        Me.L_BITMAP.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.L_BITMAP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_BITMAP.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_BITMAP.ForeColor = System.Drawing.Color.DimGray
        Me.L_BITMAP.Location = New System.Drawing.Point(205, 6)
        Me.L_BITMAP.Name = "L_BITMAP"
        Me.L_BITMAP.Size = New System.Drawing.Size(50, 13)
        Me.L_BITMAP.TabIndex = 0
        Me.L_BITMAP.Text = "BITMAP"
        Me.L_BITMAP.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'L_FORCED
        '
        Me.L_FORCED.AutoEllipsis = True
        Me.L_FORCED.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.L_FORCED.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_FORCED.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_FORCED.ForeColor = System.Drawing.Color.DimGray
        Me.L_FORCED.Location = New System.Drawing.Point(165, 6)
        Me.L_FORCED.Name = "L_FORCED"
        Me.L_FORCED.Size = New System.Drawing.Size(50, 13)
        Me.L_FORCED.TabIndex = 168
        Me.L_FORCED.Text = "FORCED"
        Me.L_FORCED.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'P_DEFAULT
        '
        Me.P_DEFAULT.BackColor = System.Drawing.Color.DimGray
        Me.P_DEFAULT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.P_DEFAULT.Location = New System.Drawing.Point(0, 0)
        Me.P_DEFAULT.Name = "P_DEFAULT"
        Me.P_DEFAULT.Size = New System.Drawing.Size(2, 25)
        Me.P_DEFAULT.TabIndex = 169
        Me.P_DEFAULT.Visible = False
        '
        'UC_TRACK_S
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.Controls.Add(Me.P_DEFAULT)
        Me.Controls.Add(Me.L_FORCED)
        Me.Controls.Add(Me.L_BITMAP)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.L_I2)
        Me.Controls.Add(Me.L_I1)
        Me.Controls.Add(Me.L_INFO)
        Me.Controls.Add(Me.P_TRACK)
        Me.Controls.Add(Me.B_TRACK)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.DarkGray
        Me.Name = "UC_TRACK_S"
        Me.Size = New System.Drawing.Size(534, 25)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents B_TRACK As Button
    Friend WithEvents P_TRACK As Panel
    Friend WithEvents L_INFO As Label
    Friend WithEvents L_I1 As Label
    Friend WithEvents L_I2 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents L_BITMAP As Label
    Friend WithEvents TT_S As ToolTip
    Friend WithEvents L_FORCED As Label
    Friend WithEvents P_DEFAULT As Panel
End Class
