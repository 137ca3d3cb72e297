' The project's resources, read from Resources.resx.
Namespace My.Resources
    Friend Module Resources
        Friend ReadOnly Property ResourceManager As New Global.System.Resources.ResourceManager("AnimationSwitch.Resources", GetType(Resources).Assembly)
        Friend ReadOnly Property SonicAnimationAddresses As String = ResourceManager.GetString("SonicAnimationAddresses")
        Friend ReadOnly Property SonicAnimationList As String = ResourceManager.GetString("SonicAnimationList")
        Friend ReadOnly Property TailsAnimationAddresses As String = ResourceManager.GetString("TailsAnimationAddresses")
        Friend ReadOnly Property TailsAnimationList As String = ResourceManager.GetString("TailsAnimationList")
        Friend ReadOnly Property KnuxAnimationAddresses As String = ResourceManager.GetString("KnuxAnimationAddresses")
        Friend ReadOnly Property KnuxAnimationList As String = ResourceManager.GetString("KnuxAnimationList")
        Friend ReadOnly Property AmyAnimationAddresses As String = ResourceManager.GetString("AmyAnimationAddresses")
        Friend ReadOnly Property AmyAnimationList As String = ResourceManager.GetString("AmyAnimationList")
        Friend ReadOnly Property GammaAnimationAddresses As String = ResourceManager.GetString("GammaAnimationAddresses")
        Friend ReadOnly Property GammaAnimationList As String = ResourceManager.GetString("GammaAnimationList")
        Friend ReadOnly Property BigAnimationAddresses As String = ResourceManager.GetString("BigAnimationAddresses")
        Friend ReadOnly Property BigAnimationList As String = ResourceManager.GetString("BigAnimationList")
    End Module
End Namespace
