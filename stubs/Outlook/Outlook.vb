'***********************************************************************************************
'   Stand-in for Microsoft Outlook and its interop assembly: Outlook is a host program that is
'   not on this machine. Only the members that ModuleOutlook calls. The store is plain text in
'   one folder, named by the environment variable OUTLOOK_STORE, else the folder "Outlook"
'   beside the running program:
'   - Calendar.txt and Contacts.txt: the profile's own folders; Calendar-<name>.txt: the
'     calendar of a receiver. One item a line, fields separated by tabs; written on Save,
'     Delete and Remove, read when a folder is opened.
'   - Recipients.txt, written by hand: one name a line that Recipient.Resolve finds.
'***********************************************************************************************
Imports System.IO
Imports System.Globalization
Imports System.Runtime.InteropServices

Public Enum OlDefaultFolders
    olFolderCalendar
    olFolderContacts
End Enum

Public Enum OlItemType
    olMailItem
End Enum

Friend Module Ablage
    ' Pfad einer Datei im Ablageordner
    Friend Function Pfad(ByVal strDatei As String) As String
        Dim strOrdner As String = Environment.GetEnvironmentVariable("OUTLOOK_STORE")
        If String.IsNullOrEmpty(strOrdner) Then strOrdner = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Outlook")
        Directory.CreateDirectory(strOrdner)
        Return Path.Combine(strOrdner, strDatei)
    End Function
End Module

<ProgId("Outlook.Application")>
Public Class Application
    Public Function GetNamespace(ByVal Type As String) As [NameSpace]
        ' The Type argument is ignored in this stub; Outlook accepts only "MAPI" here.
        Return New [NameSpace]
    End Function

    Public Function CreateItem(ByVal ItemType As OlItemType) As Object
        Return New MailItem
    End Function
End Class

Public Class [NameSpace]
    ''' <summary>
    ''' Does nothing in this stub; in Outlook, Logon connects to a MAPI profile and may show a
    ''' profile dialog.
    ''' </summary>
    Public Sub Logon(Optional ByVal Profile As Object = Nothing, Optional ByVal Password As Object = Nothing, Optional ByVal ShowDialog As Object = Nothing, Optional ByVal NewSession As Object = Nothing)
    End Sub

    Public Function GetDefaultFolder(ByVal FolderType As OlDefaultFolders) As MAPIFolder
        Return New MAPIFolder(FolderType, "")
    End Function

    Public Function GetSharedDefaultFolder(ByVal Recipient As Recipient, ByVal FolderType As OlDefaultFolders) As MAPIFolder
        ' Any recipient gives a file-backed folder here, resolved or not; Outlook needs access
        ' rights to the other mailbox's calendar.
        Return New MAPIFolder(FolderType, "-" & Recipient.Name)
    End Function

    ' Der Speicher des Profils, darin Kalender und Kontakte
    Public ReadOnly Property Folders() As Folders
        Get
            Return New Folders(New MAPIFolder("Outlook", New Folders(GetDefaultFolder(OlDefaultFolders.olFolderCalendar), GetDefaultFolder(OlDefaultFolders.olFolderContacts))))
        End Get
    End Property
End Class

Public Class MailItem
    Public Recipients As New Recipients
End Class

Public Class Recipients
    Public Function Add(ByVal Name As String) As Recipient
        ' The stub hands back a new Recipient without keeping it in the collection, unlike
        ' Outlook, whose Recipients.Add adds it to the mail item.
        Return New Recipient With {.Name = Name}
    End Function
End Class

Public Class Recipient
    Public Name As String
    Public Resolved As Boolean

    ' Aufgeloest wird ein Name, der in Recipients.txt steht (Gross-/Kleinschreibung egal)
    Public Function Resolve() As Boolean
        Dim strDatei As String = Pfad("Recipients.txt")
        If File.Exists(strDatei) Then
            For Each strZeile As String In File.ReadAllLines(strDatei)
                If strZeile.Trim <> "" And String.Equals(strZeile.Trim, Name.Trim, StringComparison.OrdinalIgnoreCase) Then
                    Name = strZeile.Trim
                    Resolved = True
                End If
            Next
        End If
        Return Resolved
    End Function
End Class

Public Class MAPIFolder
    Public Name As String
    Public Items As Items
    Public Folders As Folders

    ' Ein Ordner des Speichers: Kalender oder Kontakte, mit seiner Datei
    Friend Sub New(ByVal FolderType As OlDefaultFolders, ByVal strEmpfaenger As String)
        Name = If(FolderType = OlDefaultFolders.olFolderCalendar, "Calendar", "Contacts") & strEmpfaenger
        Items = New Items(Pfad(Name & ".txt"), FolderType = OlDefaultFolders.olFolderCalendar)
        Folders = New Folders()
    End Sub

    ' Der Speicher selbst: nur Unterordner
    Friend Sub New(ByVal strName As String, ByVal oUnterordner As Folders)
        Name = strName
        Items = New Items(Nothing, False)
        Folders = oUnterordner
    End Sub
End Class

Public Class Folders
    Private aOrdner() As MAPIFolder
    Private nPosition As Integer

    Friend Sub New(ByVal ParamArray Ordner() As MAPIFolder)
        aOrdner = Ordner
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            Return aOrdner.Length
        End Get
    End Property

    Public Function GetFirst() As MAPIFolder
        nPosition = 0
        Return Aktueller()
    End Function

    Public Function GetLast() As MAPIFolder
        nPosition = aOrdner.Length - 1
        Return Aktueller()
    End Function

    Public Function GetPrevious() As MAPIFolder
        nPosition -= 1
        Return Aktueller()
    End Function

    Private Function Aktueller() As MAPIFolder
        If nPosition >= 0 And nPosition < aOrdner.Length Then Return aOrdner(nPosition)
        Return Nothing
    End Function
End Class

Public Class Items
    Private strDatei As String
    Private bKalender As Boolean
    Friend lEintraege As New List(Of Object)
    ' GetLast/GetPrevious laufen rueckwaerts ueber die Eintraege, wie sie gerade sind
    Private nPosition As Integer

    Friend Sub New(ByVal strDateiname As String, ByVal bIstKalender As Boolean)
        strDatei = strDateiname
        bKalender = bIstKalender
        If strDatei IsNot Nothing AndAlso File.Exists(strDatei) Then
            For Each strZeile As String In File.ReadAllLines(strDatei)
                Dim aFelder() As String = strZeile.Split(vbTab(0))
                If bKalender Then
                    lEintraege.Add(New AppointmentItem With {
                        .oItems = Me,
                        .Subject = aFelder(0),
                        .Start = Date.ParseExact(aFelder(1), "yyyy-MM-dd HH:mm", CultureInfo.InvariantCulture),
                        .Duration = CInt(aFelder(2)),
                        .AllDayEvent = CBool(aFelder(3)),
                        .ReminderSet = CBool(aFelder(4)),
                        .ReminderMinutesBeforeStart = CInt(aFelder(5))})
                Else
                    lEintraege.Add(New ContactItem With {.oItems = Me, .CompanyName = aFelder(0), .LastName = aFelder(1), .FirstName = aFelder(2)})
                End If
            Next
        End If
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            Return lEintraege.Count
        End Get
    End Property

    ' Ein neuer Eintrag; er zaehlt erst nach Save
    Public Function Add() As Object
        If bKalender Then Return New AppointmentItem With {.oItems = Me}
        Return New ContactItem With {.oItems = Me}
    End Function

    ' Index ab 1
    Public Sub Remove(ByVal Index As Integer)
        lEintraege.RemoveAt(Index - 1)
        Speichern()
    End Sub

    Public Function GetLast() As Object
        nPosition = lEintraege.Count - 1
        Return Aktueller()
    End Function

    Public Function GetPrevious() As Object
        nPosition -= 1
        Return Aktueller()
    End Function

    Private Function Aktueller() As Object
        If nPosition >= 0 And nPosition < lEintraege.Count Then Return lEintraege(nPosition)
        Return Nothing
    End Function

    Friend Sub Speichern(Optional ByVal oNeu As Object = Nothing)
        If oNeu IsNot Nothing AndAlso Not lEintraege.Contains(oNeu) Then lEintraege.Add(oNeu)
        Dim lZeilen As New List(Of String)
        For Each oEintrag As Object In lEintraege
            If TypeOf oEintrag Is AppointmentItem Then
                Dim oTermin As AppointmentItem = CType(oEintrag, AppointmentItem)
                lZeilen.Add(String.Join(vbTab, oTermin.Subject, oTermin.Start.ToString("yyyy-MM-dd HH:mm", CultureInfo.InvariantCulture), oTermin.Duration, oTermin.AllDayEvent, oTermin.ReminderSet, oTermin.ReminderMinutesBeforeStart))
            Else
                Dim oKontakt As ContactItem = CType(oEintrag, ContactItem)
                lZeilen.Add(String.Join(vbTab, oKontakt.CompanyName, oKontakt.LastName, oKontakt.FirstName))
            End If
        Next
        File.WriteAllLines(strDatei, lZeilen)
    End Sub
End Class

' Termine und Kontakte gehoeren zu einem Items und werden mit ihm gespeichert
Public MustInherit Class OutlookItem
    Friend oItems As Items

    Public Sub Save()
        oItems.Speichern(Me)
    End Sub
End Class

Public Class AppointmentItem
    Inherits OutlookItem
    Public Subject As String
    Public Start As Date
    Public Duration As Integer
    Public AllDayEvent As Boolean
    Public ReminderSet As Boolean
    Public ReminderMinutesBeforeStart As Integer

    Public Sub Delete()
        oItems.lEintraege.Remove(Me)
        oItems.Speichern()
    End Sub
End Class

Public Class ContactItem
    Inherits OutlookItem
    Public CompanyName As String
    Public LastName As String
    Public FirstName As String
End Class
