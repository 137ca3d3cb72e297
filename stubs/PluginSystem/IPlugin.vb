' Stands in for the host program's plug-in contract, which is not part of this project.
''' <summary>
''' A plug-in class. The host creates one of each and hands itself to Initialize.
''' </summary>
Public Interface IPlugin
    Sub Initialize(ByVal host As IHost)
End Interface
