' Exports the rows of the grid Form1.DGV_1 to a new, hidden Excel workbook through Office COM
' interop, and shows Excel once the sheet is complete. Main only calls ExcelExport. ExcelExport
' first derives each sheet column from the DGV option flags. It then writes two title text boxes,
' the project and period lines, the header row and the data rows, and last the running-balance and
' tax formulas that read those data cells. A progress window, ExcelWarten, stays open for the run,
' and each per-row loop advances its bar PB_1.
Imports Microsoft.Office.Interop
Imports System.IO

Module mNachExcel

    ''' <summary>
    ''' Entry point of the module: the whole export runs inside this one call, so the progress
    ''' window and Excel are both driven from it.
    ''' </summary>
    Sub Main()

        ExcelExport()

    End Sub

    ''' <summary>
    ''' Builds the sheet from Form1.DGV_1: the title and address boxes, project and period in A3/A4,
    ''' the header in row ZNr, one sheet row per grid row below it, and then the balance and tax
    ''' formulas. Any exception quits the hidden Excel and ends in the message box, and the progress
    ''' window is closed afterwards.
    ''' </summary>
    Private Sub ExcelExport()
        ' Sheet column numbers, 1-based, fixed before anything is written. An optional column
        ' keeps 0 when its option is off, and the fill loops below test > 0 to skip it.
        Dim ColDatum As Integer
        Dim ColBeleg As Integer
        Dim ColKonto As Integer
        Dim ColAnmerkungen As Integer
        Dim ColKategorie As Integer
        Dim ColEingang As Integer
        Dim ColSteuerProzent As Integer
        Dim ColSteuerBetrag As Integer
        Dim ColAusgang As Integer
        Dim ColKasSteuer As Integer
        Dim ColMehr As Integer
        Dim ColKasBetrag As Integer

        Dim AnzRows As Integer

        Dim App As Excel.Application
        Dim Wkb As Excel.Workbook
        Dim Wks As Excel.Worksheet
        Dim Rng As Excel.Range
        Dim ZNr As Integer

        'Fortschrittsanzeige
        Dim ProWert As Double
        ' GeZ counts the columns handed out so far. Each included column takes GeZ + 1, so the
        ' sheet has no gaps whichever options are off.
        Dim GeZ As Integer

        Try
            GeZ = 0
            ' The header goes to sheet row 6, and every Rng.Item(r, c) below counts from A6, so
            ' grid row ze lands on sheet row 7 + ze. Rows 1 to 5 hold the text boxes and the A3/A4
            ' lines.
            ZNr = 6 '1-Zeile nach Kopf

            'Anzahl der Datenzeilen:
            AnzRows = Form1.DGV_1.Rows.Count
            ' Splits 100 into ten shares of ProWert per grid row. Eight passes over all N rows
            ' always run, giving 80, and each formula loop adds N - 1 more steps. With N = 4,
            ' ProWert = 2.5 and the bar reaches 80, then 87.5, then 95 with tax columns, so it
            ' stays below 100. With zero rows this Double division yields Infinity rather than an
            ' error, and the exit below means the value is never used.
            ProWert = 100 / Form1.DGV_1.Rows.Count / 10
            'Fortschrittsanzeige DGV
            If AnzRows < 1 Then Exit Sub

            ' Reached only with at least one grid row, which keeps the period index Rows.Count -
            ' 1 used for A4 at 0 or above.
            ExcelWarten.Show()

            'Spalten ermitteln:

            'Datum
            GeZ = GeZ + 1
            ' Datum, Anmerkung, Eingang, Ausgang and the Kas balance are always exported; Beleg,
            ' Konto, Kategorie and the tax columns depend on the DGV flags. The order assigned
            ' here must match the order in which the header block writes its titles.
            ColDatum = GeZ
            'Beleg
            ColBeleg = 0
            If Form1.DGV.eaBeleg = True Then
                GeZ = GeZ + 1
                ColBeleg = GeZ
            End If
            'Konto
            ColKonto = 0
            If Form1.DGV.eaKonto = True Then
                GeZ = GeZ + 1
                ColKonto = GeZ
            End If
            'Anmerkung
            GeZ = GeZ + 1
            ColAnmerkungen = GeZ
            'Kategorie
            ColKategorie = 0
            If Form1.DGV.eaKategorie = True Then
                GeZ = GeZ + 1
                ColKategorie = GeZ
            End If
            'Eingang
            GeZ = GeZ + 1
            ColEingang = GeZ
            'Steuer
            ColSteuerProzent = 0
            ColSteuerBetrag = 0
            ColAusgang = 0
            ColKasSteuer = 0
            ColKasBetrag = 0
            ColMehr = 0
            ' With tax on, five columns follow Eingang in a fixed order: SteuerProzent, Ausgang,
            ' SteuerBetrag, KasSteuer, KasBetrag. Only the first comes from GeZ and the rest are
            ' offsets from it. Example with every option on: Datum 1, Beleg 2, Konto 3, Anmerkung
            ' 4, Kategorie 5, Eingang 6, SteuerProzent 7, Ausgang 8, SteuerBetrag 9, KasSteuer 10,
            ' KasBetrag 11.
            If Form1.DGV.eaSteuer = True Then
                GeZ = GeZ + 1
                ColSteuerProzent = GeZ
                ColAusgang = ColSteuerProzent + 1
                ColSteuerBetrag = ColSteuerProzent + 2
                ColKasSteuer = ColSteuerBetrag + 1
                ColKasBetrag = ColKasSteuer + 1
                ' ColMehr is the last sheet column in both branches and bounds every row-wide
                ' range below: borders, fonts and row fills.
                ColMehr = ColKasBetrag
            Else
                ' Without tax and with no options: Datum 1, Anmerkung 2, Eingang 3, Ausgang 4,
                ' KasBetrag 5.
                GeZ = GeZ + 1
                ColAusgang = GeZ
                ColKasBetrag = ColAusgang + 1
                ColMehr = ColKasBetrag
            End If

            'EXCEL-TEIL
            'Excel-Anwendung um Inhalte zu lesen und schreiben zu öffnen
            App = New Excel.Application
            ' Workbooks.Add makes the new workbook the active one, which the ActiveSheet and
            ' App.Range calls below rely on.
            Wkb = App.Workbooks.Add
            Wks = Wkb.Worksheets(1)
            App.Visible = False

            Rng = App.Range("A1")

            ' Each shape is styled through App.Selection, so Select must come directly before the
            ' block that formats it, or a different object would be restyled. The arguments are
            ' horizontal orientation, then left, top, width and height in points.
            App.ActiveSheet.Shapes.AddTextbox(1, 0, 0, 166, 30).Select()
            App.Selection.ShapeRange.Name = "TB1"

            'Rahmen von Textbox
            App.Selection.ShapeRange.Line.Visible = True
            App.Selection.ShapeRange.Line.ForeColor.TintAndShade = 0
            App.Selection.ShapeRange.Line.ForeColor.Brightness = 0
            App.Selection.ShapeRange.Line.Transparency = 0

            'Schrift
            With App.Selection.ShapeRange.TextFrame2.TextRange.Font
                .NameComplexScript = "Arial"
                .NameFarEast = "+mn-ea"
                .Fill.Visible = True
                .Size = 18
                .Name = "ArialBlack"
                .Bold = True
                .UnderlineStyle = 1
            End With
            'Füll-Farbe
            With App.Selection.ShapeRange.Fill
                .Visible = True
                .ForeColor.RGB = RGB(232, 252, 255)
                .Transparency = 0
                .Solid()
            End With
            With App.Selection
                .ShapeRange(1).TextFrame2.TextRange.Characters.Text = "E-Cashbook"
            End With

            'Adressdaten
            Dim AdrSend As String

            ' A line is added only for a non-empty part. The name line and the PLZ/Ort line appear
            ' if either half is set, and the line then starts or ends with the separating space.
            ' Len tests the untrimmed value, so a part of only spaces still adds a line.
            AdrSend = ""
            If Len(Firma) > 0 Then AdrSend = Trim(Firma) & Environment.NewLine
            If Len(Vorname) > 0 Or Len(Name) > 0 Then AdrSend = AdrSend & Trim(Vorname) & " " & Trim(Name) & Environment.NewLine
            If Len(Strasse) > 0 Then AdrSend = AdrSend & Trim(Strasse) & Environment.NewLine
            If Len(PLZ) > 0 Or Len(Ort) > 0 Then AdrSend = AdrSend & Trim(PLZ) & " " & Trim(Ort) & Environment.NewLine
            ' The phone number gets no trailing newline, so no blank line ends the box.
            If Len(Tel) > 0 Then AdrSend = AdrSend & Trim(Tel)
            'Adresse als zweite Textbox zu Programmname
            App.ActiveSheet.Shapes.AddTextbox(1, 190, 5, 120, 55).Select()
            App.Selection.ShapeRange.Name = "TB2"

            'Rahmen von Textbox
            App.Selection.ShapeRange.Line.Visible = True
            App.Selection.ShapeRange.Line.ForeColor.TintAndShade = 0
            App.Selection.ShapeRange.Line.ForeColor.Brightness = 0
            App.Selection.ShapeRange.Line.Transparency = 0

            'Schrift
            With App.Selection.ShapeRange.TextFrame2.TextRange.Font
                .NameComplexScript = "Arial"
                .NameFarEast = "+mn-ea"
                .Fill.Visible = True
                .Size = 8
                .Name = "Arial"
            End With
            With App.Selection
                .ShapeRange(1).TextFrame2.TextRange.Characters.Text = AdrSend
            End With

            Rng = App.Range("A3")

            With Rng
                .Item(1, 1).HorizontalAlignment = Excel.Constants.xlLeft
                ' Shows only the project file name, without folder or extension.
                .Item(1, 1).Value = "Projekt: " & System.IO.Path.GetFileNameWithoutExtension(Dateiname)
                .Item(1, 1).Font.Bold = False
                .Item(1, 1).Font.Size = 8
            End With

            'Zeitraum
            Rng = App.Range("A4")
            With Rng
                .Item(1, 1).HorizontalAlignment = Excel.Constants.xlLeft
                ' Row Count - 1 is the last grid row; like every data pass, the period takes in
                ' all grid rows.
                .Item(1, 1).Value = "Periode: " & Form1.DGV_1.Rows(0).Cells("Datum").Value & " - " & Form1.DGV_1.Rows(Form1.DGV_1.Rows.Count - 1).Cells("Datum").Value
                .Item(1, 1).Font.Bold = False
                .Item(1, 1).Font.Size = 8
            End With

            'Fusszeile mit Seitenzahl
            With App.ActiveSheet.PageSetup
                ' &P is Excel's footer code for the current page number; the left footer is fixed
                ' text.
                .RightFooter = "&P"
            End With

            With App.ActiveSheet.PageSetup
                .LeftFooter = "© Taldalia  www.taldalia.example/e-cashbook/"
            End With

            'Kopfzeile
            Rng = App.Range("A" & CStr(ZNr))
            ' j walks the header columns in the same order in which the Col variables were
            ' assigned, so after the last title it equals ColMehr; the header border below uses j
            ' as its right end. A ColumnWidth set on a header cell applies to its whole sheet
            ' column.
            Dim j As Integer
            j = 1
            'Datum
            With Rng
                .Item(1, j).ColumnWidth = 8
                .Item(1, j).HorizontalAlignment = Excel.Constants.xlLeft
                .Item(1, j).Value = Form1.DGV_1.Columns("Datum").HeaderText
                .Item(1, j).Font.Bold = True
            End With
            If Form1.DGV.eaBeleg = True Then
                'Beleg
                j = j + 1
                With Rng
                    .Item(1, j).ColumnWidth = 8.5
                    .Item(1, j).HorizontalAlignment = Excel.Constants.xlLeft
                    .Item(1, j).Font.Bold = True
                    .Item(1, j).Value = Form1.DGV_1.Columns("Beleg").HeaderText
                End With
            End If
            'Konto
            If Form1.DGV.eaKonto = True Then
                j = j + 1
                With Rng
                    .Item(1, j).ColumnWidth = 6
                    .Item(1, j).HorizontalAlignment = Excel.Constants.xlLeft
                    .Item(1, j).Font.Bold = True
                    .Item(1, j).Value = Form1.DGV_1.Columns("Konto").HeaderText
                End With
            End If
            'Anmerkung
            j = j + 1
            With Rng
                .Item(1, j).ColumnWidth = 15
                .Item(1, j).HorizontalAlignment = Excel.Constants.xlLeft
                .Item(1, j).Value = Form1.DGV_1.Columns("Anmerkung").HeaderText
                .Item(1, j).Font.Bold = True
            End With
            If Form1.DGV.eaKategorie Then
                'Kategorie
                j = j + 1
                With Rng
                    .Item(1, j).ColumnWidth = 10
                    .Item(1, j).HorizontalAlignment = Excel.Constants.xlLeft
                    .Item(1, j).Font.Bold = True
                    .Item(1, j).Value = Form1.DGV_1.Columns("Kategorie").HeaderText
                End With

            End If
            'Eingang
            j = j + 1
            With Rng
                .Item(1, j).ColumnWidth = 7
                .Item(1, j).HorizontalAlignment = Excel.Constants.xlLeft
                .Item(1, j).Font.Bold = True
                .Item(1, j).Value = Form1.DGV_1.Columns("Eingang").HeaderText
            End With
            If Form1.DGV.eaSteuer = True Then
                'Steuerprozent
                j = j + 1
                With Rng
                    .Item(1, j).ColumnWidth = 5
                    .Item(1, j).HorizontalAlignment = Excel.Constants.xlLeft
                    .Item(1, j).Font.Bold = True
                    .Item(1, j).Value = Form1.DGV_1.Columns("Steuer").HeaderText
                End With
            End If
            'Ausgang
            'ausserhalb Steuer verfügbar
            j = j + 1
            With Rng
                .Item(1, j).ColumnWidth = 7
                .Item(1, j).HorizontalAlignment = Excel.Constants.xlLeft
                .Item(1, j).Font.Bold = True
                .Item(1, j).Value = Form1.DGV_1.Columns("Ausgang").HeaderText
            End With


            If Form1.DGV.eaSteuer = True Then
                'Steuerbetrag
                j = j + 1
                With Rng
                    .Item(1, j).ColumnWidth = 5
                    .Item(1, j).HorizontalAlignment = Excel.Constants.xlLeft
                    .Item(1, j).Font.Bold = True
                    .Item(1, j).Value = Form1.DGV_1.Columns("SteuernBetrag").HeaderText
                End With

            End If
            If Form1.DGV.eaSteuer = True Then
                'Kas Steuer
                j = j + 1
                With Rng
                    .Item(1, j).ColumnWidth = 9
                    .Item(1, j).HorizontalAlignment = Excel.Constants.xlLeft
                    .Item(1, j).Font.Bold = True
                    .Item(1, j).Value = Form1.DGV_1.Columns("KasSteuer").HeaderText
                End With
            End If
            'Kas
            j = j + 1
            With Rng
                .Item(1, j).ColumnWidth = 9
                .Item(1, j).HorizontalAlignment = Excel.Constants.xlLeft
                .Item(1, j).Font.Bold = True
                .Item(1, j).Value = Form1.DGV_1.Columns("Kas").HeaderText
            End With


            'Rahmen der Tabelle
            Rng.Range(App.Cells(1, 1), App.Cells(Form1.DGV_1.Rows.Count + 1, ColMehr)).Select()
            ' The selection spans Rows.Count + 1 rows (the header plus one per grid row) and
            ' ColMehr columns. Border indices 7 to 10 are the outer left, top, bottom and right
            ' edges at thin weight 2; 11 and 12 are the inside vertical and horizontal lines at
            ' hairline weight 1.
            With App.Selection.Borders(7)
                .LineStyle = 1
                .Weight = 2
                .ThemeColor = 2
                .TintAndShade = 0
            End With
            With App.Selection.Borders(8)
                .LineStyle = 1
                .Weight = 2
                .ThemeColor = 2
                .TintAndShade = 0
            End With
            With App.Selection.Borders(9)
                .LineStyle = 1
                .Weight = 2
                .ThemeColor = 2
                .TintAndShade = 0
            End With
            With App.Selection.Borders(10)
                .LineStyle = 1
                .Weight = 2
                .ThemeColor = 2
                .TintAndShade = 0
            End With
            With App.Selection.Borders(11)
                .LineStyle = 1
                .Weight = 1
                .ThemeColor = 2
                .TintAndShade = 0
            End With
            With App.Selection.Borders(12)
                .LineStyle = 1
                .Weight = 1
                .ThemeColor = 2
                .TintAndShade = 0
            End With

            'unter Kopfzeile einen Rahmen anbringen
            Rng.Range(App.Cells(1, 1), App.Cells(1, j)).Select()
            ' Sets the bottom edge of the header row alone, so a thin line separates it from the
            ' data rows, which keep hairlines between them.
            With App.Selection.Borders(9)
                .LineStyle = 1
                .Weight = 2
                .ThemeColor = 2
                .TintAndShade = 0
            End With

            'Datenzeilen formatieren
            Rng.Range(App.Cells(2, 1), App.Cells(Form1.DGV_1.Rows.Count + 1, ColMehr)).Select()
            ' Data rows start at relative row 2, directly under the header. Locked is cleared here
            ' and set again on the computed columns below, so the locking differs only for those
            ' columns when the sheet is protected.
            With App.Selection
                .Font.Name = "Arial"
                .Font.FontStyle = "Standard"
                .Font.Size = 8
                .Font.Bold = False
                .HorizontalAlignment = Excel.Constants.xlLeft
                .Locked = False
                .FormulaHidden = False
            End With

            'Zahlenformate
            'Datum als normalen Text lassen, damit Trim funktioniert
            'Eingang
            Rng.Range(App.Cells(2, ColEingang), App.Cells(Form1.DGV_1.Rows.Count + 1, ColEingang)).Select()
            ' Amounts show two decimals with a thousands separator; this changes only the display,
            ' not the stored Double.
            App.Selection.NumberFormat = "#,##0.00"
            'Ausgang
            Rng.Range(App.Cells(2, ColAusgang), App.Cells(Form1.DGV_1.Rows.Count + 1, ColAusgang)).Select()
            App.Selection.NumberFormat = "#,##0.00"
            'Kas Betrag
            Rng.Range(App.Cells(2, ColKasBetrag), App.Cells(Form1.DGV_1.Rows.Count + 1, ColKasBetrag)).Select()
            App.Selection.NumberFormat = "#,##0.00"
            App.Selection.Locked = True
            ' The tax formats exist only when the tax columns do. The rate column displays as a
            ' percentage, so a stored 0.19 reads 19.0%.
            If ColSteuerProzent > 0 Then
                'Steuerbetrag
                Rng.Range(App.Cells(2, ColSteuerBetrag), App.Cells(Form1.DGV_1.Rows.Count + 1, ColSteuerBetrag)).Select()
                App.Selection.NumberFormat = "#,##0.00"
                App.Selection.Locked = True
                'Kas Steuer
                Rng.Range(App.Cells(2, ColKasSteuer), App.Cells(Form1.DGV_1.Rows.Count + 1, ColKasSteuer)).Select()
                App.Selection.NumberFormat = "#,##0.00"
                App.Selection.Locked = True
                'Steuer%
                Rng.Range(App.Cells(2, ColSteuerProzent), App.Cells(Form1.DGV_1.Rows.Count + 1, ColSteuerProzent)).Select()
                App.Selection.NumberFormat = "0.0%"
            End If
            ' neP is the running progress value shared by every loop below; ProWert is added once
            ' per row in each pass.
            Dim neP As Double
            Dim ze As Integer

            'und mit Daten füllen
            'Datum
            neP = 0
            ' Grid row ze goes to relative row ze + 2 because relative row 1 is the header. Each
            ' column is filled in its own pass over all rows.
            For ze = 0 To Form1.DGV_1.Rows.Count - 1
                neP = neP + ProWert
                ExcelWarten.PB_1.Value = neP
                Rng.Item(ze + 2, ColDatum).Value = Trim(Form1.DGV_1.Rows(ze).Cells("Datum").Value)
            Next
            'Beleg
            If ColBeleg > 0 Then
                For ze = 0 To Form1.DGV_1.Rows.Count - 1
                    neP = neP + ProWert
                    ExcelWarten.PB_1.Value = neP
                    Rng.Item(ze + 2, ColBeleg).Value = Trim(Form1.DGV_1.Rows(ze).Cells("Beleg").Value)
                Next
            Else
                ' With the column off, the loop still advances the bar, so the steps per pass do
                ' not depend on the options.
                For ze = 0 To Form1.DGV_1.Rows.Count - 1
                    neP = neP + ProWert
                    ExcelWarten.PB_1.Value = neP
                Next
            End If
            'Konto
            If ColKonto > 0 Then
                For ze = 0 To Form1.DGV_1.Rows.Count - 1
                    neP = neP + ProWert
                    ExcelWarten.PB_1.Value = neP
                    Rng.Item(ze + 2, ColKonto).Value = Trim(Form1.DGV_1.Rows(ze).Cells("Konto").Value)
                Next
            Else
                For ze = 0 To Form1.DGV_1.Rows.Count - 1
                    neP = neP + ProWert
                    ExcelWarten.PB_1.Value = neP
                Next
            End If
            'Anmerkung
            For ze = 0 To Form1.DGV_1.Rows.Count - 1
                neP = neP + ProWert
                ExcelWarten.PB_1.Value = neP
                Rng.Item(ze + 2, ColAnmerkungen).Value = Trim(Form1.DGV_1.Rows(ze).Cells("Anmerkung").Value)
            Next
            'Kategorie
            If ColKategorie > 0 Then
                For ze = 0 To Form1.DGV_1.Rows.Count - 1
                    neP = neP + ProWert
                    ExcelWarten.PB_1.Value = neP
                    Rng.Item(ze + 2, ColKategorie).Value = Trim(Form1.DGV_1.Rows(ze).Cells("Kategorie").Value)
                Next
            Else
                For ze = 0 To Form1.DGV_1.Rows.Count - 1
                    neP = neP + ProWert
                    ExcelWarten.PB_1.Value = neP
                Next
            End If
            'Eingang
            For ze = 0 To Form1.DGV_1.Rows.Count - 1
                neP = neP + ProWert
                ExcelWarten.PB_1.Value = neP
                ' An empty cell is written as 0 so the balance formulas always read a number. A
                ' non-empty Eingang tints the whole row from column 1 to ColMehr, and CDbl parses
                ' the text with the current culture's number format.
                If Form1.DGV_1.Rows(ze).Cells("Eingang").Value.ToString <> "" Then
                    Rng.Item(ze + 2, ColEingang).Value = CDbl(Form1.DGV_1.Rows(ze).Cells("Eingang").Value)
                    Rng.Range(App.Cells(ze + 2, 1), App.Cells(ze + 2, ColMehr)).Select()
                    App.Selection.Interior.Color = 15983569
                Else
                    Rng.Item(ze + 2, ColEingang).Value = 0
                End If
            Next
            'Steuer
            If ColSteuerProzent > 0 Then
                For ze = 0 To Form1.DGV_1.Rows.Count - 1
                    neP = neP + ProWert
                    ExcelWarten.PB_1.Value = neP

                    ' The same empty-as-0 rule applies to the rate, with no row colour. This rate
                    ' is what the tax formulas multiply by, or add 1 to and divide by.
                    If Form1.DGV_1.Rows(ze).Cells("Steuer").Value.ToString <> "" Then
                        Rng.Item(ze + 2, ColSteuerProzent).Value = CDbl(Form1.DGV_1.Rows(ze).Cells("Steuer").Value)
                    Else
                        Rng.Item(ze + 2, ColSteuerProzent).Value = 0
                    End If
                Next
            Else
                For ze = 0 To Form1.DGV_1.Rows.Count - 1
                    neP = neP + ProWert
                    ExcelWarten.PB_1.Value = neP
                Next
            End If
            ' This Ausgang pass runs after the Eingang pass, so a row with both values ends with
            ' the Ausgang fill, which overwrites the earlier one.
            For ze = 0 To Form1.DGV_1.Rows.Count - 1
                neP = neP + ProWert
                ExcelWarten.PB_1.Value = neP
                'Ausgang
                If Form1.DGV_1.Rows(ze).Cells("Ausgang").Value.ToString <> "" Then
                    Rng.Item(ze + 2, ColAusgang).Value = CDbl(Form1.DGV_1.Rows(ze).Cells("Ausgang").Value)
                    Rng.Range(App.Cells(ze + 2, 1), App.Cells(ze + 2, ColMehr)).Select()
                    App.Selection.Interior.Color = 14803455
                Else
                    Rng.Item(ze + 2, ColAusgang).Value = 0
                End If
            Next

            'Zuletzt Formeln einsetzen, damit Daten vorhanden sind
            Dim ColStart As Integer
            Dim ColDif As Integer
            ' ColStart and ColDif are fixed offsets from KasBetrag back to Eingang and Ausgang,
            ' valid only for the column order set above. With tax, KasBetrag - 5 is Eingang and
            ' KasBetrag - 3 is Ausgang; without tax, the offsets are 2 and 1. The first data row
            ' gets Eingang minus Ausgang alone, since no balance sits above it.
            If ColSteuerProzent > 0 Then
                'ab Eingang
                ColStart = 5
                ColDif = 3
            Else
                ColStart = 2
                ColDif = 1
            End If

            'KasBetrag
            Rng.Item(2, ColKasBetrag).formulaR1C1 = "=RC[-" & ColStart & "]-RC[-" & ColDif & "]"
            'Kas wird von oben addiert
            For ze = 1 To Form1.DGV_1.Rows.Count - 1
                neP = neP + ProWert
                ExcelWarten.PB_1.Value = neP
                ' The loop starts at grid row 1 because row 0 already holds the opening formula;
                ' each later row adds the balance above it. Example: Eingang 100, then Ausgang 30
                ' on the next row, gives 100 and then 70. With a single grid row the loop does not
                ' run.
                Rng.Item(ze + 2, ColKasBetrag).formulaR1C1 = "=R[-1]C+RC[-" & ColStart & "]-RC[-" & ColDif & "]"
            Next

            'Steuer nur bei vorhandenen Steuern
            If ColSteuerProzent > 0 Then
                ' Offsets from SteuerBetrag: 3 back is Eingang and 2 back is SteuerProzent. From
                ' KasSteuer: 4 back is Eingang, 2 back is Ausgang and 1 back is SteuerBetrag. The
                ' tax is computed from Eingang only.
                ColStart = 3
                ColDif = 2
                Dim ColSteuerRef As Integer
                Dim ColSteuerBetr As Integer
                ColSteuerRef = 4
                ColSteuerBetr = 1
                'Steuerberechnung auf Basis Bruttowert
                If Form1.DGV.eaSteuerBrutto = True Then
                    ' Gross mode takes the tax out of an amount that already contains it: Eingang
                    ' 119 at rate 0.19 gives 119 - 119 / 1.19 = 19.
                    Rng.Item(2, ColSteuerBetrag).formulaR1C1 = "=RC[-" & ColStart & "]-(RC[-" & ColStart & "]/(RC[-" & ColDif & "]+1))"
                Else
                    ' Net mode puts the tax on top of the amount: Eingang 100 at rate 0.19 gives
                    ' 19.
                    Rng.Item(2, ColSteuerBetrag).formulaR1C1 = "=RC[-" & ColStart & "]*RC[-" & ColDif & "]"
                End If
                ' The first row's tax balance is Eingang minus SteuerBetrag minus Ausgang: 119 in,
                ' 19 tax and 0 out give 100.
                Rng.Item(2, ColKasSteuer).formulaR1C1 = "=RC[-" & ColSteuerRef & "]-RC[-" & ColSteuerBetr & "]-RC[-" & ColSteuerBetr + 1 & "]"
                'Kas wird von oben addiert
                For ze = 1 To Form1.DGV_1.Rows.Count - 1
                    neP = neP + ProWert
                    ExcelWarten.PB_1.Value = neP
                    If Form1.DGV.eaSteuerBrutto = True Then
                        Rng.Item(ze + 2, ColSteuerBetrag).formulaR1C1 = "=RC[-" & ColStart & "]-(RC[-" & ColStart & "]/(RC[-" & ColDif & "]+1))"
                    Else
                        Rng.Item(ze + 2, ColSteuerBetrag).formulaR1C1 = "=RC[-" & ColStart & "]*RC[-" & ColDif & "]"
                    End If
                    ' Each later row adds its Eingang, less Ausgang and SteuerBetrag, to the
                    ' balance above. The offsets are written as literals here, so they must change
                    ' together with the first-row formula.
                    Rng.Item(ze + 2, ColKasSteuer).formulaR1C1 = "=R[-1]C+RC[-4]-RC[-2]-RC[-1]"
                Next
            End If

            ' Excel is shown only after every write and formula has gone through; this code does
            ' not save or close the workbook.
            App.Visible = True

            App.Range("A1").Select()

        Catch ex As Exception
            ' App is still Nothing if the failure came before Excel started, so Quit is called
            ' only on an instance that exists.
            If App IsNot Nothing Then App.Quit()
            ' ex.ToString gives the exception type, message and stack trace, shown after the
            ' SPR(69) text.
            MsgBox(SPR(69) & ": " & ex.ToString)
        End Try

        ' Runs after both success and the Catch. The early exit for an empty grid leaves before
        ' the window is shown.
        ExcelWarten.Close()
    End Sub

End Module
