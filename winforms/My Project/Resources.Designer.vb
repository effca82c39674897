Option Strict On
Option Explicit On

Namespace My.Resources

    'The images and sounds of the Windows Forms program (Resources.resx).
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("BOX4.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property b_start() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("b_start"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property b_stop() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("b_stop"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property beta_icon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("beta_icon"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property b_settings() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("b_settings"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property b_profile() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("b_profile"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property b_file() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("b_file"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property b_folder() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("b_folder"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property b_profile_mkv_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("b_profile_mkv_1"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property b_profile_mkv_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("b_profile_mkv_2"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property b_profile_mp4_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("b_profile_mp4_1"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property b_profile_mp4_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("b_profile_mp4_2"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ffmpeg() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ffmpeg"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bitcoin() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bitcoin"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sig() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("sig"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property j_spin_green() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("j_spin_green"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property j_output() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("j_output"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property j_input() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("j_input"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property notify_dialog() As System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("notify_dialog")
            End Get
        End Property

        Friend ReadOnly Property notify_complete() As System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("notify_complete")
            End Get
        End Property
    End Module
End Namespace
