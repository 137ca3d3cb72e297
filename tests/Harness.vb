Imports System.IO
Imports Host

<Assembly: Apartment(Threading.ApartmentState.STA)>

''' <summary>
''' Starts the stand-in host on a file made by the test, opens plug-ins from its menu and answers
''' the dialogs they show.
''' </summary>
Public MustInherit Class Harness
    Protected Host As HostForm
    Protected FilePath As String

    Protected Function StartHost(ByVal bytes() As Byte, Optional ByVal eu As Boolean = False) As HostForm
        FilePath = Path.GetTempFileName()
        File.WriteAllBytes(FilePath, bytes)
        Host = New HostForm(FilePath, eu)
        Host.Show()
        Return Host
    End Function

    Protected Function MenuItem(ByVal text As String) As ToolStripMenuItem
        Return Host.MainMenuStrip.Items.OfType(Of ToolStripMenuItem).Single(Function(i) i.Text = text)
    End Function

    ''' <summary>Clicks the plug-in's menu item and returns the form it shows.</summary>
    Protected Function Open(ByVal text As String) As Form
        MenuItem(text).PerformClick()
        Application.DoEvents()
        Return Application.OpenForms.Cast(Of Form).Single(Function(f) f IsNot Host AndAlso f.Visible)
    End Function

    Protected Shared Function Ctl(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        Return CType(form.Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>Answers the next modal dialog with answer, from a timer started before the click.</summary>
    Protected Shared Sub Answer(ByVal answer As Action(Of Form))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim dialog = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal)
                                   If dialog Is Nothing Then Exit Sub
                                   timer.Stop()
                                   answer(dialog)
                               End Sub
        timer.Start()
    End Sub

    <TearDown>
    Public Sub CloseAll()
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        File.Delete(FilePath)
    End Sub
End Class
