''' <summary>
''' Turns a list of text lines, whose parts are separated by Chr(255), into a read-only DataGridView
''' on FormD and sizes the grid and form for printing. DatenUebergeben is the entry point: it keeps
''' the list, copies the five header entries into the properties, writes the amounts into FormD
''' labels, builds columns from the recognized names, adds rows from the remaining entries, sets the
''' column widths and takes the project name. dgvAnzeigen puts the grid on FormD and derives its
''' width from the print width, and schriftGeaendert applies a new cell font and measures the widths
''' again. The amount columns take their widths from FormD labels, and the total width decides
''' whether print preview is offered.
''' </summary>
Public Class cDGVDrucken

    Dim Datei As String = "Test53"
    ''' <summary>
    ''' The single grid that every method builds, fills and measures; it is created with the
    ''' instance and only shown once dgvAnzeigen gives it a parent.
    ''' </summary>
    Public DGV As New DataGridView

    Private _gesDatei As Integer

    Public Property Spalten As Integer
        Get
            Return _Spalten
        End Get
        Set(Value As Integer)
            _Spalten = Value
        End Set
    End Property
    Private _Spalten As Integer

    ''' <summary>
    ''' List entry 0: the internal column names, separated by Chr(255); spaltenErstellen makes a
    ''' column only for names it recognizes.
    ''' </summary>
    Public Property SpaltenNamen As String
        Get
            Return _SpaltenNamen
        End Get
        Set(Value As String)
            _SpaltenNamen = Value
        End Set
    End Property
    Private _SpaltenNamen As String

    ''' <summary>
    ''' List entry 1: the header texts, read at the same positions as the names, so it needs at
    ''' least as many parts as SpaltenNamen.
    ''' </summary>
    Public Property SpaltenText As String
        Get
            Return _SpaltenText
        End Get
        Set(Value As String)
            _SpaltenText = Value
        End Set
    End Property
    Private _SpaltenText As String

    ''' <summary>
    ''' List entry 2: the column widths as numeric text, applied by position to the columns already
    ''' created.
    ''' </summary>
    Public Property SpaltenWeiten As String
        Get
            Return _SpaltenWeiten
        End Get
        Set(Value As String)
            _SpaltenWeiten = Value
        End Set
    End Property
    Private _SpaltenWeiten As String

    ''' <summary>
    ''' List entry 3; only its first part is used, as the project name.
    ''' </summary>
    Public Property ProjektDaten As String
        Get
            Return _ProjektDaten
        End Get
        Set(Value As String)
            _ProjektDaten = Value
        End Set
    End Property
    Private _ProjektDaten As String

    ''' <summary>
    ''' List entry 4: the totals, of which the first five parts are spread over Eingang, Ausgang,
    ''' SteuernBetrag, KasSteuern and Kas and the matching labels.
    ''' </summary>
    Public Property Kassen As String
        Get
            Return _Kassen
        End Get
        Set(Value As String)
            _Kassen = Value
        End Set
    End Property
    Private _Kassen As String

    Public Property Eingang As String
        Get
            Return _Eingang
        End Get
        Set(Value As String)
            _Eingang = Value
        End Set
    End Property
    Private _Eingang As String

    Public Property Ausgang As String
        Get
            Return _Ausgang
        End Get
        Set(Value As String)
            _Ausgang = Value
        End Set
    End Property
    Private _Ausgang As String

    Public Property SteuernBetrag As String
        Get
            Return _SteuernBetrag
        End Get
        Set(Value As String)
            _SteuernBetrag = Value
        End Set
    End Property
    Private _SteuernBetrag As String

    Public Property KasSteuern As String
        Get
            Return _KasSteuern
        End Get
        Set(Value As String)
            _KasSteuern = Value
        End Set
    End Property
    Private _KasSteuern As String

    Public Property Kas As String
        Get
            Return _Kas
        End Get
        Set(Value As String)
            _Kas = Value
        End Set
    End Property
    Private _Kas As String

    Public Property ProjektName As String
        Get
            Return _ProjektName
        End Get
        Set(Value As String)
            _ProjektName = Value
        End Set
    End Property
    Private _ProjektName As String

    ''' <summary>
    ''' Holds the list given to DatenUebergeben so that DGVfuellen can read the entries after the
    ''' five header entries.
    ''' </summary>
    Dim dListe As List(Of String)

    Public Sub Laden()

    End Sub

    ''' <summary>
    ''' Expects at least five entries: index 0 to 4 are header data and every later entry is a table
    ''' row. Fewer entries, or an amounts entry with fewer than five parts, raise an index error
    ''' before the grid is touched.
    ''' </summary>
    Public Sub DatenUebergeben(list As List(Of String))
        dListe = list
        Dim txtZeile() As String

        ' The column count is the number of parts in the names entry, including names that
        ' spaltenErstellen does not recognize.
        txtZeile = dListe(0).Split(Chr(255))
        Spalten = txtZeile.Length

        SpaltenNamen = dListe(0)
        SpaltenText = dListe(1)
        SpaltenWeiten = dListe(2)
        ProjektDaten = dListe(3)
        Kassen = dListe(4)

        ' The amounts go into the labels before the widths are set, because
        ' SpaltenBreitenEinstellen reads those label widths for the amount columns.
        KassenbeträgeVerteilen()

        ' Columns must exist before rows are filled and before widths are applied by index, so
        ' these three calls have to stay in this order.
        spaltenErstellen()
        DGVfuellen()
        SpaltenBreitenEinstellen()
        Dim projektTeile() As String  'Projektname
        projektTeile = ProjektDaten.Split(Chr(255))
        ' A first part of only one character counts as no name, e.g. "A" gives an empty
        ' ProjektName while "AB" is kept.
        If projektTeile(0).Length > 1 Then
            ProjektName = projektTeile(0)
        Else
            ProjektName = ""
        End If

    End Sub

    ''' <summary>
    ''' Hosts the grid on FormD at a fixed position; the width of 500 given here is replaced at once
    ''' by DGVBreite, which derives it from the print width.
    ''' </summary>
    Public Sub dgvAnzeigen()

        With DGV
            .Name = "DGV"
            .RowHeadersVisible = False
            .AllowUserToAddRows = False 'keine leere Zeile für neue Daten: die Tabelle wird nur gedruckt
            .Visible = True
            .Parent = My.Forms.FormD
            .Parent.Controls.Add(DGV)
            .Location = New Point(10, 200)
            .Size = New Size(500, 200)
            ' With scroll bars off, columns wider than the grid are cut off instead of scrolled,
            ' which is why SpaltenBreitenEinstellen compares the total width with the grid width.
            .ScrollBars = ScrollBars.None
            'blendet ALLE ScrollBalken aus (bei dynamischer Änderung) z.b alte auf neue projekt vorhanden
        End With
        DGVBreite()

    End Sub


    ''' <summary>
    ''' Builds one column per recognized name, in the order of the names entry, taking its header
    ''' from the part at the same position in SpaltenText.
    ''' </summary>
    Sub spaltenErstellen()

        Dim txtZeileNamen() As String 'SpaltenNamen
        Dim txtZeileText() As String 'SpaltenText
        Dim sp As Integer
        Dim f As Integer

        ' f addresses the column just added: Datum sets it to 0 and each other recognized name
        ' adds one, so with Datum first the names Datum, Beleg, Eingang give f = 0, 1, 2. An
        ' unknown name adds no column and leaves f unchanged.
        f = 0


        txtZeileNamen = SpaltenNamen.Split(Chr(255))
        txtZeileText = SpaltenText.Split(Chr(255))

        ' Clearing first lets a second call with new data rebuild the columns rather than append
        ' to the old ones.
        DGV.Columns.Clear()         'säubert Spalten

        For sp = 0 To txtZeileNamen.Length - 1
            With DGV
                Select Case txtZeileNamen(sp)

                    Case "Datum"

                        .Columns.Add("Datum", txtZeileText(sp))
                        f = 0
                        .Columns(f).MinimumWidth = 40
                        .Columns(f).Width = 50
                        .Columns(f).SortMode = DataGridViewColumnSortMode.NotSortable
                        .Columns(f).Resizable = DataGridViewTriState.True
                        .Columns(f).ReadOnly = True
                        .Columns(f).ValueType = GetType(String)

                    Case "Beleg"

                        .Columns.Add("Beleg", txtZeileText(sp))
                        f = f + 1
                        .Columns(f).MinimumWidth = 30
                        .Columns(f).Width = 40
                        .Columns(f).SortMode = DataGridViewColumnSortMode.NotSortable
                        .Columns(f).Resizable = DataGridViewTriState.True
                        .Columns(f).ReadOnly = True

                    Case "Konto"

                        .Columns.Add("Konto", txtZeileText(sp))
                        f = f + 1
                        .Columns(f).MinimumWidth = 30
                        .Columns(f).Width = 40
                        .Columns(f).SortMode = DataGridViewColumnSortMode.NotSortable
                        .Columns(f).Resizable = DataGridViewTriState.True
                        .Columns(f).ReadOnly = True

                    Case "Anmerkung"
                        ' Anmerkung gets no fixed width; as a Fill column it takes the space the
                        ' other columns leave, and its width is later used to size Kategorie.
                        .Columns.Add("Anmerkung", txtZeileText(sp))
                        f = f + 1
                        .Columns(f).MinimumWidth = 40
                        .Columns(f).SortMode = DataGridViewColumnSortMode.NotSortable
                        .Columns(f).Resizable = DataGridViewTriState.True
                        .Columns(f).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                        .Columns(f).ReadOnly = True

                    Case "Kategorie"
                        .Columns.Add("Kategorie", txtZeileText(sp))
                        f = f + 1
                        .Columns(f).MinimumWidth = 30
                        .Columns(f).Width = 40
                        .Columns(f).SortMode = DataGridViewColumnSortMode.NotSortable
                        .Columns(f).Resizable = DataGridViewTriState.True
                        .Columns(f).ReadOnly = True

                    Case "Eingang"

                        .Columns.Add("Eingang", txtZeileText(sp))
                        f = f + 1
                        .Columns(f).MinimumWidth = 30
                        .Columns(f).Width = 50
                        .Columns(f).SortMode = DataGridViewColumnSortMode.NotSortable
                        .Columns(f).Resizable = DataGridViewTriState.True
                        .Columns(f).ReadOnly = True
                        ' Eingang, Ausgang, SteuernBetrag, KasSteuer and Kas share the two-decimal
                        ' format; Steuer is shown as a percentage.
                        .Columns(f).DefaultCellStyle.Format = "0.00"

                    Case "Steuer"

                        .Columns.Add("Steuer", txtZeileText(sp))
                        f = f + 1
                        .Columns(f).MinimumWidth = 30
                        .Columns(f).SortMode = DataGridViewColumnSortMode.NotSortable
                        .Columns(f).Resizable = DataGridViewTriState.True
                        .Columns(f).Width = 30
                        .Columns(f).ReadOnly = True
                        .Columns(f).DefaultCellStyle.Format = "0.0%"


                    Case "Ausgang"

                        .Columns.Add("Ausgang", txtZeileText(sp))
                        f = f + 1
                        .Columns(f).MinimumWidth = 30
                        .Columns(f).Width = 50
                        .Columns(f).SortMode = DataGridViewColumnSortMode.NotSortable
                        .Columns(f).Resizable = DataGridViewTriState.True
                        .Columns(f).ReadOnly = True
                        .Columns(f).DefaultCellStyle.Format = "0.00"

                    Case "SteuernBetrag"

                        .Columns.Add("SteuernBetrag", txtZeileText(sp))
                        f = f + 1
                        .Columns(f).MinimumWidth = 30
                        .Columns(f).Width = 50
                        .Columns(f).SortMode = DataGridViewColumnSortMode.NotSortable
                        .Columns(f).Resizable = DataGridViewTriState.True
                        .Columns(f).ReadOnly = True
                        .Columns(f).DefaultCellStyle.Format = "0.00"

                    Case "KasSteuer"

                        .Columns.Add("KasSteuer", txtZeileText(sp))
                        f = f + 1
                        .Columns(f).MinimumWidth = 30
                        .Columns(f).Width = 50
                        .Columns(f).SortMode = DataGridViewColumnSortMode.NotSortable
                        .Columns(f).Resizable = DataGridViewTriState.True
                        .Columns(f).ReadOnly = True
                        .Columns(f).DefaultCellStyle.Format = "0.00"


                    Case "Kas"

                        .Columns.Add("Kas", txtZeileText(sp))
                        f = f + 1
                        .Columns(f).MinimumWidth = 30
                        .Columns(f).Width = 50
                        .Columns(f).SortMode = DataGridViewColumnSortMode.NotSortable
                        .Columns(f).Resizable = DataGridViewTriState.True
                        .Columns(f).ReadOnly = True
                        .Columns(f).DefaultCellStyle.Format = "0.00"


                End Select

            End With
        Next sp

    End Sub

    'füllt die Spalten der Reihen
    Private Sub DGVfuellen()
        Static z As Integer = 0         'für dgv Reihen
        Dim felder() As String
        Dim q As Integer ' Index Text
        Dim f As Integer

        ' Entry lines follow the five header lines. A line that adds a row fills that row, which is
        ' then the last one.
        For f = 5 To dListe.Count - 1
            z = z + 1

            ' Each row entry is split with the same separator as the header entries, so part q
            ' belongs to the column at index q.
            felder = dListe(f).Split(Chr(255))

            ' Entries whose first part has one character or less add no row, so blank separator
            ' lines are skipped.
            If felder(0).Length > 1 Then

                'wenn text vorhanden erstelle neuen datensatz
                DGV.Rows.Add()
                ' Part q is written to column q, so the columns must be at least as many as the
                ' parts minus one. The last part is not placed, e.g. an entry of four parts fills
                ' columns 0 to 2.
                For q = 0 To felder.Length - 2 'Spalten (Zeilen prüfung)
                    'Prüft innerhalb der Zeile die Spalte im Listenarray auf Text und füllt Zeile
                    Select Case DGV.Columns(q).Name
                        Case "Datum"

                            ' For Datum and the amount columns an empty part leaves the cell
                            ' without a value instead of storing an empty string.
                            If felder(q).Length > 0 Then
                                DGV.Rows(DGV.RowCount - 1).Cells(q).Value = felder(q)
                            End If

                        Case "Beleg"
                            ' Text columns store the part as it is, an empty part included.
                            DGV.Rows(DGV.RowCount - 1).Cells(q).Value = felder(q)

                        Case "Konto"
                            DGV.Rows(DGV.RowCount - 1).Cells(q).Value = felder(q)

                        Case "Anmerkung"
                            DGV.Rows(DGV.RowCount - 1).Cells(q).Value = felder(q)

                        Case "Kategorie"
                            DGV.Rows(DGV.RowCount - 1).Cells(q).Value = felder(q)

                        Case "Eingang"

                            If felder(q).Length > 0 Then
                                DGV.Rows(DGV.RowCount - 1).Cells(q).Value = felder(q)
                            End If

                        Case "Steuer"

                            If felder(q).Length > 0 Then
                                DGV.Rows(DGV.RowCount - 1).Cells(q).Value = felder(q)
                            End If

                        Case "Ausgang"

                            If felder(q).Length > 0 Then
                                DGV.Rows(DGV.RowCount - 1).Cells(q).Value = felder(q)
                            End If

                        Case "SteuernBetrag"

                            If felder(q).Length > 0 Then
                                DGV.Rows(DGV.RowCount - 1).Cells(q).Value = felder(q)
                            End If

                        Case "KasSteuer"

                            If felder(q).Length > 0 Then
                                DGV.Rows(DGV.RowCount - 1).Cells(q).Value = felder(q)
                            End If

                        Case "Kas"

                            If felder(q).Length > 0 Then
                                DGV.Rows(DGV.RowCount - 1).Cells(q).Value = felder(q)
                            End If

                    End Select

                Next
            End If
        Next


    End Sub

    'Druck (Die Grösse von SchriftTyp ist abhängig zur Spalten und Tableausgabe)
    Sub SpaltenBreitenEinstellen()

        ' Sets every column width in three passes: the stored widths, then label-based widths for
        ' the amount columns, then Kategorie from Anmerkung and auto sizing for Datum, Beleg and
        ' Konto. Finally the sum of all widths decides whether preview is offered.
        Dim betraege() As String  'Betragszeilen

        Dim c As Integer 'Spaltenindex
        Dim weiten() As String 'SpaltenWeiten
        Dim spw As Font 'speichert eingestellten Zellen Schrift
        Dim r As Integer 'Spaltenbreite Einstellung
        Dim ges As Integer 'Gesamtbreite Spallten

        betraege = Kassen.Split(Chr(255)) 'Daten aus speicherzeilen in betraege einlesen an Chr(255)
        spw = DGV.DefaultCellStyle.Font 'Standardschriftart laden
        ' r is the extra room added to each measured label width, e.g. a label 47 wide gives a
        ' column 49 wide unless the column minimum is larger.
        r = 2 'Spaltenbreite Einstellung für Unterschied von Text und Tabelle (wert weniger als 3 passt noch)

        ' Each width part is read with CInt, so a non-numeric part throws; a value below the
        ' minimum is raised, e.g. "35" on a column with minimum 40 gives 40.
        weiten = SpaltenWeiten.Split(Chr(255)) 'Spaltenbreite Laden seperatoren

        'Spalten Weiten laden

        For c = 0 To weiten.Length - 2 '-2 weil doppalter befehl

            ' The last split part is not used as a width. Each other value is converted from text
            ' and needs a column at the same index.
            ' Mono wirft unter MinimumWidth, wo .NET auf MinimumWidth setzt (so auch unten).
            DGV.Columns(c).Width = Math.Max(CInt(weiten(c)), DGV.Columns(c).MinimumWidth)

        Next

        'Die letzten Spalten (Beträge)
        '-----------------------------

        FormD.LB_eingang.Text = betraege(0)

        ' The Eingang width is taken once here with the label's current font and measured again
        ' below after the label gets the cell font.
        DGV.Columns("Eingang").Width = Math.Max(FormD.LB_eingang.Width, DGV.Columns("Eingang").MinimumWidth) 'Breite von Double
        ' The labels take the cell font, so their reported widths reflect text in the same font as
        ' the amount cells.
        FormD.LB_eingang.Font = spw  'Schrift übertragen von Schriftart in tabelle
        FormD.LB_Ausgang.Font = spw  'Schrift übertragen
        FormD.LB_SteuerBetrag.Font = spw  'Schrift übertragen
        FormD.LB_KasSteuer.Font = spw  'Schrift übertragen
        FormD.LB_Kas.Font = spw  'Schrift übertragen

        FormD.LB_Steuern.Font = spw  'Schrift übertragen
        ' The tax label always gets the same fixed text, so the Steuer column width depends only
        ' on the font, not on the data.
        FormD.LB_Steuern.Text = "12.55%"

        ' Each amount column is first looked up by name, so a column missing from the names entry
        ' is skipped without error.
        For c = 0 To DGV.Columns.Count - 1
            If DGV.Columns(c).Name = "Eingang" Then

                ' With a label 60 wide and a minimum of 30 the column becomes Max(60 + 2, 30) =
                ' 62.
                DGV.Columns("Eingang").Width = Math.Max(FormD.LB_eingang.Width + r, DGV.Columns("Eingang").MinimumWidth)

                Exit For
            End If
        Next
        For c = 0 To DGV.Columns.Count - 1
            If DGV.Columns(c).Name = "Ausgang" Then

                DGV.Columns("Ausgang").Width = Math.Max(FormD.LB_Ausgang.Width + r, DGV.Columns("Ausgang").MinimumWidth)

                Exit For
            End If
        Next

        For c = 0 To DGV.Columns.Count - 1
            If DGV.Columns(c).Name = "SteuernBetrag" Then

                DGV.Columns("SteuernBetrag").Width = Math.Max(FormD.LB_SteuerBetrag.Width + r, DGV.Columns("SteuernBetrag").MinimumWidth)

                Exit For
            End If
        Next

        For c = 0 To DGV.Columns.Count - 1
            If DGV.Columns(c).Name = "KasSteuer" Then

                DGV.Columns("KasSteuer").Width = Math.Max(FormD.LB_KasSteuer.Width + r, DGV.Columns("KasSteuer").MinimumWidth)

                Exit For
            End If
        Next

        For c = 0 To DGV.Columns.Count - 1
            If DGV.Columns(c).Name = "Kas" Then

                DGV.Columns("Kas").Width = Math.Max(FormD.LB_Kas.Width + r, DGV.Columns("Kas").MinimumWidth)

                Exit For
            End If
        Next

        For c = 0 To DGV.Columns.Count - 1
            If DGV.Columns(c).Name = "Steuer" Then

                DGV.Columns("Steuer").Width = Math.Max(FormD.LB_Steuern.Width + r, DGV.Columns("Steuer").MinimumWidth)

                Exit For
            End If
        Next

        '------------------------------

        'Kategorie und Anmerkung Breite
        '-----------------------------

        'ausgegliedert in ein 3.ten teiler
        ' Mono rechnet die Fill-Spalte Anmerkung erst beim Layout neu, .NET gleich beim Setzen der Breiten.
        DGV.PerformLayout()
        For c = 0 To DGV.Columns.Count - 1
            If DGV.Columns(c).Name = "Kategorie" Then
                ' Kategorie gets a third of its own and Anmerkung's combined width, e.g. (200 +
                ' 40) / 3 = 80, never less than its minimum of 30; Anmerkung then fills what is
                ' left.
                DGV.Columns("Kategorie").Width = Math.Max((DGV.Columns("Anmerkung").Width + DGV.Columns("Kategorie").Width) / 3, DGV.Columns("Kategorie").MinimumWidth)

                Exit For
            End If
        Next

        'Automatische Breite der Spalten
        '-----------------------------

        'Datum
        For c = 0 To DGV.Columns.Count - 1

            If DGV.Columns(c).Name = "Datum" Then

                ' DisplayedCells lets the grid size the column to the cell contents in view,
                ' overriding the stored width for Datum, Beleg and Konto.
                DGV.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                Exit For
            End If

        Next

        'Beleg
        For c = 0 To DGV.Columns.Count - 1
            If DGV.Columns(c).Name = "Beleg" Then

                DGV.Columns(c).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                Exit For
            End If
        Next

        'Konto
        For c = 0 To DGV.Columns.Count - 1
            If DGV.Columns(c).Name = "Konto" Then

                DGV.Columns(c).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                Exit For
            End If
        Next

        'berechnet, kontrolliert die gesamtBreite mit der Tabellenbreite
        '--------------------
        DGV.PerformLayout() 'Fill-Spalte wie oben
        ges = 0 'damit es bei mehrmaligem öffnen nicht hochzählt
        ' Widths 50, 40, 40, 200, 80, 50, 30 and 50 sum to 540; with a grid width of 593 preview
        ' stays available.
        For c = 0 To DGV.Columns.Count - 1

            ges = ges + DGV.Columns(c).Width

        Next

        ' If the columns need more room than the grid, preview is disabled on FormD and the
        ' preview button on fDrucken hidden, since the grid does not scroll.
        If ges > DGV.Width Then  'wenn breite die des druckTableau überschreitet
            FormD.BT_vorschau.Enabled = False
            fDrucken.btnPreview.Visible = False
        Else
            FormD.BT_vorschau.Enabled = True
            fDrucken.btnPreview.Visible = True
        End If
        '---------------------
    End Sub

    ''' <summary>
    ''' Derives the grid width from the print width in FormD.var and widens FormD to fit the grid
    ''' plus 35, never below 645.
    ''' </summary>
    Public Sub DGVBreite()

        ' The Double product goes into the Integer width, e.g. 150 × 3.952 = 592.8 gives 593, and
        ' 593 + 35 = 628 leaves the form at 645; 200 × 3.952 gives 790 and a form 825 wide.
        DGV.Width = FormD.var.druckWeite * 3.952  'Druckwerte laden

        'breitenvergleich
        If DGV.Width + 35 < 645 Then			'wenn DGV kleiner als Fenstergrösse

            FormD.Width = 645 'dann Fenstergrösse kleiner

        Else
            FormD.Width = (DGV.Width + 35)

        End If

    End Sub

    ''' <summary>
    ''' Splits the amounts entry once more and copies its first five parts, in fixed order, into the
    ''' properties and the five FormD labels; fewer than five parts raise an index error.
    ''' </summary>
    Private Sub KassenbeträgeVerteilen()
        Dim betraege() As String  'Betragszeilen

        betraege = Kassen.Split(Chr(255)) 'Daten aus speicherzeilen in betraege einlesen an Chr(255)


        Eingang = betraege(0)
        Ausgang = betraege(1)
        SteuernBetrag = betraege(2)
        KasSteuern = betraege(3)
        Kas = betraege(4)

        FormD.LB_eingang.Text = betraege(0)
        FormD.LB_Ausgang.Text = betraege(1)
        FormD.LB_SteuerBetrag.Text = betraege(2)
        FormD.LB_KasSteuer.Text = betraege(3)
        FormD.LB_Kas.Text = betraege(4)

    End Sub


    ''' <summary>
    ''' Applies the font from FormD.var to the grid cells; without a font name nothing changes.
    ''' </summary>
    Public Sub schriftGeaendert()

        If FormD.var.Schrift Is Nothing Then
            Exit Sub
        End If
        'Tabellenschrift ändern
        If FormD.var.SchriftGroesse < 5 Then
            ' Sizes below 5 are replaced by 8 and written back to FormD.var, e.g. 3 becomes 8,
            ' while 5 is kept.
            FormD.var.SchriftGroesse = 8
        End If
        DGV.DefaultCellStyle.Font = New Font(FormD.var.Schrift, FormD.var.SchriftGroesse)

        ' Widths are only measured again once the columns exist; before DatenUebergeben has run
        ' there are none and only the font is set.
        If DGV.Columns.Count > 4 Then
            SpaltenBreitenEinstellen()
        End If

    End Sub

End Class
