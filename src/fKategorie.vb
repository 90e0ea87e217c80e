' Edits the category table of an encrypted SQL Server CE database: the rows are loaded into a
' DataSet, shown sorted in the grid, and written back through an adapter whose commands come from
' the command builder. Loading clears the grid, refills the data, marks rows without a name as
' deleted, sets up the columns and applies the language texts. Changes from the dialog come back
' through DatensatzAendern and NeuerDatensatz. Each save path that calls ComBoxFüllen also refills
' the category combo box of fDatensatzBearbeiten.
Imports System.Data.SqlServerCe

Public Class fKategorie
    Dim da As Data.Common.DbDataAdapter
    Dim ds As DataSet
    ''' <summary>
    ''' The builder is bound to the adapter in dbKatLaden, which gives da.Update its insert, update
    ''' and delete commands.
    ''' </summary>
    Dim cmb As Data.Common.DbCommandBuilder = New SqlCeCommandBuilder
    ''' <summary>
    ''' Grid row of the last clicked row, reset to -1 before a new entry; DatensatzAendern uses it
    ''' directly as a row index.
    ''' </summary>
    Private selIndex As Integer = -1
    Private akID As Integer
    Private ToolTipKat As New ToolTip

    Private Sub fKategorie_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        KategorieLöschen()
        ' This must run before the next two calls, since both rely on ds and the grid columns it
        ' creates.
        dbKatLaden()
        LeereDatensätzeLoeschen()
        FormEinrichten()
        SpracheLaden()

    End Sub

    Sub dbKatLaden()

        DGV.Columns.Clear()
        ' Unter Mono erzeugt das Raster die gelöschten Spalten erst bei einer neuen Datenquelle wieder.
        DGV.DataSource = Nothing
        Dim dbcon As Data.Common.DbConnection = New SqlCeConnection
        dbcon.ConnectionString = "Data Source= " & akDateiPfad & "; Password= " & Password & "; Encrypt = TRUE;"
        Dim cmd As Data.Common.DbCommand = New SqlCeCommand
        cmd.CommandText = "Select * from Kategorie"
        cmd.Connection = dbcon
        Dim dt As New DataTable
        ds = New DataSet
        da = New SqlCeDataAdapter
        da.SelectCommand = cmd
        ' The schema is loaded first so the ID column's auto-increment settings can be changed
        ' before any rows arrive.
        da.FillSchema(ds, SchemaType.Source)
        dbcon.Close()
        ' A negative seed and step give new rows temporary IDs -1, -2, … that stay apart from the
        ' positive IDs loaded from the database.
        ds.Tables(0).Columns("ID").AutoIncrementSeed = -1
        ds.Tables(0).Columns("ID").AutoIncrementStep = -1
        ds.Tables(0).Columns("ID").AutoIncrement = True

        da.Fill(ds)
        cmb.DataAdapter = da
        BindingSource1.DataSource = ds.Tables(0)
        ' The grid shows the rows in sorted order, so grid row positions can differ from row
        ' positions in ds.Tables(0).
        BindingSource1.Sort = "Kategorie ASC"
        DGV.DataSource = BindingSource1
        ComBoxFüllen()

    End Sub

    Private Sub FormEinrichten()

        Dim colK As DataGridViewTextBoxColumn = TryCast(DGV.Columns("Kategorie"), DataGridViewTextBoxColumn)
        colK.MaxInputLength = 25

        DGV.RowHeadersVisible = False
        DGV.Columns("Kategorie").Width = 130
        DGV.Columns("Kategorie").SortMode = DataGridViewColumnSortMode.NotSortable
        DGV.Columns("Kategorie").Resizable = DataGridViewTriState.True
        DGV.Columns("Kategorie").ReadOnly = True ' wie DGV.ReadOnly; unter Mono machte False die Zellen per Klick editierbar
        DGV.Columns("ID").Visible = False

    End Sub

    Private Sub KatSpeichern()

        Dim aend As Integer = 0
        Me.Validate()

        BindingSource1.EndEdit()
        ' A single Update sends all pending inserts, changes and deletions; the number of affected
        ' rows goes into aend.
        aend = da.Update(ds)

    End Sub

    Private Sub ComBoxFüllen()

        '####### Combox füllen
        fDatensatzBearbeiten.CB_Kategorie.Items.Clear()
        Dim strEinfügen As String = ""
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            ' Items are added trimmed and in table order, not in the grid's sorted order.
            fDatensatzBearbeiten.CB_Kategorie.Items.Add(Trim(ds.Tables(0).Rows(i).Item("Kategorie").ToString))
        Next
        '#### Ende combox füllen

    End Sub

    Public Sub AufNeuPrüfen(ByVal strNeu As String)

        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            ' The match is on trimmed text, so " Auto " counts as a duplicate of "Auto" and
            ' nothing is added; AndAlso skips rows marked as deleted before their values are read.
            If ds.Tables(0).Rows(i).RowState <> DataRowState.Deleted AndAlso (Trim(ds.Tables(0).Rows(i).Item("Kategorie").ToString) = Trim(strNeu)) Then
                Exit Sub
            End If
        Next

        ds.Tables(0).Rows.Add()
        ' Column 1 is Kategorie, because column 0 holds the ID.
        ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item(1) = Trim(strNeu)
        KatSpeichern()
        ComBoxFüllen()

    End Sub

    Private Sub BT_Abbruch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Abbruch.Click
        Me.Close()
    End Sub

    Private Sub BT_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_OK.Click

        KatSpeichern()
        ComBoxFüllen()

        KategorieLöschen()
        Me.Close()

    End Sub

    Sub KategorieLöschen()
        DGV.Columns.Clear()
    End Sub

    Private Sub LeereDatensätzeLoeschen()

        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            If IsDBNull(ds.Tables(0).Rows(i).Item("Kategorie")) Then
                ' Delete only marks rows that were loaded unchanged, so the loop bound stays
                ' valid; the deletion reaches the database on the next save.
                ds.Tables(0).Rows(i).Delete()
            End If
        Next

    End Sub

#Region "DataGridView"

    Private Sub DGV_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV.CellClick
        If e.ColumnIndex = -1 OrElse e.RowIndex = -1 Then
            Exit Sub
        Else
            selIndex = e.RowIndex
            ' Cells(0) is the hidden ID column.
            akID = CInt(DGV.Rows(e.RowIndex).Cells(0).Value)
        End If
    End Sub

    Private Sub DGV_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV.CellDoubleClick
        ' A double click on a row with an empty name does nothing.
        If e.ColumnIndex = -1 OrElse e.RowIndex = -1 OrElse DGV.Rows(e.RowIndex).Cells(1).Value.ToString.Length < 1 Then
            Exit Sub
        Else
            selIndex = e.RowIndex
            akID = CInt(DGV.Rows(e.RowIndex).Cells(0).Value)
            ' Opens the dialog with the current name and False; TS_OK opens it with an empty name
            ' and True.
            DialogKategorie.OeffneDialog(DGV.Rows(selIndex).Cells(1).Value.ToString, False)
        End If
    End Sub

#End Region

#Region "Toolstrip"

    Private Sub TS_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TS_OK.Click
        selIndex = -1
        akID = -1
        DialogKategorie.OeffneDialog("", True)
    End Sub

    Public Sub DatensatzAendern(ByVal strText As String)
        ' The change only reaches the database when KatSpeichern runs.
        DGV.Rows(selIndex).Cells(1).Value = strText
    End Sub

    Public Sub NeuerDatensatz(ByVal strText As String)
        ' The new row gets a negative temporary ID and is saved only by a later KatSpeichern.
        ds.Tables(0).Rows.Add()
        ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item(1) = strText

    End Sub

    Private Sub BT_Erstellen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Erstellen.Click

        ' The array holds eleven slots, but the loop reads only the first ten; unlike
        ' AufNeuPrüfen, it adds the names without a duplicate check.
        Dim Kategorien(10) As String
        Kategorien(0) = "Hausalt"
        Kategorien(1) = "Werbung"
        Kategorien(2) = "Sport"
        Kategorien(3) = "Essen"
        Kategorien(4) = "Auto"
        Kategorien(5) = "Velo"
        Kategorien(6) = "Computer"
        Kategorien(7) = "Mitarbeiter"
        Kategorien(8) = "Ferien"
        Kategorien(9) = "Arbeitskleidung"

        For i As Integer = 0 To 9
            NeuerDatensatz(Kategorien(i))
        Next

    End Sub

#End Region

#Region "Sprache"

    Private Sub SpracheLaden()

        ' SPR returns the interface text for the given index.
        Me.Text = SPR(167)
        BT_OK.Text = SPR(168)
        BT_Abbruch.Text = SPR(169)
        TS_OK.ToolTipText = SPR(170)
        TS_Löschen.ToolTipText = SPR(171)

        ToolTipKat.SetToolTip(BT_OK, SPR(173))
        ToolTipKat.SetToolTip(BT_Abbruch, SPR(174))

        DGV.Columns(1).HeaderText = SPR(185)

    End Sub

#End Region

    Private Sub TS_Löschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TS_Löschen.Click
        Dim Zeile As Integer
        If DGV.CurrentRow Is Nothing Then Exit Sub ' leeres Raster
        Zeile = DGV.CurrentRow.Index
        ' Because the grid is bound to BindingSource1, the grid row index is also the binding
        ' source position, and the deletion is saved at once.
        BindingSource1.RemoveAt(Zeile) ' wie DGV.Rows.Remove, das unter Mono die Tabelle nicht erreicht
        KatSpeichern()
    End Sub
End Class
