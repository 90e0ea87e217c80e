' Edits the list of tax rates stored in the Steuersatz table of an encrypted SQL Server Compact
' file. The table is loaded into a DataSet and shown in DGV through BindingSource1. SteuSpeichern
' writes the changes back through the adapter and command builder, and ComBoxFüllen copies each
' rate with "%" into fDatensatzBearbeiten.CB_Steuer. Loading runs in a fixed order: clear the
' columns, load, drop empty rows, set up the columns, then apply the texts. selIndex and akID come
' from grid clicks and mark the row that DatensatzAendern changes.
Imports System.Data.Common
Imports System.Data.SqlServerCe
Imports System.Data

Public Class fSteuersatz
    Dim da As DbDataAdapter
    Dim ds As DataSet
    ''' <summary>
    ''' Once linked to da in dbSteuersatzLaden, it builds the insert, update and delete commands
    ''' that da.Update uses.
    ''' </summary>
    Dim cmb As DbCommandBuilder = New SqlCeCommandBuilder
    ''' <summary>
    ''' -1 means no row has been chosen; TS_OK_Click resets it to this value.
    ''' </summary>
    Dim selIndex As Integer = -1
    Dim akID As Integer
    Private ToolTip1 As New System.Windows.Forms.ToolTip()

    Private Sub fSteuersatz_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call SteuerLöschen()

        Call dbSteuersatzLaden()

        Call LeereDatensätzeLoeschen()
        Call FormEinrichten()
        Call SpracheLaden()
    End Sub

    Public Sub dbSteuersatzLaden()
        DGV.Columns.Clear()
        ' Unter Mono erzeugt das Raster die gelöschten Spalten erst bei einer neuen Datenquelle wieder.
        DGV.DataSource = Nothing

        Dim con As DbConnection = New SqlCeConnection
        con.ConnectionString = "Data Source= " & mVar.akDateiPfad & "; Password= " & mVar.Password & "; Encrypt = TRUE;"

        Dim cmd As DbCommand = New SqlCeCommand
        cmd.CommandText = "Select * from Steuersatz"

        cmd.Connection = con
        Dim tb As New DataTable

        ds = New DataSet
        da = New SqlCeDataAdapter

        da.SelectCommand = cmd
        da.FillSchema(ds, SchemaType.Source)
        con.Close()

        ' Rows added locally get IDs -1, -2 and so on, counting down, until they are saved.
        ds.Tables(0).Columns("ID").AutoIncrementSeed = -1
        ds.Tables(0).Columns("ID").AutoIncrementStep = -1
        ds.Tables(0).Columns("ID").AutoIncrement = True

        da.Fill(ds)
        cmb.DataAdapter = da

        BindingSource1.DataSource = ds.Tables(0)

        BindingSource1.Sort = "Steuersatz ASC"
        DGV.DataSource = BindingSource1

        ' This reads the grid rows, so it must run after DGV has been bound.
        Call ComBoxFüllen()

    End Sub

    Private Sub FormEinrichten()

        Dim col As DataGridViewTextBoxColumn = TryCast(DGV.Columns("Steuersatz"),
                                                          DataGridViewTextBoxColumn)
        col.MaxInputLength = 25
        DGV.RowHeadersVisible = False
        DGV.Columns("Steuersatz").Width = 130
        DGV.Columns("Steuersatz").SortMode = DataGridViewColumnSortMode.NotSortable
        DGV.Columns("Steuersatz").Resizable = DataGridViewTriState.True
        DGV.Columns("Steuersatz").ReadOnly = True ' wie DGV.ReadOnly; unter Mono machte False die Zellen per Klick editierbar

        ' The click handlers read the ID through Cells(0), and other code reaches the rate as
        ' column 1, so the column order matters.
        DGV.Columns("ID").Visible = False

    End Sub

    Private Sub SteuSpeichern()

        ' Validate and EndEdit push pending edits into the DataRow. Without them, da.Update would
        ' miss the last edit. Update returns the number of rows it affected.
        Me.Validate()

        Dim aend As Integer = 0

        BindingSource1.EndEdit()

        aend = da.Update(ds)

    End Sub

    Private Sub ComBoxFüllen()

        ' Clearing first keeps repeated calls from adding duplicates.
        fDatensatzBearbeiten.CB_Steuer.Items.Clear()

        ' Jede Zeile ist ein Satz (das Raster hat keine Zeile für neue Einträge); jeder bekommt "%".
        For i = 0 To DGV.RowCount - 1
            If IsNothing(DGV.Rows(i).Cells("Steuersatz").Value) = False Then
                If DGV.Rows(i).Cells("Steuersatz").Value.ToString <> "" Then
                    fDatensatzBearbeiten.CB_Steuer.Items.Add(DGV.Rows(i).Cells("Steuersatz").Value.ToString & "%")
                End If
            End If
        Next

    End Sub

    Private Sub BT_Abbruch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Abbruch.Click
        Me.Close()
    End Sub

    Private Sub BT_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_OK.Click

        Call SteuSpeichern()
        Call ComBoxFüllen()
        Call SteuerLöschen()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Strips "%", adjusts the decimal separator and shows the result with "%" in CB_Steuer. A new
    ''' row is added and saved only when no existing rate matches after trimming. For example, if
    ''' "7,5" already exists, the method returns without adding anything.
    ''' </summary>
    Sub AufNeuPrüfen(ByVal strNeu As String)
        Dim i As Integer = 0
        Dim strAlt As String = fDatensatzBearbeiten.CB_Steuer.Text

        strNeu = strNeu.Replace("%", "")

        Dim Dwert As String = "1,1"
        Dim DTest As Double = 0

        ' The separator follows whether the current culture reads "1,1" as a decimal. On success points
        ' become commas, otherwise commas become points, e.g. "7.5%" gives "7,5".
        If Double.TryParse(Dwert, Globalization.NumberStyles.AllowDecimalPoint, Globalization.CultureInfo.CurrentCulture, DTest) = False Then
            strNeu = strNeu.Replace(",", ".")
        Else
            strNeu = strNeu.Replace(".", ",")
        End If

        fDatensatzBearbeiten.CB_Steuer.Text = strNeu & "%"

        For i = 0 To ds.Tables(0).Rows.Count - 1
            ' Deleted rows are skipped because reading a field of a deleted DataRow throws.
            If ds.Tables(0).Rows(i).RowState <> DataRowState.Deleted AndAlso Trim(ds.Tables(0).Rows(i)("Steuersatz").ToString) = Trim(strNeu) Then
                Exit Sub
            End If
        Next


        ds.Tables(0).Rows.Add()
        ' The new row has a negative auto-increment ID, and column 1 is the rate.
        ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1)(1) = Trim(strNeu)

        Call SteuSpeichern()
        Call ComBoxFüllen()

    End Sub

    Public Sub SteuerLöschen()
        DGV.Columns.Clear()
    End Sub

    Private Sub LeereDatensätzeLoeschen()
        Dim i As Integer = 0

        ' Right after loading, all rows are unchanged, so Delete only marks them and the indexes
        ' stay valid. The deletions reach the database at the next SteuSpeichern.
        For i = 0 To ds.Tables(0).Rows.Count - 1

            If IsDBNull(ds.Tables(0).Rows(i)("Steuersatz")) Then
                ds.Tables(0).Rows(i).Delete()
            End If
        Next

    End Sub

    Private Sub DGV_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV.CellClick

        If e.ColumnIndex = -1 OrElse e.RowIndex = -1 Then
            Exit Sub
        Else
            selIndex = e.RowIndex
            akID = DGV.Rows(e.RowIndex).Cells(0).Value

        End If
    End Sub

    Private Sub DGV_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV.CellDoubleClick

        ' A double-click needs an earlier click (selIndex) and a non-empty rate. It then opens
        ' DialogSteuer with False, whereas TS_OK_Click passes an empty text and True.
        If e.ColumnIndex = -1 OrElse e.RowIndex = -1 OrElse selIndex = -1 OrElse DGV.Rows(e.RowIndex).Cells(1).Value Is Nothing OrElse DGV.Rows(e.RowIndex).Cells(1).Value.ToString.Length < 1 Then
            Exit Sub
        Else
            selIndex = e.RowIndex
            akID = DGV.Rows(e.RowIndex).Cells(0).Value

            DialogSteuer.OeffneDialog(DGV.Rows(selIndex).Cells(1).Value.ToString, False)

        End If

    End Sub

    Private Sub TS_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TS_OK.Click

        selIndex = -1
        akID = -1
        DialogSteuer.OeffneDialog("", True)

    End Sub

    Public Sub DatensatzAendern(ByVal strText As String)
        ' This changes only the grid cell of the row from the last click. The change is stored
        ' when SteuSpeichern runs.
        DGV.Rows(selIndex).Cells(1).Value = strText
    End Sub

    Public Sub NeuerDatensatz(ByVal strText As String)
        ' Unlike AufNeuPrüfen, this adds the row with no duplicate check and does not save.
        ds.Tables(0).Rows.Add()
        ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1)(1) = strText
    End Sub

    Private Sub SpracheLaden()

        Me.Text = mSprache.SPR(175)
        Me.BT_OK.Text = mSprache.SPR(176)
        Me.BT_Abbruch.Text = mSprache.SPR(177)

        Me.TS_OK.ToolTipText = mSprache.SPR(178)
        Me.TS_Löschen.ToolTipText = mSprache.SPR(179)

        ToolTip1.SetToolTip(Me.BT_OK, mSprache.SPR(181))
        ToolTip1.SetToolTip(Me.BT_Abbruch, mSprache.SPR(182))

        ' Columns(1) must exist here, so this runs after dbSteuersatzLaden.
        Me.DGV.Columns(1).HeaderText = mSprache.SPR(184)

    End Sub

    Private Sub TS_Löschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TS_Löschen.Click

        ' Without a current row (empty grid) nothing happens. Removing the bound grid row deletes it
        ' in the table, and it is saved at once.
        If Me.DGV.CurrentRow Is Nothing Then Exit Sub
        ' The grid is bound to BindingSource1, so this grid index is also the position in the
        ' sorted view that RemoveAt expects.
        Dim Zeile As Integer = Me.DGV.CurrentRow.Index

        Me.BindingSource1.RemoveAt(Zeile) ' wie DGV.Rows.Remove, das unter Mono die Tabelle nicht erreicht
        Call SteuSpeichern()
    End Sub
End Class
