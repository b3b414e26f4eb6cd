' Stand-in for DotRas' phonebook classes (Windows' RAS phonebook). Only the members that
' src/EntryManager.vb and src/Connector.vb call. Entries live in the named file, one line each,
' tab-separated: name, host, strategy, device, pre-shared key flag, key, redial count.
Imports System.IO

Namespace DotRas

    Public Enum RasVpnStrategy
        PptpOnly = 1
        L2tpOnly = 3
    End Enum

    Public Enum RasDeviceType
        Vpn
    End Enum

    Public Enum RasPreSharedKey
        Client
    End Enum

    Public Class RasDevice
        Friend Name As String

        Public Shared Function Create(ByVal name As String, ByVal deviceType As RasDeviceType) As RasDevice
            Return New RasDevice With {.Name = name}
        End Function
    End Class

    Public Class RasEntryOptions
        Public Property UsePreSharedKey As Boolean
    End Class

    Public Class RasEntry
        Friend Name As String
        Friend PhoneNumber As String
        Friend Strategy As RasVpnStrategy
        Friend DeviceName As String
        Friend PreSharedKey As String = ""
        Friend Owner As RasPhoneBook
        Public Property Options As New RasEntryOptions
        Public Property RedialCount As Integer

        Public Shared Function CreateVpnEntry(ByVal name As String, ByVal serverAddress As String, ByVal strategy As RasVpnStrategy, ByVal device As RasDevice) As RasEntry
            Return New RasEntry With {.Name = name, .PhoneNumber = serverAddress, .Strategy = strategy, .DeviceName = device.Name}
        End Function

        Public Function UpdateCredentials(ByVal key As RasPreSharedKey, ByVal value As String) As Boolean
            ' The key is kept on the entry and written into the phonebook file with it, whereas
            ' DotRas hands a client pre-shared key to Windows' RAS credential store rather than
            ' the phonebook.
            PreSharedKey = value
            Return Update()
        End Function

        ''' <summary>Writes the entry back to the phonebook that holds it.</summary>
        Public Function Update() As Boolean
            If Owner Is Nothing Then Return False
            Owner.Save()
            Return True
        End Function

        Friend Function ToLine() As String
            Return String.Join(vbTab, Name, PhoneNumber, Strategy.ToString(), DeviceName, Options.UsePreSharedKey.ToString(), PreSharedKey, RedialCount.ToString())
        End Function

        Friend Shared Function FromLine(ByVal line As String) As RasEntry
            Dim f As String() = line.Split(ControlChars.Tab)
            Dim entry As New RasEntry With {.Name = f(0), .PhoneNumber = f(1), .Strategy = CType([Enum].Parse(GetType(RasVpnStrategy), f(2)), RasVpnStrategy), .DeviceName = f(3), .PreSharedKey = f(5), .RedialCount = CInt(f(6))}
            entry.Options.UsePreSharedKey = CBool(f(4))
            Return entry
        End Function
    End Class

    Public Class RasEntryCollection
        Private ReadOnly book As RasPhoneBook
        Friend ReadOnly List As New List(Of RasEntry)

        Friend Sub New(ByVal owner As RasPhoneBook)
            book = owner
        End Sub

        Public Sub Add(ByVal entry As RasEntry)
            If Item(entry.Name) IsNot Nothing Then Throw New ArgumentException("An entry named " & entry.Name & " already exists.")
            entry.Owner = book
            List.Add(entry)
            book.Save()
        End Sub

        Default Public ReadOnly Property Item(ByVal name As String) As RasEntry
            Get
                Return List.FirstOrDefault(Function(e) String.Equals(e.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Sub Clear()
            List.Clear()
            book.Save()
        End Sub
    End Class

    Public Class RasPhoneBook
        Private path As String
        Public ReadOnly Property Entries As RasEntryCollection

        Public Sub New()
            Entries = New RasEntryCollection(Me)
        End Sub

        ''' <summary>Reads the file; one that does not exist yet gives an empty phonebook.</summary>
        Public Sub Open(ByVal phoneBookPath As String)
            path = phoneBookPath
            Entries.List.Clear()
            If Not File.Exists(path) Then Return
            For Each line As String In File.ReadAllLines(path)
                If line <> "" Then
                    Dim entry As RasEntry = RasEntry.FromLine(line)
                    entry.Owner = Me
                    Entries.List.Add(entry)
                End If
            Next
        End Sub

        Friend Sub Save()
            File.WriteAllLines(path, Entries.List.Select(Function(e) e.ToLine()))
        End Sub
    End Class

End Namespace
