''' <summary>
''' Holds the program's shared state: a settings record, a fixed-size table of rows imported from
''' Excel, and the resource manager that supplies user-facing text. Params is filled in two passes,
''' setdefaults first and then setparams once per key/value pair, so any key absent from the input
''' keeps its default. load_res_files picks the English or German resource set from strSprache, and
''' get_string then reads from rm. strAppPath must be assigned before setdefaults and
''' load_res_files, because both build file paths from it.
''' </summary>
Module ModuleDeclare

    Structure Params
        Public strVersion As String
        Public strSprache As String
        Public strKundennummer As String
        Public strLicenceKey As String
        Public bErrorExceldatei As Boolean
        Public strExcelpfad As String
        Public strMailclient As String
        Public strWeckzeit As String
        ''' <summary>
        ''' Integer form of strWeckzeit. setdefaults sets both to 10, but setparams updates only
        ''' strWeckzeit, so loading a "weckzeit" key leaves this field unchanged.
        ''' </summary>
        Public nWeckzeit As Integer
        Public strZugriff As String
        Public strPerson01 As String
        Public strPerson02 As String
        Public strPerson03 As String
        Public strPerson04 As String
        Public strPerson05 As String
        Public strPerson06 As String
        Public strPerson07 As String
        Public strPerson08 As String
        Public strPerson09 As String
        Public strPerson10 As String
        Public strPerson11 As String
        Public strPerson12 As String
        Public strPerson13 As String
        Public strPerson14 As String
        Public strPerson15 As String
        Public strPerson16 As String
        Public strPerson17 As String
        Public strPerson18 As String
        Public strPerson19 As String
        Public strPerson20 As String

        ''' <summary>
        ''' As a Structure method called on a field such as AppParameter, it overwrites that stored
        ''' value in place. Calling it after setparams would wipe every loaded setting.
        ''' </summary>
        Public Sub setdefaults()
            strVersion = "0.001"
            strSprache = "deutsch"
            strKundennummer = "501"
            strLicenceKey = ""
            bErrorExceldatei = True
            ' If strAppPath is still Nothing, & treats it as empty and the result is
            ' "\Excel2Outlook.xls", which is rooted at the current drive.
            strExcelpfad = strAppPath & "\Excel2Outlook.xls"
            strMailclient = "outlook"
            strWeckzeit = "10"
            nWeckzeit = 10
            strZugriff = "Exchange"
            strPerson01 = ""
            strPerson02 = ""
            strPerson03 = ""
            strPerson04 = ""
            strPerson05 = ""
            strPerson06 = ""
            strPerson07 = ""
            strPerson08 = ""
            strPerson09 = ""
            strPerson10 = ""
            strPerson11 = ""
            strPerson12 = ""
            strPerson13 = ""
            strPerson14 = ""
            strPerson15 = ""
            strPerson16 = ""
            strPerson17 = ""
            strPerson18 = ""
            strPerson19 = ""
            strPerson20 = ""
        End Sub

        ''' <summary>
        ''' aIn needs at least two non-null elements, key then value; otherwise the indexing or Trim
        ''' throws. Both parts are trimmed, the key is compared in lower case, and unknown keys are
        ''' ignored. Example: {" Weckzeit ", " 15 "} sets strWeckzeit to "15".
        ''' </summary>
        Public Sub setparams(ByVal aIn() As String)
            Dim sPar As String
            Dim sVal As String
            sPar = aIn(0).Trim
            sVal = aIn(1).Trim
            Select Case LCase(sPar)
                Case "version" : strVersion = sVal
                Case "sprache" : strSprache = sVal
                Case "kundennummer" : strKundennummer = sVal
                Case "licencekey" : strLicenceKey = sVal
                Case "excelpfad" : strExcelpfad = sVal
                Case "mailclient" : strMailclient = sVal
                Case "weckzeit" : strWeckzeit = sVal
                Case "zugriff" : strZugriff = sVal
                Case "person_01" : strPerson01 = sVal
                Case "person_02" : strPerson02 = sVal
                Case "person_03" : strPerson03 = sVal
                Case "person_04" : strPerson04 = sVal
                Case "person_05" : strPerson05 = sVal
                Case "person_06" : strPerson06 = sVal
                Case "person_07" : strPerson07 = sVal
                Case "person_08" : strPerson08 = sVal
                Case "person_09" : strPerson09 = sVal
                Case "person_10" : strPerson10 = sVal
                Case "person_11" : strPerson11 = sVal
                Case "person_12" : strPerson12 = sVal
                Case "person_13" : strPerson13 = sVal
                Case "person_14" : strPerson14 = sVal
                Case "person_15" : strPerson15 = sVal
                Case "person_16" : strPerson16 = sVal
                Case "person_17" : strPerson17 = sVal
                Case "person_18" : strPerson18 = sVal
                Case "person_19" : strPerson19 = sVal
                Case "person_20" : strPerson20 = sVal
            End Select
        End Sub

    End Structure

    Structure gbtlAppointmentListe
        Dim strNachname As String
        Dim strFirma As String
        Dim strVorname As String
        Dim strAppName As String
        Dim strStartzeit As String
        Dim strDauer As String
        Dim strErinnerung As String
        Dim dDatum As Date
        Dim dStart As Date
        Dim dStop As Date
        Dim bDelete As Boolean
    End Structure

#Region " Module Declarations"
    
    Public strFilename As String
    Public strAppPath As String
    Public strIniFile As String
    Public sr As System.IO.StreamReader
    Public sw As System.IO.StreamWriter
    Public AppParameter As ModuleDeclare.Params
    ''' <summary>
    ''' An upper bound of 500 gives 501 slots, indices 0 to 500. ImportExcelFile stores its n-th row
    ''' at index n-1, so a sheet can supply at most 501 rows.
    ''' </summary>
    Public gbtlGeburtstage(500) As gbtlAppointmentListe
    Public rm As System.Resources.ResourceManager
    Public resources As System.Resources.ResourceManager
    Public WithEvents e2oForm As FormMain
    Public enc As System.Text.Encoding
    ''' <summary>
    ''' ImportExcelFile starts this at 1 and adds 1 after each stored row, so the number of rows
    ''' read is this value minus 1.
    ''' </summary>
    Public nDatensatzanzahl As Integer

#End Region

#Region " Funktionen"

    ''' <summary>
    ''' Returns True once rm has been created and False if an exception came first. A missing
    ''' .resources file only produces a warning, and the manager is still created.
    ''' </summary>
    Public Function load_res_files() As Boolean
        load_res_files = False
        Dim sPath As String
        Dim sFilename As String
        ' Any strSprache value that starts with "englis" selects English; every other value,
        ' including unknown ones, selects German. strSprache must not be Nothing here, because
        ' this check runs outside the Try.
        If AppParameter.strSprache.IndexOf("englis") = 0 Then
            sPath = strAppPath & "\E2OStringsE"
            sFilename = strAppPath & "\E2OStringsE.resources"
        Else
            sPath = strAppPath & "\E2OStringsD"
            sFilename = strAppPath & "\E2OStringsD.resources"
        End If

        ' Vorhandensein der Ressource-Datei pruefen:
        Try

            Dim fRes As New System.IO.FileInfo(sFilename)
            If Not fRes.Exists Then
                System.Windows.Forms.MessageBox.Show("Error reading E2OStrings.resources " + "konnte nicht geladen werden!")
            End If
            rm = System.Resources.ResourceManager.CreateFileBasedResourceManager(sPath, "", Nothing)
            load_res_files = True
        Catch e As Exception
            If AppParameter.strSprache.IndexOf("englis") = 0 Then
                System.Windows.Forms.MessageBox.Show("Error reading E2OStringsE.resources!")
            Else
                System.Windows.Forms.MessageBox.Show("E2OStringsD.resources konnte nicht geladen werden!")
            End If
        End Try
    End Function

    ''' <summary>
    ''' Any failure, including rm still being Nothing before load_res_files has run, becomes an
    ''' empty string. A key that is missing from the resources comes back from GetString as Nothing
    ''' rather than "".
    ''' </summary>
    Public Function get_string(ByVal sIdentifier As String) As String
        Try
            get_string = rm.GetString(sIdentifier)
        Catch e As Exception
            get_string = ""
        End Try
    End Function

#End Region

End Module
