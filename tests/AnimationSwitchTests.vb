''' <summary>
''' The Animation Switch on a file whose slot bytes, at the shipped resources' addresses, hold known
''' animation numbers.
''' </summary>
Public Class AnimationSwitchTests
    Inherits Harness
    ' The resources' prefixes in the order of the tabs, whose tables are TableLayoutPanel1 to 6.
    Shared ReadOnly Characters() As String = {"Sonic", "Tails", "Knux", "Amy", "Gamma", "Big"}
    ''' <summary>
    ''' Loads the plug-in assembly's own resources by name, so the test lays out the file from the
    ''' same address and animation lists that the form reads.
    ''' </summary>
    Shared ReadOnly Resources As New Resources.ResourceManager("AnimationSwitch.Resources", Reflection.Assembly.Load("AnimationSwitch"))
    Dim bytes() As Byte

    ''' <summary>
    ''' Resource lines are split on carriage return only, and the part before "|" of each line is
    ''' the slot's file offset.
    ''' </summary>
    Shared Function Addresses(ByVal tab As Integer) As Integer()
        Return Resources.GetString(Characters(tab) & "AnimationAddresses").Split(ChrW(13)).Select(Function(l) CInt(l.Split("|"c)(0))).ToArray()
    End Function

    Shared Function Names(ByVal tab As Integer) As String()
        Return Resources.GetString(Characters(tab) & "AnimationList").Split(ChrW(13))
    End Function

    ''' <summary>
    ''' A known animation number per slot, wrapped to a valid list index: tab 1, slot 2 gives (1 + 2
    ''' + 1) Mod n, which is 4 when the list has more than four names.
    ''' </summary>
    Shared Function Stored(ByVal tab As Integer, ByVal slot As Integer) As Byte
        Return CByte((tab + slot + 1) Mod Names(tab).Length)
    End Function

    ''' <summary>Opens the form on a file with the known animation numbers at offset past each slot.</summary>
    Sub OpenOnFile(ByVal offset As Integer, ByVal eu As Boolean)
        ' The array runs one byte past the largest address plus 100, so the 80-byte European shift
        ' still lands inside it.
        bytes = New Byte(Enumerable.Range(0, 6).Max(Function(t) Addresses(t).Max()) + 100) {}
        For t = 0 To 5
            For i = 0 To Addresses(t).Length - 1
                bytes(Addresses(t)(i) + offset) = Stored(t, i)
            Next
        Next
        StartHost(bytes, eu)
        Open("A&nimation Switch")
    End Sub

    Function Row(ByVal tab As Integer, ByVal slot As Integer) As ComboBox
        ' Column 1 of the slot's row holds the combo box, and column 0 holds its label.
        Return CType(Ctl(Of TableLayoutPanel)("TableLayoutPanel" & tab + 1).GetControlFromPosition(1, slot), ComboBox)
    End Function

    <Test>
    Public Sub EachTabShowsItsSlotsWithTheStoredAnimations()
        OpenOnFile(0, False)
        For t = 0 To 5
            Dim table = Ctl(Of TableLayoutPanel)("TableLayoutPanel" & t + 1)
            Dim labels = Resources.GetString(Characters(t) & "AnimationAddresses").Split(ChrW(13)).Select(Function(l) l.Split("|"c)(1) & ":")
            Assert.That(Enumerable.Range(0, labels.Count).Select(Function(i) table.GetControlFromPosition(0, i).Text), [Is].EqualTo(labels))
            For i = 0 To labels.Count - 1
                Assert.That(Row(t, i).Items, [Is].EqualTo(Names(t)))
                Assert.That(Row(t, i).SelectedIndex, [Is].EqualTo(Stored(t, i)))
            Next
        Next
        ' Closing must hide the form and uncheck its menu item, and a byte changed while it is
        ' hidden must show once it is reopened.
        Plugin.Close()
        Assert.That(Plugin.Visible Or MenuItem("A&nimation Switch").Checked, [Is].False)
        Host.file(Addresses(5)(0)) = 0
        Open("A&nimation Switch")
        Assert.That(Row(5, 0).SelectedIndex, [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub ChoosingAnAnimationWritesOnlyItsSlot()
        OpenOnFile(0, False)
        For t = 0 To 5
            Row(t, 1).SelectedIndex = 0
            ' The expected copy changes only the same byte, so the whole-file comparison proves
            ' that no other slot was written.
            bytes(Addresses(t)(1)) = 0
        Next
        Assert.That(Host.file, [Is].EqualTo(bytes))
    End Sub

    <Test>
    Public Sub TheEuropeanBuildReadsAndWritesEightyBytesOn()
        OpenOnFile(80, True)
        Assert.That(Row(3, 2).SelectedIndex, [Is].EqualTo(Stored(3, 2)))
        Row(3, 2).SelectedIndex = 0
        bytes(Addresses(3)(2) + 80) = 0
        Assert.That(Host.file, [Is].EqualTo(bytes))
    End Sub
End Class
