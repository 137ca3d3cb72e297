' Stands in for the host program's plug-in contract, which is not part of this project.
''' <summary>
''' Thrown by IHost.MoveToFreeSpace when the file has too little free space for a block.
''' </summary>
Public Class SpaceNotFoundException
    Inherits Exception
    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class
