''' <summary>
''' One line of an addresses resource in the form Address|Label, so a label must not contain "|".
''' Address is the file offset of the slot's byte, which holds the action's animation number.
''' </summary>
Public Class AddressLabelPair
    Public Address As UInt32
    Public Label As String
    Public Sub New(ByVal Text As String)
        Dim l() As String = Text.Split("|")
        Address = CUInt(l(0))
        Label = l(1)
    End Sub
End Class
