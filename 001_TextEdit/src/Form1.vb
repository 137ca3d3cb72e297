' Edits text strings inside the host's in-memory file (objhost.file) for cutscene dialogue and
' per-character recap screens, writing each change straight back into that byte array. Stored
' pointers become file offsets by subtracting &H400000, and strings are read up to a zero byte.
' Cutscenes walk scene pointer, per-language table, line pointer array, string; recaps walk a
' fixed record table, language slot, 12-byte screen records, line pointer array, string. Each walk
' is split into numbered load steps that share pointer fields, so a change of scene, language,
' screen or line reruns only the later steps. Edits are accepted only if their encoded bytes fit
' in the original string's space, and the export buttons write the same strings to UTF-16 text
' files.
Imports PluginSystem
Imports System.Text

Public Class Form1
    Implements IPlugin
    Public Class CutsceneData
        ''' <summary>
        ''' File offset of the scene's per-language pointer table, used as is with no &amp;H400000
        ''' subtraction.
        ''' </summary>
        Public Pointer As UInt32
        Public Lines As Integer
        Public Name As String
        Public Sub New(ByVal Text As String)
            Dim l() As String = Text.Split("|")
            Name = l(0)
            Pointer = CUInt(l(1))
            Lines = CInt(l(2))
        End Sub
    End Class
    ''' <summary>
    ''' Language index 0 is read and written with code page 932, every other index with 1252.
    ''' </summary>
    Dim JPEnc As Encoding = Encoding.GetEncoding(932)
    Dim EUEnc As Encoding = Encoding.GetEncoding(1252)
    ''' <summary>
    ''' Two characters built from the bytes of &amp;H6381 under code page 1252; GetString shows them
    ''' as a single "…" and GetBytes turns "…" back into them.
    ''' </summary>
    Dim elips As String = EUEnc.GetString(BitConverter.GetBytes(CUShort(&H6381)))
    Private objhost As IHost
    ''' <summary>
    ''' Offsets passed along the cutscene chain: sceneptr from the selected CutsceneData, cutlangptr
    ''' the start of that language's line pointer array, cutlineptr the current string.
    ''' </summary>
    Dim sceneptr As UInt32
    Dim cutlangptr As UInt32
    Dim cutlineptr As UInt32
    Dim scenes As New List(Of CutsceneData)
    ''' <summary>
    ''' True only while CutLoadData3 fills TextBox1, so TextBox1_TextChanged does not write the
    ''' loaded text back.
    ''' </summary>
    Dim cutloadtext As Boolean
    ''' <summary>
    ''' Byte length of the current string without its terminator, and so the most an edit may
    ''' occupy.
    ''' </summary>
    Dim cuttextsize As Integer
    ''' <summary>
    ''' Screen count per recap character, indexed by RecapCharacter.SelectedIndex.
    ''' </summary>
    Dim Sizes() As Integer = {21, 20, 20, 20, 20, 20, 20}
    ''' <summary>
    ''' Recap state passed along RecapLoad1 to RecapLoad4: the character record, its language's
    ''' screen array, the current screen record, its line pointer array, the current string and that
    ''' string's size.
    ''' </summary>
    Dim recptr As UInt32
    Dim reclangptr As UInt32
    Dim recscrnptr As UInt32
    Dim rectxtptr As UInt32
    Dim reclineptr As UInt32
    Dim rectextsize As Integer
    Dim numscreens As Integer
    Dim recloadtext As Boolean

    ''' <summary>
    ''' Decodes size bytes at address with the selected language's encoding and turns each line feed
    ''' into Environment.NewLine so multi-line text shows in the textboxes; the European path also
    ''' swaps the elips pair for "…".
    ''' </summary>
    Friend Function GetString(ByVal address As UInt32, ByVal size As Integer) As String
        If Language.SelectedIndex = 0 Then
            Return JPEnc.GetString(objhost.file, address, size).Replace(ChrW(&HA), Environment.NewLine)
        Else
            Return EUEnc.GetString(objhost.file, address, size).Replace(ChrW(&HA), Environment.NewLine).Replace(elips, "…")
        End If
    End Function

    ''' <summary>
    ''' Reverses GetString, so the byte count compared against the stored size is the one that will
    ''' actually be written.
    ''' </summary>
    Friend Function GetBytes(ByVal text As String) As Byte()
        If Language.SelectedIndex = 0 Then
            Return JPEnc.GetBytes(text.Replace(Environment.NewLine, ChrW(&HA)))
        Else
            Return EUEnc.GetBytes(text.Replace(Environment.NewLine, ChrW(&HA)).Replace("…", elips))
        End If
    End Function

    ''' <summary>
    ''' Setting Language to index 1 here raises Language_SelectedIndexChanged before any scene or
    ''' character is selected; the -1 guards in the load methods make that call do nothing.
    ''' </summary>
    Public Sub Initialize(ByVal host As IHost) Implements IPlugin.Initialize
        objhost = host
        objhost.AddMenuItem("&Text Editor", Me)
        Language.SelectedIndex = 1
        ' Items are added to Cutscene in the same order as scenes, so one SelectedIndex indexes
        ' both.
        For Each l As String In IO.File.ReadAllLines(objhost.DataFolder & "\CutsceneData.txt")
            scenes.Add(New CutsceneData(l))
            Cutscene.Items.Add(scenes(scenes.Count - 1).Name)
        Next
    End Sub

    ''' <summary>
    ''' Cancelling the close and hiding keeps this form and its loaded state for the next time the
    ''' host shows it.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        objhost.UncheckMenuItem(Me)
        e.Cancel = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Setting an index that is already 0 raises no SelectedIndexChanged, so the explicit load
    ''' calls make sure each show reloads from the file.
    ''' </summary>
    Private Sub Form1_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            Cutscene.SelectedIndex = 0
            CutLoadData1()
            RecapCharacter.SelectedIndex = 0
            RecapLoad1()
        End If
    End Sub

    ''' <summary>
    ''' Language only changes which slot of each pointer table is read, so the cutscene chain
    ''' restarts at CutLoadData2 with sceneptr kept, while recaps restart at RecapLoad1 and return
    ''' to screen 1.
    ''' </summary>
    Private Sub Language_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Language.SelectedIndexChanged
        CutLoadData2()
        RecapLoad1()
    End Sub

    ''' <summary>
    ''' First cutscene step: takes the scene's table offset and line count and resets the line
    ''' selector. Value = 1 may already run CutLoadData3 with the previous cutlangptr, and the
    ''' CutLoadData2 call then reloads it correctly.
    ''' </summary>
    Private Sub CutLoadData1() Handles Cutscene.SelectedIndexChanged
        If Cutscene.SelectedIndex = -1 Then Exit Sub
        sceneptr = scenes(Cutscene.SelectedIndex).Pointer
        SceneLineNum.Maximum = scenes(Cutscene.SelectedIndex).Lines
        Label4.Text = "/ " & SceneLineNum.Maximum
        SceneLineNum.Value = 1
        CutLoadData2()
    End Sub

    Private Sub CutLoadData2()
        If Cutscene.SelectedIndex = -1 Or Language.SelectedIndex = -1 Then Exit Sub
        ' Each language has a 4-byte pointer at sceneptr + index*4; index 1, for example, reads
        ' sceneptr + 4, and subtracting &H400000 gives the line pointer array.
        cutlangptr = BitConverter.ToUInt32(objhost.file, CInt(sceneptr + Language.SelectedIndex * 4)) - &H400000
        CutLoadData3()
    End Sub

    Private Sub CutLoadData3() Handles SceneLineNum.ValueChanged
        If Cutscene.SelectedIndex = -1 Or Language.SelectedIndex = -1 Then Exit Sub
        ' Line n's pointer sits at cutlangptr + (n-1)*4; a zero pointer means no text for this
        ' line in this language, and the box is disabled.
        cutlineptr = BitConverter.ToUInt32(objhost.file, CInt(cutlangptr + (SceneLineNum.Value - 1) * 4))
        If cutlineptr > 0 Then
            TextBox1.Enabled = True
            cutlineptr -= &H400000
            cuttextsize = 0
            ' The size stops before the zero terminator, so edits never overwrite it.
            While objhost.file(cutlineptr + cuttextsize) > 0
                cuttextsize += 1
            End While
            cutloadtext = True
            TextBox1.Text = GetString(cutlineptr, cuttextsize)
        Else
            TextBox1.Enabled = False
        End If
        ' Label6 counts spare bytes; freshly loaded text fills its space exactly, so it starts at
        ' 0.
        Label6.ForeColor = Drawing.Color.Black
        Label6.Text = 0
        cutloadtext = False
    End Sub

    ''' <summary>
    ''' Writes every change straight into the file when it fits. With cuttextsize 10, an 8-byte
    ''' encoding is copied to cutlineptr, bytes 8 and 9 become spaces (&amp;H20) and Label6 shows 2;
    ''' a 12-byte encoding writes nothing and shows -2 in red.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        If Cutscene.SelectedIndex = -1 Or Language.SelectedIndex = -1 Or cutloadtext Then Exit Sub
        Dim buffer() As Byte = GetBytes(TextBox1.Text)
        If buffer.Length <= cuttextsize Then
            Label6.ForeColor = Drawing.Color.Black
            buffer.CopyTo(objhost.file, cutlineptr)
            For i As Integer = cutlineptr + buffer.Length To cutlineptr + cuttextsize - 1
                objhost.file(i) = &H20
            Next
        Else
            Label6.ForeColor = Drawing.Color.Red
        End If
        Label6.Text = cuttextsize - buffer.Length
    End Sub

    ''' <summary>
    ''' Exports every line of the current scene in the current language to one UTF-16 file, reusing
    ''' cutlangptr from CutLoadData2 and skipping lines whose pointer is zero.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Cutscene.SelectedIndex = -1 Or Language.SelectedIndex = -1 Then Exit Sub

        Dim sfd As New SaveFileDialog
        sfd.DefaultExt = "txt"
        sfd.Filter = "Text files|*.txt"
        sfd.FileName = scenes(Cutscene.SelectedIndex).Name & ".txt"
        If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim text As String = ""
            Dim ptr As UInt32, size As Integer
            For snum = 1 To scenes(Cutscene.SelectedIndex).Lines
                ptr = BitConverter.ToUInt32(objhost.file, CInt(cutlangptr + (snum - 1) * 4))
                If ptr > 0 Then
                    ptr -= &H400000
                    size = 0
                    While objhost.file(ptr + size) > 0
                        size += 1
                    End While
                    If snum > 1 Then text &= Environment.NewLine
                    text &= GetString(ptr, size)
                End If
            Next
            IO.File.WriteAllText(sfd.FileName, text, Encoding.Unicode)
        End If
    End Sub

    ''' <summary>
    ''' Exports all scenes into one file, each headed by ====Name====; unlike Button1, it resolves
    ''' each scene's language table itself instead of using cutlangptr.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Language.SelectedIndex = -1 Then Exit Sub

        Dim sfd As New SaveFileDialog
        sfd.DefaultExt = "txt"
        sfd.Filter = "Text files|*.txt"
        If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim fulltext As String = ""
            Dim ptr As UInt32, size As Integer
            For i = 0 To scenes.Count - 1
                If i > 0 Then fulltext &= Environment.NewLine
                fulltext &= "====" & scenes(i).Name & "===="
                For snum = 1 To scenes(i).Lines
                    ' The two lookups of CutLoadData2 and CutLoadData3 in one expression: the
                    ' inner read finds the language's line array, the outer read finds line snum's
                    ' string pointer.
                    ptr = BitConverter.ToUInt32(objhost.file, CInt(BitConverter.ToUInt32(objhost.file, CInt(scenes(i).Pointer + Language.SelectedIndex * 4)) - &H400000 + (snum - 1) * 4))
                    If ptr > 0 Then
                        ptr -= &H400000
                        size = 0
                        While objhost.file(ptr + size) > 0
                            size += 1
                        End While
                        fulltext &= Environment.NewLine & GetString(ptr, size)
                    End If
                Next
            Next
            IO.File.WriteAllText(sfd.FileName, fulltext, Encoding.Unicode)
        End If
    End Sub

    ''' <summary>
    ''' Writes one file per scene into the chosen folder, named after the scene with colons removed,
    ''' since Windows file names cannot contain them.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If Language.SelectedIndex = -1 Then Exit Sub

        Dim fbd As New FolderBrowserDialog
        fbd.Description = "Choose a folder for the text files."
        fbd.ShowNewFolderButton = True
        If fbd.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not IO.Directory.Exists(fbd.SelectedPath) Then IO.Directory.CreateDirectory(fbd.SelectedPath)
            Dim text As String
            Dim ptr As UInt32, size As Integer
            For i = 0 To scenes.Count - 1
                text = ""
                For snum = 1 To scenes(i).Lines
                    ptr = BitConverter.ToUInt32(objhost.file, CInt(BitConverter.ToUInt32(objhost.file, CInt(scenes(i).Pointer + Language.SelectedIndex * 4)) - &H400000 + (snum - 1) * 4))
                    If ptr > 0 Then
                        ptr -= &H400000
                        size = 0
                        While objhost.file(ptr + size) > 0
                            size += 1
                        End While
                        If snum > 1 Then text &= Environment.NewLine
                        text &= GetString(ptr, size)
                    End If
                Next
                IO.File.WriteAllText(IO.Path.Combine(fbd.SelectedPath, scenes(i).Name.Replace(":", "") & ".txt"), text, Encoding.Unicode)
            Next
        End If
    End Sub

    ''' <summary>
    ''' First recap step: picks the character's record and screen count, resets the screen selector
    ''' to 1 and continues with RecapLoad2.
    ''' </summary>
    Private Sub RecapLoad1() Handles RecapCharacter.SelectedIndexChanged
        If RecapCharacter.SelectedIndex = -1 Then Exit Sub
        ' Records are 20 bytes apart in reverse order: index 0 gives 41693736 + 120, index 6 gives
        ' 41693736 itself.
        recptr = 41693736UI + CUInt((6 - RecapCharacter.SelectedIndex) * 20)
        numscreens = Sizes(RecapCharacter.SelectedIndex)
        RecapScreenNum.Value = 1
        RecapScreenNum.Maximum = numscreens
        Label9.Text = "/ " & numscreens
        RecapLoad2()
    End Sub

    Private Sub RecapLoad2()
        If RecapCharacter.SelectedIndex = -1 Or Language.SelectedIndex = -1 Then Exit Sub
        ' As with cutscenes, the record holds one 4-byte pointer per language; the result is the
        ' start of that language's array of 12-byte screen records.
        reclangptr = BitConverter.ToUInt32(objhost.file, CInt(recptr + Language.SelectedIndex * 4)) - &H400000
        RecapLoad3()
    End Sub

    Private Sub RecapLoad3() Handles RecapScreenNum.ValueChanged
        If RecapCharacter.SelectedIndex = -1 Or Language.SelectedIndex = -1 Then Exit Sub
        ' Screen record layout: a single-precision scroll speed at +0, the line count at +4 and a
        ' pointer to the line pointer array at +8; screen 3 starts at reclangptr + 24.
        recscrnptr = CUInt(reclangptr + (RecapScreenNum.Value - 1) * 12)
        ' When this changes the text, RecScrollSpeed_TextChanged parses the shown value and writes
        ' it back over recscrnptr.
        RecScrollSpeed.Text = BitConverter.ToSingle(objhost.file, CInt(recscrnptr))
        rectxtptr = BitConverter.ToUInt32(objhost.file, CInt(recscrnptr + 8)) - &H400000
        RecLineNum.Value = 1
        RecLineNum.Maximum = BitConverter.ToUInt32(objhost.file, CInt(recscrnptr + 4))
        Label12.Text = "/ " & BitConverter.ToUInt32(objhost.file, CInt(recscrnptr + 4))
        RecapLoad4()
    End Sub

    Private Sub RecapLoad4() Handles RecLineNum.ValueChanged
        If RecapCharacter.SelectedIndex = -1 Or Language.SelectedIndex = -1 Then Exit Sub
        ' Line n's pointer is read from rectxtptr + (n-1)*4 and turned into a file offset, then
        ' the string is measured up to its zero byte as for cutscenes.
        reclineptr = BitConverter.ToUInt32(objhost.file, CInt(rectxtptr + (RecLineNum.Value - 1) * 4)) - &H400000
        rectextsize = 0
        While objhost.file(reclineptr + rectextsize) > 0
            rectextsize += 1
        End While
        ' recloadtext keeps TextBox2_TextChanged from writing while the box is filled from the
        ' file.
        recloadtext = True
        TextBox2.Text = GetString(reclineptr, rectextsize)
        Label13.ForeColor = Drawing.Color.Black
        Label13.Text = 0
        recloadtext = False
    End Sub

    ''' <summary>
    ''' Only text that objhost.isFloat accepts is written, as a 4-byte single over the speed field;
    ''' other text turns the box salmon and leaves the file unchanged.
    ''' </summary>
    Private Sub RecScrollSpeed_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RecScrollSpeed.TextChanged
        If RecapCharacter.SelectedIndex = -1 Or Language.SelectedIndex = -1 Then Exit Sub
        If objhost.isFloat(RecScrollSpeed.Text) Then
            RecScrollSpeed.BackColor = Drawing.Color.White
            BitConverter.GetBytes(CSng(RecScrollSpeed.Text)).CopyTo(objhost.file, recscrnptr)
        Else
            RecScrollSpeed.BackColor = Drawing.Color.Salmon
        End If
    End Sub

    ''' <summary>
    ''' Same fit rule as TextBox1_TextChanged: encoded text no longer than rectextsize is written
    ''' with space padding, and Label13 shows spare bytes or, in red, a negative overflow.
    ''' </summary>
    Private Sub TextBox2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        If RecapCharacter.SelectedIndex = -1 Or Language.SelectedIndex = -1 Or recloadtext Then Exit Sub
        Dim buffer() As Byte = GetBytes(TextBox2.Text)
        If buffer.Length <= rectextsize Then
            Label13.ForeColor = Drawing.Color.Black
            buffer.CopyTo(objhost.file, reclineptr)
            For i As Integer = reclineptr + buffer.Length To reclineptr + rectextsize - 1
                objhost.file(i) = &H20
            Next
        Else
            Label13.ForeColor = Drawing.Color.Red
        End If
        Label13.Text = rectextsize - buffer.Length
    End Sub

    ''' <summary>
    ''' Exports the lines of the current screen, taking the count from RecLineNum.Maximum, which
    ''' RecapLoad3 set from the screen record.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If RecapCharacter.SelectedIndex = -1 Or Language.SelectedIndex = -1 Then Exit Sub

        Dim sfd As New SaveFileDialog
        sfd.DefaultExt = "txt"
        sfd.Filter = "Text files|*.txt"
        If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim text As String = ""
            Dim ptr As UInt32, size As Integer
            For lnum As Integer = 1 To RecLineNum.Maximum
                ptr = BitConverter.ToUInt32(objhost.file, CInt(rectxtptr + (lnum - 1) * 4)) - &H400000
                size = 0
                While objhost.file(ptr + size) > 0
                    size += 1
                End While
                If lnum > 1 Then text &= Environment.NewLine
                text &= GetString(ptr, size)
            Next
            IO.File.WriteAllText(sfd.FileName, text, Encoding.Unicode)
        End If
    End Sub

    ''' <summary>
    ''' Exports every screen of the selected character under ====Screen n==== headings, working out
    ''' the record address and screen count the same way RecapLoad1 does instead of using the recap
    ''' fields.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If RecapCharacter.SelectedIndex = -1 Then Exit Sub

        Dim sfd As New SaveFileDialog
        sfd.DefaultExt = "txt"
        sfd.Filter = "Text files|*.txt"
        If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim fulltext As String = ""
            Dim nptr As UInt32, numsc As Integer, ptr As UInt32
            nptr = CUInt(41693736 + (6 - RecapCharacter.SelectedIndex) * 20)
            numsc = Sizes(RecapCharacter.SelectedIndex)
            ptr = BitConverter.ToUInt32(objhost.file, CInt(nptr + Language.SelectedIndex * 4)) - &H400000
            For snum As Integer = 1 To numsc
                If snum > 1 Then fulltext &= Environment.NewLine
                fulltext &= "====Screen " & snum & "===="
                Dim scrnptr As UInt32 = CUInt(ptr + (snum - 1) * 12)
                Dim bp As UInt32, size As Integer, bs As UInt32
                bp = BitConverter.ToUInt32(objhost.file, CInt(scrnptr + 8)) - &H400000
                ' The loop bound is the line count at +4 of the screen record, and +8 gives the
                ' line pointer array walked in the loop.
                For i As Integer = 1 To BitConverter.ToUInt32(objhost.file, CInt(scrnptr + 4))
                    bs = BitConverter.ToUInt32(objhost.file, CInt(bp + (i - 1) * 4)) - &H400000
                    size = 0
                    While objhost.file(bs + size) > 0
                        size += 1
                    End While
                    fulltext &= Environment.NewLine & GetString(bs, size)
                Next
            Next
            IO.File.WriteAllText(sfd.FileName, fulltext, Encoding.Unicode)
        End If
    End Sub
End Class
