Imports system.io
Imports system.reflection

Module ModuleStart

    'Programmstart: Hauptfenster erzeugen und anzeigen
    Public Sub Main()
        e2oForm = New FormMain
        Application.Run(e2oForm)
    End Sub

    'Wird immer als erstes gestartet (daher kein ini File möglich)
    Public Function load_applicationonce() As Boolean
        load_applicationonce = False
        ' Pfad und INI Filename bestimmen 
        ' Pfad und ini Datei bestimmen
        strAppPath = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().GetName().CodeBase)
        If GetOSVersion() <> "WinCE" Then
            ' CodeBase is a URI, and GetDirectoryName turns it into "file:\C:\...", so the prefix
            ' is cut to get a plain path.
            strAppPath = strAppPath.Replace("file:\", "")
        End If
        ' On WinCE, and under Mono on Unix (also reported as "WinCE"), it is "file:/dir": the
        ' "file:" is cut there too.
        strAppPath = strAppPath.Replace("file:", "")

        strIniFile = strAppPath & "\" & "Excel2Outlook.ini"
        'Encoding
        enc = System.Text.Encoding.GetEncoding(0)
        'Belegung der Standard Parameter
        AppParameter.setdefaults()
        'load resource files
        load_res_files()
        load_applicationonce = True
    End Function

    'Wird immer als erstes gestartet
    Public Function load_application() As Boolean
        Dim myfile As FileInfo
        load_application = False
        ' The checks below run even if load_ini fails.
        If load_ini() Then
            load_application = True
        End If
        'load resource files
        load_res_files()

        'Excel file exists
        myfile = New FileInfo(AppParameter.strExcelpfad)
        If myfile.Exists = False Then
            MessageBox.Show(get_string("ERR_EXCELFILE"))
            AppParameter.bErrorExceldatei = False
        End If

        'Plausibilitätsprüfung Weckzeit in der ini Datei
        Try
            AppParameter.nWeckzeit = CInt(AppParameter.strWeckzeit)
            If AppParameter.nWeckzeit < 1 Or AppParameter.nWeckzeit > 24 Then
                MessageBox.Show(get_string("ERR_WECKZEIT1"))
            End If
        Catch ex As Exception
            MessageBox.Show(get_string("ERR_WECKZEIT2"))
        End Try
    End Function

    'loads a ini File and stores all Params in the structure
    Public Function load_ini() As Boolean
        Dim i As Integer
        Dim line, section As String
        Dim myfile As FileInfo

        load_ini = False
        i = 0
        section = ""


        Try
            myfile = New FileInfo(strIniFile)
            'If File Exists then
            If myfile.Exists Then
                sr = New StreamReader(strIniFile, enc)
                Do
                    line = sr.ReadLine()
                    'Bereich suchen
                    If InStr(line, "[") <> 0 And InStr(line, "]") <> 0 Then
                        i = 0
                        ' Trimmed, so only an exact header like "[Empfaenger]" matches a Case
                        ' below.
                        section = Trim(line)
                    End If
                    'Zeile Parsen und in temporäre Struktur eintragen.
                    If Len(line) > 2 And InStr(line, "[") = 0 And InStr(line, "---") = 0 Then
                        Select Case section
                            Case "[Informationen]"
                                ' Split at the first "=" only, so a value may contain "=".
                                AppParameter.setparams(line.Split(New Char() {"="c}, 2))
                            Case "[Programmeinstellungen]"
                                AppParameter.setparams(line.Split(New Char() {"="c}, 2))
                            Case "[Empfaenger]"
                                AppParameter.setparams(line.Split(New Char() {"="c}, 2))
                        End Select
                    End If
                Loop Until line Is Nothing
                'clean up
                sr.Close()
            End If
            ' True is also returned when the ini file does not exist, so the defaults from
            ' setdefaults stay in use.
            load_ini = True
        Catch ex As Exception
            MessageBox.Show(get_string("ERR_INIFILE"))
        End Try
    End Function
End Module
