''' <summary>
''' Builds an encrypted SQL Server Compact database at akDateiPfad, secured with Password, and then
''' creates its seven tables. Create runs both steps, and setSQL runs each table statement on its
''' own connection.
''' </summary>
Public Class cDatenbankGenerieren
    ''' <summary>
    ''' The order matters because CreateTB opens the file that CreateDB writes, so the tables cannot
    ''' exist before the database does.
    ''' </summary>
    Sub Create()
        CreateDB()
        CreateTB()
    End Sub
    Private Sub CreateDB()
        ' setSQL builds the same connection string, so both must stay identical for the tables to
        ' go into this encrypted file.
        Dim Verbindungstext As String = "Data Source= " & akDateiPfad & "; Password= " & Password & "; Encrypt = TRUE;"
        Dim en As New System.Data.SqlServerCe.SqlCeEngine(Verbindungstext)
        en.CreateDatabase()
    End Sub
    Private Sub CreateTB()
        setSQL("Create Table Daten (ID int primary key identity, IDsec int, Jahr int, Monat int, Tag int, erstellDatum datetime, Datum datetime, Beleg nchar (10), Konto nchar (10), Anmerkung nchar (200), Kategorie nchar (25), Eingang money, Steuer float, Ausgang money, SteuernBetrag money)")
        ' identity(0,1) starts these IDs at 0, while Daten's plain identity starts at 1.
        setSQL("Create Table Var (ID int primary key identity(0,1), Var nchar (250))")
        setSQL("Create Table Kategorie (ID int primary key identity(0,1), Kategorie nchar (25))")
        setSQL("Create Table Konfig (ID int primary key  identity(0,1), Konfig nchar (250))")
        setSQL("Create Table Konto (ID int primary key identity(0,1), Konto nchar (10))")
        setSQL("Create Table Steuersatz (ID int primary key identity(0,1), Steuersatz float )")
        setSQL("Create Table Filter (ID int primary key identity(0,1), Filter nchar (800), FilterName nchar (50))")
    End Sub
    ''' <summary>
    ''' A new connection is opened and closed for each statement.
    ''' </summary>
    Private Sub setSQL(ByVal SQL As String)
        Dim Verbindung As New System.Data.SqlServerCe.SqlCeConnection
        Dim Befehl As New System.Data.SqlServerCe.SqlCeCommand

        Verbindung.ConnectionString = "Data Source= " & akDateiPfad & "; Password= " & Password & "; Encrypt = TRUE;"
        Befehl.Connection = Verbindung

        Befehl.CommandText = SQL
        Verbindung.Open()
        Befehl.ExecuteNonQuery()
        Verbindung.Close()
    End Sub
End Class
