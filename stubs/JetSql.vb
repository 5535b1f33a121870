' Stand-in for the Jet 4.0 database engine, which exists only on Windows: the .mdb file named
' in a Jet connection string is kept as an SQLite file (Mono.Data.Sqlite), and the Jet SQL that
' the program sends is read here the way Jet reads it. ADODB.vb, JRO.vb and OleDb.vb go
' through this module.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Friend Module JetSql

    Private ValAngemeldet As Boolean

    ''' <summary>Opens the file that the Data Source of a Jet connection string names; like Jet,
    ''' a missing file is an error.</summary>
    Public Function Verbinden(ByVal sConnection As String) As SqliteConnection
        If Not ValAngemeldet Then
            SqliteFunction.RegisterFunction(GetType(JetVal))
            ValAngemeldet = True
        End If
        Dim cnn As New SqliteConnection("Data Source=" & Datenquelle(sConnection) & ";FailIfMissing=True")
        cnn.Open()
        Return cnn
    End Function

    Public Function Datenquelle(ByVal sConnection As String) As String
        For Each sTeil As String In Split(sConnection, ";")
            Dim n As Integer = InStr(sTeil, "=")
            If n > 0 AndAlso String.Equals(Trim(Left(sTeil, n - 1)), "Data Source", StringComparison.OrdinalIgnoreCase) Then
                Return Trim(Mid(sTeil, n + 1))
            End If
        Next
        Return ""
    End Function

    Public Function Befehl(ByVal cnn As SqliteConnection, ByVal sSQL As String, ByVal ParamArray Werte() As Object) As SqliteCommand
        Dim cmd As New SqliteCommand(Übersetzen(sSQL), cnn)
        For Each Wert As Object In Werte
            cmd.Parameters.Add(New SqliteParameter With {.Value = Wert})
        Next
        Return cmd
    End Function

    Public Sub Ausführen(ByVal cnn As SqliteConnection, ByVal sSQL As String, ByVal ParamArray Werte() As Object)
        Using cmd As SqliteCommand = Befehl(cnn, sSQL, Werte)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Turns a Jet statement into SQLite's dialect. String literals are set aside first,
    ''' so that nothing inside them is touched.</summary>
    Public Function Übersetzen(ByVal sSQL As String) As String
        Dim Texte As New List(Of String)
        Dim sb As New System.Text.StringBuilder
        Dim i As Integer = 0
        Do While i < sSQL.Length
            Dim c As Char = sSQL(i)
            If c = "'"c OrElse c = """"c Then
                Dim j As Integer = i + 1
                Do While j < sSQL.Length
                    If sSQL(j) = c Then
                        If j + 1 < sSQL.Length AndAlso sSQL(j + 1) = c Then j += 1 Else Exit Do
                    End If
                    j += 1
                Loop
                Dim sText As String = sSQL.Substring(i + 1, Math.Min(j, sSQL.Length) - i - 1).Replace(c & c, c)
                Texte.Add("'" & sText.Replace("'", "''") & "'")
                sb.Append(ChrW(1) & (Texte.Count - 1) & ChrW(2))
                i = j + 1
            ElseIf c = "#"c AndAlso sSQL.IndexOf("#"c, i + 1) > i Then
                Dim j As Integer = sSQL.IndexOf("#"c, i + 1)
                Dim d As Date = Date.Parse(sSQL.Substring(i + 1, j - i - 1), CultureInfo.InvariantCulture)
                Texte.Add("'" & Datumstext(d) & "'")
                sb.Append(ChrW(1) & (Texte.Count - 1) & ChrW(2))
                i = j + 1
            ElseIf c = "&"c Then
                sb.Append("||")
                i += 1
            Else
                sb.Append(c)
                i += 1
            End If
        Loop
        Dim s As String = sb.ToString().Trim().TrimEnd(";"c).Trim()
        Const O As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline

        s = Regex.Replace(s, "^DELETE\s+\*\s+FROM\s", "DELETE FROM ", O)

        Dim m As Match = Regex.Match(s, "^UPDATE\s+(\S+)\s+INNER\s+JOIN\s+(\S+)\s+ON\s+(.+?)\s+SET\s+(.+?)(?:\s+WHERE\s+(.+))?$", O)
        If m.Success Then
            ' The table whose columns SET names is the one updated; the other joins in by FROM.
            Dim sSet As String = m.Groups(4).Value
            Dim sZiel As String = Regex.Match(sSet, "^\[?([^\].\s]+)\]?\.").Groups(1).Value
            Dim sAndere As String = If(String.Equals(sZiel, m.Groups(1).Value.Trim("["c, "]"c), StringComparison.OrdinalIgnoreCase), m.Groups(2).Value, m.Groups(1).Value)
            s = "UPDATE " & sZiel & " SET " & OhneTabelle(sSet) & " FROM " & sAndere & " WHERE (" & m.Groups(3).Value & ")"
            If m.Groups(5).Success Then s &= " AND (" & m.Groups(5).Value & ")"
        Else
            m = Regex.Match(s, "^(UPDATE\s+\S+\s+SET\s+)(.+?)(\s+WHERE\s+.+)?$", O)
            If m.Success Then s = m.Groups(1).Value & OhneTabelle(m.Groups(2).Value) & m.Groups(3).Value
        End If

        If Regex.IsMatch(s, "^CREATE\s+TABLE\s", O) Then
            ' Jet types: an AutoNumber becomes SQLite's never reused key, text compares without
            ' regard to case as in Jet, and MEMO stays text.
            s = Regex.Replace(s, "([(,]\s*(?:\[[^\]]*\]|\w+)\s+)(\w+)(\s*\([\d\s,]*\))?(\s+PRIMARY\s+KEY)?", AddressOf Spaltentyp, O)
        End If

        Return Regex.Replace(s, ChrW(1) & "(\d+)" & ChrW(2), Function(t) Texte(CInt(t.Groups(1).Value)))
    End Function

    Private Function Spaltentyp(ByVal m As Match) As String
        Select Case UCase(m.Groups(2).Value)
            Case "COUNTER", "AUTOINCREMENT"
                Return m.Groups(1).Value & "INTEGER PRIMARY KEY AUTOINCREMENT"
            Case "MEMO"
                Return m.Groups(1).Value & "TEXT COLLATE NOCASE" & m.Groups(4).Value
            Case "TEXT"
                Return m.Value & " COLLATE NOCASE"
        End Select
        Return m.Value
    End Function

    ' "BrowserVertrag.Faktor = 5, t.x = 1" becomes "Faktor = 5, x = 1": SQLite's SET takes
    ' bare column names.
    Private Function OhneTabelle(ByVal sSet As String) As String
        Return Regex.Replace(sSet, "(^|,)\s*\[?[^\[\],.=\s]+\]?\.(\[?[^\],.=\s]+\]?)\s*=", "$1 $2 =")
    End Function

    Public Function Datumstext(ByVal d As Date) As String
        Return If(d.TimeOfDay = TimeSpan.Zero, d.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture), d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture))
    End Function

    ''' <summary>Converts a value for a column the way Jet does when a field is set: by the
    ''' column's declared type.</summary>
    Public Function Umwandeln(ByVal Wert As Object, ByVal sTyp As String) As Object
        If Wert Is Nothing OrElse IsDBNull(Wert) Then Return DBNull.Value
        sTyp = UCase(sTyp)
        If TypeOf Wert Is String AndAlso CStr(Wert) = "" AndAlso Not sTyp.Contains("TEXT") Then Return DBNull.Value
        If sTyp.Contains("INT") OrElse sTyp.Contains("LONG") Then Return CLng(Wert)
        If sTyp.Contains("DOUBLE") OrElse sTyp.Contains("REAL") Then Return CDbl(Wert)
        If sTyp.Contains("YESNO") Then Return If(CBool(Wert), -1, 0)
        If sTyp.Contains("DATE") Then Return Datumstext(CDate(Wert))
        If sTyp.Contains("TEXT") Then Return CStr(Wert)
        Return Wert
    End Function

    ''' <summary>Jet's Val(): the number at the start of a text, with "." as decimal point.</summary>
    <SqliteFunction(Name:="Val", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class JetVal
        Inherits SqliteFunction

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If args(0) Is Nothing OrElse IsDBNull(args(0)) Then Return DBNull.Value
            Return Conversion.Val(CStr(args(0)))
        End Function
    End Class

End Module
