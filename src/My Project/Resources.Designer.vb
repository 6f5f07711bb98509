Namespace My.Resources

    'The project's resources (Resources.resx), read by name.
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("AWSTray2.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property minus() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("minus"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
