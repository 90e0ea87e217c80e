''' <summary>
''' Main cash-book window. It prepares the data folder and start-up files, loads language and
''' settings, fills the grid DGV_1 through the cDGV helper, and enables toolbar and menu items to
''' match the edition flag mVar.Pro and the number of rows. Editing goes through
''' fDatensatzBearbeiten, which gets a mode string; for edit and copy, the row index and the values
''' of cells 0 and 1 are stored on DGV before the dialog opens. Filtering, printing and export hand
''' off to fFilter, FormD, ftxtExport and mNachExcel; printing gets a list of Chr(255)-separated
''' lines that Druckdatei builds from the grid and mVar's project data. The Return key and
''' SelectionChanged share the tasReturn flag to put the cursor back on the edited row, and saving
''' runs through AllesSpeichern on closing, on opening another book, on starting a new one and on
''' the save button.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Shared grid helper that loads, filters and saves the data and holds the current-row values
    ''' (akZeilenNr, akID, akIDsec, akSpaltenName), which are set here before the edit dialog opens.
    ''' </summary>
    Public DGV As New cDGV
    Public Grundeinstellungen As New cGrundeinstellungen
    Public cfg As New cfg
    Dim da As Common.DbDataAdapter
    Dim ds As DataSet
    Dim cmb As Common.DbCommandBuilder = New System.Data.SqlServerCe.SqlCeCommandBuilder
    ''' <summary>
    ''' Skips the first Resize, which arrives while the form is still being set up; layout is
    ''' re-aligned only from the second Resize on.
    ''' </summary>
    Dim FormGeladen As Boolean = False
    Public DruckenFormSprache As String = ""
    Public altFilterName As String
    Public Filtern As Boolean = True        '     Wenn True wird einschalten Button auf Form1 bedient,
    'wurde Filter manuell angeschaltet auf False stellen 
    Public tasReturn As Boolean = False   'Return Taste
    Dim letzteSpalte As Boolean = False


    ' wird verwendet um die gesammte Fensterbreite festzulegen
    Dim _minFensterBreite As Integer = 800

    'Fehlermeldungen Variable
    Public MSGkeinFilterGewählt As String
    Public MSGkeineDatenZumExportieren As String
    Public MSGkeineDatenZumDrucken As String
    Public MSGFehler As String

    Public Property minFensterBreite() As Integer
        Get
            Return _minFensterBreite
        End Get
        Set(ByVal value As Integer)
            _minFensterBreite = value
        End Set
    End Property

    ''' <summary>
    ''' Start-up order matters: prüfen runs first so that the Cashbook folders, spa.spa and
    ''' Cashbook.cfg are in place before anything is loaded, and it ends the program if a file
    ''' cannot be provided.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        prüfen()        '          Prüft ob Datein am Zieptad vorhanden sind falls Fehelr auftauht Programm geht nicht weiter
        mSprache.Laden()
        mSprache.Anzeigen()
        mCheckMsOffice.Main()    '  Office Version wird registiert und in mVar..Büro gespeichert und Sprach Variablen erage
        fcfg.cfgLaden() '            Versionsnummer und PasswordLaden()
        ' The start dialog is modal, so loading continues only after it closes.
        fStart2.ShowDialog()
        BT_Freeware.Hide()
        Button1.Hide()
        ' The login dialog is shown only when mVar.Pro is False; the Pro edition goes straight on.
        If mVar.Pro Then
        Else
            fAnmelden.ShowDialog()
        End If

        BT_Temp_ListeExport.Hide()

        Me.DGV_1.AllowUserToAddRows = False  ' Datenbank sperren um Doppelte Einträge zu vermeiden
        ' Order: clear and lay out the grid, load the last cash book, hand over the variables and
        ' search for .sdf files; only then are the day and month buttons of fFilter built.
        DGV.DGVleeren()
        DGV.FormComponentenAusrichten()
        fcfg.LetzteKassenbuchDateiLaden()
        fcfg.VariablenUebergeben()
        Grundeinstellungen.sdfDateienSuchen()
        fFilter.BT_TageErstellen()
        fFilter.BT_MonateErstellen()
        ' Both date switches start off on every launch, because they are set after the settings
        ' were loaded and handed over.
        mVar.DatumEinAus = False
        mVar.JahrMonatTagEinAus = False

        ' Without Pro, opening another file and creating a new one are disabled, both on the
        ' toolbar and in the two menu items that do the same.
        If mVar.Pro = False Then
            Me.TS_DateiOeffnen.Enabled = False
            Me.TS_NeueDatei.Enabled = False
            Me.ToolStripMenuItem3.Enabled = False
            Me.ToolStripMenuItem4.Enabled = False
        End If

        ' mVar.Sprache is used as an index into the language combo box items, so it must lie
        ' between 0 and Items.Count - 1 or the lookup throws.
        fOptionen.CB_Sprache.Text = fOptionen.CB_Sprache.Items(mVar.Sprache).ToString
        ToolTips()
        ' The period label and the button states come last because both depend on the rows now in
        ' DGV_1.
        PeriodeAnzeigen()
        BT_EinAus()

    End Sub
    ''' <summary>
    ''' Closing always goes through AllesSpeichern, so changes are written without asking.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        AllesSpeichern()
    End Sub
    ''' <summary>
    ''' Writes configuration, variables and grid data, in that order, but only when the file at
    ''' mVar.akDateiPfad exists; with no open book the call does nothing.
    ''' </summary>
    Sub AllesSpeichern()
        If System.IO.File.Exists(mVar.akDateiPfad) = False Then
            Exit Sub
        End If

        fcfg.cfgSpeichern()
        fcfg.VarSpeichern()

        DGV.dbSpeichern()
    End Sub


    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' IsHandleCreated keeps the layout call away from a window that has no handle yet.
        If FormGeladen = True And Me.IsHandleCreated Then
            DGV.KomponentenAufFormAusrichten()
        End If
        FormGeladen = True
    End Sub


    'Starten allesspeichern und Neues Projekt öffnen
    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        AllesSpeichern()
        ' The current book is saved before fNeuesProjekt starts a new one, as in
        ' TS_NeueDatei_Click.
        fNeuesProjekt.ProjektNeu()
    End Sub

    Private Sub BT_Speichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Saves only the grid data and skips the configuration writes done in AllesSpeichern.
        DGV.dbSpeichern()

    End Sub

    Private Sub BindingNavigatorDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorDeleteItem.Click
        ' Der Navigator löscht die Zeile erst nach diesem Handler: danach neu rechnen.
        BeginInvoke(New MethodInvoker(AddressOf mKasseBerechnen.KassenBerechnen))
        ' Mono: das Raster setzt die Position vor dem Entfernen auf die folgende Zeile, danach steht sie eine
        ' Zeile hinter der angezeigten; sie folgt wieder der angezeigten Zeile.
        BeginInvoke(New MethodInvoker(Sub() If DGV_1.CurrentRow IsNot Nothing Then BindingSource1.Position = DGV_1.CurrentRow.Index))
    End Sub


    Private Sub OptionenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionenToolStripMenuItem.Click
        fOptionen.ShowDialog()
    End Sub


    Private Sub ProjektdatenBearbeitenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProjektdatenBearbeitenToolStripMenuItem.Click
        fNeuesProjekt.ProjektdatenBearbeiten()
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' New-record mode needs no row data, so nothing is set on DGV first.
        fDatensatzBearbeiten.DatensatzNeuBearbeitenKopieren = "Neu"
        fDatensatzBearbeiten.ShowDialog()
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ' Wie beim Doppelklick gilt die ausgewählte Zeile.
        DGV.akZeilenNr = CInt(BindingNavigatorPositionItem.Text) - 1
        ' The navigator position is 1-based, so position 3 gives grid row 2; cells 0 and 1 of that
        ' row supply the two IDs for copy mode.
        DGV.akID = DGV_1.Rows(DGV.akZeilenNr).Cells(0).Value
        DGV.akIDsec = DGV_1.Rows(DGV.akZeilenNr).Cells(1).Value
        fDatensatzBearbeiten.DatensatzNeuBearbeitenKopieren = "Kopieren"
        fDatensatzBearbeiten.ShowDialog()
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Wie beim Doppelklick gilt die ausgewählte Zeile.
        DGV.akZeilenNr = CInt(BindingNavigatorPositionItem.Text) - 1
        DGV.akID = DGV_1.Rows(DGV.akZeilenNr).Cells(0).Value
        DGV.akIDsec = DGV_1.Rows(DGV.akZeilenNr).Cells(1).Value
        ' Same row lookup as copy; only the mode string passed to the dialog differs.
        fDatensatzBearbeiten.DatensatzNeuBearbeitenKopieren = "Bearbeiten"
        fDatensatzBearbeiten.ShowDialog()
    End Sub
    Private Sub TB_Filter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    'Filter Ein und Ausschalten Button
    Private Sub TS_FilterEinAus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TS_FilterEinAus.Click
        ' Grid changes are saved first, before either branch reloads the grid.
        DGV.dbSpeichern()
        ' Toggling needs a FilterString that is not Nothing and a Filter longer than two
        ' characters; otherwise a warning is shown, DGV.Filter is reset to False and the
        ' unfiltered data is loaded.
        If Not IsNothing(mVar.FilterString) Then
            If mVar.Filter.Length > 2 Then
                ' DGV.Filter holds the current state, so each click flips between filtered and
                ' full loading.
                If DGV.Filter = False Then
                    DGV.Filter = True
                    DGV.DatenbankMitFilterLaden()
                Else
                    DGV.Filter = False
                    DGV.DatenbankLaden()
                End If
            Else
                MsgBox(mSprache.SPR(289), MsgBoxStyle.Exclamation, mSprache.SPR(291))
                DGV.Filter = False
                DGV.DatenbankLaden()
            End If
        Else
            MsgBox(mSprache.SPR(289), MsgBoxStyle.Exclamation, mSprache.SPR(291))
            DGV.Filter = False
            DGV.DatenbankLaden()
        End If

    End Sub

    Private Sub DGV_1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_1.CellDoubleClick
        ' RowIndex -1 is the header row, and double-clicking it opens nothing.
        If e.RowIndex = -1 Then Exit Sub
        ' The row comes from the navigator position rather than from e.RowIndex; the clicked
        ' column's name is kept in akSpaltenName.
        DGV.akZeilenNr = CInt(BindingNavigatorPositionItem.Text) - 1
        DGV.akSpaltenName = DGV_1.Columns(DGV_1.CurrentCell.ColumnIndex).Name
        DGV.akID = DGV_1.Rows(DGV.akZeilenNr).Cells(0).Value
        DGV.akIDsec = DGV_1.Rows(DGV.akZeilenNr).Cells(1).Value

        fDatensatzBearbeiten.DatensatzNeuBearbeitenKopieren = "Bearbeiten"
        fDatensatzBearbeiten.ShowDialog()
    End Sub

    Private Sub DGV_1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV_1.KeyUp
        ' Keys.Add is the plus key on the numeric keypad; it opens the dialog in new-record mode.
        If e.KeyCode = Keys.Add Then
            fDatensatzBearbeiten.DatensatzNeuBearbeitenKopieren = "Neu"
            fDatensatzBearbeiten.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' The keypad plus key opens a new record; Return opens the selected row for editing, with
    ''' separate handling for a single row, the last row and any other row.
    ''' </summary>
    Private Sub DGV_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV_1.KeyDown       'Hier die Funktion für Pluszeichen und Return
        'Funktion + Zeichen
        If e.KeyCode = Keys.Add Then
            fDatensatzBearbeiten.DatensatzNeuBearbeitenKopieren = "Neu"
            fDatensatzBearbeiten.ShowDialog()
        End If

        'Funktion Return öffnet fBearbeiten Form
        If e.KeyCode = Keys.Return Then         'Return Taste bewirkt nach unten fahren 
            '                                   eines fDatensatzBearbeitenKopieren Fofm also auch 
            '                                   den Neuanlegen Button

            'Ausnamsfall Arbeitet mit DGV_1.Rowcount
            'Wenn nur 1 Zeile angezeigt ist
            If DGV_1.RowCount = 1 Then
                ' With exactly one row there is no later row to move to, so the row is opened
                ' here, and the RowCount < 2 check below stops before tasReturn is set.
                DGV.akZeilenNr = CInt(BindingNavigatorPositionItem.Text) - 1
                DGV.akSpaltenName = DGV_1.Columns(DGV_1.CurrentCell.ColumnIndex).Name
                DGV.akID = DGV_1.Rows(DGV.akZeilenNr).Cells(0).Value
                DGV.akIDsec = DGV_1.Rows(DGV.akZeilenNr).Cells(1).Value

                fDatensatzBearbeiten.DatensatzNeuBearbeitenKopieren = "Bearbeiten"
                fDatensatzBearbeiten.ShowDialog()
            End If

            'Textfeller sind leer
            If DGV_1.RowCount < 2 Then Exit Sub   'Keine DAten in Kassenbuch

            'Letzter Eintrag 
            If CInt(BindingNavigatorPositionItem.Text) = DGV_1.RowCount Then
                DGV.akZeilenNr = CInt(BindingNavigatorPositionItem.Text) - 1
                DGV.akSpaltenName = DGV_1.Columns(DGV_1.CurrentCell.ColumnIndex).Name
                DGV.akID = DGV_1.Rows(DGV.akZeilenNr).Cells(0).Value
                DGV.akIDsec = DGV_1.Rows(DGV.akZeilenNr).Cells(1).Value

                fDatensatzBearbeiten.DatensatzNeuBearbeitenKopieren = "Bearbeiten"
                fDatensatzBearbeiten.ShowDialog()
                Exit Sub 'Auf der letzten Zeile bewegt Return das Raster nicht: tasReturn bleibt aus

            Else
                'Wenn letzter Eitnrag erreicht dann Aktionsverhinderung
                'sonst Mit BEarbeiten weiter
                DGV.akZeilenNr = CInt(BindingNavigatorPositionItem.Text) - 1
                ' Any row before the last: it is opened the same way, and the flag below is then
                ' set.
                DGV.akSpaltenName = DGV_1.Columns(DGV_1.CurrentCell.ColumnIndex).Name
                DGV.akID = DGV_1.Rows(DGV.akZeilenNr).Cells(0).Value
                DGV.akIDsec = DGV_1.Rows(DGV.akZeilenNr).Cells(1).Value
                fDatensatzBearbeiten.DatensatzNeuBearbeitenKopieren = "Bearbeiten"
                fDatensatzBearbeiten.ShowDialog()

            End If
            ' Return moves the grid down one row (see the last-row case), and this flag lets the
            ' next SelectionChanged put the cursor back on the row just edited.
            tasReturn = True

        End If   '....Ende if e.KeyCode = Keys.Return Then
    End Sub

    Private Sub DGV_1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV_1.SelectionChanged        'Um selbst erstellten
        'Globale variablen mit daten zu füllen muss der Code 
        'Mindestens mit dem zweiten Datensatz einer Datenbank das Event auslösen
        If DGV_1.RowCount < 2 Then Exit Sub

        Try
            If tasReturn = True Then
                ' The flag is cleared before CurrentCell is set because setting CurrentCell raises
                ' SelectionChanged again; with the flag already False, that nested call does
                ' nothing.
                tasReturn = False
                ' After Return the navigator stands one past the edited row, so subtracting 2
                ' gives its index: editing position 4 leaves the navigator at 5, and 5 - 2 = 3 is
                ' the index of the row that was at position 4.
                DGV.akZeilenNr = CInt(BindingNavigatorPositionItem.Text) - 2
                DGV.akID = DGV_1.Rows(DGV.akZeilenNr).Cells(0).Value
                DGV.akIDsec = DGV_1.Rows(DGV.akZeilenNr).Cells(1).Value
                ' The cursor is placed in column index 6 of that row, so the grid needs at least
                ' seven columns here.
                DGV_1.CurrentCell = DGV_1.Item(6, DGV.akZeilenNr)
                DGV_1.CurrentCell.Selected = True

            End If
        Catch ex As Exception
            ' Any failure, such as an index outside the grid, is shown as the full exception text
            ' instead of being passed on.
            MsgBox(ex.ToString)
        End Try
        ' Cleared on every path that gets past the row check, so a stale flag cannot act on a
        ' later selection change.
        tasReturn = False
    End Sub

    'Filter Auswahlbox
    Private Sub TS_FlterAuswahl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TS_FlterAuswahl.SelectedIndexChanged

        If TS_FlterAuswahl.Text = mVar.FilterName Then Exit Sub 'wird beim Initialisieren aufgerufen;


        ' The trimmed text becomes the current filter name; after mFilterAuswahl.AuswahlForm1Menu,
        ' mVar.Filter is tested: more than two characters loads filtered data, anything shorter
        ' loads everything.
        mVar.FilterName = Trim$(TS_FlterAuswahl.Text)
        mFilterAuswahl.AuswahlForm1Menu()
        If mVar.Filter.Length > 2 Then
            DGV.Filter = True
            DGV.DatenbankMitFilterLaden()
        Else
            DGV.Filter = False
            DGV.DatenbankLaden()
        End If
        ' Focus goes back to the grid so that the plus and Return keys work right after a filter
        ' is chosen.
        DGV_1.Focus()
    End Sub

    Private Sub TS_FilterBearbeiten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TS_FilterBearbeiten.Click
        fFilter.ShowDialog()
    End Sub

    Private Sub TS_Drucken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TS_Drucken.Click
        ' Printing needs at least one row; the print form gets the lines built by Druckdatei
        ' through FormD.dListe before it opens.
        If DGV_1.RowCount < 1 Then
            MsgBox(mSprache.SPR(290), MsgBoxStyle.Information, mSprache.SPR(293))
        Else
            FormD.dListe = Druckdatei()
            FormD.ShowDialog()
        End If
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        If DGV_1.RowCount < 1 Then
            MsgBox(mSprache.SPR(292), MsgBoxStyle.Critical, mSprache.SPR(295))
        Else
            ' The text export is told by name which grid to read before its dialog opens.
            ftxtExport.DgvName = "DGV_1"
            ftxtExport.ShowDialog()
        End If
    End Sub

    Private Sub BT_Temp_ListeExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Temp_ListeExport.Click
        ' Builds the same record list as Druckdatei, but without the header-text line: column
        ' names, widths, header block, totals, then one entry per row.
        Dim TxtDatei As New System.IO.FileInfo("C:\TestText\" & mVar.Projektname & ".txt")

        Dim liste As New List(Of String)

        Dim SpeicherString, SpaltenBreite, Kopei, dString As String

        SpeicherString = ""
        SpaltenBreite = ""
        Kopei = ""
        dString = ""
        ' Header block fields in order: project name, company, first and last name, street,
        ' postcode and town, phone, tax number, mail, each right-trimmed and ended by Chr(255).
        Kopei = RTrim(mVar.Projektname) & Chr(255)
        Kopei = Kopei & RTrim(mVar.Firma) & Chr(255)
        Kopei = Kopei & RTrim(mVar.Vorname) & " " & RTrim(mVar.Name) & Chr(255)
        Kopei = Kopei & RTrim(mVar.Strasse) & Chr(255)
        Kopei = Kopei & RTrim(mVar.PLZ) & " " & RTrim(mVar.Ort) & Chr(255)
        Kopei = Kopei & RTrim(mVar.Tel) & Chr(255)
        Kopei = Kopei & RTrim(mVar.SteuerNr) & Chr(255)
        Kopei = Kopei & RTrim(mVar.Mail) & Chr(255)

        dString = ""
        ' Totals line taken from TB_Eingang, TB_Ausgang, TB_Steuern, TB_KasseSteuern and TB_Kasse,
        ' in that order, each ended by Chr(255).
        dString = TB_Eingang.Text & Chr(255)
        dString = dString & TB_Ausgang.Text & Chr(255)
        dString = dString & TB_Steuern.Text & Chr(255)
        dString = dString & TB_KasseSteuern.Text & Chr(255)
        dString = dString & TB_Kasse.Text & Chr(255)

        SpeicherString = ""
        For x As Integer = 0 To DGV_1.ColumnCount - 1
            If DGV_1.Columns(x).Width > 10 And DGV_1.Columns(x).Visible = True Then 'abschliessende Spalte wird nicht gezählt
                SpeicherString = SpeicherString & DGV_1.Columns(x).Name & Chr(255)
                SpaltenBreite = SpaltenBreite & DGV_1.Columns(x).Width & Chr(255)
            End If
        Next
        liste.Clear()

        liste.Add(SpeicherString)
        liste.Add(SpaltenBreite)
        liste.Add(Kopei)
        liste.Add(dString)

        For y As Integer = 0 To DGV_1.RowCount - 1
            SpeicherString = ""
            For ix As Integer = 0 To DGV_1.Columns.Count - 1

                ' Fields follow the column order; Datum, Anmerkung, Eingang and Ausgang are always
                ' written, the other listed columns only while their cell is visible, and columns
                ' not named here add nothing.
                Select Case DGV_1.Columns(ix).Name
                    Case "Datum"
                        If DGV_1.Rows(y).Cells("Datum").Value Is Nothing Then
                            SpeicherString = SpeicherString & Chr(255)
                        Else
                            Dim DtVar As Date = DGV_1.Rows(y).Cells("Datum").Value
                            SpeicherString = SpeicherString & DtVar.ToString("d") & Chr(255)
                        End If
                    Case "Beleg"
                        If DGV_1.Rows(y).Cells("Beleg").Visible Then
                            If DGV_1.Rows(y).Cells("Beleg").Value Is Nothing Then   'Wenn Keine Daten im 
                                'Datensatz sind
                                SpeicherString = SpeicherString & Chr(255)
                            Else
                                SpeicherString = SpeicherString & RTrim(DGV_1.Rows(y).Cells("Beleg").Value.ToString) & Chr(255)
                            End If
                        End If
                    Case "Konto"
                        If DGV_1.Rows(y).Cells("Konto").Visible Then
                            If DGV_1.Rows(y).Cells("Konto").Value Is Nothing Then   'Wenn Keine Daten im 
                                'Datensatz sind
                                SpeicherString = SpeicherString & Chr(255)
                            Else
                                SpeicherString = SpeicherString & RTrim(DGV_1.Rows(y).Cells("Konto").Value.ToString) & Chr(255)
                            End If
                        End If
                    Case "Anmerkung"
                        If DGV_1.Rows(y).Cells("Anmerkung").Value Is Nothing Then   'Wenn Keine Daten im 
                            'Datensatz sind
                            SpeicherString = SpeicherString & Chr(255)
                        Else
                            SpeicherString = SpeicherString & RTrim(DGV_1.Rows(y).Cells("Anmerkung").Value.ToString) & Chr(255)
                        End If

                    Case "Kategorie"
                        If DGV_1.Rows(y).Cells("Kategorie").Visible Then
                            If DGV_1.Rows(y).Cells("Kategorie").Value Is Nothing Then   'Wenn Keine Daten im 
                                'Datensatz sind
                                SpeicherString = SpeicherString & Chr(255)
                            Else
                                SpeicherString = SpeicherString & RTrim(DGV_1.Rows(y).Cells("Kategorie").Value.ToString) & Chr(255)
                            End If
                        End If
                    Case "Eingang"
                        If DGV_1.Rows(y).Cells("Eingang").Value Is Nothing Or IsNumeric(DGV_1.Rows(y).Cells("Eingang").Value) = False Then   'Nothiung Datensatz IstNumeric
                            SpeicherString = SpeicherString & Chr(255)
                        Else
                            Dim Wert As Double = CDbl(DGV_1.Rows(y).Cells("Eingang").Value)
                            SpeicherString = SpeicherString & Wert.ToString("0.00") & Chr(255)
                        End If
                    Case "Steuer"
                        If DGV_1.Rows(y).Cells("Steuer").Visible Then
                            If DGV_1.Rows(y).Cells("Steuer").Value Is Nothing Or IsNumeric(DGV_1.Rows(y).Cells("Steuer").Value) = False Then   'Nothiung Datensatz IstNumeric
                                SpeicherString = SpeicherString & Chr(255)
                            Else
                                Dim Wert As Double = CDbl(DGV_1.Rows(y).Cells("Steuer").Value)
                                SpeicherString = SpeicherString & Wert.ToString("p") & Chr(255)
                            End If
                        End If
                    Case "Ausgang"
                        If DGV_1.Rows(y).Cells("Ausgang").Value Is Nothing Or IsNumeric(DGV_1.Rows(y).Cells("Ausgang").Value) = False Then
                            SpeicherString = SpeicherString & Chr(255)
                        Else
                            Dim Wert As Double = CDbl(DGV_1.Rows(y).Cells("Ausgang").Value)
                            SpeicherString = SpeicherString & Wert.ToString("0.00") & Chr(255)
                        End If
                    Case "SteuernBetrag"
                        If DGV_1.Rows(y).Cells("SteuernBetrag").Visible Then
                            If DGV_1.Rows(y).Cells("SteuernBetrag").Value Is Nothing Or IsNumeric(DGV_1.Rows(y).Cells("SteuernBetrag").Value) = False Then   'Nothiung Datensatz IstNumeric
                                SpeicherString = SpeicherString & Chr(255)
                            Else
                                Dim Wert As Double = CDbl(DGV_1.Rows(y).Cells("SteuernBetrag").Value)
                                SpeicherString = SpeicherString & Wert.ToString("0.00") & Chr(255)
                            End If
                        End If
                    Case "KasSteuer"
                        If DGV_1.Rows(y).Cells("KasSteuer").Visible Then
                            If DGV_1.Rows(y).Cells("KasSteuer").Value Is Nothing Or IsNumeric(DGV_1.Rows(y).Cells("KasSteuer").Value) = False Then   'Nothiung Datensatz IstNumeric
                                SpeicherString = SpeicherString & Chr(255)
                            Else
                                Dim Wert As Double = CDbl(DGV_1.Rows(y).Cells("KasSteuer").Value)
                                SpeicherString = SpeicherString & Wert.ToString("0.00") & Chr(255)
                            End If
                        End If
                    Case "Kas"
                        If DGV_1.Rows(y).Cells("Kas").Visible Then
                            If DGV_1.Rows(y).Cells("Kas").Value Is Nothing Or IsNumeric(DGV_1.Rows(y).Cells("Kas").Value) = False Then   'Nothiung Datensatz IstNumeric
                                SpeicherString = SpeicherString & Chr(255)
                            Else
                                Dim Wert As Double = CDbl(DGV_1.Rows(y).Cells("Kas").Value)
                                SpeicherString = SpeicherString & Wert.ToString("0.00") & Chr(255)
                            End If
                        End If
                End Select
            Next
            liste.Add(SpeicherString)
        Next

    End Sub

    ''' <summary>
    ''' Returns the print data as a list of strings: item 0 holds column names, 1 header texts, 2
    ''' column widths, 3 the header block, 4 the totals, and one item follows per grid row. Every
    ''' field, the last one included, ends with Chr(255), so splitting "A" &amp; Chr(255) &amp; "B"
    ''' &amp; Chr(255) on Chr(255) yields three parts, the last one empty.
    ''' </summary>
    Private Function Druckdatei() As List(Of String)

        Dim TxtDatei As New System.IO.FileInfo("C:\TestText\" & mVar.Projektname & ".txt")

        Dim liste As New List(Of String)

        Dim SpeicherString, ColumnText, Spaltenbreite, Kopei, dString As String

        SpeicherString = ""
        ColumnText = ""
        Spaltenbreite = ""
        Kopei = ""
        dString = ""
        Kopei = RTrim(mVar.Projektname) & Chr(255)
        Kopei = Kopei & RTrim(mVar.Firma) & Chr(255)

        Kopei = Kopei & RTrim(mVar.Vorname) & " " & RTrim(mVar.Name) & Chr(255)
        Kopei = Kopei & RTrim(mVar.Strasse) & Chr(255)
        Kopei = Kopei & RTrim(mVar.PLZ) & " " & RTrim(mVar.Ort) & Chr(255)
        Kopei = Kopei & RTrim(mVar.Tel) & Chr(255)
        Kopei = Kopei & RTrim(mVar.SteuerNr) & Chr(255)
        Kopei = Kopei & RTrim(mVar.Mail) & Chr(255)

        dString = ""
        dString = TB_Eingang.Text & Chr(255)
        dString = dString & TB_Ausgang.Text & Chr(255)
        dString = dString & TB_Steuern.Text & Chr(255)
        dString = dString & TB_KasseSteuern.Text & Chr(255)
        dString = dString & TB_Kasse.Text & Chr(255)

        SpeicherString = ""
        For x As Integer = 0 To DGV_1.ColumnCount - 1
            ' Only visible columns wider than 10 pixels go into the three header lines; names,
            ' header texts and widths stay index-aligned because all three are appended in the
            ' same branch.
            If DGV_1.Columns(x).Width > 10 And DGV_1.Columns(x).Visible = True Then 'abschliessende Spalte wird nicht gezählt
                SpeicherString = SpeicherString & DGV_1.Columns(x).Name & Chr(255)
                ColumnText = ColumnText & DGV_1.Columns(x).HeaderText & Chr(255)
                Spaltenbreite = Spaltenbreite & DGV_1.Columns(x).Width & Chr(255)
            End If
        Next
        liste.Clear()

        liste.Add(SpeicherString)
        liste.Add(ColumnText)
        liste.Add(Spaltenbreite)
        liste.Add(Kopei)
        liste.Add(dString)

        ' Rows are read through DGV_1.Rows, so the output follows the order and filter the grid
        ' currently shows.
        For y As Integer = 0 To DGV_1.RowCount - 1
            SpeicherString = ""
            For ix As Integer = 0 To DGV_1.Columns.Count - 1

                Select Case DGV_1.Columns(ix).Name
                    Case "Datum"
                        ' An empty date cell gives an empty field; otherwise the value is
                        ' converted to Date and written in the short date pattern of the current
                        ' culture.
                        If DGV_1.Rows(y).Cells("Datum").Value Is Nothing Then
                            SpeicherString = SpeicherString & Chr(255)
                        Else
                            Dim DtVar As Date = DGV_1.Rows(y).Cells("Datum").Value
                            SpeicherString = SpeicherString & DtVar.ToString("d") & Chr(255)
                        End If
                    Case "Beleg"
                        ' Cell.Visible is False when its column is hidden, so a hidden Beleg
                        ' column adds no field at all rather than an empty one; the same holds for
                        ' each column checked this way.
                        If DGV_1.Rows(y).Cells("Beleg").Visible Then
                            If DGV_1.Rows(y).Cells("Beleg").Value Is Nothing Then   'Wenn Keine Daten im 
                                'Datensatz sind
                                SpeicherString = SpeicherString & Chr(255)
                            Else
                                SpeicherString = SpeicherString & RTrim(DGV_1.Rows(y).Cells("Beleg").Value.ToString) & Chr(255)
                            End If
                        End If
                    Case "Konto"
                        If DGV_1.Rows(y).Cells("Konto").Visible Then
                            If DGV_1.Rows(y).Cells("Konto").Value Is Nothing Then   'Wenn Keine Daten im 
                                'Datensatz sind
                                SpeicherString = SpeicherString & Chr(255)
                            Else
                                SpeicherString = SpeicherString & RTrim(DGV_1.Rows(y).Cells("Konto").Value.ToString) & Chr(255)
                            End If
                        End If
                    Case "Anmerkung"
                        If DGV_1.Rows(y).Cells("Anmerkung").Value Is Nothing Then   'Wenn Keine Daten im 
                            'Datensatz sind
                            SpeicherString = SpeicherString & Chr(255)
                        Else
                            SpeicherString = SpeicherString & RTrim(DGV_1.Rows(y).Cells("Anmerkung").Value.ToString) & Chr(255)
                        End If
                    Case "Kategorie"
                        If DGV_1.Rows(y).Cells("Kategorie").Visible Then
                            If DGV_1.Rows(y).Cells("Kategorie").Value Is Nothing Then   'Wenn Keine Daten im 
                                'Datensatz sind
                                SpeicherString = SpeicherString & Chr(255)
                            Else
                                SpeicherString = SpeicherString & RTrim(DGV_1.Rows(y).Cells("Kategorie").Value.ToString) & Chr(255)
                            End If
                        End If
                    Case "Eingang"
                        ' Nothing, or a value IsNumeric rejects, gives an empty field; otherwise
                        ' the value gets two decimals, for example 12.5 becomes 12.50, with the
                        ' current culture's decimal separator.
                        If DGV_1.Rows(y).Cells("Eingang").Value Is Nothing Or IsNumeric(DGV_1.Rows(y).Cells("Eingang").Value) = False Then   'Nothiung Datensatz IstNumeric
                            SpeicherString = SpeicherString & Chr(255)
                        Else
                            Dim Wert As Double = CDbl(DGV_1.Rows(y).Cells("Eingang").Value)
                            SpeicherString = SpeicherString & Wert.ToString("0.00") & Chr(255)
                        End If
                    Case "Steuer"
                        If DGV_1.Rows(y).Cells("Steuer").Visible Then
                            ' Steuer uses the percent format, which multiplies by 100: 0.19 is
                            ' written as 19 percent with the culture's percent decimals and
                            ' symbol.
                            If DGV_1.Rows(y).Cells("Steuer").Value Is Nothing Or IsNumeric(DGV_1.Rows(y).Cells("Steuer").Value) = False Then   'Nothiung Datensatz IstNumeric
                                SpeicherString = SpeicherString & Chr(255)
                            Else
                                Dim Wert As Double = CDbl(DGV_1.Rows(y).Cells("Steuer").Value)
                                SpeicherString = SpeicherString & Wert.ToString("p") & Chr(255)
                            End If
                        End If
                    Case "Ausgang"
                        If DGV_1.Rows(y).Cells("Ausgang").Value Is Nothing Or IsNumeric(DGV_1.Rows(y).Cells("Ausgang").Value) = False Then
                            SpeicherString = SpeicherString & Chr(255)
                        Else
                            Dim Wert As Double = CDbl(DGV_1.Rows(y).Cells("Ausgang").Value)
                            SpeicherString = SpeicherString & Wert.ToString("0.00") & Chr(255)
                        End If
                    Case "SteuernBetrag"
                        If DGV_1.Rows(y).Cells("SteuernBetrag").Visible Then
                            If DGV_1.Rows(y).Cells("SteuernBetrag").Value Is Nothing Or IsNumeric(DGV_1.Rows(y).Cells("SteuernBetrag").Value) = False Then   'Nothiung Datensatz IstNumeric
                                SpeicherString = SpeicherString & Chr(255)
                            Else
                                Dim Wert As Double = CDbl(DGV_1.Rows(y).Cells("SteuernBetrag").Value)
                                SpeicherString = SpeicherString & Wert.ToString("0.00") & Chr(255)
                            End If
                        End If
                    Case "KasSteuer"
                        If DGV_1.Rows(y).Cells("KasSteuer").Visible Then
                            If DGV_1.Rows(y).Cells("KasSteuer").Value Is Nothing Or IsNumeric(DGV_1.Rows(y).Cells("KasSteuer").Value) = False Then   'Nothiung Datensatz IstNumeric
                                SpeicherString = SpeicherString & Chr(255)
                            Else
                                Dim Wert As Double = CDbl(DGV_1.Rows(y).Cells("KasSteuer").Value)
                                SpeicherString = SpeicherString & Wert.ToString("0.00") & Chr(255)
                            End If
                        End If
                    Case "Kas"
                        If DGV_1.Rows(y).Cells("Kas").Visible Then
                            If DGV_1.Rows(y).Cells("Kas").Value Is Nothing Or IsNumeric(DGV_1.Rows(y).Cells("Kas").Value) = False Then   'Nothiung Datensatz IstNumeric
                                SpeicherString = SpeicherString & Chr(255)
                            Else
                                Dim Wert As Double = CDbl(DGV_1.Rows(y).Cells("Kas").Value)
                                SpeicherString = SpeicherString & Wert.ToString("0.00") & Chr(255)
                            End If
                        End If
                End Select

            Next
            liste.Add(SpeicherString)

        Next
        ' The list always has five leading items, even when the grid has no rows; the callers here
        ' check RowCount first.
        Return liste

    End Function

    Private Sub TS_ExcelExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TS_ExcelExport.Click
        ' Excel export runs only with at least one row; no data is passed to mNachExcel.Main.
        If DGV_1.RowCount < 1 Then
            MsgBox(mSprache.SPR(294), MsgBoxStyle.Critical, mSprache.SPR(297))
        Else
            mNachExcel.Main()
        End If
    End Sub

    Private Sub DruckenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DruckenToolStripMenuItem.Click
        ' Menu counterpart of TS_Drucken_Click, with its own message texts.
        If DGV_1.RowCount < 1 Then
            MsgBox(mSprache.SPR(296), MsgBoxStyle.Critical, mSprache.SPR(299))
        Else
            FormD.dListe = Druckdatei()
            FormD.ShowDialog()
        End If
    End Sub


    Private Sub NachExcelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NachExcelToolStripMenuItem.Click
        If DGV_1.RowCount < 1 Then
            MsgBox(mSprache.SPR(298), MsgBoxStyle.Critical, mSprache.SPR(301))
        Else
            mNachExcel.Main()
        End If
    End Sub

    Private Sub TS_NeueDatei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TS_NeueDatei.Click
        ' Same as ToolStripMenuItem3_Click: save the current book, then start a new project.
        AllesSpeichern()
        fNeuesProjekt.ProjektNeu()

    End Sub

    Private Sub TXTToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXTToolStripMenuItem.Click
        ' Menu counterpart of ToolStripButton6_Click, with its own message texts.
        If DGV_1.RowCount < 1 Then
            MsgBox(mSprache.SPR(300), MsgBoxStyle.Critical, mSprache.SPR(303))
        Else
            ftxtExport.DgvName = "DGV_1"
            ftxtExport.ShowDialog()
        End If
    End Sub

    Private Sub BT_Beenden_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_Beenden.Click
        ' Closing raises FormClosing, so AllesSpeichern runs on this path too.
        Me.Close()
    End Sub

    Private Sub ToolTips()
    End Sub

    Private Sub FilterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterToolStripMenuItem.Click

        fFilter.ShowDialog()
    End Sub

    ''' <summary>
    ''' The label shows the period from the first row's date to the last row's date, taking the last
    ''' row from the navigator's count text; with two rows or fewer only the label word is shown.
    ''' </summary>
    Sub PeriodeAnzeigen()
        If DGV_1.Rows.Count > 2 Then
            Dim AnzahlText As String = BindingNavigatorCountItem.Text
            ' The count text must have the number as its second space-separated word: "of 12"
            ' splits into "of" and "12", so the last row used is index 11.
            Dim words As String() = AnzahlText.Split(New Char() {" "c})
            LB_Periode.Text = mSprache.SPR(16) & " " & CDate(DGV_1.Rows(0).Cells("Datum").Value).ToString("d") & " - " & CDate(DGV_1.Rows(CInt(words(1)) - 1).Cells("Datum").Value).ToString("d")
        Else
            LB_Periode.Text = mSprache.SPR(16)
        End If
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        KassenbuchOeffnen()
    End Sub

    Private Sub TS_DateiOeffnen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TS_DateiOeffnen.Click
        KassenbuchOeffnen()
    End Sub

    Private Sub KassenbuchOeffnen()
        ' The current file name and password are kept so a cancelled password prompt can restore
        ' them; an empty kDatei from the dialog means nothing was chosen.
        Dim altDateiname As String = mVar.Dateiname
        Dim altPassword As String = mVar.Password
        fKassenbuchOeffnen.ShowDialog()
        If fKassenbuchOeffnen.kDatei = "" Then Exit Sub

        ' The open book is saved before anything changes, while mVar.akDateiPfad still points to
        ' it.
        AllesSpeichern()
        mVar.FilterString = "" 'Neuen Filterstring erstellen oder vorheriges Löschen
        mVar.Filter = "" 'Zum vermeiden eines evtl. Wiederholung, da Filter vom letzten Projekt noch aktiv ist
        ' The new path is built from mVar.Dateiname as read after the dialog closed, under
        ' userPfad\Cashbook.
        mVar.akDateiPfad = mVar.userPfad & "\Cashbook\" & mVar.Dateiname

        fcfg.LetzteKassenbuchDateiLaden()
        ' Abbrechen der Passwortabfrage: das bisherige Kassenbuch bleibt offen.
        If mVar.Password = "-1" Then
            mVar.Dateiname = altDateiname
            mVar.akDateiPfad = mVar.userPfad & "\Cashbook\" & mVar.Dateiname
            mVar.Password = altPassword
            Exit Sub
        End If
        ' Language texts are reloaded and the period label refreshed for the newly opened book.
        mSprache.Laden()
        mSprache.Anzeigen()
        PeriodeAnzeigen()
    End Sub

    Private Sub TS_Speichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TS_Speichern.Click
        AllesSpeichern()
    End Sub

    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        Me.Close()
    End Sub

    Private Sub BT_Freeware_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Freeware.Click
        ' Switches to the free edition; unlike Button1_Click it does not call fcfg.cfgSpeichern.
        mVar.Pro = False
        MsgBox("Software wurde auf Freeware geschaldet")

    End Sub

    ''' <summary>
    ''' Makes sure that the Cashbook folder under My Documents, its cfg subfolder, spa.spa,
    ''' Cashbook.cfg and the free-edition database exist; the two files are copied from the program
    ''' folder when missing, and End stops the whole program at once if they cannot be provided.
    ''' </summary>
    Private Sub prüfen()
        Dim To_cfg_file As String
        ' Path.Combine with a single part returns it unchanged, so the folder is My
        ' Documents\Cashbook.
        Dim mhs_Folder As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Cashbook")
        Dim Pfad_cfg_files As String = mhs_Folder & "\cfg"

        To_cfg_file = System.Windows.Forms.Application.StartupPath

        ' A missing main folder is created together with cfg, so the next check finds cfg and
        ' start-up continues.
        If System.IO.Directory.Exists(mhs_Folder) = False Then
            MsgBox("Nicht gefunden " & mhs_Folder)
            System.IO.Directory.CreateDirectory(mhs_Folder)
            System.IO.Directory.CreateDirectory(Pfad_cfg_files)
        End If
        ' If only cfg is missing, it is created and the program ends; the following start passes
        ' this check.
        If System.IO.Directory.Exists(Pfad_cfg_files) = False Then
            MsgBox("Nicht gefunden " & Pfad_cfg_files)
            System.IO.Directory.CreateDirectory(Pfad_cfg_files)
            End

        End If
        If System.IO.Directory.Exists(Pfad_cfg_files) = False Then
            MsgBox("Nicht gefunden " & Pfad_cfg_files)
            System.IO.Directory.CreateDirectory(Pfad_cfg_files)
            End

        End If

        ' Each file is copied from the startup folder only when it is missing in cfg, so an
        ' existing copy there is kept.
        If System.IO.File.Exists(Pfad_cfg_files & "\spa.spa") = False Then
            If System.IO.File.Exists(To_cfg_file & "\spa.spa") Then
                My.Computer.FileSystem.CopyFile(To_cfg_file & "\spa.spa", Pfad_cfg_files & "\spa.spa", True)
            Else
                MsgBox("Sprachdatei nicht gefunden" & Pfad_cfg_files & "\spa.spa")
                End
            End If

        End If
        If System.IO.File.Exists(Pfad_cfg_files & "\Cashbook.cfg") = False Then
            If System.IO.File.Exists(To_cfg_file & "\Cashbook.cfg") Then
                My.Computer.FileSystem.CopyFile(To_cfg_file & "\Cashbook.cfg", Pfad_cfg_files & "\Cashbook.cfg", True)
            Else
                MsgBox("Konfigurationsdatei nicht gefunden! " & Pfad_cfg_files & "\Cashbook.cfg")
                End
            End If

        End If
        ' Das Freeware-Kassenbuch wird beim ersten Start mit dem Standardpasswort angelegt.
        If System.IO.File.Exists(mhs_Folder & "\Cashbook.sdf") = False Then
            ' The path and password are set first, so they are in place when Create runs for the
            ' new database.
            mVar.akDateiPfad = mhs_Folder & "\Cashbook.sdf"
            mVar.Password = "<default-db-password>"
            Dim Datenbank As New cDatenbankGenerieren
            Datenbank.Create()
        End If
    End Sub

    ''' <summary>
    ''' Enables toolbar and menu items from two inputs: mVar.Pro and whether the grid has more than
    ''' one row. Save, filter editing, filter on/off and delete stay enabled in all four cases.
    ''' </summary>
    Sub BT_EinAus()
        'ToolBar
        If mVar.Pro Then
            ' Pro with more than one row turns on printing, filter choice, text and Excel export,
            ' copy and edit, and the filter and export menus.
            If DGV_1.RowCount > 1 Then
                TS_Speichern.Enabled = True         'Save ToolBar Button
                TS_Drucken.Enabled = True           ' ToolBar Drucken Button  
                TS_FilterBearbeiten.Enabled = True    'ToolStrip Auswahlleiste Form1
                TS_FlterAuswahl.Enabled = True   ' ToolStrip Auswahlleiste 
                TS_FilterEinAus.Enabled = True
                If mVar.ExcelVorhanden = True Then
                    TS_ExcelExport.Enabled = True   ' ToolBar Excel Button
                Else
                    TS_ExcelExport.Enabled = False
                End If

                ToolStripButton6.Enabled = True
                NachExcelToolStripMenuItem.Enabled = True
                TXTToolStripMenuItem.Enabled = True
                DruckenToolStripMenuItem.Enabled = True

                TS_ExcelExport.Enabled = True
                ToolStripButton2.Enabled = True
                ToolStripButton4.Enabled = True
                BindingNavigatorDeleteItem.Enabled = True
                FilterToolStripMenuItem.Enabled = True
                ExportToolStripMenuItem.Enabled = True
            Else
                TS_Speichern.Enabled = True         'Save ToolBar Button
                TS_Drucken.Enabled = False           ' ToolBar Drucken Button  
                TS_FilterBearbeiten.Enabled = True    'ToolStrip Auswahlleiste Form1
                TS_FlterAuswahl.Enabled = False     ' ToolStrip Auswahlleiste 
                TS_FilterEinAus.Enabled = True
                ToolStripButton6.Enabled = False
                NachExcelToolStripMenuItem.Enabled = False
                TXTToolStripMenuItem.Enabled = False
                DruckenToolStripMenuItem.Enabled = False

                TS_ExcelExport.Enabled = False       ' ToolBar Excel Button
                ToolStripButton2.Enabled = False
                ToolStripButton4.Enabled = False
                BindingNavigatorDeleteItem.Enabled = True
                FilterToolStripMenuItem.Enabled = False
                ExportToolStripMenuItem.Enabled = False
            End If
        Else
            ' Free edition with more than one row: printing, copy, edit and the filter and export
            ' menus are on, but filter choice, Excel export and text export stay off.
            If DGV_1.RowCount > 1 Then
                TS_Speichern.Enabled = True         'Save ToolBar Button
                TS_Drucken.Enabled = True           ' ToolBar Drucken Button  
                TS_FilterBearbeiten.Enabled = True    'ToolStrip Auswahlleiste Form1
                TS_FlterAuswahl.Enabled = False   ' ToolStrip Auswahlleiste 
                TS_FilterEinAus.Enabled = True
                If mVar.ExcelVorhanden = True Then
                    TS_ExcelExport.Enabled = False   ' ToolBar Excel Button
                Else
                    TS_ExcelExport.Enabled = False
                End If

                ToolStripButton6.Enabled = False
                NachExcelToolStripMenuItem.Enabled = False
                TXTToolStripMenuItem.Enabled = False
                DruckenToolStripMenuItem.Enabled = True

                ToolStripButton2.Enabled = True
                ToolStripButton4.Enabled = True
                BindingNavigatorDeleteItem.Enabled = True
                FilterToolStripMenuItem.Enabled = True
                ExportToolStripMenuItem.Enabled = True
            Else
                TS_Speichern.Enabled = True         'Save ToolBar Button
                TS_Drucken.Enabled = False           ' ToolBar Drucken Button  
                TS_FilterBearbeiten.Enabled = True    'ToolStrip Auswahlleiste Form1
                TS_FlterAuswahl.Enabled = False     ' ToolStrip Auswahlleiste 
                TS_FilterEinAus.Enabled = True
                ToolStripButton6.Enabled = False
                NachExcelToolStripMenuItem.Enabled = False
                TXTToolStripMenuItem.Enabled = False
                DruckenToolStripMenuItem.Enabled = False

                TS_ExcelExport.Enabled = False       ' ToolBar Excel Button
                ToolStripButton2.Enabled = False
                ToolStripButton4.Enabled = False
                BindingNavigatorDeleteItem.Enabled = True
                FilterToolStripMenuItem.Enabled = False
                ExportToolStripMenuItem.Enabled = False
            End If
        End If
    End Sub

    Private Sub TS_FlterAuswahl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TS_FlterAuswahl.Click

    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Switches to the Pro edition and saves the configuration right away.
        mVar.Pro = True
        fcfg.cfgSpeichern()
        MsgBox("Software wurde auf Pro geschaldet")

    End Sub

    ''' <summary>
    ''' Handles both RowValidated and RowEnter, so the button states follow each row change and each
    ''' validated edit.
    ''' </summary>
    Private Sub DGV_1_RowValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_1.RowValidated, DGV_1.RowEnter
        BT_EinAus()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Column widths are recalculated first, then the controls are re-aligned on the form.
        DGV.BerechnenAllerSpaltenbreitenImDGV()
        DGV.KomponentenAufFormAusrichten()
    End Sub

    Private Sub BindingNavigatorPositionItem_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorPositionItem.TextChanged

    End Sub

End Class
