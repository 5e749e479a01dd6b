' Copies birthday and contact records from the shared array gbtlGeburtstage into Outlook through
' the Outlook interop library. WriteBirthdays and WriteBirthdaysLocal do most of the work. For
' each record below a count taken from nDatensatzanzahl and the licence check, they delete that
' record's earlier appointments from a calendar. Unless the record is flagged or empty, they then
' add a fresh appointment whose start hour, duration and reminder come from the record or from
' AppParameter. WriteBirthdays targets another user's calendar, and CheckReceiver resolves a name
' the same way it does. The remaining routines add or remove items in the default contacts folder,
' list folder names, and report progress on e2oForm.lblInfo.
#Region "Imports"
Imports Microsoft.VisualBasic

Imports System.Reflection
#End Region

Module ModuleOutlook

#Region "Structures"
    ''' <summary>
    ''' One contact's names, company and three telephone numbers, each kept as plain text.
    ''' </summary>
    Structure contact
        Dim FirstName As String
        Dim LastName As String
        Dim CompanyName As String
        Dim MobileTelephoneNumber As String
        Dim BusinessTelephoneNumber As String
        Dim HomeTelephoneNumber As String

    End Structure
#End Region

    ''' <summary>
    ''' Shows a wait cursor while FolderList runs, then puts two localized texts into the info
    ''' label, joined by a line feed.
    ''' </summary>
    Public Function WriteOutlookaddress() As Boolean

        ' The wait cursor covers the Outlook calls in FolderList, which start Outlook and show one
        ' message box per folder; it is reset on the last line.
        Cursor.Current = Cursors.WaitCursor
        FolderList()
        e2oForm.lblInfo.Text = get_string("LB_INFO") & vbLf & get_string("LB_INFO_OUTLOOK")
        Cursor.Current = Cursors.Default
    End Function

    ''' <summary>
    ''' Empties the default contacts folder of the current profile. Any exception is reported in a
    ''' message box after the cursor is reset, so the caller gets no error.
    ''' </summary>
    Public Function DeleteAllOutlookaddress() As Boolean
        Dim bFound As Boolean = False
        Dim oAppointmentItem As Outlook.ContactItem
        Dim oFolder As Outlook.MAPIFolder
        Dim oLogonStatus As Boolean

        Dim nAnzahl As Integer
        Dim nFolderCount As Integer
        Dim nFolderRechnungCount As Integer
        Dim oApp As Outlook.Application
        Dim Vorname As String
        Dim Nachname As String

        Try
            nAnzahl = 1
            oApp = New Outlook.Application

            ' The folder is fetched from the MAPI namespace before Logon is called; Logon here
            ' asks for no dialog and a new session.
            oFolder = oApp.GetNamespace("MAPI").GetDefaultFolder(Outlook.OlDefaultFolders.olFolderContacts)
            oApp.GetNamespace("MAPI").Logon("Outlook", "", False, True)

            ' Outlook item collections are 1-based, so the valid indexes run from 1 to this count.
            nAnzahl = oFolder.Items.Count()

            If nAnzahl > 0 Then
                ' Items are removed from the highest index down. With 3 items the calls are
                ' Remove(3), Remove(2), Remove(1), so no later index shifts under the loop. An
                ' empty folder skips the loop.
                Do Until nAnzahl = 0
                    oFolder.Items.Remove(nAnzahl)
                    nAnzahl = nAnzahl - 1
                Loop
            End If

        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MessageBox.Show(get_string("ERR_DAOA") & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Adds one new contact per slot of gbtlGeburtstage below nDatensatzanzahl to the default
    ''' contacts folder. It copies only company, last name and first name. An error at any record
    ''' ends the loop with a message, and contacts saved before it stay in Outlook.
    ''' </summary>
    Public Function WriteContacts() As Boolean
        '################################################################################
        ' Write contacts from one database into companies database in Outlook
        '################################################################################
        Dim bFound As Boolean = False
        Dim oAppointmentItem As Outlook.ContactItem
        Dim oFolder As Outlook.MAPIFolder
        Dim oLogonStatus As Boolean

        Dim nZaehler As Integer
        Dim nFolderCount As Integer
        Dim nFolderRechnungCount As Integer
        Dim oApp As Outlook.Application
        Dim Vorname As String
        Dim Nachname As String

        Try
            nZaehler = 0
            oApp = New Outlook.Application

            oFolder = oApp.GetNamespace("MAPI").GetDefaultFolder(Outlook.OlDefaultFolders.olFolderContacts)

            oApp.GetNamespace("MAPI").Logon("Outlook", "", False, True)

            ' With a count of 0 no contact is added; with 3, indexes 0, 1 and 2 are written.
            If nDatensatzanzahl <> 0 Then
                While nZaehler < nDatensatzanzahl
                    Dim m_objContact As Outlook.ContactItem
                    'Neues Kontaktobjekt erstellen und sofort in die Variable schreiben
                    m_objContact = oFolder.Items.Add
                    'Kontaktobjekts mit Daten füllen
                    With m_objContact
                        .CompanyName = gbtlGeburtstage(nZaehler).strFirma
                        .LastName = gbtlGeburtstage(nZaehler).strNachname
                        .FirstName = gbtlGeburtstage(nZaehler).strVorname
                        ' Each contact is saved on its own, so an exception at a later record
                        ' doesn't undo earlier ones.
                        .Save()
                    End With
                    'Definierten Kontakt ablegen
                    nZaehler = nZaehler + 1
                End While
            End If

        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MessageBox.Show(get_string("ERR_WC") & ex.Message)
        End Try

    End Function


    ''' <summary>
    ''' Shows, one message box at a time, the name of every subfolder of the first top-level folder
    ''' in the MAPI namespace. It walks from the last subfolder back to the first.
    ''' </summary>
    Public Function FolderList() As Boolean
        Dim bFound As Boolean = False
        Dim oAppointmentItem As Outlook.ContactItem
        Dim oFolder As Outlook.MAPIFolder
        Dim oLogonStatus As Boolean

        Dim nCounter As Integer = 0
        Dim nFolderCount As Integer
        Dim nFolderRechnungCount As Integer

        Dim oApp As Outlook.Application
        oApp = New Outlook.Application

        ' Folders.GetFirst gives the first top-level folder of the profile, usually the root of
        ' the default store.
        oFolder = oApp.GetNamespace("MAPI").Folders.GetFirst
        oFolder.folders.GetFirst()
        ' The walk starts at the last subfolder, and each pass steps back one with GetPrevious on
        ' the same Folders collection.
        Dim oSubFolder As Outlook.MAPIFolder = oFolder.folders.GetLast()
        ' The count is read once, so exactly that many names are shown; with 4 subfolders the loop
        ' runs 4 times, from the last to the first.
        nFolderCount = oFolder.folders.Count
        Do While nCounter < nFolderCount
            MessageBox.Show(oSubFolder.Name)

            oSubFolder = oFolder.folders.GetPrevious
            nCounter = nCounter + 1
        Loop

        oApp.GetNamespace("MAPI").Logon("Outlook", "", False, True)
    End Function

    ''' <summary>
    ''' Writes one birthday appointment per record into the calendar of the user named by
    ''' strUsername. The name must resolve to a recipient whose shared calendar can be opened. An
    ''' empty name does nothing. Any exception outside the inner handlers is shown as a message, and
    ''' the function returns Nothing.
    ''' </summary>
    Public Function WriteBirthdays(ByVal strUsername As String)
        '########################################################################################################
        ' Einen Geburtstag in Outlook eintragen
        '########################################################################################################

        Try
            ' ------------------------------------------------------------------------------------
            ' ------------------------------------------------------------------------------------
            ' Username
            If strUsername <> "" Then
                ' CreateObject attaches to Outlook, or starts it, through late binding; the result
                ' is then used through the interop types.
                Dim OutlookApp As Outlook.Application = CreateObject("Outlook.Application")
                Dim nSpace As Outlook.NameSpace = OutlookApp.GetNamespace("MAPI")
                ' The mail item is never sent. It only supplies a Recipients collection in which
                ' the name can be resolved against the address book.
                Dim item As Outlook.MailItem = CType(OutlookApp.CreateItem(Outlook.OlItemType.olMailItem), Outlook.MailItem)
                Dim recip As Outlook.Recipient = item.Recipients.Add(strUsername)
                ' Resolve must run before Resolved is read and before GetSharedDefaultFolder,
                ' which needs a resolved recipient.
                recip.Resolve()
                Dim strTempText As String
                Dim oFolder As Outlook.MAPIFolder

                Dim oAppointmentItem As Outlook.AppointmentItem
                Dim nZaehler As Integer = 0
                Dim nZaehler2 As Long
                Dim nFolderCount As Long
                Dim nAnzahl As Integer
                Dim nDauer As Integer
                Dim nErinnerung As Integer
                Dim oDate As DateTime
                Dim nDiff As Integer
                Dim strText As String
                Dim strBeschreibung As String
                Dim liEntries As Outlook.Items

                If recip.Resolved Then
                    ' Opens the other user's default calendar. This can throw if access is
                    ' refused, which the outer Catch reports.
                    oFolder = nSpace.GetSharedDefaultFolder(recip, Outlook.OlDefaultFolders.olFolderCalendar)

                    '   --------------------------------------------------------------------------------------------
                    If Not oFolder Is Nothing Then
                        nZaehler = 0
                        nFolderCount = 0
                        nZaehler2 = 0

                        Dim nHours As Integer

                        '   --------------------------------------------------------------------------------------------

                        If ClassLicence.Check_Licence(AppParameter.strLicenceKey, AppParameter.strKundennummer) = False Then
                            ' Unlicensed copies write the first three records only. nDatensatzanzahl
                            ' is one more than the rows read: slots past them may hold an earlier list.
                            nAnzahl = Math.Min(3, nDatensatzanzahl - 1)
                        Else
                            nAnzahl = nDatensatzanzahl - 1
                        End If

                        ' IndexOf = 0 means strSprache starts with "englis", so "english" gives
                        ' "Birthday "; any other value, including one that only contains the text
                        ' later, gives "Geburtstag ".
                        If AppParameter.strSprache.IndexOf("englis") = 0 Then
                            strTempText = "Birthday "
                        Else
                            strTempText = "Geburtstag "
                        End If

                        '   ------------------------------------------------------------------------------------
                        While nZaehler < nAnzahl

                            ' These values are reset for every record. A failed conversion further
                            ' down therefore leaves 0, not the value from the previous record.
                            nHours = 0
                            nDauer = 0
                            nDiff = 0
                            nErinnerung = 0
                            strText = ""
                            strBeschreibung = ""
                            ' A record without a last name is treated as a company entry: its
                            ' subject is the company name alone, without the prefix.
                            If gbtlGeburtstage(nZaehler).strNachname = "" Then
                                strText = gbtlGeburtstage(nZaehler).strFirma
                                strBeschreibung = gbtlGeburtstage(nZaehler).strFirma
                                ' The date is moved to the current year, for example 5 March
                                ' <this year> for a record dated 5 March of any year, whatever
                                ' the culture. DateSerial makes 29 February 1 March in a non-leap
                                ' year.
                                oDate = DateSerial(System.DateTime.Now.Year, gbtlGeburtstage(nZaehler).dDatum.Month, gbtlGeburtstage(nZaehler).dDatum.Day)
                            Else
                                oDate = DateSerial(System.DateTime.Now.Year, gbtlGeburtstage(nZaehler).dDatum.Month, gbtlGeburtstage(nZaehler).dDatum.Day)
                                strText = strTempText & gbtlGeburtstage(nZaehler).strNachname & ", " & gbtlGeburtstage(nZaehler).strVorname
                                strBeschreibung = strTempText & gbtlGeburtstage(nZaehler).strNachname & ", " & gbtlGeburtstage(nZaehler).strVorname
                            End If
                            ' Before each record the whole calendar is scanned and every
                            ' appointment whose subject is strText, or strText followed by " (" as
                            ' written below, is deleted. Running again therefore replaces the
                            ' entries instead of duplicating them.
                            nFolderCount = oFolder.Items.Count()
                            ' GetLast and GetPrevious keep their position on one Items object, so
                            ' the same reference is used for the whole scan.
                            liEntries = oFolder.Items
                            oAppointmentItem = liEntries.GetLast

                            ' The count is taken once before the scan. Each pass moves back by
                            ' exactly one item, including when an item fails, so the loop always
                            ' ends; going backwards, a deletion doesn't shift the items still to
                            ' come.
                            While nZaehler2 < nFolderCount
                                Try
                                    ' An empty search text is skipped: no record writes an empty
                                    ' subject.
                                    If strText <> "" Then
                                        ' An item whose Subject can't be read, such as one that is
                                        ' not an appointment, throws here. The Catch then still
                                        ' steps back and counts it.
                                        If oAppointmentItem.Subject.ToString <> "" Then
                                            If oAppointmentItem.Subject = strText Or oAppointmentItem.Subject.StartsWith(strText & " (") Then
                                                oAppointmentItem.Delete()
                                            End If
                                        End If
                                    End If
                                    oAppointmentItem = liEntries.GetPrevious
                                    nZaehler2 = nZaehler2 + 1
                                Catch ex As Exception
                                    oAppointmentItem = liEntries.GetPrevious
                                    nZaehler2 = nZaehler2 + 1
                                End Try

                            End While

                            ' Records with neither last name nor company, and records flagged
                            ' bDelete, get no new appointment. Because the scan above has already
                            ' removed their old entries, setting bDelete is how an entry is taken
                            ' out of the calendar.
                            If (gbtlGeburtstage(nZaehler).strNachname = "" And gbtlGeburtstage(nZaehler).strFirma = "") Or gbtlGeburtstage(nZaehler).bDelete = True Then
                            Else
                                If gbtlGeburtstage(nZaehler).strNachname = "" Then
                                    oDate = DateSerial(System.DateTime.Now.Year, gbtlGeburtstage(nZaehler).dDatum.Month, gbtlGeburtstage(nZaehler).dDatum.Day)
                                    strBeschreibung = gbtlGeburtstage(nZaehler).strFirma
                                Else
                                    oDate = DateSerial(System.DateTime.Now.Year, gbtlGeburtstage(nZaehler).dDatum.Month, gbtlGeburtstage(nZaehler).dDatum.Day)
                                    ' The stored subject adds company and original date, for
                                    ' example "Birthday Last, First (Company, 05.03.1970)" in the
                                    ' culture's short date format. It begins with strText and " (", so
                                    ' the next run finds it.
                                    strBeschreibung = strTempText & gbtlGeburtstage(nZaehler).strNachname & ", " & gbtlGeburtstage(nZaehler).strVorname & " (" & gbtlGeburtstage(nZaehler).strFirma & ", " & gbtlGeburtstage(nZaehler).dDatum.ToShortDateString & ")"
                                End If

                                ' ------------------------------------------------------------------------------------
                                ' Start
                                If gbtlGeburtstage(nZaehler).strStartzeit = "" Then
                                    ' oDate comes from DateSerial, so its hour is 0 and
                                    ' nDiff equals the configured hour. "8" gives 08:00, and a
                                    ' value of 24 or more moves the entry to the next day.
                                    If oDate.Hour <> AppParameter.strWeckzeit Then
                                        nDiff = (CInt(AppParameter.strWeckzeit) - oDate.Hour)
                                        oDate = oDate.AddHours(nDiff)
                                    End If
                                Else
                                    Try
                                        ' For example "14" gives a start of 14:00. If the text
                                        ' isn't a whole number, a message is shown and nHours
                                        ' stays 0, so the entry starts at midnight.
                                        nHours = CInt(gbtlGeburtstage(nZaehler).strStartzeit)
                                    Catch ex As Exception
                                        MessageBox.Show(get_string("ERR_STARTTIME") & gbtlGeburtstage(nZaehler).strStartzeit)
                                    End Try
                                    If oDate.Hour <> nHours Then
                                        nDiff = (nHours - oDate.Hour)
                                        oDate = oDate.AddHours(nDiff)
                                    End If
                                End If

                                ' ------------------------------------------------------------------------------------
                                ' Dauer
                                If gbtlGeburtstage(nZaehler).strDauer <> "" Then
                                    Try
                                        ' Only values from 1 to 1439 minutes are kept, so "45"
                                        ' gives 45 minutes while "0" or "2000" gives 15. Text that
                                        ' isn't a number shows a message and leaves nDauer at 0.
                                        If CInt(gbtlGeburtstage(nZaehler).strDauer) > 0 And CInt(gbtlGeburtstage(nZaehler).strDauer) < 1440 Then
                                            nDauer = CInt(gbtlGeburtstage(nZaehler).strDauer)
                                        Else
                                            nDauer = 15
                                        End If
                                    Catch ex As Exception
                                        MessageBox.Show(get_string("ERR_DURATION") & gbtlGeburtstage(nZaehler).strDauer)
                                    End Try
                                Else
                                    nDauer = 15
                                End If

                                '   ------------------------------------------------------------------------------------
                                ' Erinnerung
                                If gbtlGeburtstage(nZaehler).strErinnerung <> "" Then
                                    Try
                                        ' Any whole number is accepted, for example "60" for a
                                        ' reminder an hour before the start. Empty text gives the
                                        ' 30-minute default, and text that isn't a number shows a
                                        ' message and leaves 0.
                                        nErinnerung = CInt(gbtlGeburtstage(nZaehler).strErinnerung)
                                    Catch ex As Exception
                                        MessageBox.Show(get_string("ERR_REMINDER") & gbtlGeburtstage(nZaehler).strErinnerung)
                                    End Try
                                Else
                                    nErinnerung = 30
                                End If

                                ' ------------------------------------------------------------------------------------
                                oAppointmentItem = oFolder.Items.Add()

                                If Not oAppointmentItem Is Nothing Then
                                    With oAppointmentItem
                                        .Subject = strBeschreibung
                                        .Start = oDate
                                        .Duration = nDauer
                                        ' AllDayEvent is cleared so that the start hour and
                                        ' duration computed above are used.
                                        .AllDayEvent = False
                                        .ReminderSet = True
                                        .ReminderMinutesBeforeStart = nErinnerung
                                        .Save()
                                    End With
                                    ' The label shows each saved subject in turn as progress,
                                    ' ending with the last one written.
                                    e2oForm.lblInfo.Text = oAppointmentItem.Subject
                                End If

                            End If

                            nZaehler = nZaehler + 1
                            ' The scan counter must go back to 0. Without this, every record after
                            ' the first would skip the delete scan, because nZaehler2 would
                            ' already equal the folder count.
                            nZaehler2 = 0
                        End While

                    End If
                Else
                    MsgBox((get_string("ERR_USERNOTFOUND") & Chr(34) & strUsername & Chr(34)), , get_string("ERR_USERNOTFOUND"))
                End If

                ' Only the references are cleared; Outlook itself is not closed by this routine.
                OutlookApp = Nothing
                nSpace = Nothing
                oFolder = Nothing
                item = Nothing
                recip = Nothing
                oAppointmentItem = Nothing
            End If

        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MessageBox.Show(get_string("ERR_WB") & ex.Message)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Does the same as WriteBirthdays but on the current profile's own default calendar, so no
    ''' recipient is resolved. It has no outer Try: an exception outside the inner handlers, such as
    ''' Outlook failing to start, reaches the caller.
    ''' </summary>
    Public Sub WriteBirthdaysLocal()
        '########################################################################################################
        ' Einen Geburtstag in Outlook eintragen
        '########################################################################################################
        Dim OutlookApp As Outlook.Application = CreateObject("Outlook.Application")
        Dim strTempText As String

        Dim oAppointmentItem As Outlook.AppointmentItem
        Dim oFolder As Outlook.MAPIFolder
        Dim oNamespace As Outlook.NameSpace
        Dim oMail As Outlook.MailItem
        Dim nZaehler As Integer = 0
        Dim nZaehler2 As Long
        Dim nFolderCount As Long
        Dim nAnzahl As Integer
        Dim nDauer As Integer
        Dim nErinnerung As Integer
        Dim oDate As DateTime
        Dim nDiff As Integer
        Dim strBeschreibung As String

        ' -------------------------------------------------------------------------------------------
        oNamespace = OutlookApp.GetNamespace("MAPI")
        oMail = CType(OutlookApp.CreateItem(Outlook.OlItemType.olMailItem), Outlook.MailItem)

        '   --------------------------------------------------------------------------------------------
        oFolder = oNamespace.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderCalendar)

        '   --------------------------------------------------------------------------------------------
        If Not oFolder Is Nothing Then
            nZaehler = 0
            nFolderCount = 0
            nZaehler2 = 0

            Dim nHours As Integer

            '   --------------------------------------------------------------------------------------------

            If ClassLicence.Check_Licence(AppParameter.strLicenceKey, AppParameter.strKundennummer) = False Then
                ' With nDatensatzanzahl = 10 an unlicensed run writes indexes 0 to 2 and a
                ' licensed one 0 to 8; with nDatensatzanzahl = 2 both write index 0 only.
                nAnzahl = Math.Min(3, nDatensatzanzahl - 1)
            Else
                nAnzahl = nDatensatzanzahl - 1
            End If

            ' Starting with "englis" selects the English prefix; every other language setting gets
            ' the German one.
            If AppParameter.strSprache.IndexOf("englis") = 0 Then
                strTempText = "Birthday "
            Else
                strTempText = "Geburtstag "
            End If

            '   ------------------------------------------------------------------------------------
            While nZaehler < nAnzahl
                nHours = 0
                nDauer = 0
                nDiff = 0
                nErinnerung = 0
                Dim strFilter As String = ""
                strBeschreibung = ""

                ' Company entries, which have no last name, use the company name as subject and
                ' search text.
                If gbtlGeburtstage(nZaehler).strNachname = "" Then
                    strFilter = "[Subject]=" & gbtlGeburtstage(nZaehler).strFirma
                    strBeschreibung = gbtlGeburtstage(nZaehler).strFirma
                    ' Day and month in the current year; 29 February becomes 1 March in a non-leap
                    ' year.
                    oDate = DateSerial(System.DateTime.Now.Year, gbtlGeburtstage(nZaehler).dDatum.Month, gbtlGeburtstage(nZaehler).dDatum.Day)
                Else
                    oDate = DateSerial(System.DateTime.Now.Year, gbtlGeburtstage(nZaehler).dDatum.Month, gbtlGeburtstage(nZaehler).dDatum.Day)
                    strFilter = "[Subject]=" & strTempText & gbtlGeburtstage(nZaehler).strNachname
                    strBeschreibung = strTempText & gbtlGeburtstage(nZaehler).strNachname & ", " & gbtlGeburtstage(nZaehler).strVorname
                End If
                ' Every appointment whose subject is strBeschreibung, for example "Birthday
                ' Last, First", or begins with it and " (", is deleted before the record is
                ' written again. The scan runs backwards, one item a pass, also when one fails.
                nFolderCount = oFolder.Items.Count()
                Dim liEntries As Outlook.Items

                liEntries = oFolder.Items
                ' The same Items object serves GetLast and every GetPrevious, so the backward walk
                ' keeps its place.
                oAppointmentItem = liEntries.GetLast

                ' The count taken before the scan bounds the loop, so it ends after that many
                ' steps even when items are deleted along the way.
                While nZaehler2 < nFolderCount
                    Try
                        ' A subject that can't be read throws. The Catch below steps back and
                        ' counts the item, so one bad item doesn't stop the scan.
                        If oAppointmentItem.Subject.ToString <> "" Then
                            ' An empty search text is skipped: no record writes an empty subject.
                            If strBeschreibung <> "" Then
                                If oAppointmentItem.Subject = strBeschreibung Or oAppointmentItem.Subject.StartsWith(strBeschreibung & " (") Then
                                    oAppointmentItem.Delete()
                                End If
                            End If
                        End If
                        oAppointmentItem = liEntries.GetPrevious
                        nZaehler2 = nZaehler2 + 1
                    Catch ex As Exception
                        oAppointmentItem = liEntries.GetPrevious
                        nZaehler2 = nZaehler2 + 1
                    End Try

                End While

                ' Empty records and records flagged bDelete are only cleared from the calendar,
                ' not written again.
                If (gbtlGeburtstage(nZaehler).strNachname = "" And gbtlGeburtstage(nZaehler).strFirma = "") Or gbtlGeburtstage(nZaehler).bDelete = True Then
                Else
                    If gbtlGeburtstage(nZaehler).strNachname = "" Then
                        oDate = DateSerial(System.DateTime.Now.Year, gbtlGeburtstage(nZaehler).dDatum.Month, gbtlGeburtstage(nZaehler).dDatum.Day)
                        strBeschreibung = gbtlGeburtstage(nZaehler).strFirma
                    Else
                        oDate = DateSerial(System.DateTime.Now.Year, gbtlGeburtstage(nZaehler).dDatum.Month, gbtlGeburtstage(nZaehler).dDatum.Day)
                        ' The written subject starts with the search text plus " (", for example
                        ' "Birthday Last, First (Company, 05.03.1970)", so the scan above finds it
                        ' on the next run.
                        strBeschreibung = strTempText & gbtlGeburtstage(nZaehler).strNachname & ", " & gbtlGeburtstage(nZaehler).strVorname & " (" & gbtlGeburtstage(nZaehler).strFirma & ", " & gbtlGeburtstage(nZaehler).dDatum.ToShortDateString & ")"
                    End If

                    ' ------------------------------------------------------------------------------------
                    ' Start
                    If gbtlGeburtstage(nZaehler).strStartzeit = "" Then
                        ' The hour from DateSerial is 0, so the configured hour is added directly.
                        ' For example, "7" gives 07:00.
                        If oDate.Hour <> AppParameter.strWeckzeit Then
                            nDiff = (CInt(AppParameter.strWeckzeit) - oDate.Hour)
                            oDate = oDate.AddHours(nDiff)
                        End If
                    Else
                        Try
                            ' "9" gives 09:00. Text that isn't a number shows a message and leaves
                            ' nHours at 0, so the hour stays at midnight.
                            nHours = CInt(gbtlGeburtstage(nZaehler).strStartzeit)
                        Catch ex As Exception
                            MessageBox.Show(get_string("ERR_STARTTIME") & gbtlGeburtstage(nZaehler).strStartzeit)
                        End Try
                        If oDate.Hour <> nHours Then
                            nDiff = (nHours - oDate.Hour)
                            oDate = oDate.AddHours(nDiff)
                        End If
                    End If

                    ' ------------------------------------------------------------------------------------
                    ' Dauer
                    If gbtlGeburtstage(nZaehler).strDauer <> "" Then
                        Try
                            ' Durations outside 1 to 1439 minutes fall back to 15; "90" stays 90.
                            If CInt(gbtlGeburtstage(nZaehler).strDauer) > 0 And CInt(gbtlGeburtstage(nZaehler).strDauer) < 1440 Then
                                nDauer = CInt(gbtlGeburtstage(nZaehler).strDauer)
                            Else
                                nDauer = 15
                            End If
                        Catch ex As Exception
                            MessageBox.Show(get_string("ERR_DURATION") & gbtlGeburtstage(nZaehler).strDauer)
                        End Try
                    Else
                        nDauer = 15
                    End If

                    '   ------------------------------------------------------------------------------------
                    ' Erinnerung
                    If gbtlGeburtstage(nZaehler).strErinnerung <> "" Then
                        Try
                            ' Text that isn't a number shows a message and leaves the reminder at
                            ' 0 minutes before the start.
                            nErinnerung = CInt(gbtlGeburtstage(nZaehler).strErinnerung)
                        Catch ex As Exception
                            MessageBox.Show(get_string("ERR_REMINDER") & gbtlGeburtstage(nZaehler).strErinnerung)
                        End Try
                    Else
                        nErinnerung = 30
                    End If

                    ' ------------------------------------------------------------------------------------
                    oAppointmentItem = oFolder.Items.Add()
                    If Not oAppointmentItem Is Nothing Then
                        With oAppointmentItem
                            .Subject = strBeschreibung
                            .Start = oDate
                            .Duration = nDauer
                            .AllDayEvent = False
                            .ReminderSet = True
                            .ReminderMinutesBeforeStart = nErinnerung
                            .Save()
                        End With
                        ' Each saved subject is shown in the info label as the loop runs.
                        e2oForm.lblInfo.Text = oAppointmentItem.Subject
                    End If

                End If

                nZaehler = nZaehler + 1
                ' Resetting the scan counter lets the next record's delete scan walk the whole
                ' calendar again.
                nZaehler2 = 0
            End While
        End If

        ' Clears the local references; Outlook stays running.
        OutlookApp = Nothing
        oFolder = Nothing
        oAppointmentItem = Nothing
    End Sub

    ''' <summary>
    ''' Returns True only when strUsername resolves to a recipient in the address book. An empty
    ''' name leaves the Boolean result at its default False, and any exception, for example Outlook
    ''' failing to start, also gives False.
    ''' </summary>
    Public Function CheckReceiver(ByVal strUsername As String) As Boolean
        '########################################################################################################
        ' Checking the existence of the receiver
        '########################################################################################################

        Try
            ' ------------------------------------------------------------------------------------
            ' Username
            If strUsername <> "" Then
                Dim OutlookApp As Outlook.Application = CreateObject("Outlook.Application")
                Dim nSpace As Outlook.NameSpace = OutlookApp.GetNamespace("MAPI")
                ' The unsent mail item serves only as a place to add and resolve the recipient, as
                ' in WriteBirthdays, so both routines accept the same names.
                Dim item As Outlook.MailItem = CType(OutlookApp.CreateItem(Outlook.OlItemType.olMailItem), Outlook.MailItem)
                Dim recip As Outlook.Recipient = item.Recipients.Add(strUsername)
                recip.Resolve()
                Dim strTempText As String
                ' Resolved is set by the Resolve call above, so an ambiguous or unknown name gives
                ' False.
                If recip.Resolved Then
                    CheckReceiver = True
                Else
                    CheckReceiver = False
                End If
                ' ------------------------------------------------------------------------------------
                ' ------------------------------------------------------------------------------------
                Dim oAppointmentItem As Outlook.AppointmentItem
                Dim oFolder As Outlook.MAPIFolder

                ' The references are cleared after the result is set, and Outlook is left running.
                OutlookApp = Nothing
                nSpace = Nothing
                oFolder = Nothing
                item = Nothing
                recip = Nothing
                oAppointmentItem = Nothing

            End If
        Catch ex As Exception
            CheckReceiver = False
        End Try
    End Function


End Module
