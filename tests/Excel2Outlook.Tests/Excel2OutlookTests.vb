' Tests der Aufgaben (je eine) und der Regeln, auf denen sie stehen. Sie laufen ueber FormMain wie
' das Programm; keine erreicht ein Meldungsfenster. Die Ablage des Outlook-Ersatzes ist je Test
' ein eigener Ordner (OUTLOOK_STORE).
Imports System.Drawing
Imports System.IO
Imports Excel2Outlook
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' xUnit builds a new instance per test, so the constructor and Dispose run around each one;
''' parallel runs are switched off because all tests share the ini in the program folder, the
''' OUTLOOK_STORE variable and the module-level form and settings.
''' </summary>
Public Class Excel2OutlookTests
    Implements IDisposable

    Private ReadOnly strOrdner As String = AppDomain.CurrentDomain.BaseDirectory
    ''' <summary>
    ''' A fresh random folder per test instance, so every test starts with an empty Outlook store.
    ''' </summary>
    Private ReadOnly strAblage As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly strListe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Testliste.xls")
    ''' <summary>
    ''' Exported appointments are placed in the current year, so expected dates are built from this.
    ''' </summary>
    Private ReadOnly strJahr As String = Now.Year.ToString

    Public Sub New()
        Directory.CreateDirectory(strAblage)
        ' Set before the form exists; the stub reads the variable on every file access, so all
        ' calendar, contact and recipient files of this test land here.
        Environment.SetEnvironmentVariable("OUTLOOK_STORE", strAblage)
        ' Removing both files makes each test start from the program defaults unless Starten
        ' writes an ini.
        File.Delete(Path.Combine(strOrdner, "Excel2Outlook.ini"))
        File.Delete(Path.Combine(strOrdner, "Excel2Outlook.old"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The form lives in a shared field, so it is closed here before the next test creates its
        ' own.
        e2oForm.Close()
        File.Delete(Path.Combine(strOrdner, "Excel2Outlook.ini"))
        File.Delete(Path.Combine(strOrdner, "Excel2Outlook.old"))
    End Sub

    ' Wie Sub Main: Fenster anlegen und zeigen, Load liest Ini und Texte
    Private Sub Starten(Optional ByVal strIni As String = Nothing)
        ' Written to the program folder, the same folder the start test shows strAppPath pointing
        ' to.
        If strIni IsNot Nothing Then File.WriteAllText(Path.Combine(strOrdner, "Excel2Outlook.ini"), strIni)
        e2oForm = New FormMain
        e2oForm.Show()
    End Sub

    Private Sub Einlesen(ByVal strDatei As String)
        AppParameter.strExcelpfad = strDatei
        ' Setting the path directly skips the file dialog; PerformClick then runs the same read
        ' handler as the menu.
        e2oForm.miEDRead.PerformClick()
    End Sub

    Private Function Ablage(ByVal strDatei As String) As String()
        Return File.ReadAllLines(Path.Combine(strAblage, strDatei))
    End Function

    <Fact>
    Public Sub Start_ohne_Ini_nimmt_Vorgaben_und_deutsche_Texte()
        Starten()
        ' BaseDirectory ends with a separator that strAppPath lacks.
        Assert.Equal(strOrdner.TrimEnd("/"c), strAppPath)
        Assert.Equal("Öffnen", e2oForm.miEDOpen.Text)
        Assert.Equal("Empfänger 1:", e2oForm.lbPerson01.Text)
        Assert.Equal("Excel-Datei:" & vbLf & strAppPath & "\Excel2Outlook.xls", e2oForm.lblFilename.Text)
        Assert.True(e2oForm.miLangD.Checked)
        Assert.True(e2oForm.miExchange.Checked)
        ' Export stays disabled until a list has been read, as the read test then shows.
        Assert.False(e2oForm.miExportStart.Enabled)
    End Sub

    <Fact>
    Public Sub Ini_Schluessel_mit_Gross_und_Leerzeichen_unbekannte_und_Werte_mit_Gleichheitszeichen()
        ' Keys are matched after trimming and regardless of case, a value is taken after the first
        ' "=" so "AB=CD=" survives, and unknown keys such as farbe are skipped; with no Sprache
        ' key the language stays deutsch.
        Starten("[Informationen]" & vbLf & "  LicenceKey  =  AB=CD= " & vbLf & "farbe = rot" & vbLf &
                "[Programmeinstellungen]" & vbLf & "Zugriff=Lokal" & vbLf & "weckzeit = 7" & vbLf &
                "[Empfaenger]" & vbLf & "person_03 = Meier" & vbLf)
        Assert.Equal("AB=CD=", AppParameter.strLicenceKey)
        Assert.Equal("Lokal", AppParameter.strZugriff)
        Assert.Equal("7", AppParameter.strWeckzeit)
        Assert.Equal("deutsch", AppParameter.strSprache)
        Assert.True(e2oForm.miLocal.Checked)
        Assert.Equal("Meier", e2oForm.tbPerson03.Text)
    End Sub

    <Fact>
    Public Sub Speichern_schreibt_Ini_und_behaelt_die_vorige_als_old()
        Starten()
        e2oForm.tbPerson01.Text = "Meier"
        e2oForm.btnSave.PerformClick()
        e2oForm.tbPerson02.Text = "Schulz"
        e2oForm.btnSave.PerformClick()
        Assert.Contains("person_01 = Meier", File.ReadAllLines(Path.Combine(strOrdner, "Excel2Outlook.ini")))
        Assert.Contains("person_02 = Schulz", File.ReadAllLines(Path.Combine(strOrdner, "Excel2Outlook.ini")))
        Assert.Contains("person_02 = ", File.ReadAllLines(Path.Combine(strOrdner, "Excel2Outlook.old")))
        e2oForm.Close()
        ' A new start reads the saved ini back, proving the value survives a restart and not just
        ' the form.
        Starten()
        Assert.Equal("Schulz", e2oForm.tbPerson02.Text)
    End Sub

    <Fact>
    Public Sub Einlesen_listet_jede_Zeile_und_zaehlt_sie()
        Starten()
        Einlesen(strListe)
        ' Every data row of the deutsch sheet is listed, including the row with no usable date,
        ' shown as 01.01.0001.
        Assert.Equal(New String() {
            "Geburtstag Müller, Hans (ACME) - 05.03.1970, Start 8, Dauer 60, Erinnerung 10",
            "Beispiel GmbH - Datum 01.07.1990",
            "Geburtstag Schmidt, Anna - 12.12.1985 (wird gelöscht)",
            "Geburtstag Weber, Karl - 24.08.1960",
            "Geburtstag Becker, Eva - 02.02.1975",
            "Geburtstag Neu, Lea - 01.01.0001"}, e2oForm.lboxAdressen.Items.Cast(Of String).ToArray())
        Assert.Equal("Info:" & vbLf & "Es wurden 6 Adressen eingelesen.", e2oForm.lblInfo.Text)
        Assert.True(e2oForm.miExportStart.Enabled)
        ' Die Vorlage hat nur Ueberschriften
        Einlesen(Path.Combine(strOrdner, "Excel2Outlook.xls"))
        Assert.Empty(e2oForm.lboxAdressen.Items)
    End Sub

    <Fact>
    Public Sub Export_Lokal_schreibt_drei_Termine_ersetzt_und_loescht()
        ' Calendar already holds Schmidt's appointment and an unrelated one before export.
        File.WriteAllLines(Path.Combine(strAblage, "Calendar.txt"), {
            "Geburtstag Schmidt, Anna (, 12.12.1985)" & vbTab & strJahr & "-12-12 10:00" & vbTab & "15" & vbTab & "False" & vbTab & "True" & vbTab & "30",
            "Anderer Termin" & vbTab & strJahr & "-01-02 09:00" & vbTab & "15" & vbTab & "False" & vbTab & "True" & vbTab & "30"})
        Starten("[Programmeinstellungen]" & vbLf & "zugriff = Lokal" & vbLf)
        Einlesen(strListe)
        e2oForm.miExportStart.PerformClick()
        ' Exporting twice still gives one Müller line, so a rerun replaces appointments instead of
        ' adding duplicates. Only the first three records are exported without a licence: Müller
        ' and Beispiel GmbH are written, and Schmidt's existing appointment is removed without a
        ' new one.
        e2oForm.miExportStart.PerformClick()
        Assert.Equal(New String() {
            "Anderer Termin" & vbTab & strJahr & "-01-02 09:00" & vbTab & "15" & vbTab & "False" & vbTab & "True" & vbTab & "30",
            "Geburtstag Müller, Hans (ACME, 05.03.1970)" & vbTab & strJahr & "-03-05 08:00" & vbTab & "60" & vbTab & "False" & vbTab & "True" & vbTab & "10",
            "Beispiel GmbH" & vbTab & strJahr & "-07-01 10:00" & vbTab & "15" & vbTab & "False" & vbTab & "True" & vbTab & "30"}, Ablage("Calendar.txt"))
    End Sub

    <Fact>
    Public Sub Export_Exchange_schreibt_in_den_Kalender_des_Empfaengers()
        ' The ini spells the receiver "meier"; Resolve matches regardless of case and takes the
        ' spelling from Recipients.txt, which is why the file is Calendar-Meier.txt.
        File.WriteAllLines(Path.Combine(strAblage, "Recipients.txt"), {"Meier"})
        Starten("[Empfaenger]" & vbLf & "person_05 = meier" & vbLf)
        Einlesen(strListe)
        e2oForm.miExportStart.PerformClick()
        ' Two lines, from the same three-record cap and Schmidt's deletion as in the local test;
        ' the profile's own Calendar.txt is never created.
        Assert.Equal(2, Ablage("Calendar-Meier.txt").Length)
        Assert.StartsWith("Geburtstag Müller, Hans (ACME, 05.03.1970)" & vbTab, Ablage("Calendar-Meier.txt")(0))
        Assert.False(File.Exists(Path.Combine(strAblage, "Calendar.txt")))
    End Sub

    <Fact>
    Public Sub Empfaenger_pruefen_markiert_unbekannte_rot_und_zaehlt_sie()
        File.WriteAllLines(Path.Combine(strAblage, "Recipients.txt"), {"Meier"})
        ' Slots 3 to 19 are empty and are neither marked nor counted; only the two unresolved
        ' names give the count of 2.
        Starten("[Empfaenger]" & vbLf & "person_01 = Meier" & vbLf & "person_02 = Unbekannt" & vbLf & "person_20 = Niemand" & vbLf)
        e2oForm.miRecCheck.PerformClick()
        Assert.Equal(Color.Black, e2oForm.tbPerson01.ForeColor)
        Assert.Equal(Color.Red, e2oForm.tbPerson02.ForeColor)
        Assert.Equal(Color.Red, e2oForm.tbPerson20.ForeColor)
        Assert.Equal("Info: 2 Empfänger wurden nicht gefunden.", e2oForm.lblInfo.Text)
    End Sub

    <Fact>
    Public Sub Englisch_beschriftet_liest_das_Blatt_english_und_schreibt_Birthday()
        ' Local access so the result can be read from the profile's Calendar.txt.
        Starten("[Programmeinstellungen]" & vbLf & "zugriff = Lokal" & vbLf)
        e2oForm.miLangE.PerformClick()
        Assert.Equal("Open", e2oForm.miEDOpen.Text)
        Assert.True(e2oForm.miLangE.Checked And Not e2oForm.miLangD.Checked)
        Einlesen(strListe)
        Assert.Equal("Birthday Smith, John (Contoso) - 10.04.1980, start 9, duration 30, reminder 5", e2oForm.lboxAdressen.Items(0))
        ' The english sheet holds one row, and the singular text is used for a count of 1.
        Assert.Equal("Info:" & vbLf & "There was 1 address read.", e2oForm.lblInfo.Text)
        e2oForm.miExportStart.PerformClick()
        Assert.Equal(New String() {"Birthday Smith, John (Contoso, 10.04.1980)" & vbTab & strJahr & "-04-10 09:00" & vbTab & "30" & vbTab & "False" & vbTab & "True" & vbTab & "5"}, Ablage("Calendar.txt"))
    End Sub

    ' Startstunde aus Weckzeit oder Startzeit; Dauer leer, 0 oder 1440 gibt 15; Erinnerung leer gibt 30;
    ' eine Firmenzeile traegt nur den Firmennamen, eine Namenszeile Name, Firma und Datum; die
    ' Firmenzeile loescht nicht den Termin einer Person dieser Firma; Tag und Monat gelten in jeder
    ' Kultur, der 29. Februar wird ausserhalb eines Schaltjahrs der 1. Maerz
    <Fact>
    Public Sub Termine_Startstunde_Dauer_Erinnerung_Firma_und_Name()
        ' Weckzeit 6 is the default start hour for rows without their own Startzeit.
        Starten("[Programmeinstellungen]" & vbLf & "weckzeit = 6" & vbLf)
        ' Startzeit 14 overrides the default hour, Dauer "0" becomes 15 minutes and the given
        ' reminder 5 is kept.
        gbtlGeburtstage(0) = New gbtlAppointmentListe With {.strNachname = "Roth", .strVorname = "Ina", .strFirma = "ACME", .dDatum = #3/6/1970#, .strStartzeit = "14", .strDauer = "0", .strErinnerung = "5"}
        ' A company-only row: its subject is just "ACME", and it does not delete Roth's ACME
        ' appointment written just before.
        gbtlGeburtstage(1) = New gbtlAppointmentListe With {.strFirma = "ACME", .dDatum = #3/5/1970#, .strStartzeit = "", .strDauer = "", .strErinnerung = ""}
        gbtlGeburtstage(2) = New gbtlAppointmentListe With {.strNachname = "Lang", .strVorname = "Tom", .strFirma = "", .dDatum = #3/7/1970#, .strStartzeit = "", .strDauer = "1440", .strErinnerung = ""}
        ' Set one above the number of filled entries: 4 for entries 0 to 2 here, and 3 for entries
        ' 0 and 1 below.
        nDatensatzanzahl = 4
        WriteBirthdaysLocal()
        Assert.Equal(New String() {
            "Geburtstag Roth, Ina (ACME, 06.03.1970)" & vbTab & strJahr & "-03-06 14:00" & vbTab & "15" & vbTab & "False" & vbTab & "True" & vbTab & "5",
            "ACME" & vbTab & strJahr & "-03-05 06:00" & vbTab & "15" & vbTab & "False" & vbTab & "True" & vbTab & "30",
            "Geburtstag Lang, Tom (, 07.03.1970)" & vbTab & strJahr & "-03-07 06:00" & vbTab & "15" & vbTab & "False" & vbTab & "True" & vbTab & "30"}, Ablage("Calendar.txt"))
        ' The second export runs under en-US to show that day and month are not swapped; the
        ' Finally restores the culture even if the export throws.
        Dim oKultur As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Try
            gbtlGeburtstage(0) = New gbtlAppointmentListe With {.strFirma = "Muster AG", .dDatum = #3/13/1970#}
            gbtlGeburtstage(1) = New gbtlAppointmentListe With {.strFirma = "Schalt AG", .dDatum = #2/29/1980#}
            nDatensatzanzahl = 3
            WriteBirthdaysLocal()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = oKultur
        End Try
        ' Contains is used because Calendar.txt still holds the three appointments from the first
        ' export.
        Assert.Contains("Muster AG" & vbTab & strJahr & "-03-13 06:00" & vbTab & "15" & vbTab & "False" & vbTab & "True" & vbTab & "30", Ablage("Calendar.txt"))
        ' 29.02.1980 lands on the 29th only in a leap year; otherwise it becomes the 1st of March.
        Assert.Contains("Schalt AG" & vbTab & strJahr & If(Date.IsLeapYear(Now.Year), "-02-29", "-03-01") & " 06:00" & vbTab & "15" & vbTab & "False" & vbTab & "True" & vbTab & "30", Ablage("Calendar.txt"))
    End Sub

    ' Eine kuerzere Liste nach einer laengeren: nur ihre eigenen Zeilen werden geschrieben
    <Fact>
    Public Sub Export_nach_kuerzerer_Liste_schreibt_keine_alten_Zeilen()
        Starten("[Programmeinstellungen]" & vbLf & "zugriff = Lokal" & vbLf)
        ' The German sheet gives six rows, the English one then only one.
        Einlesen(strListe)
        e2oForm.miLangE.PerformClick()
        Einlesen(strListe)
        e2oForm.miExportStart.PerformClick()
        ' A single line shows that rows left over from the longer earlier list are not exported,
        ' even though the three-record cap would allow more.
        Assert.Single(Ablage("Calendar.txt"))
    End Sub

End Class
