'***********************************************************************************************
'   Stand-in for ADODB (ActiveX Data Objects) with the Excel ODBC driver, which are not to be
'   had here. Only what ModuleExcel.ImportExcelFile calls: Connection.Open takes the file from
'   DBQ=, Recordset.Open the sheet from "[name$]" in the SQL; the real reading is done by the
'   NuGet package ExcelDataReader. The first row of the sheet gives the field names, every
'   later row is one record.
'***********************************************************************************************
Imports System.IO
Imports ExcelDataReader

Public Class Connection
    Friend strDatei As String

    ' Verbindungszeichenfolge "Driver=...;DBQ=<Pfad>;ReadOnly=1": nur DBQ wird gebraucht
    Public Sub Open(ByVal ConnectionString As String)
        For Each strTeil As String In ConnectionString.Split(";"c)
            If strTeil.Trim.StartsWith("DBQ=", StringComparison.OrdinalIgnoreCase) Then
                strDatei = strTeil.Trim.Substring(4)
            End If
        Next
    End Sub

    ' Die Datei ist schon nach Recordset.Open wieder zu; Close vergisst nur ihren Namen
    Public Sub Close()
        strDatei = Nothing
    End Sub
End Class

Public Class Recordset
    Private aNamen() As String
    Private lZeilen As New List(Of Object())
    Private nPosition As Integer

    ' Source ist z.B. "SELECT * FROM [deutsch$]"; gelesen wird das ganze Tabellenblatt
    Public Sub Open(ByVal Source As Object, ByVal ActiveConnection As Object)
        Dim strSql As String = CStr(Source)
        Dim nStart As Integer = strSql.IndexOf("[") + 1
        Dim strBlatt As String = strSql.Substring(nStart, strSql.IndexOf("$]") - nStart)
        Dim bGefunden As Boolean = False

        Using fsDatei As FileStream = File.Open(CType(ActiveConnection, Connection).strDatei, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Using oReader As IExcelDataReader = ExcelReaderFactory.CreateReader(fsDatei)
                Do
                    If String.Equals(oReader.Name, strBlatt, StringComparison.OrdinalIgnoreCase) Then
                        bGefunden = True
                        If oReader.Read() Then
                            ReDim aNamen(oReader.FieldCount - 1)
                            For i As Integer = 0 To oReader.FieldCount - 1
                                aNamen(i) = CStr(If(oReader.GetValue(i), ""))
                            Next
                            While oReader.Read()
                                Dim aWerte(oReader.FieldCount - 1) As Object
                                For i As Integer = 0 To oReader.FieldCount - 1
                                    aWerte(i) = If(oReader.GetValue(i), DBNull.Value)
                                Next
                                lZeilen.Add(aWerte)
                            End While
                        End If
                    End If
                Loop While Not bGefunden AndAlso oReader.NextResult()
            End Using
        End Using

        ' Wie der Treiber: ein fehlendes Tabellenblatt ist ein Fehler
        If Not bGefunden Then
            Throw New InvalidOperationException("Table '" & strBlatt & "$' not found.")
        End If
        nPosition = 0
    End Sub

    Public ReadOnly Property EOF() As Boolean
        Get
            Return nPosition >= lZeilen.Count
        End Get
    End Property

    Public Sub MoveNext()
        nPosition += 1
    End Sub

    Public Sub Close()
        lZeilen.Clear()
    End Sub

    ' Die Felder des aktuellen Datensatzes
    Public ReadOnly Property Fields() As Field()
        Get
            Dim aFelder(aNamen.Length - 1) As Field
            For i As Integer = 0 To aNamen.Length - 1
                aFelder(i) = New Field(aNamen(i), lZeilen(nPosition)(i))
            Next
            Return aFelder
        End Get
    End Property
End Class

Public Class Field
    Private strName As String
    Private oWert As Object

    Friend Sub New(ByVal Name As String, ByVal Value As Object)
        strName = Name
        oWert = Value
    End Sub

    Public ReadOnly Property Name() As String
        Get
            Return strName
        End Get
    End Property

    ' Double fuer Zahlen, DateTime fuer Datumszellen, String fuer Text, DBNull fuer leere Zellen
    Public ReadOnly Property Value() As Object
        Get
            Return oWert
        End Get
    End Property

    ' 0 fuer eine leere Zelle; sonst die Laenge des Textes oder die 8 Bytes einer Zahl oder eines Datums
    Public ReadOnly Property ActualSize() As Integer
        Get
            If TypeOf oWert Is DBNull Then Return 0
            If TypeOf oWert Is String Then Return CStr(oWert).Length
            Return 8
        End Get
    End Property
End Class
