''' <summary>
''' Starts the host on sixteen zero bytes and expects the File menu plus the three plug-in items, in
''' any order.
''' </summary>
Public Class HostTests
    Inherits Harness

    <Test>
    Public Sub LoadsEachPluginIntoTheMenu()
        StartHost(New Byte(15) {})
        Dim items = Host.MainMenuStrip.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text)
        Assert.That(items, [Is].EquivalentTo({"&File", "&Text Editor", "&Level texture list editor", "A&nimation Switch"}))
    End Sub
End Class
