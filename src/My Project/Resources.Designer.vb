'------------------------------------------------------------------------------
' The project's My.Resources: the images named in Resources.resx. The art is missing, so
' each image in ..\Resources is a blank placeholder of one plain colour.
'------------------------------------------------------------------------------

Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("AutomobileNumber.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property _1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("1"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("2"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _3() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("3"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property arrow32x32() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("arrow32x32"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
