Imports System.IO
Imports System.Text

''' <summary>
''' The Text Editor on a file laid out from the shipped CutsceneData.txt and the recap table.
''' </summary>
Public Class TextEditTests
    Inherits Harness
    ''' <summary>
    ''' File offset of the recap table: seven characters of five 4-byte language pointers, 140
    ''' bytes, after which the recap data is laid out.
    ''' </summary>
    Const RecapTable As Integer = 41693736
    ''' <summary>
    ''' Japanese lines use code page 932 and the other languages code page 1252, both when laying
    ''' out the file and when checking it.
    ''' </summary>
    Shared ReadOnly JP As Encoding = Encoding.GetEncoding(932)
    Shared ReadOnly EU As Encoding = Encoding.GetEncoding(1252)
    ' Scene 0's English line 2 holds the game's two-byte ellipsis and a bare LF.
    Shared ReadOnly Ellipsis() As Byte = EU.GetBytes("Wait").Concat({&H81, &H63, &HA}).Concat(EU.GetBytes("go")).ToArray()
    Dim scenes As String()()
    Dim bytes() As Byte
    Dim nextFree As Integer

    ''' <summary>
    ''' A line unique to its scene, language and number; language 0 gets Japanese text so that the
    ''' code page 932 path is exercised.
    ''' </summary>
    Shared Function Line(ByVal scene As Integer, ByVal lang As Integer, ByVal n As Integer) As String
        Return If(lang = 0, "台詞" & scene & "の" & n, "Scene " & scene & " lang " & lang & " line " & n)
    End Function

    ''' <summary>Writes b zero-terminated at the next free offset and returns its stored pointer.</summary>
    Function Put(ByVal b() As Byte) As UInteger
        ' The array is already zero, so skipping one byte after b leaves its terminator: five
        ' bytes put at &H20000 return &H420000 and move nextFree to &H20006.
        b.CopyTo(bytes, nextFree)
        nextFree += b.Length + 1
        Return CUInt(nextFree - b.Length - 1 + &H400000)
    End Function

    Sub SetU32(ByVal offset As Long, ByVal value As UInteger)
        BitConverter.GetBytes(value).CopyTo(bytes, offset)
    End Sub

    <SetUp>
    Public Sub MakeFile()
        bytes = New Byte(RecapTable + 65535) {}
        ' Each data line is name|offset|line count, where offset is the file offset of the scene's
        ' five language pointers.
        scenes = File.ReadAllLines(Path.Combine(Path.GetDirectoryName(GetType(Host.HostForm).Assembly.Location), "data", "CutsceneData.txt")).Select(Function(l) l.Split("|"c)).ToArray()
        nextFree = &H20000
        For s = 0 To scenes.Length - 1
            For lang = 0 To 4
                Dim table = nextFree
                nextFree += 4 * CInt(scenes(s)(2))
                For n = 1 To CInt(scenes(s)(2))
                    SetU32(table + 4 * (n - 1), Put(If(lang = 0, JP, EU).GetBytes(Line(s, lang, n))))
                Next
                ' The scene's pointer for language lang sits at its offset + 4 * lang and points
                ' to the table just filled.
                SetU32(CLng(scenes(s)(1)) + 4 * lang, CUInt(table + &H400000))
            Next
        Next
        ' Follows scene 0's English table pointer back to a file offset and replaces its second
        ' entry; the line it pointed to stays in the file unreferenced.
        SetU32(BitConverter.ToUInt32(bytes, CInt(scenes(0)(1)) + 4) - &H400000 + 4, Put(Ellipsis))
        ' The last scene's English table ends with a zero entry.
        SetU32(BitConverter.ToUInt32(bytes, CInt(scenes.Last()(1)) + 4) - &H400000 + 4 * (CInt(scenes.Last()(2)) - 1), 0)
        ' Recap: for each character, 21 screens of speed c + s / 4 and two lines, shared by all languages.
        nextFree = RecapTable + 140
        For c = 0 To 6
            Dim screens = nextFree
            ' A screen is 12 bytes: the scroll speed as a Single, the line count 2, and a pointer
            ' to a two-pointer line table.
            nextFree += 21 * 12
            For s = 0 To 20
                Dim table = nextFree
                nextFree += 8
                SetU32(table, Put(EU.GetBytes("Recap " & c & "." & s & ".1")))
                SetU32(table + 4, Put(EU.GetBytes("Recap " & c & "." & s & ".2")))
                ' The speed is c + s / 4, so character 1, screen index 2 gives 1.5.
                BitConverter.GetBytes(CSng(c + s / 4)).CopyTo(bytes, screens + 12 * s)
                SetU32(screens + 12 * s + 4, 2)
                SetU32(screens + 12 * s + 8, CUInt(table + &H400000))
            Next
            For lang = 0 To 4
                ' Character c goes in slot 6 - c, so character 0's screens are in the table's last
                ' 20 bytes, and every language points at the same screens.
                SetU32(RecapTable + (6 - c) * 20 + 4 * lang, CUInt(screens + &H400000))
            Next
        Next
        StartHost(bytes)
        Open("&Text Editor")
    End Sub

    ''' <summary>The file offset of a scene's line in a language, read from the host's file.</summary>
    Function LineOffset(ByVal scene As Integer, ByVal lang As Integer, ByVal n As Integer) As Integer
        ' Follows the language pointer and then the line pointer through the host's current file.
        Dim table = BitConverter.ToUInt32(Host.file, CInt(scenes(scene)(1)) + 4 * lang) - &H400000
        Return BitConverter.ToUInt32(Host.file, table + 4 * (n - 1)) - &H400000
    End Function

    Function TempPath(ByVal name As String) As String
        ' A fresh random folder per call, so a file-list check sees only what the test saved
        ' there.
        Dim dir = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(dir)
        Return Path.Combine(dir, name)
    End Function

    <Test>
    Public Sub OpensOnTheFirstSceneInEnglishAndReloadsWhenShownAgain()
        Assert.That({Ctl(Of ComboBox)("Cutscene").SelectedIndex, Ctl(Of ComboBox)("Language").SelectedIndex, Ctl(Of NumericUpDown)("SceneLineNum").Value}, [Is].EqualTo({0, 1, 1}))
        Assert.That(Ctl(Of TextBox)("TextBox1").Text, [Is].EqualTo(Line(0, 1, 1)))
        Plugin.Close()
        Assert.That(Plugin.Visible Or MenuItem("&Text Editor").Checked, [Is].False)
        ' Overwrites the start of the line while the form is hidden; the old text is longer, so
        ' only the start is checked once reopening shows it.
        EU.GetBytes("Changed").CopyTo(Host.file, LineOffset(0, 1, 1))
        Open("&Text Editor")
        Assert.That(Ctl(Of TextBox)("TextBox1").Text, [Does].StartWith("Changed"))
    End Sub

    <Test>
    Public Sub ShowsTheChosenSceneLanguageAndLine()
        Ctl(Of ComboBox)("Cutscene").SelectedIndex = 1
        Ctl(Of ComboBox)("Language").SelectedIndex = 2
        Ctl(Of NumericUpDown)("SceneLineNum").Value = 2
        Assert.That(Ctl(Of TextBox)("TextBox1").Text, [Is].EqualTo(Line(1, 2, 2)))
    End Sub

    <Test>
    Public Sub JapaneseUsesCodePage932AndTheEllipsisRoundTrips()
        Ctl(Of ComboBox)("Language").SelectedIndex = 0
        Assert.That(Ctl(Of TextBox)("TextBox1").Text, [Is].EqualTo(Line(0, 0, 1)))
        Ctl(Of ComboBox)("Language").SelectedIndex = 1
        Ctl(Of NumericUpDown)("SceneLineNum").Value = 2
        Dim box = Ctl(Of TextBox)("TextBox1")
        ' The two-byte ellipsis shows as "…" and the bare LF as a Windows new line, and writing
        ' the same text back must rebuild the exact original bytes and terminator.
        Assert.That(box.Text, [Is].EqualTo("Wait…" & Environment.NewLine & "go"))
        box.Text = "Wait…" & Environment.NewLine & "go"
        Assert.That(Host.file.Skip(LineOffset(0, 1, 2)).Take(Ellipsis.Length + 1), [Is].EqualTo(Ellipsis.Concat({0})))
    End Sub

    <Test>
    Public Sub AZeroLineEntryDisablesTheTextBox()
        Ctl(Of ComboBox)("Cutscene").SelectedIndex = scenes.Length - 1
        Ctl(Of NumericUpDown)("SceneLineNum").Value = CInt(scenes.Last()(2))
        Assert.That(Ctl(Of TextBox)("TextBox1").Enabled, [Is].False)
    End Sub

    <Test>
    Public Sub AnEditIsPaddedInPlaceAndSavedByTheHost()
        Ctl(Of TextBox)("TextBox1").Text = "Hi"
        Dim length = Line(0, 1, 1).Length
        Assert.That(Ctl(Of Label)("Label6").Text, [Is].EqualTo(CStr(length - 2)))
        Dim expected = EU.GetBytes("Hi".PadRight(length)).Concat({0}).ToArray()
        Assert.That(Host.file.Skip(LineOffset(0, 1, 1)).Take(length + 1), [Is].EqualTo(expected))
        ' File > Save writes the host's bytes to disk, so the padded line must appear in the saved
        ' file.
        CType(Host.MainMenuStrip.Items(0), ToolStripMenuItem).DropDownItems(0).PerformClick()
        Assert.That(File.ReadAllBytes(FilePath).Skip(LineOffset(0, 1, 1)).Take(length + 1), [Is].EqualTo(expected))
    End Sub

    <Test>
    Public Sub TextLongerThanTheSlotIsNotWritten()
        Dim before = Host.file.ToArray()
        Ctl(Of TextBox)("TextBox1").Text = Line(0, 1, 1) & "!"
        ' One character over the slot shows -1 in red and writes nothing.
        Assert.That({Ctl(Of Label)("Label6").Text, Ctl(Of Label)("Label6").ForeColor.Name}, [Is].EqualTo({"-1", "Red"}))
        Assert.That(Host.file.SequenceEqual(before))
    End Sub

    <Test>
    Public Sub SavesTheSceneAsUtf16()
        Dim file = TempPath("scene.txt")
        Ctl(Of ComboBox)("Cutscene").SelectedIndex = 1
        ClickChoosing(Ctl(Of Button)("Button1"), file)
        ' The saved file starts with the UTF-16 little-endian byte order mark, FF FE, followed by
        ' scene 1's lines in the current language.
        Assert.That(System.IO.File.ReadAllBytes(file).Take(2), [Is].EqualTo({&HFF, &HFE}))
        Assert.That(System.IO.File.ReadAllLines(file), [Is].EqualTo({Line(1, 1, 1), Line(1, 1, 2), Line(1, 1, 3)}))
    End Sub

    <Test>
    Public Sub SavesAllScenesUnderHeadersToOneFile()
        Dim file = TempPath("all.txt")
        ClickChoosing(Ctl(Of Button)("Button2"), file)
        Dim text = System.IO.File.ReadAllText(file, Encoding.Unicode)
        ' Each scene's lines follow a ====name==== header line, in table order from the first
        ' scene to the last.
        Assert.That(text, [Does].Contain("====" & scenes(1)(0) & "====" & Environment.NewLine & Line(1, 1, 1) & Environment.NewLine & Line(1, 1, 2)))
        Assert.That(text, [Does].StartWith("====" & scenes(0)(0) & "====").And.EndsWith(Line(scenes.Length - 1, 1, 1)))
    End Sub

    <Test>
    Public Sub SavesEachSceneToAFileNamedWithoutColons()
        Dim dir = Path.GetDirectoryName(TempPath("x"))
        ClickChoosing(Ctl(Of Button)("Button3"), dir)
        ' Files are named after the scenes with every colon removed.
        Dim names = scenes.Select(Function(s) s(0).Replace(":", "") & ".txt")
        Assert.That(Directory.GetFiles(dir).Select(Function(f) Path.GetFileName(f)), [Is].EquivalentTo(names))
        Assert.That(File.ReadAllText(Path.Combine(dir, names(1))), [Does].Contain(Line(1, 1, 3)))
    End Sub

    <Test>
    Public Sub ShowsTheChosenRecapScreenAndLine()
        Ctl(Of ComboBox)("RecapCharacter").SelectedIndex = 1
        Ctl(Of NumericUpDown)("RecapScreenNum").Value = 3
        Ctl(Of NumericUpDown)("RecLineNum").Value = 2
        Assert.That({Ctl(Of TextBox)("RecScrollSpeed").Text, Ctl(Of TextBox)("TextBox2").Text}, [Is].EqualTo({CSng(1.5).ToString(), "Recap 1.2.2"}))
    End Sub

    <Test>
    Public Sub EditsTheScrollSpeedAndTheRecapLine()
        ' Slot 6 holds character 0, the default choice, and + 4 takes its language 1 pointer; the
        ' first screen's speed is at that screen's offset 0.
        Dim screen = BitConverter.ToUInt32(Host.file, RecapTable + 6 * 20 + 4) - &H400000
        Ctl(Of TextBox)("RecScrollSpeed").Text = CSng(2.25).ToString()
        Assert.That(BitConverter.ToSingle(Host.file, screen), [Is].EqualTo(2.25))
        Ctl(Of TextBox)("TextBox2").Text = "New"
        Dim line = BitConverter.ToUInt32(Host.file, BitConverter.ToUInt32(Host.file, screen + 8) - &H400000) - &H400000
        ' Recap 0.0.1 has 11 characters, so New is padded with 8 spaces before its zero; the line
        ' is found through the screen's table pointer at + 8 and that table's first entry.
        Assert.That(EU.GetString(Host.file, line, 12), [Is].EqualTo("New" & New String(" "c, 8) & ChrW(0)))
    End Sub

    <Test>
    Public Sub AScrollSpeedThatDoesNotParseIsNotWritten()
        Dim before = Host.file.ToArray()
        Ctl(Of TextBox)("RecScrollSpeed").Text = "fast"
        ' Text that does not parse as a number turns the box salmon and writes nothing.
        Assert.That(Ctl(Of TextBox)("RecScrollSpeed").BackColor.Name, [Is].EqualTo("Salmon"))
        Assert.That(Host.file.SequenceEqual(before))
    End Sub

    <Test>
    Public Sub SavesTheScreenAndAllScreensOfTheCharacter()
        Dim file = TempPath("screen.txt")
        Ctl(Of TabControl)("TabControl1").SelectedIndex = 1
        Ctl(Of ComboBox)("RecapCharacter").SelectedIndex = 2
        ClickChoosing(Ctl(Of Button)("Button4"), file)
        ' Button4 saves the shown screen, screen 1 of character 2, ending with its two lines.
        Assert.That(System.IO.File.ReadAllText(file, Encoding.Unicode), [Does].EndWith("Recap 2.0.1" & Environment.NewLine & "Recap 2.0.2"))
        file = TempPath("screens.txt")
        ClickChoosing(Ctl(Of Button)("Button5"), file)
        Dim text = System.IO.File.ReadAllText(file, Encoding.Unicode)
        Assert.That(text, [Does].StartWith("====Screen 1====" & Environment.NewLine & "Recap 2.0.1"))
        ' Headers number screens from 1, so Screen 20 holds the lines made for s = 19.
        Assert.That(text, [Does].EndWith("====Screen 20====" & Environment.NewLine & "Recap 2.19.1" & Environment.NewLine & "Recap 2.19.2"))
    End Sub
End Class
