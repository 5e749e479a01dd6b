' Reads one worksheet of the configured Excel workbook into the shared gbtlGeburtstage table
' through ADO and the ODBC Excel driver, then shows the number of rows read on the main form. The
' language setting selects the sheet, and each column may carry either its German or its English
' header. It depends on ModuleDeclare state: AppParameter supplies the path and language,
' get_string supplies every message, and e2oForm must already reference the form, or the label
' update ends in the Catch.
Option Explicit On 

Imports ADODB
Imports System.Resources
Imports System.IO

Module ModuleExcel

#Region "Funktionen"
    ''' <summary>
    ''' Any exception in the body lands in the final Catch, including one raised by a row beyond the
    ''' table's 501 slots. That skips rs.Close, con.Close and the info label.
    ''' </summary>
    Public Function ImportExcelFile() As Boolean

        Try
            ' strExcelpfad must be neither empty nor Nothing, because FileInfo throws on such a
            ' path and the error goes to the outer Catch.
            Dim fiExcelfile As New System.IO.FileInfo(ModuleDeclare.AppParameter.strExcelpfad)

            If fiExcelfile.Exists Then
                Dim con As Connection = New Connection
                Dim rs As Recordset = New Recordset
                Dim fi As Field
                Dim tlData As gbtlAppointmentListe
                Dim strzeile As String
                ' Starting at 1 makes nDatensatzanzahl - 1 both the next free index and the number
                ' of rows stored so far.
                ModuleDeclare.nDatensatzanzahl = 1

                ' "Excel-Engine" starten
                con.Open("Driver={Microsoft Excel Driver (*.xls)};" & _
                "DBQ=" & ModuleDeclare.AppParameter.strExcelpfad & ";" & _
                "ReadOnly=1")

                ' Excel-Datei oeffnen (SQL fuer Excel) und uebergeben
                ' Es ist fuer die Verarbeitung wichtig, dass die Tabelle [deutsch$] 
                ' als Tabelle in der Excel-Datei vorhanden ist, und dass diese
                ' erste Zeile Spalten-Ueberschriften enthaelt!

                ' Zuerst: "Sprache" !!!

                If ModuleDeclare.AppParameter.strSprache.IndexOf("englis") = 0 Then
                    ' The name must match a worksheet exactly, including the $ suffix the driver
                    ' uses for sheets. A missing sheet raises an exception that reaches the outer
                    ' Catch.
                    rs.Open("SELECT * FROM [english$]", con)
                Else
                    rs.Open("SELECT * FROM [deutsch$]", con)
                End If


                ' Den Recordset durchlaufen und die Daten eintragen
                While Not rs.EOF

                    ' Feldinhalt(e) einlesen...
                    ' ("Item(Feldname)" funktioniert leider nicht!)

                    tlData.strFirma = ""
                    ' tlData is reused for every row; resetting here stops an empty cell from
                    ' inheriting the previous row's text or date.
                    tlData.dDatum = Nothing
                    tlData.strNachname = ""
                    tlData.strVorname = ""
                    tlData.strDauer = ""
                    tlData.strErinnerung = ""
                    tlData.strStartzeit = ""
                    tlData.bDelete = False

                    ' Columns are matched by header text, not position, so their order in the
                    ' sheet doesn't matter and columns with other headers are ignored. If a sheet
                    ' has both the German and the English header for one field, the column further
                    ' right wins.
                    For Each fi In rs.Fields
                        If fi.Name = "Nachname" Or fi.Name = "name" Then
                            ' ActualSize 0 marks an empty cell, which then keeps the value reset
                            ' above.
                            If Not fi.ActualSize = 0 Then
                                tlData.strNachname = fi.Value
                            End If
                        End If
                        If fi.Name = "Vorname" Or fi.Name = "prename" Then
                            If Not fi.ActualSize = 0 Then
                                tlData.strVorname = fi.Value
                            End If
                        End If
                        If fi.Name = "Firma / Bezeichnung" Or fi.Name = "company / description" Then
                            If Not fi.ActualSize = 0 Then
                                tlData.strFirma = fi.Value
                            End If
                        End If
                        If fi.Name = "Geburtstag / Datum" Or fi.Name = "birthday / date" Then
                            If Not fi.ActualSize = 0 Then
                                ' A cell that can't become a Date shows its raw value in the
                                ' message and leaves dDatum at its reset value. The row is still
                                ' stored.
                                Try
                                    tlData.dDatum = fi.Value
                                Catch ex As Exception
                                    MessageBox.Show(get_string("ERR_DATE_CONVERT") + fi.Value)
                                End Try
                            End If
                        End If
                        If fi.Name = "Startzeit" Or fi.Name = "starttime" Then
                            If Not fi.ActualSize = 0 Then
                                tlData.strStartzeit = fi.Value
                            End If
                        End If
                        If fi.Name = "Dauer" Or fi.Name = "duration" Then
                            If Not fi.ActualSize = 0 Then
                                tlData.strDauer = fi.Value
                            End If
                        End If
                        If fi.Name = "Erinnerung" Or fi.Name = "reminder" Then
                            If Not fi.ActualSize = 0 Then
                                tlData.strErinnerung = fi.Value
                            End If
                        End If
                        ' Only a cell equal to 1 sets the delete flag; an empty cell or any other
                        ' value leaves it False.
                        If fi.Name = "Löschen" Or fi.Name = "delete" Then
                            If Not fi.ActualSize = 0 Then
                                ' "1" soll Löschen bedeuten
                                If fi.Value = 1 Then
                                    tlData.bDelete = True
                                End If
                            End If
                        End If
                    Next fi

                    ' Weitergehen...
                    rs.MoveNext()

                    ' und die Daten in die Strukturelemente uebertragen. 
                    gbtlGeburtstage(ModuleDeclare.nDatensatzanzahl - 1).strNachname = tlData.strNachname
                    ' rs has already advanced, but tlData still holds the row just read, so this
                    ' copy is unaffected. dStop is never written here.
                    gbtlGeburtstage(ModuleDeclare.nDatensatzanzahl - 1).strVorname = tlData.strVorname
                    gbtlGeburtstage(ModuleDeclare.nDatensatzanzahl - 1).strFirma = tlData.strFirma
                    gbtlGeburtstage(ModuleDeclare.nDatensatzanzahl - 1).strStartzeit = tlData.strStartzeit
                    gbtlGeburtstage(ModuleDeclare.nDatensatzanzahl - 1).strDauer = tlData.strDauer
                    gbtlGeburtstage(ModuleDeclare.nDatensatzanzahl - 1).strErinnerung = tlData.strErinnerung
                    gbtlGeburtstage(ModuleDeclare.nDatensatzanzahl - 1).strDauer = tlData.strDauer
                    gbtlGeburtstage(ModuleDeclare.nDatensatzanzahl - 1).dDatum = tlData.dDatum
                    gbtlGeburtstage(ModuleDeclare.nDatensatzanzahl - 1).bDelete = tlData.bDelete

                    ' Ohne Nachname: Startzeit aus dem Datum uebernehmen
                    If tlData.strNachname = "" Then
                        ' dStart is written only for rows without a last name, and takes the row's
                        ' date. Rows with a last name keep whatever dStart their slot held from an
                        ' earlier import.
                        gbtlGeburtstage(ModuleDeclare.nDatensatzanzahl - 1).dStart = gbtlGeburtstage(ModuleDeclare.nDatensatzanzahl - 1).dDatum
                    End If
                    ' neuen "nDatensatzanzahl" festhalten...

                    ModuleDeclare.nDatensatzanzahl += 1
                End While
                rs.Close()
                con.Close()
            Else
                ' No file, no rows: the list and the count start again from empty.
                ModuleDeclare.nDatensatzanzahl = 1
                MessageBox.Show(get_string("ERR_EXCEL_1") + " " + ModuleDeclare.AppParameter.strExcelpfad + " " + get_string("ERR_EXCEL_2"))
            End If

            ' The test is on the counter, not on rows: 0 or 1 rows (counter 1 or 2) use the
            ' singular strings. A sheet with 3 rows leaves the counter at 4, so the label shows
            ' the plural text with 3. A missing file shows 0.
            If ModuleDeclare.nDatensatzanzahl < 3 Then
                ModuleDeclare.e2oForm.lblInfo.Text = get_string("LB_INFO") & Chr(10) & get_string("LB_INFO_WURDE") & " " & nDatensatzanzahl - 1 & " " & get_string("LB_INFO_ADRESSE")
            Else
                ModuleDeclare.e2oForm.lblInfo.Text = get_string("LB_INFO") & Chr(10) & get_string("LB_INFO_WURDEN") & " " & nDatensatzanzahl - 1 & " " & get_string("LB_INFO_ADRESSEN")
            End If

        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MessageBox.Show(get_string("ERR_IEF") & ex.Message)
        End Try

    End Function

#End Region

End Module
