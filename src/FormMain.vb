''' <summary>
''' Main window: at start it loads settings and texts, labels the menu and fields, and shows the
''' receivers, then reacts to menu clicks. Every handler works through the shared AppParameter
''' settings rather than the controls. Language and access changes only set AppParameter and are
''' then shown as check marks by HakenSetzen. Export reads the receiver names from AppParameter, so
''' names typed into the text boxes count only after btnSave has copied them there and written the
''' ini file. The Exchange path handles one receiver slot per call, while any other access value
''' runs the local export inside a Try that shows the error text.
''' </summary>
Public Class FormMain

    '********************************************************************************************************
    '   Start: Einstellungen und Texte laden, Menue und Labels beschriften, Empfaenger anzeigen
    '********************************************************************************************************
    Private Sub FormMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both loaders run before any labelling, so the menu, labels and receiver boxes are filled
        ' from the settings and texts just read.
        load_applicationonce()
        load_application()
        MenueLeisteBeschriften()
        AlleLabelsBeschriftern()
        EditReceiver()
        ' Last step, because the check marks are derived from strSprache and strZugriff as loaded.
        HakenSetzen()
    End Sub

    ' Haken bei Sprache und Zugriff nach den Einstellungen setzen
    Private Sub HakenSetzen()
        ' IndexOf("englis") = 0 means the value starts with "englis", so "englisch" gives English;
        ' "deutsch", an empty string or any other value gives German.
        miLangE.Checked = (AppParameter.strSprache.IndexOf("englis") = 0)
        miLangD.Checked = Not miLangE.Checked
        ' An exact, case-sensitive match: "Lokal", "exchange" or an empty value all tick Local,
        ' matching the export, which also only takes the Exchange path for exactly "Exchange".
        miExchange.Checked = (AppParameter.strZugriff = "Exchange")
        miLocal.Checked = Not miExchange.Checked
    End Sub

#Region "Menue"

    Private Sub miEDOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miEDOpen.Click
        OpenFileDialog()
        ' Relabelled after the dialog so the labels reflect the file that may just have been
        ' chosen.
        AlleLabelsBeschriftern()
    End Sub

    Private Sub miEDRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miEDRead.Click
        ReadExcel()
    End Sub

    Private Sub miExportStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miExportStart.Click
        Cursor.Current = Cursors.WaitCursor
        ' Same exact comparison as HakenSetzen, so the ticked menu item always names the path
        ' taken here.
        If AppParameter.strZugriff = "Exchange" Then
            ' WriteBirthdays ueberspringt leere Namen
            WriteBirthdays(AppParameter.strPerson01)
            ' Twenty fixed slots; a slot left empty in the ini or text box is passed on as an
            ' empty name.
            WriteBirthdays(AppParameter.strPerson02)
            WriteBirthdays(AppParameter.strPerson03)
            WriteBirthdays(AppParameter.strPerson04)
            WriteBirthdays(AppParameter.strPerson05)
            WriteBirthdays(AppParameter.strPerson06)
            WriteBirthdays(AppParameter.strPerson07)
            WriteBirthdays(AppParameter.strPerson08)
            WriteBirthdays(AppParameter.strPerson09)
            WriteBirthdays(AppParameter.strPerson10)
            WriteBirthdays(AppParameter.strPerson11)
            WriteBirthdays(AppParameter.strPerson12)
            WriteBirthdays(AppParameter.strPerson13)
            WriteBirthdays(AppParameter.strPerson14)
            WriteBirthdays(AppParameter.strPerson15)
            WriteBirthdays(AppParameter.strPerson16)
            WriteBirthdays(AppParameter.strPerson17)
            WriteBirthdays(AppParameter.strPerson18)
            WriteBirthdays(AppParameter.strPerson19)
            WriteBirthdays(AppParameter.strPerson20)
        Else
            ' WriteBirthdaysLocal hat kein Try: Fehler kommen hier an
            Try
                WriteBirthdaysLocal()
            Catch ex As Exception
                ' The localized prefix from get_string is joined directly to the exception text.
                MessageBox.Show(get_string("ERR_WB") & ex.Message)
            End Try
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Show and Edit run the same steps: relabel the receiver labels, then refill the boxes from
    ''' AppParameter.
    ''' </summary>
    Private Sub miRecShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miRecShow.Click, miRecEdit.Click
        PersonenLabelsBeschriften()
        EditReceiver()
    End Sub

    Private Sub miRecCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miRecCheck.Click
        WriteReceiverTextbox()
    End Sub

    Private Sub miLang_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miLangD.Click, miLangE.Click
        ' The clicked item, not its check state, decides the language; anything other than miLangE
        ' means German.
        If sender Is miLangE Then
            AppParameter.strSprache = "englisch"
        Else
            AppParameter.strSprache = "deutsch"
        End If
        ' Texts are reloaded for the new language before menu and labels are relabelled, otherwise
        ' they would keep the old texts.
        load_res_files()
        MenueLeisteBeschriften()
        AlleLabelsBeschriftern()
        HakenSetzen()
    End Sub

    Private Sub miExchange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miExchange.Click
        ' Affects only the next export; the ini keeps the old value until btnSave writes it.
        AppParameter.strZugriff = "Exchange"
        HakenSetzen()
    End Sub

    Private Sub miLocal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miLocal.Click
        AppParameter.strZugriff = "Lokal"
        HakenSetzen()
    End Sub

    ' Der Schluessel wird mit btnSave gespeichert
    Private Sub miEnterLK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miEnterLK.Click
        ' The current key is the default; Cancel and an emptied box both return "", which leaves
        ' the stored key unchanged.
        Dim strKey As String = InputBox(get_string("MI_ENTER_LK"), , AppParameter.strLicenceKey)
        If strKey <> "" Then AppParameter.strLicenceKey = strKey
    End Sub

    Private Sub miHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miHelp.Click
        MessageBox.Show("Excel2Outlook" & vbLf & "Version " & AppParameter.strVersion & vbLf & "Kundennummer " & AppParameter.strKundennummer, get_string("MI_HELP"))
    End Sub

#End Region

    '********************************************************************************************************
    '   Empfaenger und alle Einstellungen in die Ini-Datei schreiben
    '********************************************************************************************************
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' All twenty boxes are copied, including empty ones, so clearing a box removes that
        ' receiver from the ini as well.
        AppParameter.strPerson01 = tbPerson01.Text
        AppParameter.strPerson02 = tbPerson02.Text
        AppParameter.strPerson03 = tbPerson03.Text
        AppParameter.strPerson04 = tbPerson04.Text
        AppParameter.strPerson05 = tbPerson05.Text
        AppParameter.strPerson06 = tbPerson06.Text
        AppParameter.strPerson07 = tbPerson07.Text
        AppParameter.strPerson08 = tbPerson08.Text
        AppParameter.strPerson09 = tbPerson09.Text
        AppParameter.strPerson10 = tbPerson10.Text
        AppParameter.strPerson11 = tbPerson11.Text
        AppParameter.strPerson12 = tbPerson12.Text
        AppParameter.strPerson13 = tbPerson13.Text
        AppParameter.strPerson14 = tbPerson14.Text
        AppParameter.strPerson15 = tbPerson15.Text
        AppParameter.strPerson16 = tbPerson16.Text
        AppParameter.strPerson17 = tbPerson17.Text
        AppParameter.strPerson18 = tbPerson18.Text
        AppParameter.strPerson19 = tbPerson19.Text
        AppParameter.strPerson20 = tbPerson20.Text
        ' Written after the copy so the file gets the edited names together with the current
        ' language, access and key.
        write_Ini()
    End Sub

End Class
