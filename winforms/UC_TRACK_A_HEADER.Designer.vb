<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UC_TRACK_A_HEADER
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
        Me.L_TRACKS = New System.Windows.Forms.Label()
        Me.L_CODEC = New System.Windows.Forms.Label()
        Me.L_BPS = New System.Windows.Forms.Label()
        Me.L_DAN = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'L_TRACKS
        '
        Me.L_TRACKS.AutoEllipsis = True
        Me.L_TRACKS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_TRACKS.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_TRACKS.ForeColor = System.Drawing.Color.DarkGray
        Me.L_TRACKS.Location = New System.Drawing.Point(0, 0)
        Me.L_TRACKS.Name = "L_TRACKS"
        Me.L_TRACKS.Size = New System.Drawing.Size(250, 18)
        Me.L_TRACKS.TabIndex = 0
        Me.L_TRACKS.Text = "AUDIO"
        Me.L_TRACKS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'L_CODEC
        '
        Me.L_CODEC.AutoEllipsis = True
        Me.L_CODEC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_CODEC.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_CODEC.ForeColor = System.Drawing.Color.DarkGray
        Me.L_CODEC.Location = New System.Drawing.Point(258, 0)
        Me.L_CODEC.Name = "L_CODEC"
        Me.L_CODEC.Size = New System.Drawing.Size(90, 18)
        Me.L_CODEC.TabIndex = 0
        Me.L_CODEC.Text = "CODEC"
        Me.L_CODEC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'L_BPS
        '
        Me.L_BPS.AutoEllipsis = True
        Me.L_BPS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_BPS.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_BPS.ForeColor = System.Drawing.Color.DarkGray
        Me.L_BPS.Location = New System.Drawing.Point(350, 0)
        Me.L_BPS.Name = "L_BPS"
        Me.L_BPS.Size = New System.Drawing.Size(90, 18)
        Me.L_BPS.TabIndex = 0
        Me.L_BPS.Text = "BITRATE"
        Me.L_BPS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'L_DAN
        '
        Me.L_DAN.AutoEllipsis = True
        Me.L_DAN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.L_DAN.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_DAN.ForeColor = System.Drawing.Color.DarkGray
        Me.L_DAN.Location = New System.Drawing.Point(442, 0)
        Me.L_DAN.Name = "L_DAN"
        Me.L_DAN.Size = New System.Drawing.Size(92, 18)
        Me.L_DAN.TabIndex = 0
        Me.L_DAN.Text = "D.A.N"
        Me.L_DAN.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UC_TRACK_A_HEADER
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.Controls.Add(Me.L_TRACKS)
        Me.Controls.Add(Me.L_CODEC)
        Me.Controls.Add(Me.L_BPS)
        Me.Controls.Add(Me.L_DAN)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.LightGray
        Me.Name = "UC_TRACK_A_HEADER"
        Me.Size = New System.Drawing.Size(534, 18)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents L_TRACKS As Label
    Friend WithEvents L_CODEC As Label
    Friend WithEvents L_BPS As Label
    Friend WithEvents L_DAN As Label
End Class
