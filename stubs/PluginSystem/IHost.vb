' Stands in for the host program's plug-in contract, which is not part of this project.
''' <summary>
''' What the host offers its plug-ins: the executable held in memory and its menu.
''' </summary>
Public Interface IHost
    ''' <summary>The executable's bytes. Plug-ins edit them in place.</summary>
    Property file As Byte()
    ''' <summary>The folder that holds the plug-ins' data files, without a trailing separator.</summary>
    ReadOnly Property DataFolder As String
    ''' <summary>Adds a checkable menu item that shows the form when checked and hides it when unchecked.</summary>
    Sub AddMenuItem(ByVal text As String, ByVal form As Form)
    Sub UncheckMenuItem(ByVal form As Form)
    Function isFloat(ByVal text As String) As Boolean
    ''' <summary>The bytes from address up to the first zero byte, as text.</summary>
    Function GetCString(ByVal address As UInteger) As String
    ''' <summary>
    ''' Resizes the size-byte block at address by delta bytes and returns its address, which is new
    ''' when the block grows. Throws SpaceNotFoundException when there is no room.
    ''' </summary>
    Function MoveToFreeSpace(ByVal address As UInteger, ByVal size As Integer, ByVal delta As Integer) As UInteger
    ''' <summary>Returns address + offset for the European build, and address otherwise.</summary>
    Function AdjustEU(ByVal address As UInteger, ByVal offset As Integer) As UInteger
End Interface
