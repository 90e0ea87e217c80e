' Loads a saved filter chosen by name from the grid fFilter.DGV and spreads its Chr(254)-separated
' fields into the shared filter variables and display controls. It then turns those variables back
' into a row-filter expression in Filter and a rebuilt FilterString. Every entry point runs the
' same order: FormFilterLeeren resets the variables and the display, FormFilterSuchen finds the
' stored string for FilterName, FilterStringInVariablenSpeichern parses it, and
' FilterstringErstellen rebuilds both strings. Each step reads what the previous one wrote, so the
' order matters.
Imports Kassenbuch_9.mFilter

Module mFilterAuswahl

	''' <summary>
	''' Texts for the invalid-filter notice and its title, read from mSprache.SPR when the module is
	''' first used.
	''' </summary>
	Private MSGkeingültigerFilter As String = mSprache.SPR(282) '# Hinweisfenster: Keingültiger Filter
    Private MSGFehler As String = mSprache.SPR(69) '# Hinweisfenster: Fehler

    ''' <summary>
    ''' Besides loading and rebuilding the filter, this selects the grid row of FilterName and
    ''' scrolls to it. Keep the call order, since each step consumes the variables set by the one
    ''' before.
    ''' </summary>
    Public Sub AuswahlFilterMenu()
        FormFilterLeeren()
        FormFilterSuchen()
        FilterStringInVariablenSpeichern()
        FilterstringErstellen()
        aktuelleDGVzeileSetzen()
    End Sub

    ''' <summary>
    ''' Same sequence without moving the grid selection, so the current row of fFilter.DGV stays
    ''' where it is.
    ''' </summary>
    Public Sub AuswahlFilterDGV()
        FormFilterLeeren()
        FormFilterSuchen()
        FilterStringInVariablenSpeichern()
        FilterstringErstellen()
    End Sub

    ''' <summary>
    ''' Runs the same four steps as AuswahlFilterDGV.
    ''' </summary>
    Public Sub AuswahlForm1Menu()
        FormFilterLeeren()
        FormFilterSuchen()
        FilterStringInVariablenSpeichern()
        FilterstringErstellen()
    End Sub

    Public Sub FormFilterSuchen()
        'Form1: Filterlesezeichen suchen von .DGV und FilterString aufsuchen
        FilterString = ""
        ' Column 2 holds the name and column 1 the stored string, both compared and taken trimmed.
        ' The loop stops at Count - 2, so the last grid row is never examined. With no match
        ' FilterString stays empty, and the parser then rejects it for having too few fields.
        For i As Integer = 0 To fFilter.DGV.Rows.Count - 2
            If Trim(fFilter.DGV.Rows(i).Cells(2).Value.ToString) = FilterName Then
                FilterString = Trim(fFilter.DGV.Rows(i).Cells(1).Value.ToString)
                Exit Sub
            End If
        Next
    End Sub
    Public Sub aktuelleDGVzeileSetzen()
        For i As Integer = 0 To fFilter.DGV.Rows.Count - 2
            If Trim(fFilter.DGV.Rows(i).Cells(2).Value.ToString) = FilterName Then
                ' Uses the same name match as FormFilterSuchen. CurrentCell selects the row and
                ' FirstDisplayedScrollingRowIndex scrolls it to the top of the visible area. With
                ' no match, the selection is unchanged.
                fFilter.DGV.CurrentCell = fFilter.DGV.Rows(i).Cells(2)
                fFilter.DGV.FirstDisplayedScrollingRowIndex = i
                Exit Sub
            End If
        Next
    End Sub
    Public Sub FilterStringInVariablenSpeichern()
        ' FilterString zerlegen und in Variablen speichern'
        ' DatumBis Chr254 DatumVon Chr254 JahrVon Chr254 JahrBis Chr254 Jahr Chr254 Kategorie Chr254 Konto
        ' Chr254 Monat Chr254 Tag Chr254 Tag Chr254 JahrMonatTagEinAus Chr254 DatumEinAus


        fKontrolle.TB_Filtersatz.Text = FilterString

        ' Index 9 is the second copy of Tag written by FilterstringErstellen and is never read
        ' here.
        Dim FilterArray() As String = Trim(FilterString).Split(Chr(254))

        ' A string with fewer than 11 fields, including an empty one, stops with a notice. In the
        ' entry points the variables then keep the empty values FormFilterLeeren gave them.
        If FilterArray.Length < 11 Then
            MsgBox(MSGkeingültigerFilter, MsgBoxStyle.Information, MSGFehler)
            Exit Sub
        End If

        ' A date is only taken when it is longer than 8 characters. Otherwise only the text box is
        ' emptied, and the variable keeps its earlier value.
        If FilterArray(1).Length > 8 Then FilterDatumVon = FilterArray(1) Else fFilter.TB_DatumVon.Text = ""
        If FilterArray(0).Length > 8 Then FilterDatumBis = FilterArray(0) Else fFilter.TB_DatumBis.Text = ""
        ' Years need at least 4 characters, while Kategorie, Konto, Monat and Tag only need to be
        ' non-empty. Any field failing its test is reset to empty.
        If FilterArray(2).Length > 3 Then FilterJahrVon = FilterArray(2) Else FilterJahrVon = ""
        If FilterArray(3).Length > 3 Then FilterJahrBis = FilterArray(3) Else FilterJahrBis = ""
        If FilterArray(4).Length > 3 Then FilterJahr = FilterArray(4) Else FilterJahr = ""
        If FilterArray(5).Length > 0 Then FilterKategorie = FilterArray(5) Else FilterKategorie = ""
        If FilterArray(6).Length > 0 Then FilterKonto = FilterArray(6) Else FilterKonto = ""
        If FilterArray(7).Length > 0 Then FilterMonat = FilterArray(7) Else FilterMonat = ""
        If FilterArray(8).Length > 0 Then FilterTag = FilterArray(8) Else FilterTag = ""

        ' The flags were written as Boolean text, which CBool reads back. Each flag also switches
        ' its group of controls on or off.
        If CBool(FilterArray(10)) = True Then JahrMonatTagEinAus = True : AnzeigeJahrMonatTagEin() Else JahrMonatTagEinAus = False : AnzeigeJahrMonatTagAus()
        If CBool(FilterArray(11)) = True Then DatumEinAus = True : AnzeigeDatumEin() Else DatumEinAus = False : AnzeigeDatumAus()

        ' The list boxes are refilled after parsing, and their item counts below decide whether
        ' the delete icons are active.
        LbKontoFüllen()
        LbKategorieFüllen()

        ' A non-empty list shows Delete2 with a hand cursor; an empty one shows Delete2Hide with
        ' the default cursor.
        If fFilter.LB_KontoFilter.Items.Count > 0 Then
            fFilter.PB_LoeschKonto.Image = My.Resources.Delete2
            fFilter.PB_LoeschKonto.Cursor = Cursors.Hand
        Else
            fFilter.PB_LoeschKonto.Image = My.Resources.Delete2Hide
            fFilter.PB_LoeschKonto.Cursor = Cursors.Default
        End If

        ' Same rule for the category list.
        If fFilter.LB_KategorieFilter.Items.Count > 0 Then
            fFilter.PB_LoeschKategorie.Image = My.Resources.Delete2
            fFilter.PB_LoeschKategorie.Cursor = Cursors.Hand
        Else
            fFilter.PB_LoeschKategorie.Image = My.Resources.Delete2Hide
            fFilter.PB_LoeschKategorie.Cursor = Cursors.Default
        End If


    End Sub

    ''' <summary>
    ''' Builds Filter as parenthesised clauses joined by " and ", in the order year, month, day,
    ''' date, account, category, then writes all variables back into FilterString in the field order
    ''' the parser expects. When both mode flags are true, the year, month and day clauses are
    ''' skipped because each one checks DatumEinAus = False, so only the date clause applies.
    ''' </summary>
    Public Sub FilterstringErstellen()
        ' FilterString aus den FilterVariablen erstellen
        '   DatumBis Chr254 DatumVon Chr254 JahrVon Chr254 JahrBis Chr254 Jahr Chr254 Kategorie Chr254 Konto
        '   Chr254 Monat Chr254 Tag Chr254 Tag Chr254 JahrMonatTagEinAus Chr254 DatumEinAus

        Filter = ""
        Dim FilterDatumTextArray() As String
        Dim i As Integer
        Dim FilterTeil As String

        If JahrMonatTagEinAus = True Then

            ' Two 4-character years give equality when they are the same, otherwise an inclusive
            ' range. If only one year has 4 characters, the range is open on the other side.
            ' FilterJahr is never used in the expression.
            If Not IsNothing(FilterJahrVon) And Not IsNothing(FilterJahrBis) And DatumEinAus = False Then
                If FilterJahrVon.Length = 4 And FilterJahrBis.Length = 4 Then
                    If FilterJahrVon = FilterJahrBis Then
                        Filter = "(Jahr = '" & FilterJahrVon & "')"
                    Else
                        Filter = "(Jahr >= '" & FilterJahrVon & "' and Jahr <= '" & FilterJahrBis & "')"
                    End If
                Else
                    If Not IsNothing(FilterJahrVon) And FilterJahrVon.Length = 4 Then
                        Filter = "(Jahr >= '" & FilterJahrVon & "')"
                    ElseIf Not IsNothing(FilterJahrBis) And FilterJahrBis.Length = 4 Then
                        Filter = "(Jahr <= '" & FilterJahrBis & "')"
                    End If
                End If
            End If

            FilterTeil = ""
            If Not IsNothing(FilterMonat) And DatumEinAus = False Then
                If FilterMonat.Length > 1 Then
                    ' Monat holds two zero-based numbers separated by Chr(255), so 1 is added to
                    ' each: 2 and 4 give (Monat >= '3' and Monat <= '5'), and 2 and 2 give (Monat
                    ' = '3'). Equal values of -1 add nothing, and a value without exactly two
                    ' numeric parts is ignored.
                    FilterDatumTextArray = FilterMonat.Split(Chr(255))
                    If FilterDatumTextArray.Length = 2 Then
                        If IsNumeric(FilterDatumTextArray(0)) And IsNumeric(FilterDatumTextArray(1)) Then
                            If CInt(FilterDatumTextArray(0)) = CInt(FilterDatumTextArray(1)) Then
                                If CInt(FilterDatumTextArray(0)) > -1 Then FilterTeil = "(Monat = '" & CInt(FilterDatumTextArray(0)) + 1 & "')"
                            Else
                                FilterTeil = "(Monat >= '" & CInt(FilterDatumTextArray(0)) + 1 & "' and Monat <= '" & CInt(FilterDatumTextArray(1)) + 1 & "')"
                            End If
                        End If
                    Else
                    End If
                End If
            End If
            ' The connector " and " is added only when a clause already exists, so the expression
            ' never starts with it.
            If FilterTeil <> "" Then
                If Filter <> "" Then
                    Filter &= " and " & FilterTeil
                Else
                    Filter &= FilterTeil
                End If
            End If

            FilterTeil = ""
            If Not IsNothing(FilterTag) And DatumEinAus = False Then
                If FilterTag.Length > 1 Then
                    ' Works like the month part: 0 and 9 give (Tag >= '1' and Tag <= '10').
                    FilterDatumTextArray = FilterTag.Split(Chr(255))
                    If FilterDatumTextArray.Length = 2 Then
                        If IsNumeric(FilterDatumTextArray(0)) And IsNumeric(FilterDatumTextArray(1)) Then
                            If CInt(FilterDatumTextArray(0)) = CInt(FilterDatumTextArray(1)) Then
                                If CInt(FilterDatumTextArray(0)) > -1 Then FilterTeil = "(Tag = '" & CInt(FilterDatumTextArray(0)) + 1 & "')"
                            Else
                                FilterTeil = "(Tag >= '" & CInt(FilterDatumTextArray(0)) + 1 & "' and Tag <= '" & CInt(FilterDatumTextArray(1)) + 1 & "')"
                            End If
                        End If
                    Else
                    End If
                End If
            End If
            If FilterTeil <> "" Then
                If Filter <> "" Then
                    Filter &= " and " & FilterTeil
                Else
                    Filter &= FilterTeil
                End If
            End If

        End If

        ' Two valid dates give equality or an inclusive range, and one valid date gives an open
        ' range. A value that IsDate rejects is skipped. Dates are written as yyyy-MM-dd, so the
        ' text does not depend on the local date format.
        If DatumEinAus = True Then
            FilterTeil = ""
            If Not IsNothing(FilterDatumVon) Or Not IsNothing(FilterDatumBis) And DatumEinAus = True Then
                If IsDate(FilterDatumVon) Or IsDate(FilterDatumBis) Then
                    If IsDate(FilterDatumVon) And IsDate(FilterDatumBis) Then
                        If CDate(FilterDatumVon) = CDate(FilterDatumBis) Then
                            FilterTeil = "(Datum = '" & CDate(FilterDatumVon).ToString("yyyy-MM-dd") & "')"
                        Else
                            FilterTeil = "(Datum >= '" & CDate(FilterDatumVon).ToString("yyyy-MM-dd") & "' and Datum <= '" & CDate(FilterDatumBis).ToString("yyyy-MM-dd") & "')"
                        End If
                    ElseIf IsDate(FilterDatumVon) Then
                        FilterTeil = "(Datum >= '" & CDate(FilterDatumVon).ToString("yyyy-MM-dd") & "')"
                    Else
                        FilterTeil = "(Datum <= '" & CDate(FilterDatumBis).ToString("yyyy-MM-dd") & "')"
                    End If
                End If
            End If

            If FilterTeil <> "" Then
                If Filter <> "" Then
                    Filter &= " and " & FilterTeil
                Else
                    Filter &= FilterTeil
                End If
            End If
        End If

        FilterTeil = ""
        ' Accounts are Chr(255)-separated. Each becomes a quoted equality with its apostrophes
        ' doubled, and all of them are OR-ed inside one bracket, e.g. A and B give (Konto = 'A' or
        ' Konto = 'B').
        If Not IsNothing(FilterKonto) And Not FilterKonto = "" Then
            FilterTeil = "("
            Dim KontoArray() As String = FilterKonto.Split(Chr(255))

            For i = 0 To KontoArray.Length - 1
                FilterTeil &= "Konto = '" & Replace(KontoArray(i), "'", "''") & "'"
                If i < KontoArray.Length - 1 Then
                    FilterTeil &= " or "
                End If
            Next
            FilterTeil &= ")"

        End If
        If FilterTeil <> "" Then
            If Filter <> "" Then
                Filter &= " and " & FilterTeil
            Else
                Filter &= FilterTeil
            End If
        End If

        FilterTeil = ""
        ' Categories follow the same scheme as accounts and are appended last.
        If Not IsNothing(FilterKategorie) And Not FilterKategorie = "" Then
            FilterTeil = "("
            Dim KategorieArray() As String = FilterKategorie.Split(Chr(255))

            For i = 0 To KategorieArray.Length - 1
                FilterTeil &= "Kategorie = '" & Replace(KategorieArray(i), "'", "''") & "'"
                If i < KategorieArray.Length - 1 Then
                    FilterTeil &= " or "
                End If
            Next
            FilterTeil &= ")"
        End If

        If FilterTeil <> "" Then
            If Filter <> "" Then
                Filter &= " and " & FilterTeil
            Else
                Filter &= FilterTeil
            End If
        End If

        ' FilterString
        FilterString = FilterDatumBis & Chr(254) & FilterDatumVon & Chr(254) & FilterJahrVon & Chr(254) & FilterJahrBis & Chr(254) & FilterJahr & Chr(254) & FilterKategorie & Chr(254) & FilterKonto & Chr(254) & FilterMonat & Chr(254) & FilterTag & Chr(254) & FilterTag & Chr(254) & JahrMonatTagEinAus & Chr(254) & DatumEinAus

    End Sub

    ''' <summary>
    ''' Empties every filter variable and Filter, refreshes the lists and displays, then sets the
    ''' default mode: date range on, year/month/day off. FilterStringInVariablenSpeichern may
    ''' override both flags afterwards.
    ''' </summary>
    Public Sub FormFilterLeeren()
        'FilterVariablen löschen
        FilterTag = ""          ' aktueller Tag welcher angezeigt werden soll
        FilterMonat = ""        ' wenn kein Monat vorgewählt ist
        FilterJahr = ""         ' aktueller Jahr welcher angezeigt werden soll
        FilterJahrVon = ""
        FilterJahrBis = ""
        FilterDatumVon = ""     ' Datum von welchem die Filter gesetzt werden soll
        FilterDatumBis = ""     ' Datum bis welchem die Filter gesetzt werden soll
        FilterKonto = ""      ' Konto welches gefiltert werden soll
        FilterKategorie = ""    ' Kategorie welches gefiltert werden soll
        Filter = ""             ' Filterstring des errechneten Filters

        ' Filtergrösse umändern
        LbKontoFüllen()
        TagMonatJahrAnzeigen()
        LbKategorieFüllen()
        GruppeDatumAnzeigen()

        ' These defaults stay in force whenever a loaded string is too short, since parsing stops
        ' before the flags are read.
        JahrMonatTagEinAus = False
        DatumEinAus = True
        AnzeigeJahrMonatTagAus()
        AnzeigeDatumEin()
    End Sub


End Module
