Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The project's resources (Resources.resx): the blank picon placeholder nopic.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("edEIT.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        ''' <summary>
        ''' The picture shown when a recording has no .jpg beside it.
        ''' </summary>
        Friend ReadOnly Property nopic() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("nopic"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
