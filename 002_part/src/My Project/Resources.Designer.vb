Namespace My.Resources
    ''' <summary>
    ''' The program's images, read from its Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("CalbeVik_Config.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property calbevik_transparent() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("calbevik_transparent"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Striped_Blanket() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Striped_Blanket"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
