Namespace My.Resources
    ''' <summary>The about box's texts, from the program's resources (Resources.resx).</summary>
    Friend Module Resources
        ''' <summary>
        ''' Module property initializers run once, in declaration order, when the module is first
        ''' used, so Texts must stay above the strings that read from it; moved lower, they would
        ''' call GetString on Nothing.
        ''' </summary>
        Private ReadOnly Property Texts As Global.System.Resources.ResourceManager = UiStrings.GetResourceManager()
        ''' <summary>
        ''' Each text is fetched once, for the UI culture current at that moment, and does not
        ''' follow later culture changes.
        ''' </summary>
        Friend ReadOnly Property acercadeTitulo As String = Texts.GetString("acercadeTitulo")
        Friend ReadOnly Property acercadeVersion As String = Texts.GetString("acercadeVersion")
        Friend ReadOnly Property soloListas As String = Texts.GetString("soloListas")
        Friend ReadOnly Property soloHistorial As String = Texts.GetString("soloHistorial")
        Friend ReadOnly Property versTexto2 As String = Texts.GetString("versTexto2")
        Friend ReadOnly Property versTexto3 As String = Texts.GetString("versTexto3")
        Friend ReadOnly Property versTexto4 As String = Texts.GetString("versTexto4")
        Friend ReadOnly Property versTexto5 As String = Texts.GetString("versTexto5")
        Friend ReadOnly Property versTexto6 As String = Texts.GetString("versTexto6")
    End Module
End Namespace
