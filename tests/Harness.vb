Imports System.IO
Imports Host

<Assembly: Apartment(Threading.ApartmentState.STA)>

''' <summary>
''' Starts the stand-in host on a file made by the test, opens a plug-in from its menu and answers
''' the dialogs that the plug-in shows.
''' </summary>
Public MustInherit Class Harness
    Const Hidden = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
    Protected Host As HostForm
    Protected FilePath As String
    Protected Plugin As Form

    Protected Sub StartHost(ByVal bytes() As Byte, Optional ByVal eu As Boolean = False)
        FilePath = Path.GetTempFileName()
        File.WriteAllBytes(FilePath, bytes)
        Host = New HostForm(FilePath, eu)
        Host.Show()
    End Sub

    Protected Function MenuItem(ByVal text As String) As ToolStripMenuItem
        Return Host.MainMenuStrip.Items.OfType(Of ToolStripMenuItem).Single(Function(i) i.Text = text)
    End Function

    ''' <summary>Clicks the plug-in's menu item and keeps the form that it shows in Plugin.</summary>
    Protected Sub Open(ByVal text As String)
        MenuItem(text).PerformClick()
        Plugin = Application.OpenForms.Cast(Of Form).Single(Function(f) f IsNot Host AndAlso f.Visible)
    End Sub

    Protected Function Ctl(Of T As Control)(ByVal name As String) As T
        Return CType(Plugin.Controls.Find(name, True).Single(), T)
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

    ''' <summary>Clicks button and answers the save or folder dialog that it shows with path.</summary>
    Protected Shared Sub ClickChoosing(ByVal button As Button, ByVal path As String)
        Answer(Sub(d)
                   Dim name = d.Controls.OfType(Of ComboBox).FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                   If name Is Nothing Then
                       CType(d.GetType().GetField("owner", Hidden).GetValue(d), FolderBrowserDialog).SelectedPath = path
                   Else
                       name.Text = path
                   End If
                   CType(d.AcceptButton, Button).PerformClick()
               End Sub)
        button.PerformClick()
    End Sub

    ''' <summary>Runs action and returns the text of the message box that it shows.</summary>
    Protected Shared Function MessageShownBy(ByVal action As Action) As String
        Dim message As String = Nothing
        Answer(Sub(d)
                   message = CStr(d.GetType().GetField("msgbox_text", Hidden).GetValue(d))
                   CType(d.AcceptButton, Button).PerformClick()
               End Sub)
        action()
        Return message
    End Function

    <TearDown>
    Public Sub CloseAll()
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        File.Delete(FilePath)
    End Sub
End Class
