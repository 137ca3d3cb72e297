' Edits, inside the host's loaded file buffer, a per-level table of 8-byte entries, each holding a
' text pointer and a pointer to a counted list of 12-byte records. LoadData finds the level record
' and its entry list, LoadData2 shows the selected entry, and the text box handlers write edited
' hex offsets straight back into the buffer. Stored pointers are file offsets plus &H400000, so
' every read subtracts it and every write adds it. The buttons copy and paste an entry through the
' clipboard or resize lists through the host's MoveToFreeSpace. The four address fields, set by
' the two loaders, are shared state that every handler relies on.
Imports PluginSystem

Public Class Form1
    Implements IPlugin
    Dim ObjHost As IHost
    Public Sub Initialize(ByVal host As IHost) Implements IPlugin.Initialize
        ObjHost = host
        ObjHost.AddMenuItem("&Level texture list editor", Me)
    End Sub

    ''' <summary>
    ''' File offsets: the level record, the first entry of its list, the selected entry, and the
    ''' target of that entry's second pointer; zero stands for a null pointer.
    ''' </summary>
    Private lvladdress, listaddress, objaddress, texlistaddress As UInteger
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'UncheckMenuItem will not do ItemText check for this call, since the form is closing. Not a problem in other calls!
        ObjHost.UncheckMenuItem(Me)
        ' Cancelling the close and hiding instead keeps this instance and its fields alive, so the
        ' menu can show the form again.
        e.Cancel = True
        Me.Hide()
    End Sub

    Private Sub Form1_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            ' If the selectors already hold these values, no change event fires, so LoadData is
            ' called explicitly below.
            ComboBox1.SelectedIndex = 0
            NumericUpDown3.Value = 0
            LoadData()
        End If
    End Sub

    Private Sub LoadData() Handles ComboBox1.SelectedIndexChanged, NumericUpDown3.ValueChanged
        ' The high byte is the combo index and the low byte is the number, e.g. index 2 and value
        ' 5 give &H205, matched against the record's first 16-bit word.
        Dim searchword As Integer = ComboBox1.SelectedIndex << 8 Or CLng(NumericUpDown3.Value)
        Dim entry As UInteger = &H50F010
        ' The table ends at a zero pointer; with no match, lvladdress keeps the last record
        ' visited.
        Do While BitConverter.ToUInt32(ObjHost.file, entry) <> 0
            lvladdress = BitConverter.ToUInt32(ObjHost.file, entry) - &H400000
            If BitConverter.ToUInt16(ObjHost.file, lvladdress) = searchword Then Exit Do
            entry += 4
        Loop
        listaddress = BitConverter.ToUInt32(ObjHost.file, lvladdress + 4)
        ' E.g. a stored &H512340 becomes offset &H112340; zero stays zero.
        If listaddress <> 0 Then listaddress -= &H400000
        TextBox1.Text = Hex(listaddress)
        Dim num As Integer = BitConverter.ToUInt16(ObjHost.file, lvladdress + 2)
        ' With a zero count, the entry spinner and entry fields keep the previous level's values.
        If num = 0 Then Exit Sub
        NumericUpDown1.Maximum = num - 1
        Label1.Text = "/" & NumericUpDown1.Maximum
        ' Removal is disabled when only one entry is left.
        Button4.Enabled = NumericUpDown1.Maximum > 0
        NumericUpDown1.Value = 0
        LoadData2()
    End Sub

    Private Sub LoadData2() Handles NumericUpDown1.ValueChanged
        ' Entries are 8 bytes long, so entry 3 is at listaddress + 24, with its text pointer at +0
        ' and second pointer at +4.
        objaddress = listaddress + NumericUpDown1.Value * 8
        If BitConverter.ToUInt32(ObjHost.file, objaddress) = 0 Then
            TextAddr.Text = 0
        Else
            TextAddr.Text = Hex(BitConverter.ToUInt32(ObjHost.file, objaddress) - &H400000)
            Label2.Text = ObjHost.GetCString(BitConverter.ToUInt32(ObjHost.file, objaddress) - &H400000)
        End If
        If BitConverter.ToUInt32(ObjHost.file, objaddress + 4) = 0 Then
            ObjAddr.Text = 0
        Else
            ObjAddr.Text = Hex(BitConverter.ToUInt32(ObjHost.file, objaddress + 4) - &H400000)
        End If
    End Sub

    Friend Function isHex(ByVal input As String) As Boolean
        Dim result As UInteger
        Return (UInteger.TryParse(input, Globalization.NumberStyles.HexNumber, System.Globalization.CultureInfo.CreateSpecificCulture("en-us"), result))
    End Function

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        ' Before the first load there is no level record to write into.
        If lvladdress = 0 Then Exit Sub
        If isHex(TextBox1.Text) Then
            TextBox1.BackColor = System.Drawing.Color.White
            listaddress = CUInt("&H" & TextBox1.Text)
            BitConverter.GetBytes(listaddress + &H400000UI).CopyTo(ObjHost.file, lvladdress + 4)
            ' Rewrites zero so that a null pointer is not stored as &H400000.
            If listaddress = 0 Then BitConverter.GetBytes(0UI).CopyTo(ObjHost.file, lvladdress + 4)
            If listaddress <> 0 Then LoadData2()
        Else
            TextBox1.BackColor = Drawing.Color.Salmon
        End If
    End Sub

    Private Sub ObjAddr_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ObjAddr.TextChanged
        If isHex(ObjAddr.Text) Then
            ObjAddr.BackColor = System.Drawing.Color.White
            texlistaddress = CUInt("&H" & ObjAddr.Text)
            If texlistaddress = 0 Then
                NumericUpDown2.Value = 0
            Else
                ' The count sits at +4; the ValueChanged this raises reads that same count, so it
                ' asks for a zero size change.
                NumericUpDown2.Value = BitConverter.ToUInt32(ObjHost.file, texlistaddress + 4)
            End If
            BitConverter.GetBytes(UInt32.Parse(ObjAddr.Text, Globalization.NumberStyles.HexNumber) + &H400000UI).CopyTo(ObjHost.file, objaddress + 4)
            ' Same rule as the list pointer: offset zero is stored as 0, not &H400000.
            If texlistaddress = 0 Then BitConverter.GetBytes(0UI).CopyTo(ObjHost.file, objaddress + 4)
        Else
            ObjAddr.BackColor = Drawing.Color.Salmon
        End If
    End Sub

    Private Sub TextAddr_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextAddr.TextChanged
        If isHex(TextAddr.Text) Then
            TextAddr.BackColor = System.Drawing.Color.White
            BitConverter.GetBytes(UInt32.Parse(TextAddr.Text, Globalization.NumberStyles.HexNumber) + &H400000UI).CopyTo(ObjHost.file, objaddress)
            Label2.Text = ObjHost.GetCString(BitConverter.ToUInt32(ObjHost.file, objaddress) - &H400000UI)
            ' As with the other fields, offset zero is stored as 0.
            If UInt32.Parse(TextAddr.Text, Globalization.NumberStyles.HexNumber) = 0 Then BitConverter.GetBytes(0UI).CopyTo(ObjHost.file, objaddress)
        Else
            TextAddr.BackColor = Drawing.Color.Salmon
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim clip As String = ""
        clip &= "textureaddr=" & ObjAddr.Text & vbNewLine
        clip &= "textaddr=" & TextAddr.Text
        My.Computer.Clipboard.SetText(clip)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim clip As String = My.Computer.Clipboard.GetText
        ' Splitting on vbCr leaves the vbLf at the start of the next line; TrimStart removes it
        ' before the key is matched.
        For Each line As String In clip.Split(vbCr)
            Select Case line.TrimStart.Split("=")(0)
                Case "textureaddr" : ObjAddr.Text = line.Split("=")(1)
                Case "textaddr"
                    TextAddr.Text = line.Split("=")(1)
                    If BitConverter.ToUInt32(ObjHost.file, objaddress) <> 0 Then Label2.Text = ObjHost.GetCString(BitConverter.ToUInt32(ObjHost.file, objaddress) - &H400000UI)
            End Select
        Next
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            ' Moves the list to free space with 8 bytes added and stores the new pointer; e.g. 4
            ' entries (Maximum 3) move 32 bytes, and the new count is Maximum + 2 = 5.
            BitConverter.GetBytes(ObjHost.MoveToFreeSpace(listaddress, (NumericUpDown1.Maximum + 1) * 8, 8) + &H400000UI).CopyTo(ObjHost.file, lvladdress + 4)
            'now update the size
            BitConverter.GetBytes(CUShort(NumericUpDown1.Maximum + 2)).CopyTo(ObjHost.file, lvladdress + 2)
            LoadData()
        Catch ex As SpaceNotFoundException
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Shrinks the list by one 8-byte entry, and the count becomes Maximum, e.g. 4 becomes 3.
        ObjHost.MoveToFreeSpace(listaddress, (NumericUpDown1.Maximum + 1) * 8, -8)
        BitConverter.GetBytes(CUShort(NumericUpDown1.Maximum)).CopyTo(ObjHost.file, lvladdress + 2)
        LoadData()
    End Sub

    Private Sub NumericUpDown2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown2.ValueChanged
        If texlistaddress = 0 Then Exit Sub
        Dim ptr As UInteger = BitConverter.ToUInt32(ObjHost.file, texlistaddress)
        ' For an unsigned value this only exits on zero, a null record pointer.
        If ptr <= 0 Then Exit Sub
        ptr -= &H400000
        Dim origCnt As UInteger = BitConverter.ToUInt32(ObjHost.file, texlistaddress + 4)
        Try
            ' Records are 12 bytes, so going from 3 to 5 records asks for 24 more bytes, and the
            ' returned offset becomes the new pointer.
            BitConverter.GetBytes(ObjHost.MoveToFreeSpace(ptr, origCnt * 12, CInt((NumericUpDown2.Value - origCnt) * 12)) + &H400000UI).CopyTo(ObjHost.file, texlistaddress)
            BitConverter.GetBytes(CUInt(NumericUpDown2.Value)).CopyTo(ObjHost.file, texlistaddress + 4)
        Catch ex As SpaceNotFoundException
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
