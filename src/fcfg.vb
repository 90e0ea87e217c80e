' Manages the program's settings in two places: an encrypted text file under the user's documents
' folder, and a table named var inside the open SQL Server CE cashbook database. cfgLaden reads
' and decrypts the file, and VariablenFuellen splits it into shared mVar values such as the active
' database path; cfgSpeichern rebuilds the same field layout and writes it back. dbcfgLaden loads
' the var table into a DataSet bound to this form's grid, and VariablenUebergeben hands its rows
' to the main form. VarSpeichern writes values into fixed row positions and saves them through the
' adapter.
Imports System.Data.SqlServerCe
Imports System.Data.Common
Imports System.IO

Public Class fcfg

    ''' <summary>
    ''' The adapter and DataSet are kept between dbcfgLaden, which fills them, and VarSpeichern,
    ''' which updates through them; VarSpeichern does nothing while ds is still Nothing.
    ''' </summary>
    Private da As DbDataAdapter
    Private ds As DataSet
    ''' <summary>
    ''' Once dbcfgLaden attaches the adapter, the builder generates the insert and update commands
    ''' that da.Update needs in VarSpeichern.
    ''' </summary>
    Private cmb As DbCommandBuilder = New SqlCeCommandBuilder()

    ''' <summary>
    ''' Holds the file's single encrypted line; cfgDatei holds the decrypted text, with fields
    ''' separated by Chr(254) and records by Chr(255).
    ''' </summary>
    Private cfgDateiVerschlüsselt As String
    Private cfgDatei As String

    ''' <summary>
    ''' Message texts are looked up once, when the form is constructed.
    ''' </summary>
    Private MSGcfgDateinichvorhanden As String = mSprache.SPR(285)
    Private MSGDieDatei_A1 As String = mSprache.SPR(286)
    Private MSGwurdenichtgefunden_A2 As String = mSprache.SPR(287)
    Private MSGDateinichtvorhanden As String = mSprache.SPR(288)
    Private MSGFehler As String = mSprache.SPR(69)

    ''' <summary>
    ''' Loading the form reloads the var table from the current database, which rebinds the grid and
    ''' pushes the values to the main form again.
    ''' </summary>
    Private Sub fcfg_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        dbcfgLaden()

    End Sub

    Private Function cfgVorhanden() As Boolean

        Dim VorhandenB As Boolean = False

        If IO.File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\Cashbook\cfg\Cashbook.cfg") Then
            VorhandenB = True
        End If

        Return VorhandenB

    End Function

    ''' <summary>
    ''' The caller must run this before the database methods, because VariablenFuellen sets
    ''' mVar.akDateiPfad, which they check.
    ''' </summary>
    Public Sub cfgLaden()

        Dim strStream As StreamReader
        Dim akCashbook_cfg As String

        akCashbook_cfg = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\Cashbook\cfg\Cashbook.cfg"


        ' A missing settings file shows an error and then ends the whole process with End, so
        ' nothing after this line runs in that case.
        If cfgVorhanden() = False Then
            MsgBox(mSprache.SPR(308), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, mSprache.SPR(311))
            'beendet das Programm
            End
        End If

        strStream = File.OpenText(akCashbook_cfg)
        ' Only the first line is read, so the whole encrypted settings text must be written as one
        ' line, as cfgSpeichern does.
        cfgDateiVerschlüsselt = strStream.ReadLine
        strStream.Close()

        cfgDatei = Crypto.Decrypt(cfgDateiVerschlüsselt, "YOUR_CFG_KEY")


        VariablenFuellen()

    End Sub

    ''' <summary>
    ''' The field positions read here match the order in which cfgSpeichern writes the first record.
    ''' </summary>
    Private Sub VariablenFuellen()

        Dim Zeilen() As String
        Dim Worte() As String

        Dim akVariable As String = ""

        mVar.apPfad = IO.Path.GetDirectoryName(Application.ExecutablePath) & "\"

        mVar.userPfad = Environment.GetFolderPath(Environment.SpecialFolder.Personal)

        Zeilen = cfgDatei.Split(Chr(255))

        ' Record 0 fields: 0 version, 1 Ausführung, 2 database path, 3 start count, 4 to 7 window
        ' bounds, 8 language, 9 file name, 10 Pro.
        Worte = Zeilen(0).Split(Chr(254))

        ' Each load adds one to the stored count; for example, a stored 4 becomes 5, and
        ' cfgSpeichern later writes 5 back.
        mVar.prStart = CInt(Worte(3)) + 1
        mVar.Version = Worte(0)
        mVar.Ausführung = Worte(1)
        mVar.Sprache = Worte(8)
        mVar.Dateiname = Worte(9)
        ' The path is rebuilt from the file name under the documents Cashbook folder, so the full
        ' path stored in field 2 is not read.
        mVar.akDateiPfad = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\Cashbook\" & mVar.Dateiname
        ' Pro is only taken from the file while it is still False, so a True value already set
        ' elsewhere is kept.
        If mVar.Pro = False Then mVar.Pro = Worte(10)

        Worte = Zeilen(1).Split(Chr(254))

    End Sub

    Public Sub LetzteKassenbuchDateiLaden()

        Dim akDGV_FileExists As Boolean
        Dim akNeueDateiPFAD As String

        ' Without Pro, the path is always reset to Cashbook.sdf in the documents Cashbook folder,
        ' whatever file name the settings held.
        If mVar.Pro = False Then
            akNeueDateiPFAD = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\Cashbook\Cashbook.sdf"
            mVar.akDateiPfad = akNeueDateiPFAD
            mVar.Projektname = "Cashbook.sdf"
            mVar.Dateiname = "Cashbook.sdf"
        End If


        akDGV_FileExists = False

        ' If the database file is missing, the grid is cleared instead, and the var table is not
        ' loaded.
        If IO.File.Exists(mVar.akDateiPfad) Then
            Form1.DGV.DatenbankLaden()
            ' Nach "Abbrechen" der Passwortabfrage bleibt das offene Kassenbuch.
            If mVar.Password = "-1" Then Exit Sub
            dbcfgLaden()
        Else
            Form1.DGV.DGVLoeschen()
        End If


    End Sub

    ''' <summary>
    ''' Rebuilds the DataSet from the var table of the current database file and binds it to this
    ''' form's grid.
    ''' </summary>
    Public Sub dbcfgLaden()

        Dim connection As DbConnection
        Dim command As DbCommand
        Dim dtb As DataTable


        If IO.File.Exists(mVar.akDateiPfad) = False Then
            Exit Sub
        End If

        ' A password of "-1" marks a cancelled password prompt; it is emptied so the connection
        ' string is built with an empty password.
        If mVar.Password = "-1" Then
            mVar.Password = ""
        End If

        DGV.Columns.Clear()

        connection = New SqlCeConnection()
        connection.ConnectionString = "Data Source= " & mVar.akDateiPfad & "; Password= " & mVar.Password & "; Encrypt = TRUE;"

        command = New SqlCeCommand()
        command.CommandText = "Select * from var"
        command.Connection = connection

        dtb = New DataTable
        ds = New DataSet()
        da = New SqlCeDataAdapter()
        da.SelectCommand = command
        ' The schema is loaded first so the ID column exists and can be set to auto-increment
        ' before any rows are filled.
        da.FillSchema(ds, SchemaType.Source)
        connection.Close()
        ' With seed -1 and step -1, rows added later in VarSpeichern get the IDs -1, -2, -3 and so
        ' on.
        ds.Tables(0).Columns("ID").AutoIncrementSeed = -1
        ds.Tables(0).Columns("ID").AutoIncrementStep = -1
        ds.Tables(0).Columns("ID").AutoIncrement = True
        da.Fill(ds)
        cmb.DataAdapter = da
        BindingSource1.DataSource = ds.Tables(0)

        DGV.DataSource = BindingSource1


        ' The loaded rows are passed on at once, so every reload also restores the main form's
        ' settings.
        VariablenUebergeben()

    End Sub

    ''' <summary>
    ''' Builds the plain settings text in the same field order that VariablenFuellen reads, then
    ''' encrypts it and overwrites the file.
    ''' </summary>
    Public Sub cfgSpeichern()

        cfgDatei = mVar.Version & Chr(254)
        cfgDatei = cfgDatei & mVar.Ausführung & Chr(254)
        cfgDatei = cfgDatei & mVar.akDateiPfad & Chr(254)
        cfgDatei = cfgDatei & mVar.prStart & Chr(254)
        cfgDatei = cfgDatei & Form1.Left & Chr(254)                     'akLeft
        cfgDatei = cfgDatei & Form1.Top & Chr(254)                      'akTop
        cfgDatei = cfgDatei & Form1.Width & Chr(254)                    'akWidth
        cfgDatei = cfgDatei & Form1.Height & Chr(254)      'akHeight
        cfgDatei = cfgDatei & mVar.Sprache & Chr(254)
        cfgDatei = cfgDatei & mVar.Dateiname & Chr(254)
        cfgDatei = cfgDatei & mVar.Pro & Chr(254)

        ' Fields 11 and 12 are filled with fixed text and close record 0 with Chr(255).
        cfgDatei = cfgDatei & "Zeile10" & Chr(254)
        cfgDatei = cfgDatei & "Zeile11" & Chr(255)


        ' The second record is written with fixed values only; VariablenFuellen splits it but
        ' takes nothing from it.
        cfgDatei = cfgDatei & "0" & Chr(254)
        cfgDatei = cfgDatei & "0" & Chr(254)
        cfgDatei = cfgDatei & "0   " & Chr(254)

        cfgDatei = cfgDatei & "65" & Chr(254)
        cfgDatei = cfgDatei & "60" & Chr(254)
        cfgDatei = cfgDatei & "40" & Chr(254)
        cfgDatei = cfgDatei & "60" & Chr(254)
        cfgDatei = cfgDatei & "55" & Chr(254)
        cfgDatei = cfgDatei & "50" & Chr(254)
        cfgDatei = cfgDatei & "55" & Chr(254)
        cfgDatei = cfgDatei & "55" & Chr(254)
        cfgDatei = cfgDatei & "55" & Chr(254)
        cfgDatei = cfgDatei & "55" & Chr(254)


        cfgDatei = cfgDatei & False & Chr(254)
        cfgDatei = cfgDatei & False & Chr(254)
        cfgDatei = cfgDatei & False & Chr(254)
        cfgDatei = cfgDatei & False & Chr(254)
        cfgDatei = cfgDatei & False & Chr(254)
        cfgDatei = cfgDatei & False & Chr(254)
        cfgDatei = cfgDatei & False & Chr(254)
        cfgDatei = cfgDatei & False & Chr(254)
        cfgDatei = cfgDatei & False & Chr(255)


        ' The key must match the one used by Crypto.Decrypt in cfgLaden, or the next load cannot
        ' read the file.
        cfgDateiVerschlüsselt = Crypto.Encrypt(cfgDatei, "YOUR_CFG_KEY")

        Dim akFile As StreamWriter
        Dim akPath As String
        akPath = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\Cashbook\cfg\Cashbook.cfg"

        ' CreateText replaces any existing file, so each save rewrites the whole settings text.
        akFile = File.CreateText(akPath)
        akFile.WriteLine(cfgDateiVerschlüsselt)
        akFile.Close()

    End Sub

    ''' <summary>
    ''' Stores window bounds, grid values and mVar details in column 1 of fixed rows 9 to 55 of the
    ''' var table, so a row's position is its key.
    ''' </summary>
    Public Sub VarSpeichern()

        Dim result As Integer
        Dim i As Integer


        If IO.File.Exists(mVar.akDateiPfad) = False Then
            Exit Sub
        End If

        result = 0

        If IsNothing(ds) Then
            Exit Sub
        End If

        ' Tables with fewer than 99 rows get 101 empty rows added, which makes every index up to
        ' 55 exist; an empty table ends up with 101 rows.
        If ds.Tables(0).Rows.Count < 99 Then
            For i = 0 To 100
                ds.Tables(0).Rows.Add()
            Next
        End If

        ds.Tables(0).Rows(9)(1) = Form1.Left
        ds.Tables(0).Rows(10)(1) = Form1.Top
        ds.Tables(0).Rows(11)(1) = Form1.Width
        ds.Tables(0).Rows(12)(1) = Form1.Height
        ds.Tables(0).Rows(13)(1) = Form1.DGV.sprID
        ds.Tables(0).Rows(14)(1) = Form1.DGV.sprIDsec
        ds.Tables(0).Rows(15)(1) = Form1.DGV.sprErstellDatum
        ds.Tables(0).Rows(16)(1) = Form1.DGV.sprDatum
        ds.Tables(0).Rows(17)(1) = Form1.DGV.sprBeleg
        ds.Tables(0).Rows(18)(1) = Form1.DGV.sprKonto
        ds.Tables(0).Rows(19)(1) = Form1.DGV.sprKategorie
        ds.Tables(0).Rows(20)(1) = Form1.DGV.sprEingang
        ds.Tables(0).Rows(21)(1) = Form1.DGV.sprSteuer
        ds.Tables(0).Rows(22)(1) = Form1.DGV.sprAusgang
        ds.Tables(0).Rows(23)(1) = Form1.DGV.sprSteuerBetrag
        ds.Tables(0).Rows(24)(1) = Form1.DGV.sprKasseSteuer
        ds.Tables(0).Rows(25)(1) = Form1.DGV.sprKasse
        ds.Tables(0).Rows(26)(1) = Form1.DGV.eaID
        ds.Tables(0).Rows(27)(1) = Form1.DGV.eaIDsec
        ds.Tables(0).Rows(28)(1) = Form1.DGV.eaErstellDatum
        ds.Tables(0).Rows(29)(1) = Form1.DGV.eaBeleg
        ds.Tables(0).Rows(30)(1) = Form1.DGV.eaKonto
        ds.Tables(0).Rows(31)(1) = Form1.DGV.eaKategorie
        ds.Tables(0).Rows(32)(1) = Form1.DGV.eaSteuer
        ds.Tables(0).Rows(33)(1) = Form1.DGV.eaSteuerBetrag
        ds.Tables(0).Rows(34)(1) = Form1.DGV.eaKasseBetrag
        ds.Tables(0).Rows(35)(1) = "0"
        ds.Tables(0).Rows(36)(1) = "0"
        ds.Tables(0).Rows(37)(1) = "0"
        ds.Tables(0).Rows(38)(1) = "0"
        ds.Tables(0).Rows(39)(1) = mVar.Sprache
        ds.Tables(0).Rows(40)(1) = mVar.Password
        ds.Tables(0).Rows(41)(1) = mVar.Firma
        ds.Tables(0).Rows(42)(1) = mVar.Name
        ds.Tables(0).Rows(43)(1) = mVar.Vorname
        ds.Tables(0).Rows(44)(1) = mVar.Strasse
        ds.Tables(0).Rows(45)(1) = mVar.PLZ
        ds.Tables(0).Rows(46)(1) = mVar.Ort
        ds.Tables(0).Rows(47)(1) = mVar.Tel
        ds.Tables(0).Rows(48)(1) = mVar.Projektname
        ds.Tables(0).Rows(49)(1) = Form1.DGV.akZeilenNr
        ds.Tables(0).Rows(50)(1) = Form1.DGV.akID
        ds.Tables(0).Rows(51)(1) = Form1.DGV.akIDsec
        ds.Tables(0).Rows(52)(1) = mVar.Pro
        ds.Tables(0).Rows(53)(1) = mVar.Mail
        ds.Tables(0).Rows(54)(1) = mVar.SteuerNr
        ds.Tables(0).Rows(55)(1) = Form1.DGV.eaSteuerBrutto


        ' Validate and EndEdit commit any pending edit in the grid to the table first, so
        ' da.Update writes that change too.
        Me.Validate()
        BindingSource1.EndEdit()

        result = da.Update(ds)

    End Sub

    ''' <summary>
    ''' Reads the fixed row positions that VarSpeichern writes and applies them to the main form,
    ''' its grid and mVar.
    ''' </summary>
    Public Sub VariablenUebergeben()

        ' In VB an empty string compares equal to Nothing, so an empty password also skips the
        ' restore, as does the cancel marker "-1".
        If mVar.Password = "-1" Or mVar.Password = Nothing Then
            Exit Sub
        End If

        Try

            ' Only tables with at least 30 rows are read; a read of a higher row that does not
            ' exist throws and ends the restore through the Catch, keeping the values already set.
            If ds.Tables(0).Rows.Count < 30 Then
                Exit Sub
            End If


            Form1.Left = ds.Tables(0).Rows(9)(1)
            Form1.Top = ds.Tables(0).Rows(10)(1)
            Form1.Width = ds.Tables(0).Rows(11)(1)
            Form1.Height = ds.Tables(0).Rows(12)(1)


            Form1.DGV.eaBeleg = Trim(ds.Tables(0).Rows(29)(1).ToString)
            Form1.DGV.eaKonto = Trim(ds.Tables(0).Rows(30)(1).ToString)
            Form1.DGV.eaKategorie = Trim(ds.Tables(0).Rows(31)(1).ToString)
            Form1.DGV.eaSteuer = Trim(ds.Tables(0).Rows(32)(1).ToString)
            Form1.DGV.eaSteuerBrutto = Trim(ds.Tables(0).Rows(55)(1).ToString)

            Form1.DGV.SpaltenbreitenBerechnen()


            ' DBNull values in the text rows become empty strings instead of being assigned
            ' directly.
            If IsDBNull(ds.Tables(0).Rows(41)(1)) Then
                mVar.Firma = ""
            Else
                mVar.Firma = ds.Tables(0).Rows(41)(1)
            End If

            If IsDBNull(ds.Tables(0).Rows(42)(1)) Then
                mVar.Name = ""
            Else
                mVar.Name = ds.Tables(0).Rows(42)(1)
            End If

            If IsDBNull(ds.Tables(0).Rows(43)(1)) Then
                mVar.Vorname = ""
            Else
                mVar.Vorname = ds.Tables(0).Rows(43)(1)
            End If

            If IsDBNull(ds.Tables(0).Rows(44)(1)) Then
                mVar.Strasse = ""
            Else
                mVar.Strasse = ds.Tables(0).Rows(44)(1)
            End If

            If IsDBNull(ds.Tables(0).Rows(45)(1)) Then
                mVar.PLZ = ""
            Else
                mVar.PLZ = ds.Tables(0).Rows(45)(1)
            End If

            If IsDBNull(ds.Tables(0).Rows(46)(1)) Then
                mVar.Ort = ""
            Else
                mVar.Ort = ds.Tables(0).Rows(46)(1)
            End If

            If IsDBNull(ds.Tables(0).Rows(47)(1)) Then
                mVar.Tel = ""
            Else
                mVar.Tel = ds.Tables(0).Rows(47)(1)
            End If

            If IsDBNull(ds.Tables(0).Rows(48)(1)) Then
                mVar.Projektname = ""
            Else
                mVar.Projektname = ds.Tables(0).Rows(48)(1)
            End If

            ' Missing position values fall back to 0.
            If IsDBNull(ds.Tables(0).Rows(49)(1)) = False Then
                Form1.DGV.akZeilenNr = ds.Tables(0).Rows(49)(1)
            Else
                Form1.DGV.akZeilenNr = 0
            End If

            If IsDBNull(ds.Tables(0).Rows(50)(1)) = False Then
                Form1.DGV.akID = ds.Tables(0).Rows(50)(1)
            Else
                Form1.DGV.akID = 0
            End If

            If IsDBNull(ds.Tables(0).Rows(51)(1)) = False Then
                Form1.DGV.akIDsec = ds.Tables(0).Rows(51)(1)
            Else
                Form1.DGV.akIDsec = 0
            End If

            If IsDBNull(ds.Tables(0).Rows(53)(1)) Then
                mVar.Mail = ""
            Else
                mVar.Mail = ds.Tables(0).Rows(53)(1)
            End If

            If IsDBNull(ds.Tables(0).Rows(54)(1)) Then
                mVar.SteuerNr = ""
            Else
                mVar.SteuerNr = ds.Tables(0).Rows(54)(1)
            End If


            ' Restores the main grid's current row from the saved akZeilenNr.
            Form1.BindingSource1.Position = Form1.DGV.akZeilenNr

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The save button only updates the var table in the database; the settings file is written
    ''' separately by cfgSpeichern.
    ''' </summary>
    Private Sub BT_Speichern_Click(sender As System.Object, e As System.EventArgs) Handles BT_Speichern.Click

        VarSpeichern()

    End Sub


End Class
