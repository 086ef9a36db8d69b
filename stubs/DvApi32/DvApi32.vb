' Stand-in for the mail server's client API DvApi32 (a COM library and its server, not to be had
' here), with only the members that the adhs form calls. Logon serves the folder that the
' environment variable DAVIDROOT names as the server's root, and throws when it is missing, as a
' logon to an unreachable server would.
'
' Each archive folder's archive.dat is this stand-in's own plain text list of the folder's entries:
' the first line is the folder's display name, each further line one entry as
'   Type;ID;FileName;Attachments;StatusTime
' e.g. "dvMailItem;M1;m0001;2;2019-05-01 12:00:00". Type is a member of DvItemTypes, Attachments
' their number. A FileName without a folder names a file of this archive folder and is joined to
' the path that ArchiveFromID was given; a full path stays as written. The stand-in only reports
' what archive.dat says and checks no file.

Public Enum DvItemTypes
    dvMailItem
    dvDocumentItem
    dvIsdnItem
    dvTiffItem
    dvOLEMediaItem
    dvLinkedFileItem
    dvPostboxNote
    dvAddressItem
End Enum

' Named by the form's DVEmlFromMailItem declaration only.
Public Class MailItem
End Class

<Runtime.InteropServices.ProgId("DVOBJAPILib.DvISEAPI")>
Public Class DvISEAPI
    Public Function Logon() As Account
        Dim Root As String = Environment.GetEnvironmentVariable("DAVIDROOT")
        If String.IsNullOrEmpty(Root) OrElse Not Directory.Exists(Root) Then
            Throw New IOException("Server nicht erreichbar")
        End If
        Return New Account With {.DavidRoot = Root}
    End Function
End Class

Public Class SiteInformation
    Public SiteID As String = "0001"
    Public SiteEnvironment As String = "Stand-in"
    Public SiteReg As String = "0"
End Class

Public Class Account
    Public DavidRoot As String
    Public ProductName As String = "DvApi32 Stand-in"
    Public Product As Integer = 1
    Public SiteInformation As New SiteInformation

    Public Function ArchiveFromID(Path As String) As Archive
        Return New Archive(Path)
    End Function
End Class

Public Class Attachments
    Public Count As Integer
End Class

Public Class Field
    Public Value As Object
End Class

Public Class Fields
    Inherits Dictionary(Of String, Field)
    Public Sub New()
        MyBase.New(StringComparer.OrdinalIgnoreCase)
    End Sub
End Class

Public Class MessageItem2
    Public Type As DvItemTypes
    Public _ID As String
    Public Attachments As New Attachments
    Public Fields As New Fields
End Class

Public Class AddressItem
    Public Type As DvItemTypes
    Public Attachments As Attachments
    Friend Fields As Fields

    Public Function GetField(Name As String) As Object
        Return Fields(Name).Value
    End Function
End Class

Public Class AddressBookEntry
    Public AddressItem As AddressItem
End Class

''' <summary>All entries of a folder, address entries counted too; Item of one of those throws.</summary>
Public Class MessageItems
    Friend Entries As New List(Of MessageItem2)

    Public ReadOnly Property Count As Integer
        Get
            Return Entries.Count
        End Get
    End Property

    Public Function Item(Index As Integer) As MessageItem2
        If Entries(Index).Type = DvItemTypes.dvAddressItem Then
            Throw New InvalidOperationException("Eintrag " & Index & " ist keine Nachricht")
        End If
        Return Entries(Index)
    End Function
End Class

''' <summary>Indexed like AllItems; an entry that is no address has no AddressItem.</summary>
Public Class AddressBook
    Friend Entries As List(Of MessageItem2)

    Public Function Item(Index As Integer) As AddressBookEntry
        Dim Entry As MessageItem2 = Entries(Index)
        If Entry.Type <> DvItemTypes.dvAddressItem Then Return New AddressBookEntry
        Return New AddressBookEntry With {.AddressItem = New AddressItem With {
            .Type = Entry.Type, .Attachments = Entry.Attachments, .Fields = Entry.Fields}}
    End Function
End Class

Public Class Archive
    Public DisplayName As String
    Public AllItems As New MessageItems
    Public AddressBook As New AddressBook With {.Entries = AllItems.Entries}

    Public Sub New(Path As String)
        Dim Lines() As String = File.ReadAllLines(Path & "\archive.dat")
        DisplayName = Lines(0)
        For Each Line In Lines.Skip(1).Where(Function(L) L.Trim <> "")
            Dim Part() As String = Line.Split(";"c)
            Dim FileName As String = Part(2).Trim
            If FileName.IndexOfAny({"\"c, "/"c}) < 0 Then FileName = Path & "\" & FileName
            Dim Entry As New MessageItem2 With {
                .Type = [Enum].Parse(GetType(DvItemTypes), Part(0).Trim),
                ._ID = Part(1).Trim}
            Entry.Attachments.Count = Integer.Parse(Part(3))
            Entry.Fields.Add("FileName", New Field With {.Value = FileName})
            Entry.Fields.Add("StatusTime", New Field With {
                .Value = Date.Parse(Part(4), Globalization.CultureInfo.InvariantCulture)})
            AllItems.Entries.Add(Entry)
        Next
    End Sub

    Public Function GetArchiveEntryByID(ID As String) As MessageItem2
        Return AllItems.Entries.First(Function(Entry) Entry._ID = ID)
    End Function
End Class
