''' <summary>
''' The Level texture list editor on a file with three level records and free space at its end.
''' </summary>
Public Class LvlTexListTests
    Inherits Harness
    ''' <summary>
    ''' File offset of the level-record pointer table; the test fills its first three slots.
    ''' </summary>
    Const Table As Integer = &H50F010
    Dim bytes() As Byte
    Dim nextFree As Integer
    ' Offsets of the records, the lists, the texture-list headers and the texts.
    Dim recordA, recordB, recordC, listA, listB, headerA, headerB, textA, textB As Integer

    ''' <summary>
    ''' Writes each value as four little-endian bytes from nextFree and returns where they start:
    ''' Put(0, 2) at offset X fills X to X + 7, returns X and leaves nextFree at X + 8.
    ''' </summary>
    Function Put(ByVal ParamArray values() As UInteger) As Integer
        For i = 0 To values.Length - 1
            BitConverter.GetBytes(values(i)).CopyTo(bytes, nextFree + 4 * i)
        Next
        nextFree += 4 * values.Length
        Return nextFree - 4 * values.Length
    End Function

    ''' <summary>
    ''' Stored pointers are file offsets plus &amp;H400000, and U32(...) - &amp;H400000 in the tests
    ''' turns them back.
    ''' </summary>
    Shared Function Ptr(ByVal offset As Integer) As UInteger
        Return CUInt(offset + &H400000)
    End Function

    ''' <summary>Makes the file with free bytes of free space and opens the editor on it.</summary>
    Sub OpenOnFile(ByVal free As Integer)
        bytes = New Byte(Table + 200) {}
        nextFree = Table + 16
        textA = nextFree
        Text.Encoding.ASCII.GetBytes("grass").CopyTo(bytes, textA)
        textB = textA + 6
        Text.Encoding.ASCII.GetBytes("stone").CopyTo(bytes, textB)
        ' Twelve bytes cover both five-letter texts with their zero terminators, which the zeroed
        ' array already holds.
        nextFree += 12
        ' A texture-list header is a pointer to the list, filled in below, followed by a texture
        ' count: 2 for A and 1 for B.
        headerA = Put(0, 2)
        headerB = Put(0, 1)
        ' Level 0 act 0 has two entries, level 2 act 1 three, and level 0 act 1 no list.
        listA = Put(Ptr(textA), Ptr(headerA), Ptr(textB), Ptr(headerB))
        listB = Put(Ptr(textB), Ptr(headerB), 0, 0, Ptr(textA), Ptr(headerA))
        ' Byte 0 of a record is the act, byte 1 the level and bytes 2 to 3 the entry count, so
        ' &H30201 is act 1, level 2, three entries; recordC has none and a zero list pointer.
        recordA = Put(&H20000UI, Ptr(listA))
        recordB = Put(&H30201UI, Ptr(listB))
        recordC = Put(&H1UI, 0)
        Dim records = {recordA, recordB, recordC}
        For i = 0 To records.Length - 1
            BitConverter.GetBytes(Ptr(records(i))).CopyTo(bytes, Table + 4 * i)
        Next
        ' The texture lists come last, so that the free run starts right after them.
        BitConverter.GetBytes(Ptr(nextFree)).CopyTo(bytes, headerA)
        ' Six words are two textures of twelve bytes each, matching headerA's count; headerB's one
        ' texture gets three words.
        Put(Enumerable.Repeat(&H11111111UI, 6).ToArray())
        BitConverter.GetBytes(Ptr(nextFree)).CopyTo(bytes, headerB)
        Put(&H22222222UI, &H22222222UI, &H22222222UI)
        ' Cuts the file to end free zero bytes after the last texture word; the host starts its
        ' free run one byte past the data, so free - 1 bytes are usable: 99 here, 19 in the
        ' too-little-space test.
        ReDim Preserve bytes(nextFree + free - 1)
        StartHost(bytes)
        Open("&Level texture list editor")
    End Sub

    ''' <summary>
    ''' Reads the host's live file, not the test's copy, so it sees the plug-in's writes.
    ''' </summary>
    Function U32(ByVal offset As Long) As UInteger
        Return BitConverter.ToUInt32(Host.file, CInt(offset))
    End Function

    Sub ChooseLevel(ByVal level As Integer, ByVal act As Integer)
        Ctl(Of ComboBox)("ComboBox1").SelectedIndex = level
        Ctl(Of NumericUpDown)("NumericUpDown3").Value = act
    End Sub

    Function Shown() As String()
        Return {"TextBox1", "Label1", "TextAddr", "ObjAddr", "Label2"}.Select(Function(n) Ctl(Of Control)(n).Text).ToArray()
    End Function

    <Test>
    Public Sub LooksUpTheChosenLevelAndEntry()
        OpenOnFile(100)
        ' Addresses show as hex file offsets, and Label1 shows the highest entry index, count - 1:
        ' "/1" for listA's two entries.
        Assert.That(Shown(), [Is].EqualTo({Hex(listA), "/1", Hex(textA), Hex(headerA), "grass"}))
        ChooseLevel(2, 1)
        Ctl(Of NumericUpDown)("NumericUpDown1").Value = 2
        Assert.That(Shown(), [Is].EqualTo({Hex(listB), "/2", Hex(textA), Hex(headerA), "grass"}))
        Plugin.Close()
        Assert.That(Plugin.Visible Or MenuItem("&Level texture list editor").Checked, [Is].False)
    End Sub

    <Test>
    Public Sub StoresATypedListAddress()
        OpenOnFile(100)
        Ctl(Of TextBox)("TextBox1").Text = Hex(listB)
        Assert.That(U32(recordA + 4), [Is].EqualTo(Ptr(listB)))
        Assert.That(Ctl(Of TextBox)("TextAddr").Text, [Is].EqualTo(Hex(textB)))
    End Sub

    <Test>
    Public Sub StoresTheEntrysAddresses()
        OpenOnFile(100)
        Ctl(Of TextBox)("TextAddr").Text = Hex(textB)
        Ctl(Of TextBox)("ObjAddr").Text = Hex(headerB)
        Assert.That({U32(listA), U32(listA + 4)}, [Is].EqualTo({Ptr(textB), Ptr(headerB)}))
        Assert.That(Ctl(Of Label)("Label2").Text, [Is].EqualTo("stone"))
        Ctl(Of TextBox)("TextAddr").Text = "0"
        ' Typing 0 must store a zero pointer, not 0 + &H400000.
        Assert.That(U32(listA), [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub TextThatIsNotHexIsNotStored()
        OpenOnFile(100)
        Dim before = Host.file.ToArray()
        For Each name In {"TextBox1", "TextAddr", "ObjAddr"}
            Ctl(Of TextBox)(name).Text = "G1"
            ' Text that is not hex turns the box salmon and leaves every byte of the file
            ' unchanged.
            Assert.That(Ctl(Of TextBox)(name).BackColor.Name, [Is].EqualTo("Salmon"))
        Next
        Assert.That(Host.file.SequenceEqual(before))
    End Sub

    <Test>
    Public Sub ShowingZeroAddressesKeepsThemZero()
        OpenOnFile(100)
        ChooseLevel(0, 1)
        ' Merely showing a zero list pointer or a zero entry must leave those words zero.
        Assert.That(U32(recordC + 4), [Is].EqualTo(0))
        ChooseLevel(2, 1)
        Ctl(Of NumericUpDown)("NumericUpDown1").Value = 1
        Assert.That({U32(listB + 8), U32(listB + 12)}, [Is].EqualTo({0, 0}))
    End Sub

    <Test>
    Public Sub PastesTheCopiedAddressesOnAnotherEntry()
        OpenOnFile(100)
        ' Button1 copies the shown entry's two addresses, and Button2 writes them onto whichever
        ' entry is shown then.
        Ctl(Of Button)("Button1").PerformClick()
        Ctl(Of NumericUpDown)("NumericUpDown1").Value = 1
        Ctl(Of Button)("Button2").PerformClick()
        Assert.That({U32(listA + 8), U32(listA + 12)}, [Is].EqualTo({Ptr(textA), Ptr(headerA)}))
        ' An entry with no text and no texture list pastes as two zero pointers.
        ChooseLevel(2, 1)
        Ctl(Of NumericUpDown)("NumericUpDown1").Value = 1
        Ctl(Of Button)("Button1").PerformClick()
        Ctl(Of NumericUpDown)("NumericUpDown1").Value = 0
        Ctl(Of Button)("Button2").PerformClick()
        Assert.That({U32(listB), U32(listB + 4)}, [Is].EqualTo({0, 0}))
        Assert.That(Host.Visible)
    End Sub

    <Test>
    Public Sub AddMovesTheListToFreeSpaceWithOneMoreEntry()
        OpenOnFile(100)
        Dim entries = Host.file.Skip(listA).Take(16).ToArray()
        Ctl(Of Button)("Button3").PerformClick()
        Dim moved = U32(recordA + 4) - &H400000
        Assert.That(BitConverter.ToUInt16(Host.file, recordA + 2), [Is].EqualTo(3))
        ' Growing by one entry moves the 16-byte list into free space as 24 bytes, the old entries
        ' then 8 zero bytes, with the record's pointer and count updated.
        Assert.That(Host.file.Skip(moved).Take(24), [Is].EqualTo(entries.Concat(New Byte(7) {})))
        Assert.That(Ctl(Of Label)("Label1").Text, [Is].EqualTo("/2"))
    End Sub

    <Test>
    Public Sub DeleteDropsTheLastEntryUntilOneIsLeft()
        OpenOnFile(100)
        Ctl(Of Button)("Button4").PerformClick()
        Assert.That(BitConverter.ToUInt16(Host.file, recordA + 2), [Is].EqualTo(1))
        ' Deleting shrinks the list in place, zeroing the dropped entry's 8 bytes, and disables
        ' Delete once one entry is left.
        Assert.That({U32(listA + 8), U32(listA + 12)}, [Is].EqualTo({0, 0}))
        Assert.That(Ctl(Of Button)("Button4").Enabled, [Is].False)
    End Sub

    <Test>
    Public Sub ATextureCountResizesTheTextureList()
        OpenOnFile(100)
        Ctl(Of NumericUpDown)("NumericUpDown2").Value = 3
        Dim moved = U32(headerA) - &H400000
        Assert.That(U32(headerA + 4), [Is].EqualTo(3))
        ' A count of 3 moves headerA's 24-byte texture list to free space as 36 bytes, with the
        ' new 12-byte texture zeroed.
        Assert.That(Host.file.Skip(moved).Take(36), [Is].EqualTo(Enumerable.Repeat(CByte(&H11), 24).Concat(New Byte(11) {})))
    End Sub

    <Test>
    Public Sub TooLittleFreeSpaceShowsTheMessageAndChangesNothing()
        OpenOnFile(20)
        Dim before = Host.file.ToArray()
        ' With 19 usable free bytes, growing listA to 24 bytes or headerA's list from 24 to 60
        ' bytes must fail with the space message and leave the file as it was.
        Assert.That(MessageShownBy(Sub() Ctl(Of Button)("Button3").PerformClick()), [Does].Contain("free space"))
        Assert.That(MessageShownBy(Sub() Ctl(Of NumericUpDown)("NumericUpDown2").Value = 5), [Does].Contain("free space"))
        Assert.That(Host.file.SequenceEqual(before))
    End Sub
End Class
