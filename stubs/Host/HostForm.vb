' A plain stand-in for the host program, which is not part of this project. It holds one file in
' memory, loads the plug-ins beside it and shows them from its menu.
Imports System.IO
Imports System.Reflection

Public Class HostForm
    Inherits Form
    Implements IHost

    Private ReadOnly eu As Boolean
    Private freeStart As Integer
    Private ReadOnly menuBar As New MenuStrip
    Private ReadOnly folder As String = IO.Path.GetDirectoryName(GetType(HostForm).Assembly.Location)

    Public Property file As Byte() Implements IHost.file

    Public ReadOnly Property DataFolder As String Implements IHost.DataFolder
        Get
            Return IO.Path.Combine(folder, "data")
        End Get
    End Property

    ''' <summary>
    ''' Reads fileName into file, with eu for the European build, and initializes every IPlugin class in
    ''' the assemblies beside this one.
    ''' </summary>
    Public Sub New(ByVal fileName As String, ByVal eu As Boolean)
        Me.eu = eu
        file = IO.File.ReadAllBytes(fileName)
        ' The free space is the run of zero bytes at the end of the file.
        freeStart = file.Length
        While freeStart > 0 AndAlso file(freeStart - 1) = 0
            freeStart -= 1
        End While
        ' The zero byte right after the last data may end a string, so the free run starts after it.
        freeStart += 1
        Text = fileName
        Width = 640
        Dim fileMenu As New ToolStripMenuItem("&File")
        fileMenu.DropDownItems.Add("&Save", Nothing, Sub() IO.File.WriteAllBytes(fileName, file))
        menuBar.Items.Add(fileMenu)
        MainMenuStrip = menuBar
        Controls.Add(menuBar)
        For Each dll In Directory.GetFiles(folder, "*.dll")
            For Each t In Assembly.LoadFrom(dll).GetTypes()
                If GetType(IPlugin).IsAssignableFrom(t) AndAlso t.IsClass AndAlso Not t.IsAbstract Then
                    CType(Activator.CreateInstance(t), IPlugin).Initialize(Me)
                End If
            Next
        Next
    End Sub

    Public Sub AddMenuItem(ByVal text As String, ByVal form As Form) Implements IHost.AddMenuItem
        Dim item As New ToolStripMenuItem(text) With {.CheckOnClick = True, .Tag = form}
        AddHandler item.CheckedChanged, Sub() If item.Checked Then form.Show() Else form.Hide()
        menuBar.Items.Add(item)
    End Sub

    Public Sub UncheckMenuItem(ByVal form As Form) Implements IHost.UncheckMenuItem
        For Each item As ToolStripItem In menuBar.Items
            If item.Tag Is form Then CType(item, ToolStripMenuItem).Checked = False
        Next
    End Sub

    Public Function isFloat(ByVal text As String) As Boolean Implements IHost.isFloat
        Return Single.TryParse(text, New Single)
    End Function

    Public Function GetCString(ByVal address As UInteger) As String Implements IHost.GetCString
        Dim size As Integer = Array.IndexOf(file, CByte(0), CInt(address)) - CInt(address)
        Return System.Text.Encoding.GetEncoding(1252).GetString(file, address, size)
    End Function

    Public Function MoveToFreeSpace(ByVal address As UInteger, ByVal size As Integer, ByVal delta As Integer) As UInteger Implements IHost.MoveToFreeSpace
        If delta <= 0 Then
            Array.Clear(file, address + size + delta, -delta)
            Return address
        End If
        If freeStart + size + delta > file.Length Then
            Throw New SpaceNotFoundException("There is not enough free space at the end of the file for " & (size + delta) & " bytes.")
        End If
        Dim newAddress As Integer = freeStart
        Array.Copy(file, address, file, newAddress, size)
        Array.Clear(file, newAddress + size, delta)
        Array.Clear(file, address, size)
        freeStart += size + delta
        Return newAddress
    End Function

    Public Function AdjustEU(ByVal address As UInteger, ByVal offset As Integer) As UInteger Implements IHost.AdjustEU
        Return If(eu, address + offset, address)
    End Function
End Class
