' Stand-in for the Windows COM library ADODB (ActiveX Data Objects) over the Jet stand-in of
' JetSql.vb: only the members that the program calls. A static recordset reads its rows when it
' opens; no lock stays held between calls.
Imports WindowsApplication1
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.ADODB

    Public Enum CursorTypeEnum
        adOpenUnspecified = -1
        adOpenStatic = 3
    End Enum

    Public Enum LockTypeEnum
        adLockUnspecified = -1
        adLockOptimistic = 3
    End Enum

    Public Enum DataTypeEnum
        adVarWChar = 202
    End Enum

    Public Enum ParameterDirectionEnum
        adParamInput = 1
    End Enum

    Public Class Connection
        Friend ConnectionString As String
        Private cnn As SqliteConnection

        Public Sub Open(ByVal ConnectionString As String)
            cnn = JetSql.Verbinden(ConnectionString)
            Me.ConnectionString = ConnectionString
        End Sub

        ''' <summary>
        ''' Returns nothing in this stub, whereas ADO's Connection.Execute returns a Recordset; the
        ''' SQL goes straight to JetSql.Ausführen.
        ''' </summary>
        Public Sub Execute(ByVal CommandText As String)
            JetSql.Ausführen(cnn, CommandText)
        End Sub

        Public Sub Close()
            cnn.Dispose()
            cnn = Nothing
        End Sub
    End Class

    Public Class Parameter
        Public Value As Object
    End Class

    Public Class Parameters
        Friend Liste As New List(Of Parameter)

        Public Sub Append(ByVal Parameter As Parameter)
            Liste.Add(Parameter)
        End Sub
    End Class

    Public Class Command
        Public ActiveConnection As Connection
        Public CommandText As String
        Public ReadOnly Parameters As New Parameters

        ''' <summary>
        ''' Only Value is kept in this stub: Name, Type, Direction and Size are ignored, while ADO's
        ''' Parameter keeps all of them. Binding goes by the order of Append alone.
        ''' </summary>
        Public Function CreateParameter(ByVal Name As String, ByVal Type As DataTypeEnum, ByVal Direction As ParameterDirectionEnum, ByVal Size As Integer, ByVal Value As Object) As Parameter
            Return New Parameter With {.Value = Value}
        End Function
    End Class

    Public Class Field
        Private ReadOnly rst As Recordset
        Private ReadOnly Index As Integer

        Friend Sub New(ByVal rst As Recordset, ByVal Index As Integer)
            Me.rst = rst
            Me.Index = Index
        End Sub

        Public Property Value As Object
            Get
                Return rst.Zeile()(Index)
            End Get
            Set(ByVal Wert As Object)
                rst.Setzen(Index, Wert)
            End Set
        End Property
    End Class

    Public Class Fields
        Private ReadOnly rst As Recordset

        Friend Sub New(ByVal rst As Recordset)
            Me.rst = rst
        End Sub

        ''' <summary>
        ''' Only a name is accepted here, while ADO's Fields also takes an ordinal. Names match
        ''' without regard to case because Spalten is built with OrdinalIgnoreCase.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal Name As String) As Field
            Get
                Dim i As Integer
                If rst.Spalten Is Nothing OrElse Not rst.Spalten.TryGetValue(Name, i) Then
                    Throw New COMException("Item cannot be found in the collection corresponding to the requested name or ordinal.", &H800A0CC1)
                End If
                Return New Field(rst, i)
            End Get
        End Property
    End Class

    Public Class Recordset
        Friend Spalten As Dictionary(Of String, Integer)
        Private Typen() As String
        Private Zeilen As List(Of Object())
        Private ZeilenIDs As List(Of Long)
        Private Position As Integer
        Private Tabelle As String
        Private cnn As SqliteConnection
        Private Geändert As New HashSet(Of Integer)
        Private Neu As Boolean
        Private Original() As Object

        Public ReadOnly Property Fields As Fields
            Get
                Return New Fields(Me)
            End Get
        End Property

        ''' <summary>Source is SQL with a connection string, or a Command that carries its
        ''' connection and parameters.</summary>
        Public Sub Open(ByVal Source As Object, Optional ByVal ActiveConnection As Object = Nothing, Optional ByVal CursorType As CursorTypeEnum = CursorTypeEnum.adOpenUnspecified, Optional ByVal LockType As LockTypeEnum = LockTypeEnum.adLockUnspecified)
            ' CursorType and LockType are ignored in this stub. Every recordset reads all its rows
            ' when it opens, and it can be updated only when the SQL matches the SELECT * pattern
            ' below, whatever cursor or lock was asked for.
            Dim sSQL As String
            Dim Werte As New List(Of Object)
            If TypeOf Source Is Command Then
                Dim cmd As Command = DirectCast(Source, Command)
                sSQL = cmd.CommandText
                ActiveConnection = cmd.ActiveConnection.ConnectionString
                For Each p As Parameter In cmd.Parameters.Liste
                    Werte.Add(p.Value)
                Next
            Else
                sSQL = CStr(Source)
            End If
            cnn = JetSql.Verbinden(CStr(ActiveConnection))

            ' "SELECT * FROM table" can be written back: each row keeps its rowid.
            Dim m As Match = Regex.Match(sSQL, "^\s*SELECT\s+\*\s+FROM\s+\[?([^\]\s;]+)\]?(\s+WHERE\s.*)?\s*;?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            Tabelle = If(m.Success, m.Groups(1).Value, Nothing)
            If Tabelle IsNot Nothing Then sSQL = "SELECT _rowid_, * FROM [" & Tabelle & "]" & m.Groups(2).Value
            Dim Erste As Integer = If(Tabelle Is Nothing, 0, 1)

            Spalten = New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
            Zeilen = New List(Of Object())
            ZeilenIDs = New List(Of Long)
            Using cmd As SqliteCommand = JetSql.Befehl(cnn, sSQL, Werte.ToArray())
                Using r As SqliteDataReader = cmd.ExecuteReader()
                    ReDim Typen(r.FieldCount - Erste - 1)
                    For i As Integer = Erste To r.FieldCount - 1
                        If Not Spalten.ContainsKey(r.GetName(i)) Then Spalten.Add(r.GetName(i), i - Erste)
                        Typen(i - Erste) = r.GetDataTypeName(i)
                    Next
                    Do While r.Read()
                        Dim Werte2(r.FieldCount - 1) As Object
                        r.GetValues(Werte2)
                        If Tabelle IsNot Nothing Then ZeilenIDs.Add(CLng(Werte2(0)))
                        Zeilen.Add(Werte2.Skip(Erste).ToArray())
                    Loop
                End Using
            End Using
            Position = 0
        End Sub

        Public ReadOnly Property EOF As Boolean
            Get
                Return Position >= Zeilen.Count
            End Get
        End Property

        Public ReadOnly Property BOF As Boolean
            Get
                Return Position < 0 OrElse Zeilen.Count = 0
            End Get
        End Property

        Friend Function Zeile() As Object()
            If EOF OrElse BOF Then
                Throw New COMException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.", &H800A0BCD)
            End If
            Return Zeilen(Position)
        End Function

        Friend Sub Setzen(ByVal Index As Integer, ByVal Wert As Object)
            Dim Werte As Object() = Zeile()
            If Tabelle Is Nothing Then Throw New COMException("Current Recordset does not support updating.", &H800A0CB3)
            If Original Is Nothing Then Original = CType(Werte.Clone(), Object())
            Werte(Index) = JetSql.Umwandeln(Wert, Typen(Index))
            Geändert.Add(Index)
        End Sub

        ''' <summary>As in Jet, an AutoNumber takes its new value at once, and keeps it from others
        ''' even if the record is cancelled; Update stores the new record.</summary>
        Public Sub AddNew()
            If Tabelle Is Nothing Then Throw New COMException("Current Recordset does not support updating.", &H800A0CB3)
            Update()
            Dim Werte(Typen.Length - 1) As Object
            For i As Integer = 0 To Werte.Length - 1
                Werte(i) = DBNull.Value
            Next
            Zeilen.Add(Werte)
            ZeilenIDs.Add(0)
            Position = Zeilen.Count - 1
            Neu = True
            Dim Schlüssel As Object
            Using cmd As SqliteCommand = JetSql.Befehl(cnn, "SELECT name FROM pragma_table_info(?) WHERE pk = 1 AND type = 'INTEGER'", Tabelle)
                Schlüssel = cmd.ExecuteScalar()
            End Using
            If Schlüssel IsNot Nothing Then
                Dim Nummer As Long
                Using cmd As SqliteCommand = JetSql.Befehl(cnn, "SELECT MAX(IFNULL((SELECT MAX(seq) FROM sqlite_sequence WHERE name = ?), 0), IFNULL((SELECT MAX(_rowid_) FROM [" & Tabelle & "]), 0)) + 1", Tabelle)
                    Nummer = CLng(cmd.ExecuteScalar())
                End Using
                JetSql.Ausführen(cnn, "DELETE FROM sqlite_sequence WHERE name = ?", Tabelle)
                JetSql.Ausführen(cnn, "INSERT INTO sqlite_sequence (name, seq) VALUES (?, ?)", Tabelle, Nummer)
                Setzen(Spalten(CStr(Schlüssel)), Nummer)
            End If
        End Sub

        Public Sub Update()
            If Neu OrElse Geändert.Count > 0 Then
                Dim Namen As New List(Of String)
                Dim Werte As New List(Of Object)
                For Each Eintrag As KeyValuePair(Of String, Integer) In Spalten
                    If Geändert.Contains(Eintrag.Value) Then
                        Namen.Add("[" & Eintrag.Key & "]")
                        Werte.Add(Zeilen(Position)(Eintrag.Value))
                    End If
                Next
                If Not Neu Then
                    Werte.Add(ZeilenIDs(Position))
                    JetSql.Ausführen(cnn, "UPDATE [" & Tabelle & "] SET " & String.Join(" = ?, ", Namen) & " = ? WHERE _rowid_ = ?", Werte.ToArray())
                ElseIf Namen.Count = 0 Then
                    JetSql.Ausführen(cnn, "INSERT INTO [" & Tabelle & "] DEFAULT VALUES")
                Else
                    JetSql.Ausführen(cnn, "INSERT INTO [" & Tabelle & "] (" & String.Join(", ", Namen) & ") VALUES (" & String.Join(", ", Namen.Select(Function(n) "?")) & ")", Werte.ToArray())
                End If
                If Neu Then
                    Using cmd As SqliteCommand = JetSql.Befehl(cnn, "SELECT last_insert_rowid()")
                        ZeilenIDs(Position) = CLng(cmd.ExecuteScalar())
                    End Using
                End If
            End If
            Geändert.Clear()
            Original = Nothing
            Neu = False
        End Sub

        ''' <summary>
        ''' After a cancelled AddNew this stub moves to the first record (Position 0), whereas ADO
        ''' makes the record that was current before AddNew current again.
        ''' </summary>
        Public Sub CancelUpdate()
            If Neu Then
                Zeilen.RemoveAt(Position)
                ZeilenIDs.RemoveAt(Position)
                Position = 0
            ElseIf Original IsNot Nothing Then
                Zeilen(Position) = Original
            End If
            Geändert.Clear()
            Original = Nothing
            Neu = False
        End Sub

        Public Sub MoveNext()
            Update()
            Position += 1
        End Sub

        ''' <summary>Like ADO, Close saves no pending change.</summary>
        Public Sub Close()
            If cnn Is Nothing Then Exit Sub
            CancelUpdate()
            cnn.Dispose()
            cnn = Nothing
            Spalten = Nothing
        End Sub
    End Class

End Namespace
