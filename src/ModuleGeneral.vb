' Loads and saves the application's settings and drives the main form for an Excel-to-Outlook
' export: picking the Excel file, filling the address list, editing and checking the recipients,
' and setting the localized texts. The shared settings in AppParameter are the hub. OpenFileDialog
' writes the chosen path into them, EditReceiver copies the twenty person entries into the text
' boxes, WriteReceiverTextbox checks those boxes against Outlook, and write_Ini writes all the
' settings to the INI file. ReadExcel relies on ImportExcelFile to fill nDatensatzanzahl and
' gbtlGeburtstage before it builds the list. All captions come from get_string, so the Beschriften
' routines must run again after a language change.
Imports System.IO
Imports Microsoft.Office.Interop

Module ModuleGeneral

#Region "Prozeduren"

    '******************************************************************************************
    ' 10.08.2006 (Interne Prozedur)
    ' - Parameter - Excel-Pfad
    '******************************************************************************************
    Public Sub OpenFileDialog()
        'Filedialog zur Auswahl "Excel"
        Dim openFile As New System.Windows.Forms.OpenFileDialog

        'Falls noch kein Pfad ausgewählt wurde, den aus der INI verwenden
        If String.Empty = strFilename Then strFilename = AppParameter.strExcelpfad

        ' Both the filter and the default extension limit the dialog to .xls files. A workbook
        ' with any other extension is not listed unless the user types its name.
        openFile.DefaultExt = ".xls"
        openFile.Filter = "" & _
            "Microsoft Excel|*.xls"
        ' Pre-selecting the last file, or the INI path on the first call, lets the user confirm
        ' the current choice with one click. The start folder is always the application path, not
        ' the folder of that file.
        openFile.FileName = strFilename
        openFile.InitialDirectory = strAppPath

        ' Cancel and Abort leave strFilename and the stored Excel path unchanged. Every other
        ' result is taken as a confirmed selection.
        Select Case openFile.ShowDialog
            Case DialogResult.Cancel, DialogResult.Abort
                Exit Sub
            Case Else
                ' The path is stored in both places so that the next dialog starts with it and the
                ' next write_Ini call saves it as excelpfad.
                strFilename = openFile.FileName
                AppParameter.strExcelpfad = strFilename
        End Select
    End Sub ' OpenFileDialog

    '***********************************************************************************************
    '   Die Funktion gibt das aktuelle Betriebssystem zurück.
    '   15-08-2006
    '***********************************************************************************************
    Public Function GetOSVersion() As String
        ' The result is built only from the platform ID and the major and minor version numbers.
        ' The build number and service pack are not used.
        Dim osInfo As OperatingSystem = System.Environment.OSVersion
        Dim osVer As Version = osInfo.Version
        With osVer
            ' Platform ID prüfen
            Select Case osInfo.Platform
                Case PlatformID.Win32NT
                    ' On NT the major version picks the family, and the minor version is only
                    ' checked inside families 3 and 5.
                    Select Case .Major
                        Case 3  ' NT 3.x
                            ' IIf returns an Object, which is converted to the String result. For
                            ' example, version 3.51 gives "WinNT3.51", and 3.10 gives "WinNT3".
                            GetOSVersion = IIf(.Minor = 51, "WinNT3.51", "WinNT3")
                        Case 4  ' NT 4.0
                            GetOSVersion = "WinNT4"
                        Case 5  ' 2000 (.Minor = 0), XP (.Minor = 1)
                            ' Any minor value other than 0 counts as XP. For example, 5.0 gives
                            ' "Win2000", while 5.1 and 5.2 both give "WinXP".
                            GetOSVersion = IIf(.Minor = 0, "Win2000", "WinXP")
                    End Select
                ' In this branch only the minor version is checked, because the 95, 98 and Me
                ' releases all report major version 4.
                Case PlatformID.Win32Windows
                    ' Major = 4, Minor = 0    - Windows 95
                    ' Major = 4, Minor = 10   - Windows 98
                    ' Major = 4, Minor = 90   - Windows Me
                    Select Case .Minor
                        Case 0  ' 95
                            GetOSVersion = "Win95"
                        Case 10 ' 98
                            GetOSVersion = "Win98"
                        Case 90 ' Me
                            GetOSVersion = "WinME"
                    End Select
                ' Every platform that is neither Win32NT nor Win32Windows is reported as "WinCE".
                Case Else
                    GetOSVersion = "WinCE"
            End Select
        End With
    End Function ' GetOSVersion

    '***********************************************************************************************
    '   Die Funktion Schreibt die Einstellungen in die Ini-Datei.
    '   22-08-2006
    '***********************************************************************************************
    Public Function write_Ini() As Boolean
        ' The writer is declared outside the Try block so that the Finally block can close it. It
        ' stays Nothing if an error happens before it is created.
        Dim swIni As StreamWriter
        write_Ini = False

        Try
            ' The backup name changes only the extension of the file name. For example,
            ' "C:\e2o.ini\e2o.INI" becomes "C:\e2o.ini\e2o.old".
            Dim strIniOld As String = Path.ChangeExtension(strIniFile, ".old")
            Dim fInfoIni As New FileInfo(strIniFile)
            Dim fInfoIniOld As New FileInfo(strIniOld)

            ' The old backup must be deleted first, because File.Move throws an exception when the
            ' target file already exists. Without this step, the second save would fail.
            If fInfoIniOld.Exists = True Then
                File.Delete(strIniOld) 'löschen
            End If

            ' Moving the current file keeps it as the single backup copy. When no INI file exists
            ' yet, the new one is simply created without a backup.
            If fInfoIni.Exists = True Then
                File.Move(strIniFile, strIniOld)
            End If

            ' Append mode is used, but the current file was just moved away. The writer therefore
            ' starts a new, empty file and does not add to the old contents.
            swIni = New StreamWriter(strIniFile, True)

            ' The section and key names, written as "key = value", form the layout that the
            ' settings are read back from. Renaming a key here breaks the loading of that value
            ' unless the reader is changed to match.
            swIni.WriteLine("[Informationen]")
            swIni.WriteLine("version = " & AppParameter.strVersion)
            swIni.WriteLine("sprache = " & AppParameter.strSprache)
            swIni.WriteLine("kundennummer = " & AppParameter.strKundennummer)
            swIni.WriteLine("licencekey = " & AppParameter.strLicenceKey)
            swIni.WriteLine("")
            swIni.WriteLine("[Programmeinstellungen]")
            swIni.WriteLine("excelpfad = " & AppParameter.strExcelpfad)
            swIni.WriteLine("mailclient = " & AppParameter.strMailclient)
            swIni.WriteLine("weckzeit = " & AppParameter.strWeckzeit)
            swIni.WriteLine("zugriff = " & AppParameter.strZugriff)
            swIni.WriteLine("")
            ' Each of the twenty fields AppParameter.strPerson01 to strPerson20 is written to the
            ' key person_01 to person_20. Empty fields are still written, as "person_NN = " with
            ' no value.
            swIni.WriteLine("[Empfaenger]")
            swIni.WriteLine("person_01 = " & AppParameter.strPerson01)
            swIni.WriteLine("person_02 = " & AppParameter.strPerson02)
            swIni.WriteLine("person_03 = " & AppParameter.strPerson03)
            swIni.WriteLine("person_04 = " & AppParameter.strPerson04)
            swIni.WriteLine("person_05 = " & AppParameter.strPerson05)
            swIni.WriteLine("person_06 = " & AppParameter.strPerson06)
            swIni.WriteLine("person_07 = " & AppParameter.strPerson07)
            swIni.WriteLine("person_08 = " & AppParameter.strPerson08)
            swIni.WriteLine("person_09 = " & AppParameter.strPerson09)
            swIni.WriteLine("person_10 = " & AppParameter.strPerson10)
            swIni.WriteLine("person_11 = " & AppParameter.strPerson11)
            swIni.WriteLine("person_12 = " & AppParameter.strPerson12)
            swIni.WriteLine("person_13 = " & AppParameter.strPerson13)
            swIni.WriteLine("person_14 = " & AppParameter.strPerson14)
            swIni.WriteLine("person_15 = " & AppParameter.strPerson15)
            swIni.WriteLine("person_16 = " & AppParameter.strPerson16)
            swIni.WriteLine("person_17 = " & AppParameter.strPerson17)
            swIni.WriteLine("person_18 = " & AppParameter.strPerson18)
            swIni.WriteLine("person_19 = " & AppParameter.strPerson19)
            swIni.WriteLine("person_20 = " & AppParameter.strPerson20)
        Finally
            ' Nothing when the old file could not be moved away; that error goes to the caller.
            If Not swIni Is Nothing Then swIni.Close()
        End Try

        ' This line is reached only when no exception was thrown. Because there is no Catch block,
        ' any file error goes to the caller instead of producing a False result.
        write_Ini = True
    End Function

    '********************************************************************************************************
    '   Die Funktion Importiert die Excel-Liste und führt die Prüfung durch.
    '   22-08-2006
    '********************************************************************************************************
    Public Sub ReadExcel()
        'open & check
        ImportExcelFile()

        'wenn es eine excelDatei gibt, die geladen werden konnte/kann
        If nDatensatzanzahl > 0 Then
            'Start-Menüstruktur freischalten
            e2oForm.miExportStart.Enabled = True

            ' The address list is shown and the person fields are hidden. Only one of the two
            ' views is visible at a time, and EditReceiver switches back the other way.
            e2oForm.lboxAdressen.Visible = True
            e2oForm.lbAdressen.Text = get_string("LB_ADRESSEN1")
            Call PersonenSchaltflaechenAusschalten()

            ' The counter indexes gbtlGeburtstage, which ImportExcelFile is expected to have
            ' filled together with nDatensatzanzahl.
            Dim i As Integer = 0
            Dim strBereit As String
            Dim strBeschreibung As String

            ' The check is case-sensitive and only matches at the start of the string. For
            ' example, "englisch" or "english" gives "Birthday ", while "English" or "deutsch"
            ' gives "Geburtstag ".
            If AppParameter.strSprache.IndexOf("englis") = 0 Then
                strBeschreibung = "Birthday "
            Else
                strBeschreibung = "Geburtstag "
            End If

            With e2oForm.lboxAdressen
                ' The list is cleared first, so each import replaces the old entries instead of
                ' adding them again.
                .Items.Clear()
                Do While i < nDatensatzanzahl - 1
                    strBereit = ""

                    ' Private Name 
                    If gbtlGeburtstage(i).strNachname <> "" Then
                        ' Private Birthday 
                        If gbtlGeburtstage(i).strFirma <> "" Then
                            ' A record with a last name is shown as a private birthday. With a
                            ' company it reads "Geburtstag Nachname, Vorname (Firma) -
                            ' 01.02.1970". The date is the short date of the current culture.
                            strBereit = strBeschreibung & gbtlGeburtstage(i).strNachname & ", " & gbtlGeburtstage(i).strVorname & " (" & gbtlGeburtstage(i).strFirma & ") - " & gbtlGeburtstage(i).dDatum.ToShortDateString
                        Else
                            strBereit = strBeschreibung & gbtlGeburtstage(i).strNachname & ", " & gbtlGeburtstage(i).strVorname & " - " & gbtlGeburtstage(i).dDatum.ToShortDateString
                        End If
                        ' keine Privaten Geburtstage 
                    Else
                        ' Firma / Anniversary eines Geschäftskontakts oder einer Firma 
                        If gbtlGeburtstage(i).strFirma <> "" Then
                            ' A record with no last name is shown only if it has a company. Here
                            ' the date is converted directly rather than with ToShortDateString,
                            ' so the entry may include the time part. A record with neither a last
                            ' name nor a company stays empty and is skipped.
                            strBereit = gbtlGeburtstage(i).strFirma & " - " & get_string("LB_INFO_DATUM") & " " & gbtlGeburtstage(i).dDatum
                        End If
                    End If

                    ' The extra details are added only to a line that has already been built.
                    ' Start time, duration and reminder each appear only when their field is not
                    ' empty, in that fixed order, separated by ", ".
                    If strBereit <> "" Then
                        'Termin Startzeit
                        If gbtlGeburtstage(i).strStartzeit <> "" Then
                            strBereit = strBereit & ", " & get_string("LB_INFO_START") & " " & gbtlGeburtstage(i).strStartzeit
                        End If
                        'Termin Dauer
                        If gbtlGeburtstage(i).strDauer <> "" Then
                            strBereit = strBereit & ", " & get_string("LB_INFO_DURATION") & " " & gbtlGeburtstage(i).strDauer
                        End If
                        'Termin Erinnerung
                        If gbtlGeburtstage(i).strErinnerung <> "" Then
                            strBereit = strBereit & ", " & get_string("LB_INFO_REMINDER") & " " & gbtlGeburtstage(i).strErinnerung
                        End If
                        'Termin wird gelöscht
                        If gbtlGeburtstage(i).bDelete = True Then
                            ' A record marked for deletion gets a localized note in brackets at
                            ' the very end, after all the other details.
                            strBereit = strBereit & " (" & get_string("LB_INFO_DELETE") & ")"
                        End If
                    End If

                    'anhängen ...
                    If strBereit <> "" Then
                        ' Only lines that are not empty are added, so the list index does not
                        ' match the array index once a record has been skipped.
                        .Items.Add(strBereit)
                    End If

                    ' The counter is increased for every record, including skipped ones. Without
                    ' this step the loop would never end.
                    i += 1
                Loop
            End With
        End If
    End Sub ' ReadExcel

    '********************************************************************************************************
    '   Die Funktion zeigt die Empfängerfelder an und füllt sie mit den gespeicherten Einträgen.
    '   01-09-2006
    '********************************************************************************************************
    Public Sub EditReceiver()
        ' This view is the opposite of the one ReadExcel shows: the address list is hidden and all
        ' twenty person labels and text boxes are shown.
        e2oForm.lboxAdressen.Visible = False
        e2oForm.lbAdressen.Text = get_string("LB_ADRESSEN2")
        e2oForm.lbPerson01.Visible = True
        e2oForm.lbPerson02.Visible = True
        e2oForm.lbPerson03.Visible = True
        e2oForm.lbPerson04.Visible = True
        e2oForm.lbPerson05.Visible = True
        e2oForm.lbPerson06.Visible = True
        e2oForm.lbPerson07.Visible = True
        e2oForm.lbPerson08.Visible = True
        e2oForm.lbPerson08.Visible = True
        e2oForm.lbPerson09.Visible = True
        e2oForm.lbPerson10.Visible = True
        e2oForm.lbPerson11.Visible = True
        e2oForm.lbPerson12.Visible = True
        e2oForm.lbPerson13.Visible = True
        e2oForm.lbPerson14.Visible = True
        e2oForm.lbPerson15.Visible = True
        e2oForm.lbPerson16.Visible = True
        e2oForm.lbPerson17.Visible = True
        e2oForm.lbPerson18.Visible = True
        e2oForm.lbPerson19.Visible = True
        e2oForm.lbPerson20.Visible = True
        e2oForm.tbPerson01.Visible = True
        e2oForm.tbPerson02.Visible = True
        e2oForm.tbPerson03.Visible = True
        e2oForm.tbPerson04.Visible = True
        e2oForm.tbPerson05.Visible = True
        e2oForm.tbPerson06.Visible = True
        e2oForm.tbPerson07.Visible = True
        e2oForm.tbPerson08.Visible = True
        e2oForm.tbPerson08.Visible = True
        e2oForm.tbPerson09.Visible = True
        e2oForm.tbPerson10.Visible = True
        e2oForm.tbPerson11.Visible = True
        e2oForm.tbPerson12.Visible = True
        e2oForm.tbPerson13.Visible = True
        e2oForm.tbPerson14.Visible = True
        e2oForm.tbPerson15.Visible = True
        e2oForm.tbPerson16.Visible = True
        e2oForm.tbPerson17.Visible = True
        e2oForm.tbPerson18.Visible = True
        e2oForm.tbPerson19.Visible = True
        e2oForm.tbPerson20.Visible = True

        ' Only stored values that are not empty are copied. A text box whose stored value is empty
        ' keeps whatever text it already has, so text typed earlier without saving stays.
        If AppParameter.strPerson01 <> "" Then e2oForm.tbPerson01.Text = AppParameter.strPerson01
        If AppParameter.strPerson02 <> "" Then e2oForm.tbPerson02.Text = AppParameter.strPerson02
        If AppParameter.strPerson03 <> "" Then e2oForm.tbPerson03.Text = AppParameter.strPerson03
        If AppParameter.strPerson04 <> "" Then e2oForm.tbPerson04.Text = AppParameter.strPerson04
        If AppParameter.strPerson05 <> "" Then e2oForm.tbPerson05.Text = AppParameter.strPerson05
        If AppParameter.strPerson06 <> "" Then e2oForm.tbPerson06.Text = AppParameter.strPerson06
        If AppParameter.strPerson07 <> "" Then e2oForm.tbPerson07.Text = AppParameter.strPerson07
        If AppParameter.strPerson08 <> "" Then e2oForm.tbPerson08.Text = AppParameter.strPerson08
        If AppParameter.strPerson09 <> "" Then e2oForm.tbPerson09.Text = AppParameter.strPerson09
        If AppParameter.strPerson10 <> "" Then e2oForm.tbPerson10.Text = AppParameter.strPerson10
        If AppParameter.strPerson11 <> "" Then e2oForm.tbPerson11.Text = AppParameter.strPerson11
        If AppParameter.strPerson12 <> "" Then e2oForm.tbPerson12.Text = AppParameter.strPerson12
        If AppParameter.strPerson13 <> "" Then e2oForm.tbPerson13.Text = AppParameter.strPerson13
        If AppParameter.strPerson14 <> "" Then e2oForm.tbPerson14.Text = AppParameter.strPerson14
        If AppParameter.strPerson15 <> "" Then e2oForm.tbPerson15.Text = AppParameter.strPerson15
        If AppParameter.strPerson16 <> "" Then e2oForm.tbPerson16.Text = AppParameter.strPerson16
        If AppParameter.strPerson17 <> "" Then e2oForm.tbPerson17.Text = AppParameter.strPerson17
        If AppParameter.strPerson18 <> "" Then e2oForm.tbPerson18.Text = AppParameter.strPerson18
        If AppParameter.strPerson19 <> "" Then e2oForm.tbPerson19.Text = AppParameter.strPerson19
        If AppParameter.strPerson20 <> "" Then e2oForm.tbPerson20.Text = AppParameter.strPerson20
    End Sub ' EditReceiver

    '********************************************************************************************************
    '   Die Funktion liest die Empfängerliste aus und prüft diese gegen Outlook.
    '   Nicht gefundene Empfänger werden rot markiert.
    '   01-09-2006
    '********************************************************************************************************
    Public Sub WriteReceiverTextbox()
        ' Counts the recipients that Outlook does not recognize. The count then decides which
        ' message, if any, is shown in lblInfo.
        Dim nCheckCount As Integer = 0

        'Empfänger gegen Outlook prüfen
        If AppParameter.strPerson01 <> "" Then
            ' The stored value decides whether a slot is checked, but the text box content is what
            ' gets checked. A slot whose stored value is empty is neither checked nor recolored,
            ' even if its text box has text.
            If ModuleOutlook.CheckReceiver(e2oForm.tbPerson01.Text) = False Then
                e2oForm.tbPerson01.ForeColor = Color.Red
                nCheckCount += 1
            Else
                e2oForm.tbPerson01.ForeColor = Color.Black
            End If
        End If
        If AppParameter.strPerson02 <> "" Then
            If ModuleOutlook.CheckReceiver(e2oForm.tbPerson02.Text) = False Then
                e2oForm.tbPerson02.ForeColor = Color.Red
                nCheckCount += 1
            Else
                e2oForm.tbPerson02.ForeColor = Color.Black
            End If
        End If
        If AppParameter.strPerson03 <> "" Then
            If ModuleOutlook.CheckReceiver(e2oForm.tbPerson03.Text) = False Then
                e2oForm.tbPerson03.ForeColor = Color.Red
                nCheckCount += 1
            Else
                e2oForm.tbPerson03.ForeColor = Color.Black
            End If
        End If
        If AppParameter.strPerson04 <> "" Then
            If ModuleOutlook.CheckReceiver(e2oForm.tbPerson04.Text) = False Then
                e2oForm.tbPerson04.ForeColor = Color.Red
                nCheckCount += 1
            Else
                e2oForm.tbPerson04.ForeColor = Color.Black
            End If
        End If
        If AppParameter.strPerson05 <> "" Then
            If ModuleOutlook.CheckReceiver(e2oForm.tbPerson05.Text) = False Then
                e2oForm.tbPerson05.ForeColor = Color.Red
                nCheckCount += 1
            Else
                e2oForm.tbPerson05.ForeColor = Color.Black
            End If
        End If
        If AppParameter.strPerson06 <> "" Then
            If ModuleOutlook.CheckReceiver(e2oForm.tbPerson06.Text) = False Then
                e2oForm.tbPerson06.ForeColor = Color.Red
                nCheckCount += 1
            Else
                e2oForm.tbPerson06.ForeColor = Color.Black
            End If
        End If
        If AppParameter.strPerson07 <> "" Then
            If ModuleOutlook.CheckReceiver(e2oForm.tbPerson07.Text) = False Then
                e2oForm.tbPerson07.ForeColor = Color.Red
                nCheckCount += 1
            Else
                e2oForm.tbPerson07.ForeColor = Color.Black
            End If
        End If
        If AppParameter.strPerson08 <> "" Then
            If ModuleOutlook.CheckReceiver(e2oForm.tbPerson08.Text) = False Then
                e2oForm.tbPerson08.ForeColor = Color.Red
                nCheckCount += 1
            Else
                e2oForm.tbPerson08.ForeColor = Color.Black
            End If
        End If
        If AppParameter.strPerson09 <> "" Then
            If ModuleOutlook.CheckReceiver(e2oForm.tbPerson09.Text) = False Then
                e2oForm.tbPerson09.ForeColor = Color.Red
                nCheckCount += 1
            Else
                e2oForm.tbPerson09.ForeColor = Color.Black
            End If
        End If
        If AppParameter.strPerson10 <> "" Then
            If ModuleOutlook.CheckReceiver(e2oForm.tbPerson10.Text) = False Then
                e2oForm.tbPerson10.ForeColor = Color.Red
                nCheckCount += 1
            Else
                e2oForm.tbPerson10.ForeColor = Color.Black
            End If
        End If
        If AppParameter.strPerson11 <> "" Then
            If ModuleOutlook.CheckReceiver(e2oForm.tbPerson11.Text) = False Then
                e2oForm.tbPerson11.ForeColor = Color.Red
                nCheckCount += 1
            Else
                e2oForm.tbPerson11.ForeColor = Color.Black
            End If
        End If
        If AppParameter.strPerson12 <> "" Then
            If ModuleOutlook.CheckReceiver(e2oForm.tbPerson12.Text) = False Then
                e2oForm.tbPerson12.ForeColor = Color.Red
                nCheckCount += 1
            Else
                e2oForm.tbPerson12.ForeColor = Color.Black
            End If
        End If
        If AppParameter.strPerson13 <> "" Then
            If ModuleOutlook.CheckReceiver(e2oForm.tbPerson13.Text) = False Then
                e2oForm.tbPerson13.ForeColor = Color.Red
                nCheckCount += 1
            Else
                e2oForm.tbPerson13.ForeColor = Color.Black
            End If
        End If
        If AppParameter.strPerson14 <> "" Then
            If ModuleOutlook.CheckReceiver(e2oForm.tbPerson14.Text) = False Then
                e2oForm.tbPerson14.ForeColor = Color.Red
                nCheckCount += 1
            Else
                e2oForm.tbPerson14.ForeColor = Color.Black
            End If
        End If
        If AppParameter.strPerson15 <> "" Then
            If ModuleOutlook.CheckReceiver(e2oForm.tbPerson15.Text) = False Then
                e2oForm.tbPerson15.ForeColor = Color.Red
                nCheckCount += 1
            Else
                e2oForm.tbPerson15.ForeColor = Color.Black
            End If
        End If
        If AppParameter.strPerson16 <> "" Then
            If ModuleOutlook.CheckReceiver(e2oForm.tbPerson16.Text) = False Then
                e2oForm.tbPerson16.ForeColor = Color.Red
                nCheckCount += 1
            Else
                e2oForm.tbPerson16.ForeColor = Color.Black
            End If
        End If
        If AppParameter.strPerson17 <> "" Then
            If ModuleOutlook.CheckReceiver(e2oForm.tbPerson17.Text) = False Then
                e2oForm.tbPerson17.ForeColor = Color.Red
                nCheckCount += 1
            Else
                e2oForm.tbPerson17.ForeColor = Color.Black
            End If
        End If
        If AppParameter.strPerson18 <> "" Then
            If ModuleOutlook.CheckReceiver(e2oForm.tbPerson18.Text) = False Then
                e2oForm.tbPerson18.ForeColor = Color.Red
                nCheckCount += 1
            Else
                e2oForm.tbPerson18.ForeColor = Color.Black
            End If
        End If
        If AppParameter.strPerson19 <> "" Then
            If ModuleOutlook.CheckReceiver(e2oForm.tbPerson19.Text) = False Then
                e2oForm.tbPerson19.ForeColor = Color.Red
                nCheckCount += 1
            Else
                e2oForm.tbPerson19.ForeColor = Color.Black
            End If
        End If
        If AppParameter.strPerson20 <> "" Then
            If ModuleOutlook.CheckReceiver(e2oForm.tbPerson20.Text) = False Then
                e2oForm.tbPerson20.ForeColor = Color.Red
                nCheckCount += 1
            Else
                e2oForm.tbPerson20.ForeColor = Color.Black
            End If
        End If

        ' The first condition matches a count of exactly 1, which uses the singular message. For
        ' example, 3 unknown recipients show LB_INFO, then "3", then the plural text.
        If nCheckCount > 0 And nCheckCount < 2 Then
            e2oForm.lblInfo.Text = get_string("LB_INFO") & " " & nCheckCount.ToString & " " & get_string("LB_INFO_REC_NOT_FOUND")
        ElseIf nCheckCount > 1 Then
            ' When every recipient is found, lblInfo is not changed and keeps its previous text.
            e2oForm.lblInfo.Text = get_string("LB_INFO") & " " & nCheckCount.ToString & " " & get_string("LB_INFO_RECS_NOT_FOUND")
        End If
    End Sub

    '********************************************************************************************************
    '   Die Funktion setzt die Empfängertextfelder und -bezeichnungen auf Invisible.
    '   01-09-2006
    '********************************************************************************************************
    Public Sub PersonenSchaltflaechenAusschalten()
        ' Besides hiding all twenty person labels and text boxes, this routine shows the save
        ' button. ReadExcel relies on this when it switches to the address list.
        e2oForm.btnSave.Visible = True
        e2oForm.lbPerson01.Visible = False
        e2oForm.lbPerson02.Visible = False
        e2oForm.lbPerson03.Visible = False
        e2oForm.lbPerson04.Visible = False
        e2oForm.lbPerson05.Visible = False
        e2oForm.lbPerson06.Visible = False
        e2oForm.lbPerson07.Visible = False
        e2oForm.lbPerson08.Visible = False
        e2oForm.lbPerson08.Visible = False
        e2oForm.lbPerson09.Visible = False
        e2oForm.lbPerson10.Visible = False
        e2oForm.lbPerson11.Visible = False
        e2oForm.lbPerson12.Visible = False
        e2oForm.lbPerson13.Visible = False
        e2oForm.lbPerson14.Visible = False
        e2oForm.lbPerson15.Visible = False
        e2oForm.lbPerson16.Visible = False
        e2oForm.lbPerson17.Visible = False
        e2oForm.lbPerson18.Visible = False
        e2oForm.lbPerson19.Visible = False
        e2oForm.lbPerson20.Visible = False
        e2oForm.tbPerson01.Visible = False
        e2oForm.tbPerson02.Visible = False
        e2oForm.tbPerson03.Visible = False
        e2oForm.tbPerson04.Visible = False
        e2oForm.tbPerson05.Visible = False
        e2oForm.tbPerson06.Visible = False
        e2oForm.tbPerson07.Visible = False
        e2oForm.tbPerson08.Visible = False
        e2oForm.tbPerson08.Visible = False
        e2oForm.tbPerson09.Visible = False
        e2oForm.tbPerson10.Visible = False
        e2oForm.tbPerson11.Visible = False
        e2oForm.tbPerson12.Visible = False
        e2oForm.tbPerson13.Visible = False
        e2oForm.tbPerson14.Visible = False
        e2oForm.tbPerson15.Visible = False
        e2oForm.tbPerson16.Visible = False
        e2oForm.tbPerson17.Visible = False
        e2oForm.tbPerson18.Visible = False
        e2oForm.tbPerson19.Visible = False
        e2oForm.tbPerson20.Visible = False
    End Sub 'PersonenSchaltflaechenAusschalten

    '********************************************************************************************************
    '   Die Funktion beschriftet alle Bezeichnungstexte der Personenbuttons
    '   15.02.2007
    '********************************************************************************************************
    Public Sub PersonenLabelsBeschriften()
        ' Sets each person label from the resource key with the same number, LB_PERSON01 to
        ' LB_PERSON20. It must run again after a language change so the labels match the new
        ' language.
        e2oForm.lbPerson01.Text = get_string("LB_PERSON01")
        e2oForm.lbPerson02.Text = get_string("LB_PERSON02")
        e2oForm.lbPerson03.Text = get_string("LB_PERSON03")
        e2oForm.lbPerson04.Text = get_string("LB_PERSON04")
        e2oForm.lbPerson05.Text = get_string("LB_PERSON05")
        e2oForm.lbPerson06.Text = get_string("LB_PERSON06")
        e2oForm.lbPerson07.Text = get_string("LB_PERSON07")
        e2oForm.lbPerson08.Text = get_string("LB_PERSON08")
        e2oForm.lbPerson09.Text = get_string("LB_PERSON09")
        e2oForm.lbPerson10.Text = get_string("LB_PERSON10")
        e2oForm.lbPerson11.Text = get_string("LB_PERSON11")
        e2oForm.lbPerson12.Text = get_string("LB_PERSON12")
        e2oForm.lbPerson13.Text = get_string("LB_PERSON13")
        e2oForm.lbPerson14.Text = get_string("LB_PERSON14")
        e2oForm.lbPerson15.Text = get_string("LB_PERSON15")
        e2oForm.lbPerson16.Text = get_string("LB_PERSON16")
        e2oForm.lbPerson17.Text = get_string("LB_PERSON17")
        e2oForm.lbPerson18.Text = get_string("LB_PERSON18")
        e2oForm.lbPerson19.Text = get_string("LB_PERSON19")
        e2oForm.lbPerson20.Text = get_string("LB_PERSON20")
    End Sub

    '********************************************************************************************************
    '   Die Funktion beschriftet alle Menüstruktur-Texte
    '   15.02.2007
    '********************************************************************************************************
    Public Sub MenueLeisteBeschriften()
        ' Each menu item gets its caption from a fixed resource key. A key that is renamed in the
        ' language resources has to be renamed here as well.
        e2oForm.miEDOpen.Text = get_string("MI_ED_OPEN")
        e2oForm.miEDRead.Text = get_string("MI_ED_READ")
        e2oForm.miEinstellungen.Text = get_string("MI_EINSTELLUNGEN")
        e2oForm.miExcelfile.Text = get_string("MI_EXCELFILE")
        e2oForm.miExchange.Text = get_string("MI_EXCHANGE")
        e2oForm.miExport.Text = get_string("MI_EXPORT")
        e2oForm.miExportStart.Text = get_string("MI_EXPORT_START")
        e2oForm.miLangE.Text = get_string("MI_LANG_E")
        e2oForm.miLangD.Text = get_string("MI_LANG_D")
        e2oForm.miLanguage.Text = get_string("MI_LANGUAGE")
        e2oForm.miLocal.Text = get_string("MI_LOCAL")
        e2oForm.miRecEdit.Text = get_string("MI_REC_EDIT")
        e2oForm.miReceiver.Text = get_string("MI_RECEIVER")
        e2oForm.miRecShow.Text = get_string("MI_REC_SHOW")
        e2oForm.miRecCheck.Text = get_string("MI_REC_CHECK")
        e2oForm.miZugriff.Text = get_string("MI_ZUGRIFF")
        e2oForm.miLicence.Text = get_string("MI_LICENCE")
        e2oForm.miEnterLK.Text = get_string("MI_ENTER_LK")
        e2oForm.miHelp.Text = get_string("MI_HELP")
    End Sub

    '********************************************************************************************************
    '   Die Funktion beschriftet alle Labels und ausgewählte Buttons von e2o
    '   15.02.2007
    '********************************************************************************************************
    Public Sub AlleLabelsBeschriftern()
        ' Sets the same person labels as PersonenLabelsBeschriften, and also resets the info text,
        ' the address heading and the file name label to their default captions.
        e2oForm.lblInfo.Text = get_string("LB_INFO")
        e2oForm.lbAdressen.Text = get_string("LB_ADRESSEN1")
        e2oForm.lbPerson01.Text = get_string("LB_PERSON01")
        e2oForm.lbPerson02.Text = get_string("LB_PERSON02")
        e2oForm.lbPerson03.Text = get_string("LB_PERSON03")
        e2oForm.lbPerson04.Text = get_string("LB_PERSON04")
        e2oForm.lbPerson05.Text = get_string("LB_PERSON05")
        e2oForm.lbPerson06.Text = get_string("LB_PERSON06")
        e2oForm.lbPerson07.Text = get_string("LB_PERSON07")
        e2oForm.lbPerson08.Text = get_string("LB_PERSON08")
        e2oForm.lbPerson09.Text = get_string("LB_PERSON09")
        e2oForm.lbPerson10.Text = get_string("LB_PERSON10")
        e2oForm.lbPerson11.Text = get_string("LB_PERSON11")
        e2oForm.lbPerson12.Text = get_string("LB_PERSON12")
        e2oForm.lbPerson13.Text = get_string("LB_PERSON13")
        e2oForm.lbPerson14.Text = get_string("LB_PERSON14")
        e2oForm.lbPerson15.Text = get_string("LB_PERSON15")
        e2oForm.lbPerson16.Text = get_string("LB_PERSON16")
        e2oForm.lbPerson17.Text = get_string("LB_PERSON17")
        e2oForm.lbPerson18.Text = get_string("LB_PERSON18")
        e2oForm.lbPerson19.Text = get_string("LB_PERSON19")
        e2oForm.lbPerson20.Text = get_string("LB_PERSON20")
        ' The caption and the current Excel path are joined with a line feed, so the label shows
        ' the path on a second line.
        e2oForm.lblFilename.Text = get_string("LB_FILENAME") & vbLf & AppParameter.strExcelpfad
    End Sub

#End Region 'Prozeduren

#Region "Hintergrundlogik"

#End Region 'Hintergrundlogik

End Module
