' An editor form that shows six tables, one per character, with a labelled drop-down for each
' address listed in that character's address resource. Each drop-down's items come from the
' character's animation-list resource, and its selection is the value read from ObjHost.file at
' that address after ObjHost.AdjustEU(address, 80). Changing a drop-down writes the new index back
' to the same location. The host opens the form through the menu item added in Initialize. Each
' time the form becomes visible, the tables and the address collections are rebuilt, and the
' change handlers find their address by the sender's table row.
Imports PluginSystem
Imports System.Collections.ObjectModel

Public Class AnimationSwitch
    Implements IPlugin
    ''' <summary>
    ''' Each collection is replaced whenever the form is shown, and entry i matches row i of its
    ''' table, so the change handlers can index it with TableLayoutPanel.GetRow.
    ''' </summary>
    Dim SonicAddresses As New Collection(Of AddressLabelPair)
    Dim TailsAddresses As New Collection(Of AddressLabelPair)
    Dim KnuxAddresses As New Collection(Of AddressLabelPair)
    Dim AmyAddresses As New Collection(Of AddressLabelPair)
    Dim GammaAddresses As New Collection(Of AddressLabelPair)
    Dim BigAddresses As New Collection(Of AddressLabelPair)
    ''' <summary>
    ''' Set only in Initialize; every file read and write, and the menu-item calls, go through it,
    ''' so it must be set before the form is shown or closed.
    ''' </summary>
    Dim ObjHost As IHost
    ''' <summary>
    ''' Closing is cancelled and the form only hidden, so the same instance lives on; the host's
    ''' menu item is unchecked so it matches the hidden state.
    ''' </summary>
    Private Sub AnimationSwitch_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ObjHost.UncheckMenuItem(Me)
        e.Cancel = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Registers this form under the menu text, with the &amp; marking the access key; ObjHost is
    ''' stored first because every later handler depends on it.
    ''' </summary>
    Private Sub Initialize(ByVal host As PluginSystem.IHost) Implements PluginSystem.IPlugin.Initialize
        ObjHost = host
        ObjHost.AddMenuItem("A&nimation Switch", Me)
    End Sub
    ''' <summary>
    ''' Disposes the table's drop-downs and labels, so that rebuilding the table on every show frees
    ''' their window handles.
    ''' </summary>
    Private Sub DisposeRows(ByVal table As TableLayoutPanel)
        ' ToArray takes a snapshot because disposing a control removes it from its parent's
        ' Controls collection, which would change the collection during enumeration.
        For Each c As Control In table.Controls.Cast(Of Control).ToArray()
            c.Dispose()
        Next
    End Sub
    'When this form shows, we add the controls we need for the particular tab
    Private Sub AnimationSwitch_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        'Check to make sure the form is being shown and not hidden
        If Me.Visible Then
            'First show Sonic's animation configuration
            Me.SuspendLayout()
            ' Suspending layout while dozens of rows are added stops the table from re-laying out
            ' after each Add; ResumeLayout below applies it once.
            TableLayoutPanel1.SuspendLayout()
            'First, remove all controls
            DisposeRows(TableLayoutPanel1)
            ' Makes sure the table is empty before rows are re-added at positions 0 to Count - 1,
            ' so old and new controls never share a cell.
            TableLayoutPanel1.Controls.Clear()
            ' A fresh collection is built on every show, so entries from the last show are never
            ' appended to or left over.
            SonicAddresses = New Collection(Of AddressLabelPair)
            With My.Resources.Resources.SonicAnimationAddresses
                ' Each vbCr-separated piece of the resource becomes one entry and so one row; a
                ' trailing vbCr would still yield an empty last piece that is passed to
                ' AddressLabelPair.
                For Each Adr In .Split(vbCr)
                    SonicAddresses.Add(New AddressLabelPair(Adr))
                Next
            End With
            ' Row i of the table is built from entry i, which keeps table row and collection index
            ' equal for the change handler.
            For i = 0 To SonicAddresses.Count - 1
                Dim SonicBox As New ComboBox
                SonicBox.DropDownStyle = ComboBoxStyle.DropDownList
                SonicBox.Dock = DockStyle.Fill
                With SonicBox
                    ' The list resource is split the same way, so the stored value is read as an
                    ' index into its vbCr-separated lines: a stored 3 selects the fourth line.
                    .Items.AddRange(My.Resources.Resources.SonicAnimationList.Split(vbCr))
                    ' The value read must be below the item count, since ComboBox throws
                    ' ArgumentOutOfRangeException when SelectedIndex is set past its last item.
                    .SelectedIndex = ObjHost.file(ObjHost.AdjustEU(SonicAddresses(i).Address, 80))
                End With
                ' The handler is attached only after SelectedIndex is set, so loading the current
                ' value does not raise a change that writes it straight back.
                AddHandler SonicBox.SelectedIndexChanged, AddressOf Combobox_SelectedIndexChanged_S
                ' Drop-downs go in column 1 and labels in column 0, both in row i; GetRow(sender)
                ' later depends on this row.
                TableLayoutPanel1.Controls.Add(SonicBox, 1, i)
                Dim SonicLabel As New Label
                With SonicLabel
                    .Text = SonicAddresses(i).Label & ":"
                    .AutoEllipsis = True
                    .TextAlign = System.Drawing.ContentAlignment.BottomLeft
                    .Dock = DockStyle.Fill
                End With
                TableLayoutPanel1.Controls.Add(SonicLabel, 0, i)
            Next
            ' Each table resumes on its own before the next is rebuilt; the outer form layout
            ' resumes once at the end.
            TableLayoutPanel1.ResumeLayout()
            TableLayoutPanel2.SuspendLayout()
            'First, remove all controls
            DisposeRows(TableLayoutPanel2)
            TableLayoutPanel2.Controls.Clear()
            ' Same rebuild as the first table, using the Tails resources, TableLayoutPanel2 and
            ' the _T handler.
            TailsAddresses = New Collection(Of AddressLabelPair)
            With My.Resources.Resources.TailsAnimationAddresses
                For Each Adr In .Split(vbCr)
                    TailsAddresses.Add(New AddressLabelPair(Adr))
                Next
            End With
            For i = 0 To TailsAddresses.Count - 1
                Dim TailsBox As New ComboBox
                TailsBox.DropDownStyle = ComboBoxStyle.DropDownList
                TailsBox.Dock = DockStyle.Fill
                With TailsBox
                    .Items.AddRange(My.Resources.Resources.TailsAnimationList.Split(vbCr))
                    .SelectedIndex = ObjHost.file(ObjHost.AdjustEU(TailsAddresses(i).Address, 80))
                End With
                AddHandler TailsBox.SelectedIndexChanged, AddressOf Combobox_SelectedIndexChanged_T
                TableLayoutPanel2.Controls.Add(TailsBox, 1, i)
                Dim TailsLabel As New Label
                With TailsLabel
                    .Text = TailsAddresses(i).Label & ":"
                    .AutoEllipsis = True
                    .TextAlign = System.Drawing.ContentAlignment.BottomLeft
                    .Dock = DockStyle.Fill
                End With
                TableLayoutPanel2.Controls.Add(TailsLabel, 0, i)
            Next
            TableLayoutPanel2.ResumeLayout()
            TableLayoutPanel3.SuspendLayout()
            'First, remove all controls
            DisposeRows(TableLayoutPanel3)
            TableLayoutPanel3.Controls.Clear()
            ' Same pattern for the Knux resources in TableLayoutPanel3, with the _K handler.
            KnuxAddresses = New Collection(Of AddressLabelPair)
            With My.Resources.Resources.KnuxAnimationAddresses
                For Each Adr In .Split(vbCr)
                    KnuxAddresses.Add(New AddressLabelPair(Adr))
                Next
            End With
            For i = 0 To KnuxAddresses.Count - 1
                Dim KnuxBox As New ComboBox
                KnuxBox.DropDownStyle = ComboBoxStyle.DropDownList
                KnuxBox.Dock = DockStyle.Fill
                With KnuxBox
                    .Items.AddRange(My.Resources.Resources.KnuxAnimationList.Split(vbCr))
                    .SelectedIndex = ObjHost.file(ObjHost.AdjustEU(KnuxAddresses(i).Address, 80))
                End With
                AddHandler KnuxBox.SelectedIndexChanged, AddressOf Combobox_SelectedIndexChanged_K
                TableLayoutPanel3.Controls.Add(KnuxBox, 1, i)
                Dim KnuxLabel As New Label
                With KnuxLabel
                    .Text = KnuxAddresses(i).Label & ":"
                    .AutoEllipsis = True
                    .TextAlign = System.Drawing.ContentAlignment.BottomLeft
                    .Dock = DockStyle.Fill
                End With
                TableLayoutPanel3.Controls.Add(KnuxLabel, 0, i)
            Next
            TableLayoutPanel3.ResumeLayout()
            TableLayoutPanel4.SuspendLayout()
            'First, remove all controls
            DisposeRows(TableLayoutPanel4)
            TableLayoutPanel4.Controls.Clear()
            ' Same pattern for the Amy resources in TableLayoutPanel4, with the _A handler.
            AmyAddresses = New Collection(Of AddressLabelPair)
            With My.Resources.Resources.AmyAnimationAddresses
                For Each Adr In .Split(vbCr)
                    AmyAddresses.Add(New AddressLabelPair(Adr))
                Next
            End With
            For i = 0 To AmyAddresses.Count - 1
                Dim AmyBox As New ComboBox
                AmyBox.DropDownStyle = ComboBoxStyle.DropDownList
                AmyBox.Dock = DockStyle.Fill
                With AmyBox
                    .Items.AddRange(My.Resources.Resources.AmyAnimationList.Split(vbCr))
                    .SelectedIndex = ObjHost.file(ObjHost.AdjustEU(AmyAddresses(i).Address, 80))
                End With
                AddHandler AmyBox.SelectedIndexChanged, AddressOf Combobox_SelectedIndexChanged_A
                TableLayoutPanel4.Controls.Add(AmyBox, 1, i)
                Dim AmyLabel As New Label
                With AmyLabel
                    .Text = AmyAddresses(i).Label & ":"
                    .AutoEllipsis = True
                    .TextAlign = System.Drawing.ContentAlignment.BottomLeft
                    .Dock = DockStyle.Fill
                End With
                TableLayoutPanel4.Controls.Add(AmyLabel, 0, i)
            Next
            TableLayoutPanel4.ResumeLayout()
            TableLayoutPanel5.SuspendLayout()
            'First, remove all controls
            DisposeRows(TableLayoutPanel5)
            TableLayoutPanel5.Controls.Clear()
            ' Same pattern for the Gamma resources in TableLayoutPanel5; its handler has the
            ' suffix _E.
            GammaAddresses = New Collection(Of AddressLabelPair)
            With My.Resources.Resources.GammaAnimationAddresses
                For Each Adr In .Split(vbCr)
                    GammaAddresses.Add(New AddressLabelPair(Adr))
                Next
            End With
            For i = 0 To GammaAddresses.Count - 1
                Dim GammaBox As New ComboBox
                GammaBox.DropDownStyle = ComboBoxStyle.DropDownList
                GammaBox.Dock = DockStyle.Fill
                With GammaBox
                    .Items.AddRange(My.Resources.Resources.GammaAnimationList.Split(vbCr))
                    .SelectedIndex = ObjHost.file(ObjHost.AdjustEU(GammaAddresses(i).Address, 80))
                End With
                AddHandler GammaBox.SelectedIndexChanged, AddressOf Combobox_SelectedIndexChanged_E
                TableLayoutPanel5.Controls.Add(GammaBox, 1, i)
                Dim GammaLabel As New Label
                With GammaLabel
                    .Text = GammaAddresses(i).Label & ":"
                    .AutoEllipsis = True
                    .TextAlign = System.Drawing.ContentAlignment.BottomLeft
                    .Dock = DockStyle.Fill
                End With
                TableLayoutPanel5.Controls.Add(GammaLabel, 0, i)
            Next
            TableLayoutPanel5.ResumeLayout()
            TableLayoutPanel6.SuspendLayout()
            'First, remove all controls
            DisposeRows(TableLayoutPanel6)
            TableLayoutPanel6.Controls.Clear()
            ' Same pattern for the Big resources in TableLayoutPanel6, with the _B handler.
            BigAddresses = New Collection(Of AddressLabelPair)
            With My.Resources.Resources.BigAnimationAddresses
                For Each Adr In .Split(vbCr)
                    BigAddresses.Add(New AddressLabelPair(Adr))
                Next
            End With
            For i = 0 To BigAddresses.Count - 1
                Dim BigBox As New ComboBox
                BigBox.DropDownStyle = ComboBoxStyle.DropDownList
                BigBox.Dock = DockStyle.Fill
                With BigBox
                    .Items.AddRange(My.Resources.Resources.BigAnimationList.Split(vbCr))
                    .SelectedIndex = ObjHost.file(ObjHost.AdjustEU(BigAddresses(i).Address, 80))
                End With
                AddHandler BigBox.SelectedIndexChanged, AddressOf Combobox_SelectedIndexChanged_B
                TableLayoutPanel6.Controls.Add(BigBox, 1, i)
                Dim BigLabel As New Label
                With BigLabel
                    .Text = BigAddresses(i).Label & ":"
                    .AutoEllipsis = True
                    .TextAlign = System.Drawing.ContentAlignment.BottomLeft
                    .Dock = DockStyle.Fill
                End With
                TableLayoutPanel6.Controls.Add(BigLabel, 0, i)
            Next
            TableLayoutPanel6.ResumeLayout()
            ' Pairs with the Me.SuspendLayout at the start of the rebuild, so the form lays out
            ' once after all six tables are filled.
            Me.ResumeLayout()
        End If
    End Sub
    ''' <summary>
    ''' The sender is typed as ComboBox, which is only valid because AddHandler attaches this method
    ''' to ComboBox controls alone.
    ''' </summary>
    Private Sub Combobox_SelectedIndexChanged_S(ByVal sender As ComboBox, ByVal e As EventArgs)
        ' An index of -1 means nothing is selected, and that cannot be stored as a list position,
        ' so the file is left unchanged.
        If sender.SelectedIndex <> -1 Then
            ' GetRow gives the sender's row, which selects the matching entry in SonicAddresses;
            ' the address goes through AdjustEU with the same 80 used when reading, so the write
            ' lands where the value was loaded from.
            ObjHost.file(ObjHost.AdjustEU(SonicAddresses(TableLayoutPanel1.GetRow(sender)).Address, 80)) = sender.SelectedIndex
        End If
    End Sub
    Private Sub Combobox_SelectedIndexChanged_T(ByVal sender As ComboBox, ByVal e As EventArgs)
        If sender.SelectedIndex <> -1 Then
            ' Same write-back as the Sonic handler, using TailsAddresses and the row in
            ' TableLayoutPanel2.
            ObjHost.file(ObjHost.AdjustEU(TailsAddresses(TableLayoutPanel2.GetRow(sender)).Address, 80)) = sender.SelectedIndex
        End If
    End Sub
    Private Sub Combobox_SelectedIndexChanged_K(ByVal sender As ComboBox, ByVal e As EventArgs)
        If sender.SelectedIndex <> -1 Then
            ObjHost.file(ObjHost.AdjustEU(KnuxAddresses(TableLayoutPanel3.GetRow(sender)).Address, 80)) = sender.SelectedIndex
        End If
    End Sub
    Private Sub Combobox_SelectedIndexChanged_A(ByVal sender As ComboBox, ByVal e As EventArgs)
        If sender.SelectedIndex <> -1 Then
            ObjHost.file(ObjHost.AdjustEU(AmyAddresses(TableLayoutPanel4.GetRow(sender)).Address, 80)) = sender.SelectedIndex
        End If
    End Sub
    Private Sub Combobox_SelectedIndexChanged_E(ByVal sender As ComboBox, ByVal e As EventArgs)
        If sender.SelectedIndex <> -1 Then
            ' Gamma rows live in TableLayoutPanel5, so the row is taken from that table to index
            ' GammaAddresses.
            ObjHost.file(ObjHost.AdjustEU(GammaAddresses(TableLayoutPanel5.GetRow(sender)).Address, 80)) = sender.SelectedIndex
        End If
    End Sub
    Private Sub Combobox_SelectedIndexChanged_B(ByVal sender As ComboBox, ByVal e As EventArgs)
        If sender.SelectedIndex <> -1 Then
            ' Uses TableLayoutPanel6 and BigAddresses; if the table held a row beyond the
            ' collection, indexing would throw, but the rebuild keeps their counts equal.
            ObjHost.file(ObjHost.AdjustEU(BigAddresses(TableLayoutPanel6.GetRow(sender)).Address, 80)) = sender.SelectedIndex
        End If
    End Sub
End Class
