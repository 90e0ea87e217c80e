' Stand-in für SQL Server Compact (System.Data.SqlServerCe), das unter Mono nicht zu haben ist.
' Eine .sdf-Datei ist hier eine SQLite-Datenbank (Mono.Data.Sqlite), unverschlüsselt; das Kennwort
' wird nur als gesalzener Prüfwert in der Datei gehalten und beim Öffnen geprüft.
' Nur die Mitglieder, die Kassenbuch 9 aufruft.
Imports System.Data
Imports System.Data.Common
Imports System.Globalization
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe

    Public Class SqlCeException
        Inherits DbException

        Public Sub New(ByVal message As String, Optional ByVal inner As Exception = Nothing)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class SqlCeEngine

        Private ReadOnly verbindungstext As String

        Public Sub New(ByVal connectionString As String)
            verbindungstext = connectionString
        End Sub

        ''' <summary>Legt die Datei an und hinterlegt den Prüfwert des Kennworts.</summary>
        Public Sub CreateDatabase()
            Dim teile As Dictionary(Of String, String) = SqlCeConnection.Zerlegen(verbindungstext)
            Dim datei As String = teile("data source")
            If File.Exists(datei) Then Throw New SqlCeException("The database file already exists: " & datei)
            Dim salz As String = Convert.ToBase64String(Guid.NewGuid().ToByteArray())
            Using sqlite As New SqliteConnection("Data Source=" & datei & ";Version=3")
                sqlite.Open()
                Using befehl As SqliteCommand = sqlite.CreateCommand()
                    befehl.CommandText = "CREATE TABLE __Kennwort (Salz TEXT, Pruefwert TEXT); INSERT INTO __Kennwort VALUES (@s, @p)"
                    befehl.Parameters.AddWithValue("@s", salz)
                    befehl.Parameters.AddWithValue("@p", SqlCeConnection.Pruefwert(salz, SqlCeConnection.Kennwort(teile)))
                    befehl.ExecuteNonQuery()
                End Using
            End Using
        End Sub
    End Class

    Public Class SqlCeConnection
        Inherits DbConnection

        Private _connectionString As String = ""
        Friend Sqlite As SqliteConnection

        Public Overrides Property ConnectionString As String
            Get
                Return _connectionString
            End Get
            Set(value As String)
                _connectionString = value
            End Set
        End Property

        Friend Shared Function Zerlegen(ByVal text As String) As Dictionary(Of String, String)
            Dim teile As New Dictionary(Of String, String)
            For Each paar As String In text.Split(";"c)
                Dim p As Integer = paar.IndexOf("="c)
                If p > 0 Then teile(paar.Substring(0, p).Trim().ToLowerInvariant()) = paar.Substring(p + 1).Trim()
            Next
            ' Der Pfad geht an SQLite selbst, an MONO_IOMAP vorbei: Backslashes werden hier Trenner.
            If teile.ContainsKey("data source") Then teile("data source") = teile("data source").Replace("\"c, Path.DirectorySeparatorChar)
            Return teile
        End Function

        Friend Shared Function Kennwort(ByVal teile As Dictionary(Of String, String)) As String
            Return If(teile.ContainsKey("password"), teile("password"), "")
        End Function

        Friend Shared Function Pruefwert(ByVal salz As String, ByVal kennwort As String) As String
            Using sha As SHA256 = SHA256.Create()
                Return Convert.ToBase64String(sha.ComputeHash(Encoding.UTF8.GetBytes(salz & kennwort)))
            End Using
        End Function

        Public Overrides Sub Open()
            Dim teile As Dictionary(Of String, String) = Zerlegen(_connectionString)
            Dim datei As String = If(teile.ContainsKey("data source"), teile("data source"), "")
            If Not File.Exists(datei) Then Throw New SqlCeException("The database file cannot be found. [ Data Source = " & datei & " ]")
            Sqlite = New SqliteConnection("Data Source=" & datei & ";Version=3")
            Sqlite.Open()
            Try
                Using befehl As SqliteCommand = Sqlite.CreateCommand()
                    befehl.CommandText = "SELECT Salz, Pruefwert FROM __Kennwort"
                    Using leser As SqliteDataReader = befehl.ExecuteReader()
                        If Not leser.Read() OrElse Pruefwert(leser.GetString(0), Kennwort(teile)) <> leser.GetString(1) Then
                            Throw New SqlCeException("The specified password does not match the database password. [ Data Source = " & datei & " ]")
                        End If
                    End Using
                End Using
            Catch ex As SqliteException
                Close()
                Throw New SqlCeException(ex.Message, ex)
            Catch
                Close()
                Throw
            End Try
        End Sub

        Public Overrides Sub Close()
            If Sqlite IsNot Nothing Then Sqlite.Dispose()
            Sqlite = Nothing
        End Sub

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return If(Sqlite Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return Zerlegen(_connectionString)("data source")
            End Get
        End Property

        ''' <summary>
        ''' This stub gives the fixed text SQLite, where SQL Server Compact reports its engine
        ''' version number.
        ''' </summary>
        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return "SQLite"
            End Get
        End Property

        Public Overrides Sub ChangeDatabase(databaseName As String)
            Throw New NotSupportedException()
        End Sub

        ''' <summary>
        ''' Transactions cannot be started on this connection, while SQL Server Compact supports
        ''' BeginTransaction.
        ''' </summary>
        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            Throw New NotSupportedException()
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New SqlCeCommand() With {.Connection = Me}
        End Function
    End Class

    Public Class SqlCeCommand
        Inherits DbCommand

        Private _connection As SqlCeConnection

        Public Overrides Property CommandText As String
        Public Overrides Property CommandTimeout As Integer
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return _connection
            End Get
            Set(value As DbConnection)
                _connection = CType(value, SqlCeConnection)
            End Set
        End Property

        Protected Overrides Property DbTransaction As DbTransaction

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                ' Any access to Parameters throws in this stub, unlike SQL Server Compact, where
                ' commands take parameters.
                Throw New NotSupportedException()
            End Get
        End Property

        ''' <summary>
        ''' Übersetzt die Typen von SQL Server Compact: identity wird AUTOINCREMENT (der Startwert
        ''' kommt in sqlite_sequence), nchar vergleicht ohne nachgestellte Leerzeichen.
        ''' </summary>
        Private Function Uebersetzen(ByRef startwert As Integer) As String
            Dim sql As String = CommandText
            Dim m As Match = Regex.Match(sql, "identity\s*\(\s*(-?\d+)\s*,\s*-?\d+\s*\)", RegexOptions.IgnoreCase)
            startwert = If(m.Success, CInt(m.Groups(1).Value), 1)
            sql = Regex.Replace(sql, "\bint\s+primary\s+key\s+identity(\s*\(\s*-?\d+\s*,\s*-?\d+\s*\))?", "INTEGER PRIMARY KEY AUTOINCREMENT", RegexOptions.IgnoreCase)
            Return Regex.Replace(sql, "\bnchar\s*\(\s*(\d+)\s*\)", "nchar($1) COLLATE RTRIM", RegexOptions.IgnoreCase)
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Dim startwert As Integer
            Dim sql As String = Uebersetzen(startwert)
            Return Ausfuehren(_connection, Function(s)
                                               Dim n As Integer
                                               Using befehl As SqliteCommand = s.CreateCommand()
                                                   befehl.CommandText = sql
                                                   n = befehl.ExecuteNonQuery()
                                               End Using
                                               Dim tabelle As Match = Regex.Match(sql, "^\s*create\s+table\s+(\w+)", RegexOptions.IgnoreCase)
                                               If tabelle.Success AndAlso startwert <> 1 Then
                                                   Using befehl As SqliteCommand = s.CreateCommand()
                                                       befehl.CommandText = "INSERT INTO sqlite_sequence (name, seq) VALUES (@n, @s)"
                                                       befehl.Parameters.AddWithValue("@n", tabelle.Groups(1).Value)
                                                       ' With identity(0,1) the stored sequence is -1, so
                                                       ' the first insert in Update takes seq + 1 = 0;
                                                       ' SQLite then raises the sequence to 0 and
                                                       ' AUTOINCREMENT gives later rows 1, 2 and so on,
                                                       ' where SQL Server Compact applies the seed itself.
                                                       befehl.Parameters.AddWithValue("@s", startwert - 1)
                                                       befehl.ExecuteNonQuery()
                                                   End Using
                                               End If
                                               Return n
                                           End Function)
        End Function

        ''' <summary>Öffnet eine geschlossene Verbindung für die Dauer des Aufrufs, wie ein Adapter es tut.</summary>
        Friend Shared Function Ausfuehren(Of T)(ByVal verbindung As SqlCeConnection, ByVal arbeit As Func(Of SqliteConnection, T)) As T
            ' For ExecuteNonQuery this differs from SQL Server Compact, whose commands throw
            ' InvalidOperationException when the connection is not open.
            Dim selbstGeoeffnet As Boolean = verbindung.State = ConnectionState.Closed
            If selbstGeoeffnet Then verbindung.Open()
            Try
                Return arbeit(verbindung.Sqlite)
            Catch ex As SqliteException
                Throw New SqlCeException(ex.Message, ex)
            Finally
                If selbstGeoeffnet Then verbindung.Close()
            End Try
        End Function

        ''' <summary>
        ''' ExecuteScalar throws in this stub, though SQL Server Compact commands support it.
        ''' </summary>
        Public Overrides Function ExecuteScalar() As Object
            Throw New NotSupportedException()
        End Function

        Public Overrides Sub Cancel()
        End Sub

        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Throw New NotSupportedException()
        End Function

        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Throw New NotSupportedException()
        End Function
    End Class

    ''' <summary>
    ''' Füllt die Tabelle aus dem SELECT des SelectCommand und schreibt mit Update die geänderten
    ''' Zeilen zurück (über die ID); neue Zeilen erhalten die ID der Datenbank.
    ''' </summary>
    Public Class SqlCeDataAdapter
        Inherits DbDataAdapter

        Friend Befehlsgeber As SqlCeCommandBuilder

        Private ReadOnly Property Verbindung As SqlCeConnection
            Get
                Return CType(SelectCommand.Connection, SqlCeConnection)
            End Get
        End Property

        Private ReadOnly Property Tabellenname As String
            Get
                Return Regex.Match(SelectCommand.CommandText, "\bfrom\s+(\w+)", RegexOptions.IgnoreCase).Groups(1).Value
            End Get
        End Property

        ''' <summary>
        ''' Only int, nchar, money, float and datetime are known here; any other column type throws,
        ''' where SQL Server Compact maps many more.
        ''' </summary>
        Private Shared Function Spaltentyp(ByVal typ As String) As Type
            typ = typ.ToLowerInvariant()
            If typ.StartsWith("int") Then Return GetType(Integer)
            If typ.StartsWith("nchar") Then Return GetType(String)
            If typ = "money" Then Return GetType(Decimal)
            If typ = "float" Then Return GetType(Double)
            If typ = "datetime" Then Return GetType(DateTime)
            Throw New SqlCeException("Unknown column type " & typ)
        End Function

        Public Overrides Function FillSchema(dataSet As DataSet, schemaType As SchemaType) As DataTable()
            ' The schemaType argument is ignored and no table mappings are applied: the first
            ' table of the set, or a new one named Table, always gets the database columns.
            Dim tabelle As DataTable = If(dataSet.Tables.Count > 0, dataSet.Tables(0), dataSet.Tables.Add("Table"))
            Ausfuehren(Function(s)
                           Using befehl As SqliteCommand = s.CreateCommand()
                               ' Prüft auch das SELECT selbst, wie SQL Server Compact es tut.
                               befehl.CommandText = SelectCommand.CommandText
                               befehl.ExecuteReader(CommandBehavior.SchemaOnly).Dispose()
                               befehl.CommandText = "PRAGMA table_info(" & Tabellenname & ")"
                               Using leser As SqliteDataReader = befehl.ExecuteReader()
                                   While leser.Read()
                                       Dim name As String = leser("name").ToString()
                                       If tabelle.Columns.Contains(name) Then Continue While
                                       Dim typ As String = leser("type").ToString()
                                       Dim spalte As DataColumn = tabelle.Columns.Add(name, Spaltentyp(typ))
                                       Dim laenge As Match = Regex.Match(typ, "\((\d+)\)")
                                       If laenge.Success Then spalte.MaxLength = CInt(laenge.Groups(1).Value)
                                       ' Any primary-key column is marked auto-increment, unique
                                       ' and non-null, whether or not the database declares it as
                                       ' identity; the .NET adapter takes AutoIncrement from the
                                       ' column's identity.
                                       If CLng(leser("pk")) > 0 Then
                                           spalte.AutoIncrement = True
                                           spalte.AllowDBNull = False
                                           spalte.Unique = True
                                           tabelle.PrimaryKey = {spalte}
                                       End If
                                   End While
                               End Using
                           End Using
                           Return 0
                       End Function)
            Return {tabelle}
        End Function

        Public Overrides Function Fill(dataSet As DataSet) As Integer
            If dataSet.Tables.Count = 0 Then FillSchema(dataSet, SchemaType.Source)
            Dim tabelle As DataTable = dataSet.Tables(0)
            Return Ausfuehren(Function(s)
                                  Dim anzahl As Integer = 0
                                  Using befehl As SqliteCommand = s.CreateCommand()
                                      befehl.CommandText = SelectCommand.CommandText
                                      Using leser As SqliteDataReader = befehl.ExecuteReader()
                                          While leser.Read()
                                              Dim zeile As DataRow = tabelle.NewRow()
                                              For i As Integer = 0 To leser.FieldCount - 1
                                                  ' A result column that the existing table lacks is
                                                  ' not added, as the .NET adapter's default
                                                  ' MissingSchemaAction would add it; Columns gives
                                                  ' Nothing and reading its DataType throws.
                                                  zeile(leser.GetName(i)) = Lesen(leser.GetValue(i), tabelle.Columns(leser.GetName(i)).DataType)
                                              Next
                                              tabelle.Rows.Add(zeile)
                                              zeile.AcceptChanges()
                                              anzahl += 1
                                          End While
                                      End Using
                                  End Using
                                  Return anzahl
                              End Function)
        End Function

        Private Shared Function Lesen(ByVal wert As Object, ByVal typ As Type) As Object
            If wert Is Nothing OrElse IsDBNull(wert) Then Return DBNull.Value
            If typ Is GetType(DateTime) AndAlso TypeOf wert Is String Then Return DateTime.Parse(CStr(wert), CultureInfo.InvariantCulture)
            Return Convert.ChangeType(wert, typ, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' Ein Datum ohne Uhrzeit wird als yyyy-MM-dd gespeichert, damit es mit einem Datumstext
        ''' so verglichen wird wie in SQL Server Compact.
        ''' </summary>
        Private Shared Function Schreiben(ByVal wert As Object) As Object
            If TypeOf wert Is DateTime Then
                Dim d As DateTime = CDate(wert)
                Return d.ToString(If(d.TimeOfDay = TimeSpan.Zero, "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss"), CultureInfo.InvariantCulture)
            End If
            ' Decimal values reach SQLite as Double, so money is stored as floating point rather
            ' than as the exact money type of SQL Server Compact.
            If TypeOf wert Is Decimal Then Return CDbl(wert)
            Return wert
        End Function

        Public Overrides Function Update(dataSet As DataSet) As Integer
            ' This throws whenever no command builder is attached, even with no changed rows; the
            ' .NET adapter throws only on reaching a row whose command is missing.
            If Befehlsgeber Is Nothing Then Throw New InvalidOperationException("Update requires a valid InsertCommand when passed DataRow collection with new rows.")
            Dim tabelle As DataTable = dataSet.Tables(0)
            Dim name As String = Tabellenname
            Dim schluessel As String = tabelle.PrimaryKey(0).ColumnName
            Dim spalten As List(Of DataColumn) = tabelle.Columns.Cast(Of DataColumn)().Where(Function(c) c.ColumnName <> schluessel).ToList()
            Return Ausfuehren(Function(s)
                                  Dim anzahl As Integer = 0
                                  ' All rows go through one transaction, so a failing row rolls
                                  ' back the rows written before it; the .NET adapter writes row
                                  ' by row and keeps the earlier rows.
                                  Using transaktion As SqliteTransaction = s.BeginTransaction()
                                      For Each zeile As DataRow In tabelle.Rows.Cast(Of DataRow)().ToList()
                                          Using befehl As SqliteCommand = s.CreateCommand()
                                              Select Case zeile.RowState
                                                  Case DataRowState.Added
                                                      ' Bei identity(0,1) bekommt die erste Zeile den Startwert 0, den AUTOINCREMENT selbst nie vergibt.
                                                      befehl.CommandText = "INSERT INTO " & name & " (" & schluessel & ", " & String.Join(", ", spalten.Select(Function(c) c.ColumnName)) & ") VALUES ((SELECT seq + 1 FROM sqlite_sequence WHERE name = @name AND seq < 0), " & String.Join(", ", spalten.Select(Function(c, i) "@p" & i)) & "); SELECT last_insert_rowid()"
                                                      befehl.Parameters.AddWithValue("@name", name)
                                                  Case DataRowState.Modified
                                                      befehl.CommandText = "UPDATE " & name & " SET " & String.Join(", ", spalten.Select(Function(c, i) c.ColumnName & " = @p" & i)) & " WHERE " & schluessel & " = @id"
                                                  Case DataRowState.Deleted
                                                      befehl.CommandText = "DELETE FROM " & name & " WHERE " & schluessel & " = @id"
                                                  Case Else
                                                      Continue For
                                              End Select
                                              ' Rows are matched by their original key alone and
                                              ' the affected count is never checked, so a row
                                              ' changed or removed meanwhile raises no
                                              ' DBConcurrencyException, unlike SQL Server
                                              ' Compact's command builder with the adapter.
                                              If zeile.RowState <> DataRowState.Added Then befehl.Parameters.AddWithValue("@id", zeile(schluessel, DataRowVersion.Original))
                                              If zeile.RowState <> DataRowState.Deleted Then
                                                  For i As Integer = 0 To spalten.Count - 1
                                                      befehl.Parameters.AddWithValue("@p" & i, Schreiben(zeile(spalten(i))))
                                                  Next
                                              End If
                                              If zeile.RowState = DataRowState.Added Then
                                                  Dim id As Object = befehl.ExecuteScalar()
                                                  Dim nurLesen As Boolean = tabelle.Columns(schluessel).ReadOnly
                                                  tabelle.Columns(schluessel).ReadOnly = False
                                                  zeile(schluessel) = Convert.ToInt32(id)
                                                  tabelle.Columns(schluessel).ReadOnly = nurLesen
                                              Else
                                                  befehl.ExecuteNonQuery()
                                              End If
                                              zeile.AcceptChanges()
                                              anzahl += 1
                                          End Using
                                      Next
                                      transaktion.Commit()
                                  End Using
                                  Return anzahl
                              End Function)
        End Function

        Private Function Ausfuehren(Of T)(ByVal arbeit As Func(Of SqliteConnection, T)) As T
            Return SqlCeCommand.Ausfuehren(Verbindung, arbeit)
        End Function
    End Class

    ''' <summary>Hängt sich an den Adapter; ohne ihn schreibt Update nichts.</summary>
    Public Class SqlCeCommandBuilder
        Inherits DbCommandBuilder

        Protected Overrides Sub SetRowUpdatingHandler(adapter As DbDataAdapter)
            CType(adapter, SqlCeDataAdapter).Befehlsgeber = Me
        End Sub

        Protected Overrides Sub ApplyParameterInfo(parameter As DbParameter, row As DataRow, statementType As StatementType, whereClause As Boolean)
        End Sub

        Protected Overrides Function GetParameterName(parameterOrdinal As Integer) As String
            Return "@p" & parameterOrdinal
        End Function

        Protected Overrides Function GetParameterName(parameterName As String) As String
            Return "@" & parameterName
        End Function

        Protected Overrides Function GetParameterPlaceholder(parameterOrdinal As Integer) As String
            Return "@p" & parameterOrdinal
        End Function
    End Class

End Namespace
