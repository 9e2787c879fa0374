Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The add-in's pictures. They are embedded as "Resources", the name the dialogs also look
    ''' them up by.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property Cut_Standard_Metal() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Cut_Standard_Metal", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lock_small_brighter() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("lock_small_brighter", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property OF_N0_Metal() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("OF_N0_Metal", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property OF_N1_Metal() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("OF_N1_Metal", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property OF_N5_Metal() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("OF_N5_Metal", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TST_California_BE_HR_JR() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TST_California_BE_HR_JR", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace
