Namespace My.Resources

    'The program's own resources, read from MELBERIA.Resources (My Project/Resources.resx).
    'iaea_logo is a generated stand-in picture (Resources/iaea_logo.png); the original logo is not in the repository.
    <Global.Microsoft.VisualBasic.HideModuleName()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("MELBERIA.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property iaea_logo() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("iaea_logo"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
