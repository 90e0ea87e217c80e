' Manages the main cash-book grid on Form1 and the data behind it. DatenbankLaden or
' DatenbankMitFilterLaden reads table Daten from an encrypted SQL Server Compact file into ds
' through da, attaches cmb so dbSpeichern can write changes back, and binds the table to DGV_1
' through BindingSource1 sorted by Datum. The width (spr…) and visibility (ea…) properties push
' their values straight onto grid columns, and TextboxenAusrichten places the totals textboxes
' under the money columns. Records arrive as character-255-separated strings assigned to
' strNeuerDatensatz or strGeaenderterDatensatz, whose setters write the row and rerun
' mKasseBerechnen.KassenBerechnen. DGVleeren and DGVLoeschen cover the state with no database
' bound.
Imports System.Data.SqlServerCe
Imports System.IO
Public Class cDGV

    ''' <summary>
    ''' Adapter from the most recent load; dbSpeichern calls Update on it, so it must be replaced
    ''' together with ds by each loader.
    ''' </summary>
    Dim da As System.Data.Common.DbDataAdapter
    ''' <summary>
    ''' Holds the loaded Daten rows in Tables(0); every row routine indexes that table, so a
    ''' database must be loaded before they run.
    ''' </summary>
    Public ds As DataSet
    ''' <summary>
    ''' Attached to da after each Fill; it derives the insert, update and delete commands that
    ''' da.Update needs from the "Select * from Daten" text.
    ''' </summary>
    Dim cmb As System.Data.Common.DbCommandBuilder = New SqlCeCommandBuilder()
    Dim MSGEswurdeeineneueKonfigurationsdateierstellt As String = "sssssssssssssss1"
    Dim MSGKeinenWertinderTextbox As String = "sssssssssssssss2"
    Dim MSGWertinderTextboxistkeineZahl As String = "sssssssssssssss3"
    Dim MSGFehler As String = "sssssssssssssss4"

    ''' <summary>
    ''' Column widths in pixels; the matching property setters also resize the grid column, passing
    ''' the value through Breite so it never drops below the column's MinimumWidth.
    ''' </summary>
    Private _sprID As Integer = 30
    Private _sprIDsec As Integer = 30
    Private _sprErstellDatum As Integer = 65
    ''' <summary>
    ''' These auto-properties only store a number; nothing reaches the grid until
    ''' DGVspaltenBreitenEinstellen copies them onto the columns.
    ''' </summary>
    Property sprDatum As Integer = 65
    Property sprBeleg As Integer = 60
    Property sprKonto As Integer = 60
    Property sprAnmerkung As Integer = 70
    Private _sprKategorie As Integer = 70
    Private _sprEingang As Integer = 55
    Private _sprSteuer As Integer = 50
    Private _sprAusgang As Integer = 55
    Private _sprSteuerBetrag As Integer = 55
    Private _sprKasseSteuer As Integer = 55
    Private _sprKasse As Integer = 55
    ''' <summary>
    ''' Running totals; each setter also writes the value with two decimals into its textbox under
    ''' the grid.
    ''' </summary>
    Private _GesamterEingang As Double
    Private _GesamterAusgang As Double
    Private _GesamterKasseSteuern As Double
    Private _GesamterKasse As Double
    Private _BezSteuerbetrag As Double
    ''' <summary>
    ''' Visibility switches for optional columns, all starting True; the loaders assign each of
    ''' eaBeleg, eaKonto, eaKategorie and eaSteuer to itself so its setter runs against the fresh
    ''' columns.
    ''' </summary>
    Private _eaID As Boolean = True
    Private _eaIDsec As Boolean = True
    Private _eaErstellDatum As Boolean = True
    Private _eaBeleg As Boolean = True
    Private _eaKonto As Boolean = True
    Private _eaKategorie As Boolean = True
    Private _eaSteuer As Boolean = True
    Private _eaSteuerBetrag As Boolean = True
    Private _eaKasseBetrag As Boolean = True
    Private _eaSteuerBrutto As Boolean = True
    ''' <summary>
    ''' Current grid row index, column name, ID and IDsec; neuerDatensatzEinfuegen sets them and
    ''' geaenderterDatensatzEinfuegen reads akID to find the row to overwrite.
    ''' </summary>
    Property akZeilenNr As Integer
    Property akSpaltenName As String
    Property akID As Integer
    Property akIDsec As Integer

    'Konfigurationseinstellungen

    Private _ganzeKonfigurationsDatei As String
    ''' <summary>
    ''' Blocks of the configuration text after splitting at character 255, filled by
    ''' KonfigBlockSplitten.
    ''' </summary>
    Dim KonfBlockTeile() As String
    Public akDateiname As String
    Dim DateiNeu As Boolean = False
    Dim akBlock As Integer = 0

    'Datensätze 
    Private _strNeuerDatensatz As String = ""
    Private _strGeaenderterDatensatz As String = ""
    Private _Filter As Boolean = False
    Property strFilter As String = ""
    ''' <summary>
    ''' Points at ds.Tables(0) once a load has bound the grid.
    ''' </summary>
    Dim tbl As System.Data.DataTable

    ''' <summary>
    ''' Setter stores the width and resizes the ID column when the grid is populated; getter returns
    ''' the stored value even while the column is hidden.
    ''' </summary>
    Public Property sprID() As Integer
        Get
            Return _sprID
        End Get
        Set(ByVal value As Integer)
            _sprID = value
            ' More than 5 columns means a bound or rebuilt column set exists; with fewer,
            ' Columns("ID") could be missing, so only the field is updated.
            If Form1.DGV_1.Columns.Count > 5 Then Form1.DGV_1.Columns("ID").Width = Breite("ID", sprID)
        End Set
    End Property

    Public Property sprIDsec() As Integer
        Get
            Return _sprIDsec
        End Get
        Set(ByVal value As Integer)
            _sprIDsec = value
            If Form1.DGV_1.Columns.Count > 5 Then Form1.DGV_1.Columns("IDsec").Width = Breite("IDsec", sprIDsec)
        End Set
    End Property

    Public Property sprErstellDatum() As Integer
        Get
            Return _sprErstellDatum
        End Get
        Set(ByVal value As Integer)
            _sprErstellDatum = value
            If Form1.DGV_1.Columns.Count > 5 Then Form1.DGV_1.Columns("erstellDatum").Width = Breite("erstellDatum", sprErstellDatum)
        End Set
    End Property

    Public Property sprKategorie() As Integer
        Get
            Return _sprKategorie
        End Get
        Set(ByVal value As Integer)
            _sprKategorie = value
            ' Uses the same more-than-5-columns guard; FormComponentenAusrichten and
            ' SpaltenbreitenBerechnen assign this property, so they resize the Kategorie column
            ' through this line.
            If Form1.DGV_1.Columns.Count > 5 Then Form1.DGV_1.Columns("Kategorie").Width = Breite("Kategorie", _sprKategorie)
        End Set
    End Property

    Public Property sprEingang() As Integer
        Get
            Return _sprEingang
        End Get
        Set(ByVal value As Integer)
            _sprEingang = value
            If Form1.DGV_1.Columns.Count > 5 Then Form1.DGV_1.Columns("Eingang").Width = Breite("Eingang", _sprEingang)
        End Set
    End Property

    Public Property sprSteuer() As Integer
        Get
            Return _sprSteuer
        End Get
        Set(ByVal value As Integer)
            _sprSteuer = value
            If Form1.DGV_1.Columns.Count > 5 Then Form1.DGV_1.Columns("Steuer").Width = Breite("Steuer", _sprSteuer)
        End Set
    End Property

    Public Property sprAusgang() As Integer
        Get
            Return _sprAusgang
        End Get
        Set(ByVal value As Integer)
            _sprAusgang = value
            If Form1.DGV_1.Columns.Count > 5 Then Form1.DGV_1.Columns("Ausgang").Width = Breite("Ausgang", _sprAusgang)
        End Set
    End Property

    Public Property sprSteuerBetrag() As Integer
        Get
            Return _sprSteuerBetrag
        End Get
        Set(ByVal value As Integer)
            _sprSteuerBetrag = value
            If Form1.DGV_1.Columns.Count > 5 Then Form1.DGV_1.Columns("SteuernBetrag").Width = Breite("SteuernBetrag", _sprSteuerBetrag)
        End Set
    End Property

    Public Property sprKasseSteuer() As Integer
        Get
            Return _sprKasseSteuer
        End Get
        Set(ByVal value As Integer)
            _sprKasseSteuer = value
            If Form1.DGV_1.Columns.Count > 5 Then Form1.DGV_1.Columns("KasSteuer").Width = Breite("KasSteuer", _sprKasseSteuer)
        End Set
    End Property

    Public Property sprKasse() As Integer
        Get
            Return _sprKasse
        End Get
        Set(ByVal value As Integer)
            _sprKasse = value
            If Form1.DGV_1.Columns.Count > 5 Then Form1.DGV_1.Columns("Kas").Width = Breite("Kas", _sprKasse)
        End Set
    End Property

    ''' <summary>
    ''' "f2" gives fixed two decimals without grouping, e.g. 1234.5 shows as "1234.50";
    ''' AlleKassenBerechnen later rewrites the same box with "N2".
    ''' </summary>
    Public Property GesamterEingang() As Double
        Get
            Return _GesamterEingang
        End Get
        Set(ByVal value As Double)
            _GesamterEingang = value
            Form1.TB_Eingang.Text = _GesamterEingang.ToString("f2")
        End Set
    End Property

    Public Property GesamterAusgang() As Double
        Get
            Return _GesamterAusgang
        End Get
        Set(ByVal value As Double)
            _GesamterAusgang = value
            Form1.TB_Ausgang.Text = _GesamterAusgang.ToString("f2")
        End Set
    End Property

    Public Property GesamterKasseSteuern() As Double
        Get
            Return _GesamterKasseSteuern
        End Get
        Set(ByVal value As Double)
            _GesamterKasseSteuern = value
            Form1.TB_KasseSteuern.Text = _GesamterKasseSteuern.ToString("f2")
        End Set
    End Property

    Public Property GesamterKasse() As Double
        Get
            Return _GesamterKasse
        End Get
        Set(ByVal value As Double)
            _GesamterKasse = value
            Form1.TB_Kasse.Text = _GesamterKasse.ToString("f2")
        End Set
    End Property

    Public Property BezSteuerbetrag() As Double
        Get
            Return _BezSteuerbetrag
        End Get
        Set(ByVal value As Double)
            _BezSteuerbetrag = value
            Form1.TB_Steuern.Text = _BezSteuerbetrag.ToString("f2")
        End Set
    End Property

    ''' <summary>
    ''' Turning the flag off hides the column and sets width 0, which the sprID setter raises to the
    ''' column's MinimumWidth through Breite; turning it on restores 30.
    ''' </summary>
    Public Property eaID() As Boolean
        Get
            Return _eaID
        End Get
        Set(ByVal value As Boolean)
            _eaID = value
            If _eaID = True Then
                Form1.DGV_1.Columns("ID").Visible = True
                sprID = 30
            Else
                Form1.DGV_1.Columns("ID").Visible = False
                sprID = 0
            End If
        End Set
    End Property

    Public Property eaIDsec() As Boolean
        Get
            Return _eaIDsec
        End Get
        Set(ByVal value As Boolean)
            _eaIDsec = value
            If _eaIDsec = True Then
                Form1.DGV_1.Columns("IDsec").Visible = True
                sprIDsec = 30
            Else
                Form1.DGV_1.Columns("IDsec").Visible = False
                sprIDsec = 0
            End If
        End Set
    End Property

    ''' <summary>
    ''' Columns("ErstellDatum") and the lowercase "erstellDatum" used elsewhere reach the same
    ''' column because DataGridView column lookup by name ignores case.
    ''' </summary>
    Public Property eaErstellDatum() As Boolean
        Get
            Return _eaErstellDatum
        End Get
        Set(ByVal value As Boolean)
            _eaErstellDatum = value
            If _eaErstellDatum = True Then
                Form1.DGV_1.Columns("ErstellDatum").Visible = True
                sprErstellDatum = 65
            Else
                Form1.DGV_1.Columns("ErstellDatum").Visible = False
                sprErstellDatum = 0
            End If
        End Set
    End Property

    ''' <summary>
    ''' Showing the column recalculates all money widths; hiding it zeroes sprBeleg, an
    ''' auto-property, so the grid column keeps its width and is just invisible.
    ''' </summary>
    Public Property eaBeleg() As Boolean
        Get
            Return _eaBeleg
        End Get
        Set(ByVal value As Boolean)
            _eaBeleg = value
            If _eaBeleg = True Then
                If Form1.DGV_1.Columns.Count > 5 Then
                    Form1.DGV_1.Columns("Beleg").Visible = True
                    SpaltenbreitenBerechnen()
                End If
            Else
                If Form1.DGV_1.Columns.Count > 5 Then
                    Form1.DGV_1.Columns("Beleg").Visible = False
                    ' Only the stored value changes; DGVspaltenBreitenEinstellen would later apply
                    ' it through Breite, which raises 0 to the column's MinimumWidth.
                    sprBeleg = 0
                End If
            End If
        End Set
    End Property

    Public Property eaKonto() As Boolean
        Get
            Return _eaKonto
        End Get
        Set(ByVal value As Boolean)
            _eaKonto = value
            If _eaKonto = True Then
                If Form1.DGV_1.Columns.Count > 5 Then
                    Form1.DGV_1.Columns("Konto").Visible = True
                    SpaltenbreitenBerechnen()
                End If
            Else
                If Form1.DGV_1.Columns.Count > 5 Then
                    Form1.DGV_1.Columns("Konto").Visible = False
                    sprKonto = 0
                End If
            End If
        End Set
    End Property

    Public Property eaKategorie() As Boolean
        Get
            Return _eaKategorie
        End Get
        Set(ByVal value As Boolean)
            _eaKategorie = value
            If _eaKategorie = True Then
                If Form1.DGV_1.Columns.Count > 5 Then
                    Form1.DGV_1.Columns("Kategorie").Visible = True
                    SpaltenbreitenBerechnen()
                End If
            Else
                If Form1.DGV_1.Columns.Count > 5 Then
                    Form1.DGV_1.Columns("Kategorie").Visible = False
                    sprKategorie = 0
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Controls three grid columns and two totals textboxes together, so tax rate, tax amount and
    ''' the cash-with-tax column appear or vanish as one group.
    ''' </summary>
    Public Property eaSteuer() As Boolean
        Get
            Return _eaSteuer
        End Get
        Set(ByVal value As Boolean)
            _eaSteuer = value
            If _eaSteuer = True Then
                If Form1.DGV_1.Columns.Count > 5 Then
                    Form1.DGV_1.Columns("Steuer").Visible = True
                    Form1.DGV_1.Columns("SteuernBetrag").Visible = True
                    Form1.DGV_1.Columns("KasSteuer").Visible = True
                    SpaltenbreitenBerechnen()
                    Form1.TB_KasseSteuern.Show()
                    Form1.TB_Steuern.Show()
                End If
            Else
                If Form1.DGV_1.Columns.Count > 5 Then
                    Form1.DGV_1.Columns("Steuer").Visible = False
                    Form1.DGV_1.Columns("SteuernBetrag").Visible = False
                    Form1.DGV_1.Columns("KasSteuer").Visible = False
                    ' Each of these width setters resizes its column through Breite, so a hidden
                    ' column is left at its MinimumWidth rather than at 0.
                    sprSteuer = 0
                    sprSteuerBetrag = 0
                    sprKasseSteuer = 0
                    Form1.TB_KasseSteuern.Hide()
                    Form1.TB_Steuern.Hide()
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike eaSteuer this setter has no column-count guard, so it needs the SteuernBetrag column
    ''' to exist when called.
    ''' </summary>
    Public Property eaSteuerBetrag() As Boolean
        Get
            Return _eaSteuerBetrag
        End Get
        Set(ByVal value As Boolean)
            _eaSteuerBetrag = value
            If _eaSteuerBetrag = True Then
                Form1.DGV_1.Columns("SteuernBetrag").Visible = True
                SpaltenbreitenBerechnen()
            Else
                Form1.DGV_1.Columns("SteuernBetrag").Visible = False
                sprSteuerBetrag = 0
            End If
        End Set
    End Property

    ''' <summary>
    ''' Off hides the Kas column and sets its width; on only recalculates the money column widths.
    ''' </summary>
    Public Property eaKasseBetrag() As Boolean
        Get
            Return _eaKasseBetrag
        End Get
        Set(ByVal value As Boolean)
            _eaKasseBetrag = value
            If _eaKasseBetrag = True Then
                SpaltenbreitenBerechnen()
            Else
                Form1.DGV_1.Columns("Kas").Visible = False
                sprKasse = 0
            End If
        End Set
    End Property

    ''' <summary>
    ''' Changing the gross/net choice reruns the cash calculation at once so the Kas columns and
    ''' totals reflect it.
    ''' </summary>
    Public Property eaSteuerBrutto() As Boolean
        Get
            Return _eaSteuerBrutto
        End Get
        Set(ByVal value As Boolean)
            _eaSteuerBrutto = value
            mKasseBerechnen.KassenBerechnen()
        End Set
    End Property

    ''' <summary>
    ''' Assigning a record string is what inserts it: the setter stores the text and immediately
    ''' adds it as a new row.
    ''' </summary>
    Public Property strNeuerDatensatz() As String
        Get
            Return _strNeuerDatensatz
        End Get
        Set(ByVal value As String)
            _strNeuerDatensatz = value
            neuerDatensatzEinfuegen()
        End Set
    End Property

    ''' <summary>
    ''' Assigning a record string overwrites the row whose ID equals akID; akID must be set before
    ''' this assignment.
    ''' </summary>
    Public Property strGeaenderterDatensatz() As String
        Get
            Return _strGeaenderterDatensatz
        End Get
        Set(ByVal value As String)
            _strGeaenderterDatensatz = value
            geaenderterDatensatzEinfuegen()
        End Set
    End Property

    ''' <summary>
    ''' Mirrors the whole configuration text into the fKontrolle textbox on every assignment.
    ''' </summary>
    Public Property ganzeKonfigurationsDatei() As String
        Get
            Return _ganzeKonfigurationsDatei
        End Get
        Set(ByVal value As String)
            _ganzeKonfigurationsDatei = value
            fKontrolle.TB_Konfig.Text = ganzeKonfigurationsDatei
        End Set
    End Property

    ''' <summary>
    ''' Only swaps the toolbar icon; the filtering itself happens in DatenbankMitFilterLaden.
    ''' </summary>
    Public Property Filter() As Boolean
        Get
            Return _Filter
        End Get
        Set(ByVal value As Boolean)
            _Filter = value
            If _Filter = True Then
                Form1.TS_FilterEinAus.Image = My.Resources.FilterEin
            Else
                Form1.TS_FilterEinAus.Image = My.Resources.FilterAus
            End If
        End Set
    End Property

    ''' <summary>
    ''' Runs after the grid is bound to a fresh ds; the steps build on each other, so formats and
    ''' the Kas/KasSteuer columns come first, totals before the textboxes are shown, and widths
    ''' before the internal columns are hidden.
    ''' </summary>
    Sub neuesProjektGeladen()

        Dim DateiOK As Boolean = False

        'Daten laden

        SpaltenFormatEinstellen()
        ' DateiOK is never set True in this method, so the start widths are applied on every load.
        If DateiOK = False Then
            startVariablenSetzen() 'Variabeln werden gesetzt und Textboxen gefüllt
        End If
        ' Empty rows are removed before totals so they do not enter the sums.
        LeereDatensaetzeLoeschen()
        KassenTextboxenLeeren()
        AlleKassenBerechnen()
        zeigeAlleTextboxen()
        DGVspaltenBreitenEinstellen()
        NebenDatenAnzeigen()
        InterneSpaltenAusblenden()
        fFilter.dbFilterLaden()
        Form1.PeriodeAnzeigen()

    End Sub
    ''' <summary>
    ''' Marks every row with neither Eingang nor Ausgang as deleted; the next dbSpeichern then
    ''' removes those rows from the database.
    ''' </summary>
    Private Sub LeereDatensaetzeLoeschen()

        Dim i As Integer

        Cursor.Current = Cursors.WaitCursor
        For i = 0 To ds.Tables(0).Rows.Count - 1
            ' Both checks must hold, so a row with only an income or only an expense is kept.
            If IsDBNull(ds.Tables(0).Rows(i).Item("Eingang")) And IsDBNull(ds.Tables(0).Rows(i).Item("Ausgang")) Then
                ' Rows just filled from the database are Unchanged, so Delete only marks them and
                ' Rows.Count stays fixed, keeping the loop indices valid.
                ds.Tables(0).Rows(i).Delete()
            End If
        Next
        Cursor.Current = Cursors.Default


    End Sub
    Private Sub NebenDatenAnzeigen()


        ' Window title is the language text 103 followed by the database file name without folder
        ' or extension.
        Form1.Text = mSprache.SPR(103) & "   " & System.IO.Path.GetFileNameWithoutExtension(mVar.Dateiname)

    End Sub
    Private Sub zeigeAlleTextboxen()
        Form1.DGV_1.Visible = True
        Form1.BindingNavigator1.Visible = True
        Form1.TB_Steuern.Show()
        Form1.TB_KasseSteuern.Show()
        Form1.TB_Kasse.Show()
        Form1.TB_Eingang.Show()
        Form1.TB_Ausgang.Show()
        Form1.TB_Steuern.Visible = True
        Form1.LB_Firma.Visible = True
        Form1.LB_Name.Visible = True
        Form1.LB_Ort.Visible = True
        Form1.LB_Periode.Visible = True
        Form1.LB_Projektname.Visible = True
        Form1.LB_Strasse.Visible = True
        Form1.LB_Tel.Visible = True

        ' Commands that need data are enabled only when the grid shows rows; DGVLoeschen disables
        ' the same set.
        If Form1.DGV_1.RowCount > 0 Then
            Form1.TS_Speichern.Enabled = True
            Form1.TS_Drucken.Enabled = True
            Form1.TS_FilterBearbeiten.Enabled = True
            Form1.TS_FlterAuswahl.Enabled = True
            Form1.TS_FilterEinAus.Enabled = True
            ' Excel export is offered only when mVar.ExcelVorhanden reports Excel available.
            If mVar.ExcelVorhanden = True Then
                Form1.TS_ExcelExport.Enabled = True
            Else
                Form1.TS_ExcelExport.Enabled = False
            End If
            Form1.ToolStripButton6.Enabled = True
            Form1.NachExcelToolStripMenuItem.Enabled = True

            Form1.TXTToolStripMenuItem.Enabled = True
            Form1.DruckenToolStripMenuItem.Enabled = True
            Form1.ToolStripButton2.Enabled = True
            Form1.ToolStripButton4.Enabled = True
            Form1.BindingNavigatorDeleteItem.Enabled = True
            Form1.FilterToolStripMenuItem.Enabled = True
            Form1.ExportToolStripMenuItem.Enabled = True

        End If

    End Sub
    ''' <summary>
    ''' Hides the key, creation-date and split-date columns; the widths go through Form1.DGV's
    ''' properties, which keep them at least at each column's MinimumWidth.
    ''' </summary>
    Private Sub InterneSpaltenAusblenden()

        'DGV-interne Spalten ausblenden
        Form1.DGV_1.Columns("ID").Visible = False
        Form1.DGV.sprID = 0
        Form1.DGV_1.Columns("IDsec").Visible = False
        Form1.DGV.sprIDsec = 0
        Form1.DGV_1.Columns("erstellDatum").Visible = False
        Form1.DGV.sprErstellDatum = 0
        Form1.DGV_1.Columns("Tag").Visible = False
        Form1.DGV_1.Columns("Monat").Visible = False
        Form1.DGV_1.Columns("Jahr").Visible = False


    End Sub
    ''' <summary>
    ''' Cleared first so stale totals from a previous project vanish even when AlleKassenBerechnen
    ''' exits early on a small grid.
    ''' </summary>
    Private Sub KassenTextboxenLeeren()
        Form1.TB_Eingang.Text = ""
        Form1.TB_Ausgang.Text = ""
        Form1.TB_Steuern.Text = ""
        Form1.TB_KasseSteuern.Text = ""
        Form1.TB_Kasse.Text = ""

    End Sub
    ''' <summary>
    ''' Public entry for a layout refresh: grid position and size first, then navigator and totals
    ''' textboxes, which depend on the grid's bounds.
    ''' </summary>
    Public Sub KomponentenAufFormAusrichten()

        DGVausrichten() 'Ausrichten des DGV
        FormComponentenAusrichten()

    End Sub

    ''' <summary>
    ''' Writes the backing fields directly, bypassing the setters, so the grid is not touched here;
    ''' DGVspaltenBreitenEinstellen applies these widths later in neuesProjektGeladen.
    ''' </summary>
    Private Sub startVariablenSetzen()


        _sprID = 30
        _sprIDsec = 30
        _sprErstellDatum = 65
        _sprDatum = 65
        _sprBeleg = 70
        _sprKonto = 70
        _sprKategorie = 60
        _sprEingang = 55
        _sprSteuer = 50
        _sprAusgang = 55
        _sprSteuerBetrag = 55
        _sprKasseSteuer = 55
        _sprKasse = 55
        TestVariablenAnzeigen()

    End Sub
    Private Sub AlleKassenBerechnen()

        ' With fewer than two grid rows the totals are left empty and KassenBerechnen is not
        ' called.
        If Form1.DGV_1.RowCount < 2 Then
            Exit Sub
        End If

        'prüft ob Daten vorhanden sind

        If Form1.DGV_1.ColumnCount < 0 Then
            Exit Sub
        End If

        ' KassenBerechnen fills the totals; the lines below reformat them.
        mKasseBerechnen.KassenBerechnen()

        ' "N2" adds culture-specific group separators, e.g. 1234.5 becomes "1,234.50" under an
        ' English culture, replacing the "f2" text the setters wrote.
        Form1.TB_Eingang.Text = Me.GesamterEingang.ToString("N2")
        Form1.TB_Ausgang.Text = Me.GesamterAusgang.ToString("N2")
        Form1.TB_Steuern.Text = Me.BezSteuerbetrag.ToString("N2")
        Form1.TB_Kasse.Text = Me.GesamterKasse.ToString("N2")
        Form1.TB_KasseSteuern.Text = Me.GesamterKasseSteuern.ToString("N2")


    End Sub

    ''' <summary>
    ''' Adds the two computed cash columns if needed, then sets display formats and locks every data
    ''' column against direct editing and header sorting.
    ''' </summary>
    Private Sub SpaltenFormatEinstellen()
        ' With 18 or more columns present the two computed columns are taken as already there,
        ' which stops them being added twice.
        If Form1.DGV_1.Columns.Count < 18 Then
            Form1.DGV_1.Columns.Add("KasSteuer", "KasSteuer")
            Form1.DGV_1.Columns.Add("Kas", "Kas")
        End If
        'Formattierung beim Einlesen aus der Database
        Form1.DGV_1.Columns("erstellDatum").DefaultCellStyle.Format = "dd.MM.yyyy"
        Form1.DGV_1.Columns("Datum").DefaultCellStyle.Format = "dd.MM.yyyy"
        Form1.DGV_1.Columns("Eingang").DefaultCellStyle.Format = "0.00"
        ' The percent format multiplies by 100, so a stored rate of 0.075 displays as "7.5 %";
        ' rates are therefore stored as fractions.
        Form1.DGV_1.Columns("Steuer").DefaultCellStyle.Format = "0.0 %"
        Form1.DGV_1.Columns("SteuernBetrag").DefaultCellStyle.Format = "0.00"
        Form1.DGV_1.Columns("Ausgang").DefaultCellStyle.Format = "0.00"
        Form1.DGV_1.Columns("Kas").DefaultCellStyle.Format = "0.00"
        Form1.DGV_1.Columns("KasSteuer").DefaultCellStyle.Format = "0.00"


        'Formattierung nachdem einlesen aus der Database

        Form1.DGV_1.Columns("Anmerkung").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        ' Anmerkung takes whatever width the other columns leave, but never less than 20 pixels.
        Form1.DGV_1.Columns("Anmerkung").MinimumWidth = 20

        ' Cells are read-only because records change only through strNeuerDatensatz and
        ' strGeaenderterDatensatz; header sorting is off so the BindingSource sort on Datum
        ' decides the order.
        Form1.DGV_1.Columns("erstellDatum").SortMode = DataGridViewColumnSortMode.NotSortable
        Form1.DGV_1.Columns("erstellDatum").ReadOnly = True
        Form1.DGV_1.Columns("erstellDatum").Resizable = True

        Form1.DGV_1.Columns("Datum").SortMode = DataGridViewColumnSortMode.NotSortable
        Form1.DGV_1.Columns("Datum").ReadOnly = True
        Form1.DGV_1.Columns("Datum").Resizable = True

        Form1.DGV_1.Columns("Steuer").SortMode = DataGridViewColumnSortMode.NotSortable
        Form1.DGV_1.Columns("Steuer").ReadOnly = True
        Form1.DGV_1.Columns("Steuer").Resizable = True

        Form1.DGV_1.Columns("Eingang").SortMode = DataGridViewColumnSortMode.NotSortable
        Form1.DGV_1.Columns("Eingang").ReadOnly = True
        Form1.DGV_1.Columns("Eingang").Resizable = True

        Form1.DGV_1.Columns("SteuernBetrag").SortMode = DataGridViewColumnSortMode.NotSortable
        Form1.DGV_1.Columns("SteuernBetrag").ReadOnly = True
        Form1.DGV_1.Columns("SteuernBetrag").Resizable = True

        Form1.DGV_1.Columns("Ausgang").SortMode = DataGridViewColumnSortMode.NotSortable
        Form1.DGV_1.Columns("Ausgang").ReadOnly = True
        Form1.DGV_1.Columns("Ausgang").Resizable = True

        Form1.DGV_1.Columns("Kas").SortMode = DataGridViewColumnSortMode.NotSortable
        Form1.DGV_1.Columns("Kas").ReadOnly = True
        Form1.DGV_1.Columns("Kas").Resizable = True

        Form1.DGV_1.Columns("KasSteuer").SortMode = DataGridViewColumnSortMode.NotSortable
        Form1.DGV_1.Columns("KasSteuer").ReadOnly = True
        Form1.DGV_1.Columns("KasSteuer").Resizable = True

        Form1.DGV_1.Columns("Anmerkung").SortMode = DataGridViewColumnSortMode.NotSortable
        Form1.DGV_1.Columns("Anmerkung").ReadOnly = True
        Form1.DGV_1.Columns("Anmerkung").Resizable = True

        Form1.DGV_1.Columns("Beleg").SortMode = DataGridViewColumnSortMode.NotSortable
        Form1.DGV_1.Columns("Beleg").ReadOnly = True
        Form1.DGV_1.Columns("Beleg").Resizable = True

        Form1.DGV_1.Columns("Kategorie").SortMode = DataGridViewColumnSortMode.NotSortable
        Form1.DGV_1.Columns("Kategorie").ReadOnly = True
        Form1.DGV_1.Columns("Kategorie").Resizable = True

        Form1.DGV_1.Columns("Konto").SortMode = DataGridViewColumnSortMode.NotSortable
        Form1.DGV_1.Columns("Konto").ReadOnly = True
        Form1.DGV_1.Columns("Konto").Resizable = True

        ' Row headers are hidden, so the width setting only matters if they are shown again.
        Form1.DGV_1.RowHeadersWidth = 25 'Damit die Zeilennumerierung weiter links ist 
        Form1.DGV_1.RowHeadersVisible = False

    End Sub
    ''' <summary>
    ''' Copies each current width into the matching fKontrolle textbox for inspection.
    ''' </summary>
    Private Sub TestVariablenAnzeigen()
        fKontrolle.TB_IDBreite.Text = sprID.ToString()
        fKontrolle.TB_IDsecBreite.Text = sprIDsec.ToString()
        fKontrolle.TB_erstellDatumBreite.Text = sprErstellDatum.ToString()
        fKontrolle.TB_DatumBreite.Text = sprDatum.ToString()
        fKontrolle.TB_BelegBreite.Text = sprBeleg.ToString()
        fKontrolle.TB_KontoBreite.Text = sprKonto.ToString()
        fKontrolle.TB_KategorieBreite.Text = sprKategorie.ToString()
        fKontrolle.TB_AnmerkungBreite.Text = sprAnmerkung.ToString()
        fKontrolle.TB_EingangBreite.Text = sprEingang.ToString()
        fKontrolle.TB_SteuerBreite.Text = sprSteuer.ToString()
        fKontrolle.TB_AusgangBreite.Text = sprAusgang.ToString()
        fKontrolle.TB_SteuerBetragBreite.Text = sprSteuerBetrag.ToString()
        fKontrolle.TB_KasseSteuernBreite.Text = sprKasseSteuer.ToString()
        fKontrolle.TB_KasseBreite.Text = sprKasse.ToString()

    End Sub
    ''' <summary>
    ''' Mono lehnt eine Breite unter MinimumWidth ab, wo .NET sie auf MinimumWidth hebt.
    ''' </summary>
    Private Function Breite(ByVal Spalte As String, ByVal Wert As Integer) As Integer
        ' Example: Wert 0 on a column with MinimumWidth 40 returns 40; Wert 65 returns 65
        ' unchanged.
        Return Math.Max(Wert, Form1.DGV_1.Columns(Spalte).MinimumWidth)
    End Function
    ''' <summary>
    ''' Applies every stored width to the grid in one pass; it needs the bound column set including
    ''' Jahr, Monat and Tag.
    ''' </summary>
    Public Sub DGVspaltenBreitenEinstellen()
        Form1.DGV_1.Columns("ID").Width = Breite("ID", sprID)
        Form1.DGV_1.Columns("IDsec").Width = Breite("IDsec", sprIDsec)
        ' The split-date columns get fixed widths without Breite; they are hidden by
        ' InterneSpaltenAusblenden.
        Form1.DGV_1.Columns("Jahr").Width = 35
        Form1.DGV_1.Columns("Monat").Width = 23
        Form1.DGV_1.Columns("Tag").Width = 23
        Form1.DGV_1.Columns("erstellDatum").Width = Breite("erstellDatum", sprErstellDatum)
        Form1.DGV_1.Columns("Datum").Width = Breite("Datum", sprDatum)
        Form1.DGV_1.Columns("Beleg").Width = Breite("Beleg", sprBeleg)
        Form1.DGV_1.Columns("Konto").Width = Breite("Konto", sprKonto)
        Form1.DGV_1.Columns("Kategorie").Width = Breite("Kategorie", sprKategorie)
        Form1.DGV_1.Columns("Eingang").Width = Breite("Eingang", sprEingang)
        Form1.DGV_1.Columns("Steuer").Width = Breite("Steuer", sprSteuer)
        Form1.DGV_1.Columns("Ausgang").Width = Breite("Ausgang", sprAusgang)
        Form1.DGV_1.Columns("SteuernBetrag").Width = Breite("SteuernBetrag", sprSteuerBetrag)
        Form1.DGV_1.Columns("KasSteuer").Width = Breite("KasSteuer", sprKasseSteuer)
        Form1.DGV_1.Columns("Kas").Width = Breite("Kas", sprKasse)

    End Sub

    ''' <summary>
    ''' Builds a default configuration text, keeps it in ganzeKonfigurationsDatei and writes it to
    ''' at.cfg in mVar.apPfad, then tells the user.
    ''' </summary>
    Private Sub neueKonfigErstellen()

        Dim Inhalt As String
        Dim Kons As String = ""
        Dim Kopf As String = ""

        'Kopf 
        Kopf = "Taldalia Kassabuch 2013" & Chr(254)
        ' Header block: twelve fields, each closed by character 254 except the last, which ends
        ' the block with character 255; the second field is the current database path.
        Kopf += (mVar.akDateiPfad) & Chr(254)
        Kopf += "Zeile2" & Chr(254)
        Kopf += "Zeile3" & Chr(254)
        Kopf += "Zeile4" & Chr(254)
        Kopf += "Zeile5" & Chr(254)
        Kopf += "Zeile6" & Chr(254)
        Kopf += "Zeile7" & Chr(254)
        Kopf += "Zeile8" & Chr(254)
        Kopf += "Zeile9" & Chr(254)
        Kopf += "Zeile10" & Chr(254)
        Kopf += "Zeile11" & Chr(255)

        ' Second block starts with akDateiname, then thirteen numeric fields and nine False flags,
        ' closed by character 255.
        Kons = akDateiname

        Kons += "0" & Chr(254)
        Kons += "0" & Chr(254)
        Kons += "0   " & Chr(254)
        Kons += "65" & Chr(254)
        Kons += "60" & Chr(254)
        Kons += "40" & Chr(254)
        Kons += "60" & Chr(254)
        Kons += "55" & Chr(254)
        Kons += "50" & Chr(254)
        Kons += "55" & Chr(254)
        Kons += "55" & Chr(254)
        Kons += "55" & Chr(254)
        Kons += "55" & Chr(254)
        Kons += System.Boolean.FalseString & Chr(254)
        Kons += System.Boolean.FalseString & Chr(254)
        Kons += System.Boolean.FalseString & Chr(254)
        Kons += System.Boolean.FalseString & Chr(254)
        Kons += System.Boolean.FalseString & Chr(254)
        Kons += System.Boolean.FalseString & Chr(254)
        Kons += System.Boolean.FalseString & Chr(254)
        Kons += System.Boolean.FalseString & Chr(254)
        Kons += System.Boolean.FalseString & Chr(255)

        Inhalt = ""
        ' The file content is simply header block followed by settings block, matching the split
        ' order in KonfigBlockSplitten.
        Inhalt = Kopf + Kons
        ganzeKonfigurationsDatei = Inhalt

        ' False means overwrite, so any existing at.cfg is replaced; WriteLine adds a line break
        ' after the text.
        Dim strw As New StreamWriter(mVar.apPfad & "at.cfg", False)
        strw.WriteLine(Inhalt)
        strw.Close()
        MsgBox(mSprache.SPR(302), MsgBoxStyle.Information, mSprache.SPR(305))

    End Sub
    ''' <summary>
    ''' Delegates to fKontrolle so its display matches the current variables.
    ''' </summary>
    Private Sub KonfigAnzeigen()

        fKontrolle.VariablenAktualisieren()

    End Sub
    ''' <summary>
    ''' Splits the configuration text into blocks at character 255 and the first block into its
    ''' fields at character 254; the field array lives only inside this method.
    ''' </summary>
    Private Sub KonfigBlockSplitten()

        Dim KonfBlock() As String
        'blocks seperieren
        KonfBlockTeile = ganzeKonfigurationsDatei.Split(Chr(255))
        'block 1 teile
        KonfBlock = KonfBlockTeile(0).Split(Chr(254))

    End Sub

    ''' <summary>
    ''' Full load: checks the file, asks for the password, rebuilds ds, da and the binding, then
    ''' reruns the project setup and layout.
    ''' </summary>
    Public Sub DatenbankLaden()

        ' A missing file clears the grid through DGVLoeschen, which saves first if data was bound.
        If File.Exists(mVar.akDateiPfad) = False Then
            DGVLoeschen()
            Exit Sub
        End If

        'Freischalten der Funktionen 


        Dim passeingabe As Boolean = fPassword.Eingabe()

        ' A cancelled or wrong password leaves the current grid and data untouched.
        If passeingabe = False Then
            Exit Sub
        End If

        ' Columns are cleared before the new binding so leftover unbound Kas/KasSteuer columns do
        ' not sit in front of the bound ones.
        Form1.DGV_1.Columns.Clear()
        ' Mono legt die gebundenen Spalten sonst erst nach KasSteuer und Kas wieder an.
        Form1.DGV_1.DataSource = Nothing
        'Zugriff auf die Database, Variante Mit Adapter
        Dim Verbindung As Common.DbConnection = New SqlCeConnection()
        ' Opens the file as an encrypted SQL Server Compact database with mVar.Password.
        Verbindung.ConnectionString = "Data Source = " & mVar.akDateiPfad & "; Password= " & mVar.Password & "; Encrypt = TRUE;"
        Dim Befehl As Common.DbCommand = New SqlCeCommand()

        ' All columns of Daten are loaded; later code reaches them both by name and by position.
        Befehl.CommandText = "Select * from Daten"
        Befehl.Connection = Verbindung

        ds = New DataSet

        da = New SqlCeDataAdapter()

        da.SelectCommand = Befehl


        Try

            ' FillSchema copies keys and column types into ds before any rows, so the
            ' autoincrement settings below can be changed before Fill.
            da.FillSchema(ds, SchemaType.Source)
            Verbindung.Close()

        Catch myException As SqlCeException

            '  Display information about the exception.
            System.Windows.Forms.MessageBox.Show(("Fehler: " & myException.Message))

            Verbindung.Close()
            Exit Sub

        End Try

        ' New rows get IDs -1, -2 and so on, which cannot clash with the positive keys already
        ' loaded before the database assigns real ones on update.
        ds.Tables(0).Columns("ID").AutoIncrementSeed = -1 'Fact that autonumber can't access as seed -1  'just good data 
        ds.Tables(0).Columns("ID").AutoIncrementStep = -1
        ds.Tables(0).Columns("ID").AutoIncrement = True
        ' IDsec counts upward; neuerDatensatzEinfuegen relies on a newly added row carrying the
        ' largest IDsec.
        ds.Tables(0).Columns("IDsec").AutoIncrementSeed = 1 'Fact that autonumber can't access as seed -1  'just good data 
        ds.Tables(0).Columns("IDsec").AutoIncrementStep = 1
        ds.Tables(0).Columns("IDsec").AutoIncrement = True
        ' On success the connection was already closed after FillSchema; Fill opens and closes it
        ' again itself.
        da.Fill(ds)

        ' Setting DataAdapter makes the builder supply da's write commands, which dbSpeichern
        ' needs.
        cmb.DataAdapter = da

        ' BindingSource1 sits between table and grid so the navigator and the grid share one
        ' position and the Datum sort.
        Form1.BindingSource1.DataSource = ds.Tables(0)
        Form1.BindingSource1.Sort = "Datum ASC"
        Form1.BindingNavigator1.BindingSource = Form1.BindingSource1
        Form1.DGV_1.DataSource = Form1.BindingSource1

        ' Must follow the binding because it formats and sizes columns that only exist once the
        ' grid is bound.
        neuesProjektGeladen()

        tbl = ds.Tables(0)

        fFilter.dbKatLaden()
        fFilter.dbKontoLaden()

        ' Self-assignment runs each setter so the saved visibility choices apply to the newly
        ' created columns.
        Form1.DGV.eaBeleg = Form1.DGV.eaBeleg
        Form1.DGV.eaKonto = Form1.DGV.eaKonto
        Form1.DGV.eaKategorie = Form1.DGV.eaKategorie
        Form1.DGV.eaSteuer = Form1.DGV.eaSteuer

        ' Layout is redone last because the visibility setters above may have changed column
        ' widths.
        FormComponentenAusrichten()
        Form1.PeriodeAnzeigen()
        mSprache.Anzeigen() 'Speach Function

    End Sub

    ''' <summary>
    ''' Same load as DatenbankLaden but with a WHERE clause from mVar.Filter, no password prompt and
    ''' no error handling around FillSchema.
    ''' </summary>
    Public Sub DatenbankMitFilterLaden()

        If File.Exists(mVar.akDateiPfad) = False Then
            DGVLoeschen()
            Exit Sub
        End If

        Form1.DGV_1.Columns.Clear()
        ' Mono legt die gebundenen Spalten sonst erst nach KasSteuer und Kas wieder an.
        Form1.DGV_1.DataSource = Nothing
        'Zugriff auf die Database, Variante Mit Adapter
        Dim Verbindung As Common.DbConnection = New SqlCeConnection()
        Verbindung.ConnectionString = "Data Source= " & mVar.akDateiPfad & "; Password= " & mVar.Password & "; Encrypt = TRUE;"
        Dim Befehl As Common.DbCommand = New SqlCeCommand()

        ' mVar.Filter is appended as raw SQL text after WHERE, so it must be a complete condition.
        Befehl.CommandText = "Select * from Daten WHERE " & mVar.Filter
        Befehl.Connection = Verbindung

        ds = New DataSet
        da = New SqlCeDataAdapter()
        da.SelectCommand = Befehl

        da.FillSchema(ds, SchemaType.Source)
        Verbindung.Close()
        ds.Tables(0).Columns("ID").AutoIncrementSeed = -1 'Fact that autonumber can't access as seed -1  'just good data 
        ds.Tables(0).Columns("ID").AutoIncrementStep = -1
        ds.Tables(0).Columns("ID").AutoIncrement = True
        ds.Tables(0).Columns("IDsec").AutoIncrementSeed = 1 'Fact that autonumber can't access as seed -1  'just good data 
        ds.Tables(0).Columns("IDsec").AutoIncrementStep = 1
        ds.Tables(0).Columns("IDsec").AutoIncrement = True

        da.Fill(ds)

        cmb.DataAdapter = da

        Form1.BindingSource1.DataSource = ds.Tables(0)
        Form1.BindingSource1.Sort = "Datum ASC"
        Form1.BindingNavigator1.BindingSource = Form1.BindingSource1
        Form1.DGV_1.DataSource = Form1.BindingSource1

        neuesProjektGeladen()

        tbl = ds.Tables(0)

        ' Shows the active filter's name in the filter selector.
        Form1.TS_FlterAuswahl.Text = mVar.FilterName
        Form1.DGV.eaBeleg = Form1.DGV.eaBeleg
        Form1.DGV.eaKonto = Form1.DGV.eaKonto
        Form1.DGV.eaKategorie = Form1.DGV.eaKategorie
        Form1.DGV.eaSteuer = Form1.DGV.eaSteuer

        FormComponentenAusrichten()
        Form1.PeriodeAnzeigen()
        mSprache.Anzeigen() 'Speach Function

    End Sub

    ''' <summary>
    ''' Example: a 1000 by 700 form gives a grid 965 wide and 420 high at left 10, top 155.
    ''' </summary>
    Private Sub DGVausrichten()


        'Ausrichten des DGV auf dem STart-Form
        Form1.DGV_1.Left = 10
        Form1.DGV_1.Top = 155
        Form1.DGV_1.Width = Form1.Width - 35
        Form1.DGV_1.Height = Form1.Height - 280

    End Sub
    ''' <summary>
    ''' Sizes Kategorie from the space it shares with Anmerkung and places the navigator and totals
    ''' textboxes.
    ''' </summary>
    Sub FormComponentenAusrichten()
        ' Mono gibt der Fill-Spalte Anmerkung ihre Breite erst beim Layout.
        Form1.DGV_1.PerformLayout()
        ' With fewer than 8 columns, meaning no bound column set, only the textboxes and bottom
        ' panel are placed.
        If Form1.DGV_1.ColumnCount < 8 Then
            TextboxenAusrichten()
            Exit Sub
        End If
        BindingNavigator1Ausrichten()
        TextboxenAusrichten()
        Dim x1 As Integer = Form1.DGV_1.Columns("Kategorie").Width + Form1.DGV_1.Columns("Anmerkung").Width
        ' Example: Kategorie 100 plus Anmerkung 250 gives 350 / 3.5 = 100; a sum of 700 gives 200,
        ' capped to 170 below.
        sprKategorie = CInt(x1 / 3.5)
        If sprKategorie > 170 Then
            sprKategorie = 170
        End If

    End Sub
    ''' <summary>
    ''' Puts the navigator directly under the grid's bottom edge.
    ''' </summary>
    Private Sub BindingNavigator1Ausrichten()
        Form1.BindingNavigator1.Left = Form1.DGV_1.Left
        Form1.BindingNavigator1.Top = Form1.DGV_1.Top + Form1.DGV_1.Height
    End Sub
    ''' <summary>
    ''' Places each totals textbox under its grid column by summing the widths of visible columns to
    ''' its left, and pins the closing panel and exit button to the form bottom.
    ''' </summary>
    Private Sub TextboxenAusrichten()
        Dim x As Integer = 0

        ' The 1 pixel offset accounts for the grid border.
        x = Form1.DGV_1.Left + 1
        If Form1.DGV_1.Visible = True Then


            If Form1.DGV_1.Columns("ID").Visible = True Then
                x = x + Form1.DGV_1.Columns("ID").Width
            End If
            If Form1.DGV_1.Columns("IDsec").Visible = True Then
                x = x + Form1.DGV_1.Columns("IDsec").Width
            End If
            If Form1.DGV_1.Columns("erstellDatum").Visible = True Then
                x = x + Form1.DGV_1.Columns("erstellDatum").Width
            End If
            If Form1.DGV_1.Columns("Datum").Visible = True Then
                x = x + Form1.DGV_1.Columns("Datum").Width
            End If
            If Form1.DGV_1.Columns("Beleg").Visible = True Then
                x = x + Form1.DGV_1.Columns("Beleg").Width
            End If
            If Form1.DGV_1.Columns("Konto").Visible = True Then
                x = x + Form1.DGV_1.Columns("Konto").Width
            End If
            If Form1.DGV_1.Columns("Anmerkung").Visible = True Then
                x = x + Form1.DGV_1.Columns("Anmerkung").Width
            End If
            If Form1.DGV_1.Columns("Kategorie").Visible = True Then
                x = x + Form1.DGV_1.Columns("Kategorie").Width
            End If

            ' Example: grid Left 10 gives x = 11; visible Datum 65, Beleg 70, Konto 70, Anmerkung
            ' 200 and Kategorie 60 put TB_Eingang at x = 476.
            Form1.TB_Eingang.Top = Form1.DGV_1.Top + Form1.DGV_1.Height + 2
            Form1.TB_Eingang.Left = x
            ' Position and width are set before the visibility check, so a hidden column's textbox
            ' is placed but hidden.
            Form1.TB_Eingang.Width = Form1.DGV_1.Columns("Eingang").Width


            If Form1.DGV_1.Columns("Eingang").Visible = True Then
                x = x + Form1.DGV_1.Columns("Eingang").Width
                Form1.TB_Eingang.Visible = True
            Else
                Form1.TB_Eingang.Visible = False
            End If
            ' The Steuer column has no totals textbox; its width only moves x so TB_Ausgang lines
            ' up.
            If Form1.DGV_1.Columns("Steuer").Visible = True Then
                x = x + Form1.DGV_1.Columns("Steuer").Width
            End If
            Form1.TB_Ausgang.Top = Form1.TB_Eingang.Top
            Form1.TB_Ausgang.Left = x
            Form1.TB_Ausgang.Width = Form1.DGV_1.Columns("Ausgang").Width

            If Form1.DGV_1.Columns("Ausgang").Visible = True Then
                x = x + Form1.DGV_1.Columns("Ausgang").Width
                Form1.TB_Ausgang.Visible = True
            Else
                Form1.TB_Ausgang.Visible = False
            End If
            Form1.TB_Steuern.Top = Form1.TB_Eingang.Top
            Form1.TB_Steuern.Left = x
            Form1.TB_Steuern.Width = Form1.DGV_1.Columns("SteuernBetrag").Width
            If Form1.DGV_1.Columns("SteuernBetrag").Visible = True Then
                x = x + Form1.DGV_1.Columns("SteuernBetrag").Width
                Form1.TB_Steuern.Visible = True
            Else
                Form1.TB_Steuern.Visible = False

            End If
            Form1.TB_KasseSteuern.Top = Form1.TB_Eingang.Top
            Form1.TB_KasseSteuern.Left = x
            Form1.TB_KasseSteuern.Width = Form1.DGV_1.Columns("KasSteuer").Width
            If Form1.DGV_1.Columns("KasSteuer").Visible = True Then
                x = x + Form1.DGV_1.Columns("KasSteuer").Width
                Form1.TB_KasseSteuern.Visible = True
            Else
                Form1.TB_KasseSteuern.Visible = False
            End If
            Form1.TB_Kasse.Top = Form1.TB_Eingang.Top
            Form1.TB_Kasse.Left = x
            Form1.TB_Kasse.Width = Form1.DGV_1.Columns("Kas").Width
            If Form1.DGV_1.Columns("Kas").Visible = True Then
                x = x + Form1.DGV_1.Columns("Kas").Width
                Form1.TB_Kasse.Visible = True
            Else
                Form1.TB_Kasse.Visible = False
            End If


        End If
        ' Panel spans the full form width and sits 80 pixels above the form's bottom edge, with
        ' the exit button 114 pixels from its right.
        Form1.PA_Abschluss.Left = -2
        Form1.PA_Abschluss.Top = Form1.Height - 80
        Form1.PA_Abschluss.Width = Form1.Width

        Form1.BT_Beenden.Top = Form1.PA_Abschluss.Top + 10
        Form1.BT_Beenden.Left = Form1.PA_Abschluss.Width - 114

    End Sub


    ''' <summary>
    ''' Writes all pending changes in ds, including rows marked deleted, through da and the command
    ''' builder commands.
    ''' </summary>
    Public Sub dbSpeichern()

        ' Validate commits the cell being edited and EndEdit pushes the BindingSource's pending
        ' edit into the DataTable before Update reads it.
        Form1.Validate()
        Form1.BindingSource1.EndEdit()
        ' With nothing loaded ds is Nothing and the save is skipped.
        If Not IsNothing(ds) Then
            da.Update(ds)
        End If

    End Sub

    ''' <summary>
    ''' Generates test rows from random values, taking the count from fKontrolle.TB_AnzDatensätze;
    ''' rows are only added to ds and reach the database on the next dbSpeichern.
    ''' </summary>
    Public Sub einfügen()

        Dim varStrasse(10) As String
        Dim varBelegnummer(10) As Integer
        Dim varSteuer(6) As Double
        Dim r As New Random()
        Dim Beleg As String
        Dim Jahr As String
        Dim Monat As String
        Dim Tag As String
        Dim Konto As String
        Dim Anmerkung As String
        Dim Kategorie As String
        Dim Betrag As Double
        Dim Zehntel As Double


        ' An empty or non-numeric count stops with a language-specific error message before
        ' anything is added.
        If fKontrolle.TB_AnzDatensätze.Text = Nothing Then
            MsgBox(mSprache.SPR(304), MsgBoxStyle.Critical, mSprache.SPR(307))
            Exit Sub
        End If

        If IsNumeric(fKontrolle.TB_AnzDatensätze.Text) = False Then
            MsgBox(mSprache.SPR(306), MsgBoxStyle.Critical, mSprache.SPR(309))
            Exit Sub
        End If

        'Vornamen
        Dim varVorname(10) As String
        varVorname(0) = "Hansiörg"
        varVorname(1) = "Franz"
        varVorname(2) = "Eliana"
        varVorname(3) = "Tiago"
        varVorname(4) = "Erich"
        varVorname(5) = "Ester"
        varVorname(6) = "Jane"
        varVorname(7) = "Pedro"
        varVorname(8) = "Marian"
        varVorname(9) = "Rolf"

        'Nachnamen
        Dim varNachname(10) As String
        varNachname(0) = "Mitermeier"
        varNachname(1) = "Strauss"
        varNachname(2) = "Santos"
        varNachname(3) = "Dreier"
        varNachname(4) = "Wyss"
        varNachname(5) = "Hool"
        varNachname(6) = "Meier"
        varNachname(7) = "Gerster"
        varNachname(8) = "Erian"
        varNachname(9) = "Lütti"

        varStrasse(0) = "Waldweg"
        varStrasse(1) = "Hauptstr."
        varStrasse(2) = "MBstrasse"
        varStrasse(3) = "Weg"
        varStrasse(4) = "Sustenweg"
        varStrasse(5) = "strengstr."
        varStrasse(6) = "weberstr."
        varStrasse(7) = "Bergstr."
        varStrasse(8) = "Rötiquai"
        varStrasse(9) = "Hadorn"

        Dim varKategorie(10) As String
        varKategorie(0) = "Hausalt"
        varKategorie(1) = "Werbung"
        varKategorie(2) = "Sport"
        varKategorie(3) = "Essen"
        varKategorie(4) = "Auto"
        varKategorie(5) = "Velo"
        varKategorie(6) = "Computer"
        varKategorie(7) = "Mitarbeiter"
        varKategorie(8) = "Ferien"
        varKategorie(9) = "Arbeitskleidung"

        varSteuer(0) = 1
        varSteuer(1) = 2
        varSteuer(2) = 2.5
        varSteuer(3) = 5
        varSteuer(4) = 6.5
        varSteuer(5) = 7.5

        varBelegnummer(0) = 1212
        varBelegnummer(1) = 2540
        varBelegnummer(2) = 1819
        varBelegnummer(3) = 2256
        varBelegnummer(4) = 4500
        varBelegnummer(5) = 4320
        varBelegnummer(6) = 3000
        varBelegnummer(7) = 3020
        varBelegnummer(8) = 1918
        varBelegnummer(9) = 3920

        fKontrolle.PB_1.Value = 0
        fKontrolle.PB_1.Show()
        ' Scales the loop counter to the 0 to 99 progress range, e.g. 200 rows gives 0.495 per row
        ' and the last row (i = 199) shows 99.
        Dim ProImpulsFaktor As Double = 99 / CInt(fKontrolle.TB_AnzDatensätze.Text)

        Dim tagerstellrn As String
        Dim tagbelegrn As String

        Cursor.Current = Cursors.WaitCursor
        Dim i As Integer
        For i = 0 To CInt(fKontrolle.TB_AnzDatensätze.Text) - 1
            ' Random.Next excludes its upper bound, so the year is at most one below it.
            Jahr = r.Next(1950, 2013)
            Monat = r.Next(1, 13)  'Monat
            ' Pads to two digits so the ISO-style string reads e.g. "03" rather than "3".
            If Monat.Length < 2 Then Monat = "0" & Monat
            ' Days 1 to 27 are valid in every month, so Convert.ToDateTime never meets an
            ' impossible date.
            Tag = r.Next(1, 28)  'Tag
            If Tag.Length < 2 Then Tag = "0" & Tag
            tagerstellrn = Jahr & "-" & Monat & "-" & Tag & "T00:00:00"

            ' Jahr, Monat and Tag are drawn again here, so the year, month and day written to columns 2
            ' to 4 match the date in column 6, not the one in column 5.
            Jahr = r.Next(1950, 2013)
            Monat = r.Next(1, 13)
            If Monat.Length < 2 Then Monat = "0" & Monat
            Tag = r.Next(1, 28)
            If Tag.Length < 2 Then Tag = "0" & Tag
            tagbelegrn = Jahr & "-" & Monat & "-" & Tag & "T00:00:00"

            ' Belegnummer "B" plus a random number of one to six digits.
            Beleg = "B" & r.Next(1, 999999)
            Konto = varBelegnummer(r.Next(0, 9))
            Anmerkung = varVorname(r.Next(0, 9)) & " " & varNachname(r.Next(0, 9)) & " " & varStrasse(r.Next(0, 9))
            Kategorie = varKategorie(r.Next(0, 9))

            fKontrolle.PB_1.Value = CInt(i * ProImpulsFaktor)

            ' Rows.Add appends an empty row, which is then addressed as the last row; columns are
            ' set by position, so the column order of Daten must match these indices.
            ds.Tables(0).Rows.Add()
            ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item(2) = Trim(Jahr)
            ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item(3) = Trim(Monat)
            ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item(4) = Trim(Tag)
            ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item(5) = Convert.ToDateTime(tagerstellrn)
            ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item(6) = Convert.ToDateTime(tagbelegrn)
            ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item(7) = Trim(Beleg)
            ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item(8) = Trim(Konto)
            ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item(9) = Trim(Anmerkung)
            ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item(10) = Trim(Kategorie)

            ' Amount is a whole number from 1 to 999 plus tenths from 0.0 to 0.8.
            Betrag = r.Next(1, 1000)
            Zehntel = r.Next(0, 9) / 10

            ' Next(0, 9) yields 0 to 8, so values below 6 (six of nine) make an income row with
            ' tax and the rest an expense row.
            If r.Next(0, 9) < 6 Then
                ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item(11) = Betrag + Zehntel
                ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item(12) = varSteuer(r.Next(0, 6)) / 100
                ' Tax amount is amount times rate, e.g. 120.3 at 5 % (0.05) gives 6.015.
                ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item(14) = CDbl(ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item(11)) * CDbl(ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item(12))
            Else
                ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item(13) = Betrag + Zehntel

            End If
        Next
        Cursor.Current = Cursors.Default
        fKontrolle.PB_1.Hide()

    End Sub


    ''' <summary>
    ''' Adds one row with only Datum (position 6) set to today; the key columns fill from the
    ''' autoincrement settings.
    ''' </summary>
    Public Sub ersterDatensatzErstellen()


        ds.Tables(0).Rows.Add()
        ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item(6) = Now.Date()

    End Sub
    ''' <summary>
    ''' Sizes the money columns to fit their totals text, fixes Steuer at 40, caps Kategorie, and
    ''' raises the form's minimum width to fit.
    ''' </summary>
    Public Sub SpaltenbreitenBerechnen()

        ' With fewer than 5 grid rows the widths are left as they are.
        If Form1.DGV_1.RowCount < 5 Then
            Exit Sub
        End If

        ' LB_Spaltenbreiten is used as a measuring tool: its Width after setting Text is taken as
        ' the text width. Example: 43 pixels gives 50, 80 pixels gives 85.
        Form1.LB_Spaltenbreiten.Text = Form1.TB_Eingang.Text
        If Form1.LB_Spaltenbreiten.Width < 50 Then
            sprEingang = 50
        Else
            sprEingang = Form1.LB_Spaltenbreiten.Width + 5
        End If
        Form1.LB_Spaltenbreiten.Text = Form1.TB_Ausgang.Text
        If Form1.LB_Spaltenbreiten.Width < 50 Then
            sprAusgang = 50
        Else
            sprAusgang = Form1.LB_Spaltenbreiten.Width + 5
        End If
        Form1.LB_Spaltenbreiten.Text = Form1.TB_Steuern.Text
        If Form1.LB_Spaltenbreiten.Width < 50 Then
            sprSteuerBetrag = 50
        Else
            sprSteuerBetrag = Form1.LB_Spaltenbreiten.Width + 5
        End If
        Form1.LB_Spaltenbreiten.Text = Form1.TB_KasseSteuern.Text
        If Form1.LB_Spaltenbreiten.Width < 50 Then
            sprKasseSteuer = 50
        Else
            sprKasseSteuer = Form1.LB_Spaltenbreiten.Width + 5
        End If

        Form1.LB_Spaltenbreiten.Text = Form1.TB_Kasse.Text
        If Form1.LB_Spaltenbreiten.Width < 50 Then
            sprKasse = 50
        Else
            sprKasse = Form1.LB_Spaltenbreiten.Width + 5
        End If


        Dim x As Integer = Form1.DGV_1.Columns("Kategorie").Width + Form1.DGV_1.Columns("Anmerkung").Width
        sprKategorie = CInt(x / 3.5)
        ' Capped at 50 here (FormComponentenAusrichten caps at 170), and the cap is reported in a
        ' message box.
        If sprKategorie > 50 Then
            sprKategorie = 50
            MsgBox("sprKategorie = " & sprKategorie)
        End If
        sprSteuer = 40
        ' Example: five money columns at 50 plus Steuer 40 give 370 + 290 = 660 pixels minimum
        ' width, with a fixed minimum height of 450.
        Form1.minFensterBreite = 370 + sprEingang + sprAusgang + sprSteuerBetrag + sprKasseSteuer + sprKasse + sprSteuer
        Form1.MinimumSize = New System.Drawing.Size(Form1.minFensterBreite, 450)
        TextboxenAusrichten()

    End Sub
    ''' <summary>
    ''' Builds an unbound column set with the same names as the database columns so the layout code
    ''' can find them by name with no data loaded.
    ''' </summary>
    Public Sub DGVleeren()

        'alle spalten löschen Alles löschen im DGV
        DGVLoeschen()
        Dim colZahl As Integer = 0
        With Form1.DGV_1

            ' colZahl follows the index of the column just added; this works because DGVLoeschen
            ' left the grid with zero columns.
            .Columns.Add("ID", "ID")
            colZahl = 0
            .Columns(colZahl).MinimumWidth = 40
            .Columns(colZahl).Width = 40
            .Columns(colZahl).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(colZahl).Resizable = True
            .Columns(colZahl).ReadOnly = True
            .Columns(colZahl).Visible = False

            .Columns.Add("IDsec", "IDsec")
            colZahl += 1
            .Columns(colZahl).MinimumWidth = 40
            .Columns(colZahl).Width = 40
            .Columns(colZahl).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(colZahl).Resizable = True
            .Columns(colZahl).ReadOnly = True
            .Columns(colZahl).Visible = False

            .Columns.Add("erstellDatum", "erstellDatum")
            colZahl += 1
            .Columns(colZahl).MinimumWidth = 40
            .Columns(colZahl).Width = 50
            .Columns(colZahl).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(colZahl).Resizable = True
            .Columns(colZahl).ReadOnly = True
            .Columns(colZahl).ValueType = GetType(DateTime)
            .Columns(colZahl).Visible = False

            .Columns.Add("Datum", "Datum")
            colZahl += 1
            .Columns(colZahl).MinimumWidth = 40
            .Columns(colZahl).Width = 50
            .Columns(colZahl).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(colZahl).Resizable = True
            ' Datum and Beleg size to their displayed cells, so Width here is only a starting
            ' value.
            .Columns(colZahl).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            .Columns(colZahl).ReadOnly = True
            .Columns(colZahl).ValueType = GetType(DateTime)
            .Columns.Add("Beleg", "Beleg")
            colZahl += 1
            .Columns(colZahl).MinimumWidth = 20
            .Columns(colZahl).Width = 40
            .Columns(colZahl).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(colZahl).Resizable = True
            .Columns(colZahl).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            .Columns(colZahl).ReadOnly = True

            .Columns.Add("Konto", "Konto")
            colZahl += 1
            .Columns(colZahl).MinimumWidth = 30
            .Columns(colZahl).Width = 40
            .Columns(colZahl).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(colZahl).Resizable = True
            .Columns(colZahl).ReadOnly = True

            .Columns.Add("Anmerkung", "Anmerkung")
            colZahl += 1
            .Columns(colZahl).MinimumWidth = 50
            .Columns(colZahl).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(colZahl).Resizable = True
            ' Anmerkung has no fixed width; Fill gives it the remaining grid width, at least 50.
            .Columns(colZahl).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .Columns(colZahl).ReadOnly = True

            .Columns.Add("Kategorie", "Kategorie")
            colZahl += 1
            .Columns(colZahl).MinimumWidth = 30
            .Columns(colZahl).Width = 40
            .Columns(colZahl).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(colZahl).Resizable = True
            .Columns(colZahl).ReadOnly = True

            .Columns.Add("Eingang", "Eingang")
            colZahl += 1
            .Columns(colZahl).MinimumWidth = 40
            .Columns(colZahl).Width = 50
            .Columns(colZahl).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(colZahl).Resizable = True
            .Columns(colZahl).ReadOnly = True

            .Columns.Add("Steuer", "Steuer")
            colZahl += 1
            .Columns(colZahl).MinimumWidth = 30
            .Columns(colZahl).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(colZahl).Resizable = True
            .Columns(colZahl).Width = 45
            .Columns(colZahl).ReadOnly = True

            .Columns.Add("Ausgang", "Ausgang")
            colZahl += 1
            .Columns(colZahl).MinimumWidth = 40
            .Columns(colZahl).Width = 50
            .Columns(colZahl).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(colZahl).Resizable = True
            .Columns(colZahl).ReadOnly = True

            .Columns.Add("SteuernBetrag", "SteuernBetrag")
            colZahl += 1
            .Columns(colZahl).MinimumWidth = 40
            .Columns(colZahl).Width = 50
            .Columns(colZahl).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(colZahl).Resizable = True
            .Columns(colZahl).ReadOnly = True

            .Columns.Add("KasSteuer", "KasSteuer")
            colZahl += 1
            .Columns(colZahl).MinimumWidth = 40
            .Columns(colZahl).Width = 50
            .Columns(colZahl).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(colZahl).Resizable = True
            .Columns(colZahl).ReadOnly = True


            .Columns.Add("Kas", "Kas")
            colZahl += 1
            .Columns(colZahl).MinimumWidth = 40
            .Columns(colZahl).Width = 50
            .Columns(colZahl).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(colZahl).Resizable = True
            .Columns(colZahl).ReadOnly = True
        End With

        ' Grid bounds are set after the columns exist so the Fill column gets its share.
        DGVausrichten()

    End Sub

    ''' <summary>
    ''' Unbinds and clears the grid, hides the data-related controls and disables the commands that
    ''' need data.
    ''' </summary>
    Public Sub DGVLoeschen()

        ' Only a bound grid has settings and data to save; an unbound one is just cleared.
        If IsNothing(Form1.DGV_1.DataSource) = True Then
            Form1.DGV_1.Columns.Clear()
        Else
            ' Settings and data are saved before DataSource is removed, so closing or switching
            ' projects keeps the changes.
            fcfg.VarSpeichern()
            dbSpeichern()
            Form1.DGV_1.DataSource = Nothing
            Form1.DGV_1.Columns.Clear()
        End If


        Form1.DGV_1.Visible = False
        Form1.BindingNavigator1.Visible = False
        Form1.TB_Ausgang.Visible = False
        Form1.TB_Eingang.Visible = False
        Form1.TB_Kasse.Visible = False
        Form1.TB_KasseSteuern.Visible = False
        Form1.TB_Steuern.Visible = False
        Form1.LB_Firma.Visible = False
        Form1.LB_Name.Visible = False
        Form1.LB_Ort.Visible = False
        Form1.LB_Periode.Visible = False
        Form1.LB_Projektname.Visible = False
        Form1.LB_Strasse.Visible = False
        Form1.LB_Tel.Visible = False


        Form1.ToolStripButton2.Enabled = False
        Form1.ToolStripButton4.Enabled = False
        Form1.BindingNavigatorDeleteItem.Enabled = False
        Form1.TS_Speichern.Enabled = False
        Form1.TS_Drucken.Enabled = False
        Form1.TS_FilterBearbeiten.Enabled = False
        Form1.TS_FlterAuswahl.Enabled = False
        Form1.TS_FilterEinAus.Enabled = False
        Form1.TS_ExcelExport.Enabled = False
        Form1.ToolStripButton6.Enabled = False
        Form1.NachExcelToolStripMenuItem.Enabled = False

        Form1.TXTToolStripMenuItem.Enabled = False
        Form1.DruckenToolStripMenuItem.Enabled = False
        Form1.TS_ExcelExport.Enabled = False
        Form1.FilterToolStripMenuItem.Enabled = False
        Form1.ExportToolStripMenuItem.Enabled = False
        ' Title falls back to the language text 103 alone, without a file name.
        Form1.Text = mSprache.SPR(103)

    End Sub


    ''' <summary>
    ''' Adds a row from the character-255-separated record string and makes it the current grid row.
    ''' </summary>
    Private Sub neuerDatensatzEinfuegen()


        'Neuen Datensatz einfügen
        Dim MaxIDsec As Integer
        Dim NeueID As Integer
        Dim DatensatzTeile() As String
        ' Field order: 0 Datum, 1 Beleg, 2 Konto, 3 Anmerkung, 4 Kategorie, 5 Eingang, 6 Steuer, 7
        ' Ausgang.
        DatensatzTeile = strNeuerDatensatz.Split(Chr(255))

        ' Fewer than 9 parts, meaning fewer than 8 separators, is ignored without a message.
        If DatensatzTeile.Length < 9 Then
            Exit Sub
        End If

        ds.Tables(0).Rows.Add()
        ' erstellDatum records the day of entry, independent of the booking date in Datum.
        ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item("erstellDatum") = Date.Today
        ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item("Datum") = DatensatzTeile(0)
        ' Jahr, Monat und Tag liest der Filter; sie kommen aus dem Datum.
        ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item("Jahr") = CDate(DatensatzTeile(0)).Year
        ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item("Monat") = CDate(DatensatzTeile(0)).Month
        ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item("Tag") = CDate(DatensatzTeile(0)).Day
        ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item("Beleg") = Trim(DatensatzTeile(1))
        ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item("Konto") = Trim(DatensatzTeile(2))
        ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item("Anmerkung") = Trim(DatensatzTeile(3))
        ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item("Kategorie") = Trim(DatensatzTeile(4))
        ' Split never yields Nothing elements, so the length check decides; an empty amount leaves
        ' the cell DBNull, which LeereDatensaetzeLoeschen later relies on.
        If Not IsNothing(DatensatzTeile(5)) And DatensatzTeile(5).Length > 0 Then
            ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item("Eingang") = DatensatzTeile(5)
        End If
        If Not IsNothing(DatensatzTeile(6)) And DatensatzTeile(6).Length > 0 Then
            ' Example: "19%" becomes 19 / 100 = 0.19, which the percent format shows as "19.0 %".
            ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item("Steuer") = CDbl(DatensatzTeile(6).Replace("%", "")) / 100
        End If
        If Not IsNothing(DatensatzTeile(7)) And DatensatzTeile(7).Length > 0 Then
            ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item("Ausgang") = DatensatzTeile(7)
        End If

        ' Starting value for the search for the largest IDsec. With fewer than three grid rows, or
        ' when row 0 is marked deleted, the search starts from 0 instead of the IDsec of row 0.
        If Form1.DGV_1.RowCount < 3 Or ds.Tables(0).Rows(0).RowState = DataRowState.Deleted Then
            MaxIDsec = 0
        Else
            MaxIDsec = CInt(ds.Tables(0).Rows(0).Item(1))
        End If

        ' The new row gets the highest IDsec from the table's counter, so the live row with the
        ' largest IDsec is taken as the one just added. Its column 0 value goes to akID and its
        ' IDsec to akIDsec. Row 0 is skipped because it supplied the starting value. If no row
        ' exceeds that start, NeueID stays 0.
        For i As Integer = 1 To ds.Tables(0).Rows.Count - 1
            If Not ds.Tables(0).Rows(i).RowState = DataRowState.Deleted Then
                If CInt(ds.Tables(0).Rows(i).Item(1)) > MaxIDsec Then
                    MaxIDsec = CInt(ds.Tables(0).Rows(i).Item(1))
                    NeueID = CInt(ds.Tables(0).Rows(i).Item(0))
                End If
            End If
        Next i
        ' These values let geaenderterDatensatzEinfuegen and the grid positioning find this record
        ' again.
        akID = NeueID
        akIDsec = MaxIDsec
        ' Converts IDsec to the grid row index, which differs from the table index because of the
        ' Datum sort.
        akZeilenNr = akDgvNr(akIDsec)
        akSpaltenName = "Datum"
        Form1.BindingSource1.Position = akZeilenNr
        mKasseBerechnen.KassenBerechnen()
        ' Setting Position again after KassenBerechnen leaves the current row on the new record
        ' even if the recalculation moved it.
        Form1.BindingSource1.Position = Form1.DGV.akZeilenNr


    End Sub

    ''' <summary>
    ''' Overwrites the row whose ID equals akID with the fields of the record string; unlike
    ''' insertion, empty amount or rate fields clear the stored value.
    ''' </summary>
    Private Sub geaenderterDatensatzEinfuegen()

        Dim DatensatzTeile() As String
        DatensatzTeile = strGeaenderterDatensatz.Split(Chr(255))

        If DatensatzTeile.Length < 9 Then
            Exit Sub
        End If

        Dim i As Integer
        ' Rows marked deleted are skipped, since reading their items would throw.
        For i = 0 To ds.Tables(0).Rows.Count - 1
            If Not ds.Tables(0).Rows(i).RowState = DataRowState.Deleted Then
                If CInt(ds.Tables(0).Rows(i).Item(0)) = akID Then Exit For
            End If
        Next
        ' erstellDatum is reset to today, so it records the last change rather than the first
        ' entry.
        ds.Tables(0).Rows(i).Item("erstellDatum") = Date.Today
        ds.Tables(0).Rows(i).Item("Datum") = DatensatzTeile(0)
        ds.Tables(0).Rows(i).Item("Jahr") = CDate(DatensatzTeile(0)).Year
        ds.Tables(0).Rows(i).Item("Monat") = CDate(DatensatzTeile(0)).Month
        ds.Tables(0).Rows(i).Item("Tag") = CDate(DatensatzTeile(0)).Day
        ds.Tables(0).Rows(i).Item("Beleg") = Trim(DatensatzTeile(1))
        ds.Tables(0).Rows(i).Item("Konto") = Trim(DatensatzTeile(2))
        ds.Tables(0).Rows(i).Item("Anmerkung") = Trim(DatensatzTeile(3))
        ds.Tables(0).Rows(i).Item("Kategorie") = Trim(DatensatzTeile(4))
        If Not IsNothing(DatensatzTeile(5)) And DatensatzTeile(5).Length > 0 Then
            ds.Tables(0).Rows(i).Item("Eingang") = DatensatzTeile(5)
        Else
            ' Writing DBNull lets an edit remove an amount; a row left with neither Eingang nor
            ' Ausgang is deleted at the next load.
            ds.Tables(0).Rows(i).Item("Eingang") = DBNull.Value
        End If
        If Not IsNothing(DatensatzTeile(6)) And DatensatzTeile(6).Length > 0 Then
            ds.Tables(0).Rows(i).Item("Steuer") = CDbl(DatensatzTeile(6).Replace("%", "")) / 100
        Else
            ds.Tables(0).Rows(i).Item("Steuer") = DBNull.Value
        End If
        If Not IsNothing(DatensatzTeile(7)) And DatensatzTeile(7).Length > 0 Then
            ds.Tables(0).Rows(i).Item("Ausgang") = DatensatzTeile(7)
        Else
            ds.Tables(0).Rows(i).Item("Ausgang") = DBNull.Value
        End If
        ' Totals are recomputed and the grid returns to akZeilenNr as set by the last insertion or
        ' by other code.
        mKasseBerechnen.KassenBerechnen()
        Form1.BindingSource1.Position = Form1.DGV.akZeilenNr


    End Sub
    ''' <summary>
    ''' Scans grid rows for the one whose cell at index 1 (IDsec in the bound layout) equals idsec.
    ''' </summary>
    Private Function akDgvNr(ByVal idsec As Integer) As Integer

        Dim i As Integer
        For i = 0 To Form1.DGV_1.Rows.Count - 1
            If (CInt(Form1.DGV_1.Rows(i).Cells(1).Value) = idsec) Then  'Dann geh zur Spalte "id" 
                Exit For
            End If
        Next
        ' If no row matches, the loop runs to its end and the result is Rows.Count, one past the
        ' last index.
        Return i

    End Function
    ''' <summary>
    ''' Like SpaltenbreitenBerechnen but adds a 3 % margin, has no row-count check, and leaves
    ''' Kategorie, minimum window size and textbox placement alone.
    ''' </summary>
    Public Sub BerechnenAllerSpaltenbreitenImDGV()
        Form1.LB_Spaltenbreiten.Text = Form1.TB_Kasse.Text
        ' Example: text 100 pixels wide gives 100 + 3 = 103; 40 pixels gives 41, raised to the
        ' floor of 50.
        sprKasse = Form1.LB_Spaltenbreiten.Width + CInt(Form1.LB_Spaltenbreiten.Width * 0.03)
        If sprKasse < 50 Then
            sprKasse = 50
        End If
        Form1.LB_Spaltenbreiten.Text = Form1.TB_KasseSteuern.Text
        sprKasseSteuer = Form1.LB_Spaltenbreiten.Width + CInt(Form1.LB_Spaltenbreiten.Width * 0.03)
        If sprKasseSteuer < 50 Then
            sprKasseSteuer = 50
        End If
        Form1.LB_Spaltenbreiten.Text = Form1.TB_Steuern.Text
        sprSteuerBetrag = Form1.LB_Spaltenbreiten.Width + CInt(Form1.LB_Spaltenbreiten.Width * 0.03)
        If sprSteuerBetrag < 50 Then
            sprSteuerBetrag = 50
        End If
        Form1.LB_Spaltenbreiten.Text = Form1.TB_Ausgang.Text
        sprAusgang = Form1.LB_Spaltenbreiten.Width + CInt(Form1.LB_Spaltenbreiten.Width * 0.03)
        If sprAusgang < 50 Then
            sprAusgang = 50
        End If

        ' The rate column keeps a fixed 40 pixels; its content is short percentages rather than
        ' totals.
        sprSteuer = 40
        Form1.LB_Spaltenbreiten.Text = Form1.TB_Eingang.Text
        sprEingang = Form1.LB_Spaltenbreiten.Width + CInt(Form1.LB_Spaltenbreiten.Width * 0.03)
        If sprEingang < 50 Then
            sprEingang = 50
        End If


    End Sub

    Sub Test1()

        Dim x As Double = Test2("Hallo")


    End Sub

    Function Test2(ByVal TT As String) As Double


    End Function
End Class
