''' <summary>
''' Shows a grid of string data inside a form and prints it as a table in millimetres, page by page.
''' FormAnzeigen stores the list and opens the form; Load fills the grid through DGV and lays out
''' the bottom panel and buttons. The preview button estimates the page count, hooks the preview
''' toolbar's print button to Vorschau_Drucken and previews PrintDocument1. Each run resets the page
''' and row counters in BeginPrint. Every PrintPage call then draws the header band, plus the
''' project box and column headers on page 1, followed by as many rows as fit, and the totals row
''' after the last row. The drawing cursor efp, the row counter and the per-page row capacities are
''' shared fields, so the header routines must run in the order PrintPage calls them; the Drucken
''' button instead previews PrintEinstellungen, a single page listing the values of var.
''' </summary>
Public Class FormD
    Public Einstellungen As New cEinstellungen
    ''' <summary>
    ''' DGV.DGV is the grid whose rows, column names and pixel widths decide what each printed page
    ''' holds.
    ''' </summary>
    Public DGV As New cDGVDrucken
    Public FormKopfText As String
    Public ps As Printing.PaperSize
    ''' <summary>
    ''' var supplies margins, print area size, font, font size and orientation for both print
    ''' documents.
    ''' </summary>
    Public var As New cVarDrucken
    ''' <summary>
    ''' Points at PrintDocument1 once Load has run; printing reads its hard margins and its print
    ''' controller.
    ''' </summary>
    Public pd As Printing.PrintDocument
    '- - - - - - - - - - - - - -
    Dim RandL, RandO, Weite, Hoehe As Integer 'Maße der Druckfläche in mm
    ''' <summary>
    ''' Drawing cursor: X stays at the left margin, while Y is moved down by each header routine and
    ''' by each row.
    ''' </summary>
    Dim efp As PointF 'Ecken für die Vorlage von Kopf und Ende 
    Dim ObLi, UnRe As PointF 'Koordinaten für die Ecken einer Palette
    '- - - - - - - - - - - - - -
    'werte zur Seiten Formatierung 
    Dim anzZeilenErsteSeite As Integer
    ''' <summary>
    ''' Row capacities computed by SeitenBerechnen: one for the first page (below the project box
    ''' and column headers) and one for later pages (below the band only).
    ''' </summary>
    Dim anzZeilenNormaleSeite As Integer
    Dim anzZeilenLetzteSeite As Integer
    ''' <summary>
    ''' Total page count printed as "Page: n/AnzSeiten"; it is recomputed on page 1 of every run,
    ''' before the first header is drawn.
    ''' </summary>
    Dim AnzSeiten As Integer
    ''' <summary>
    ''' Y in mm where rows start on page 1 (abSeite1) and on later pages (abSeite2); the header
    ''' routines set both.
    ''' </summary>
    Dim abSeite1 As Double
    Dim abSeite2 As Double
    ''' <summary>
    ''' Index of the next grid row to print; it persists across PrintPage calls so each page
    ''' continues where the last one stopped.
    ''' </summary>
    Dim zeilenZähler As Integer
    Dim akSeite As Integer
    '- - - - - - - - - - - - - - -
    Public dListe As List(Of String)
    '- - - - - - - - - - - - - - - - - - - - - 
    '- - - - - - - - - - - - - - - - - - - - -
    Private Sub FormD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must be set before any printing, because both PrintPage handlers read pd's hard margins.
        pd = PrintDocument1
        ps = pd.DefaultPageSettings.PaperSize
        ' Components are built first, then the grid, then the data is passed in.
        Einstellungen.ComponentenErstellen()
        DGV.dgvAnzeigen()
        DGV.DatenUebergeben(dListe)
        ' The total labels only hold texts that Totale prints, and LB_Test only measures text
        ' widths, so none of them appear on the form.
        LB_Ausgang.Hide()
        LB_eingang.Hide()
        LB_Kas.Hide()
        LB_KasSteuer.Hide()
        LB_SteuerBetrag.Hide()
        LB_Steuern.Hide()

        LB_Test.Hide()

        Me.Text = FormKopfText & "   " & Dateiname
        Me.Height = 497
        PA_Abschluss.Left = -5
        PA_Abschluss.Width = Me.Width
        ' The panel sits 15 px below the grid; the cancel button is 25 px from the right edge, and
        ' the preview button 20 px to its left.
        PA_Abschluss.Top = DGV.DGV.Top + DGV.DGV.Height + 15
        BT_Abbruch.Top = PA_Abschluss.Top + 10
        BT_Abbruch.Left = Me.Width - (BT_Abbruch.Width + 25)
        BT_Abbruch.BringToFront()
        BT_vorschau.Top = BT_Abbruch.Top
        BT_vorschau.Left = BT_Abbruch.Left - (BT_vorschau.Width + 20)
        BT_vorschau.BringToFront()
    End Sub
    '- - - - - - - - - - - -
    Public Sub FormAnzeigen(ByVal lst As List(Of String))
        ' dListe must be set before ShowDialog, because Load passes it to the grid.
        dListe = lst
        ' ShowDialog blocks, so the steps below run only after the dialog has closed, repeating
        ' the setup from Load.
        Me.ShowDialog()
        Einstellungen.ComponentenErstellen()
        DGV.dgvAnzeigen()
        DGV.DatenUebergeben(dListe)
        LB_Ausgang.Hide()
        LB_eingang.Hide()
        LB_Kas.Hide()
        LB_KasSteuer.Hide()
        LB_SteuerBetrag.Hide()
        LB_Steuern.Hide()
        LB_Test.Hide()
        Me.Height = 497
        PA_Abschluss.Left = -5
        PA_Abschluss.Width = Me.Width
        PA_Abschluss.Top = DGV.DGV.Top + DGV.DGV.Height + 15
        BT_Abbruch.Top = PA_Abschluss.Top + 10
        BT_Abbruch.Left = Me.Width - (BT_Abbruch.Width + 25)
        BT_Abbruch.BringToFront()
        BT_vorschau.Top = BT_Abbruch.Top
        BT_vorschau.Left = BT_Abbruch.Left - (BT_vorschau.Width + 20)
        BT_vorschau.BringToFront()
    End Sub
    '- - - - - - - - - - - - - - - - - - - - - 
    Private Sub FormD_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Repeats the layout from Load so the panel and buttons follow the new form width.
        PA_Abschluss.Width = Me.Width
        PA_Abschluss.Left = -5
        PA_Abschluss.Width = Me.Width
        PA_Abschluss.Top = DGV.DGV.Top + DGV.DGV.Height + 15
        BT_Abbruch.Top = PA_Abschluss.Top + 10
        BT_Abbruch.Left = Me.Width - (BT_Abbruch.Width + 25)
        BT_Abbruch.BringToFront()
        BT_vorschau.Top = BT_Abbruch.Top
        BT_vorschau.Left = BT_Abbruch.Left - (BT_vorschau.Width + 20)
        BT_vorschau.BringToFront()
    End Sub
    '- - - - - - - - - - - - - - - -
    Private Sub Drucken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Drucken.Click
        VormatDucken()
    End Sub
    '- - - - - - - - - - - - - - - - - - - 
    Private Sub VormatDucken()
        Dim papierformat As String
        With PrintDialog1
            papierformat = "A4"
            .Document = PrintEinstellungen
            .AllowSomePages = True
            '-----------------
            If var.Querdruck Then
                PrintEinstellungen.DefaultPageSettings.Landscape = True
            Else
                PrintEinstellungen.DefaultPageSettings.Landscape = False
            End If
            PrintPreviewDialog1.Document = PrintEinstellungen
            PrintPreviewDialog1.ShowDialog(Me)
        End With
    End Sub
    '- - - - - - - - - - - - - - - - - - - - - 
    Private Sub PrintEinstellungen_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintEinstellungen.PrintPage
        '-----
        Dim RandL As Integer = var.RandLinks - pd.DefaultPageSettings.HardMarginX * 0.254
        ' Hard margins are in hundredths of an inch; ×0.254 converts them to mm, and subtracting
        ' them makes the margin relative to the printable origin, e.g. RandLinks 20 and
        ' HardMarginX 25 give 20 − 6.35 = 13.65, stored as 14.
        Dim RandO As Integer = var.RandOben - pd.DefaultPageSettings.HardMarginY * 0.254
        Dim Weite As Integer = var.druckWeite
        Dim Hoehe As Integer = var.druckHoehe
        Dim Zeile As Integer = 0
        ' Line spacing is the font size × 0.381 mm, stored as Integer, e.g. 10 pt gives 3.81,
        ' stored as 4 mm.
        Dim DruckSchriftHoehe As Integer = var.SchriftGroesse * 0.381 'Abstand der Zeilen = 1,6mm also. 6pt
        Dim Stift As New Pen(Brushes.Black, 0.2) 'Die Stärke des Stiftes liegt bei 0,2
        Dim Schrift = New Font(var.Schrift, var.SchriftGroesse)
        e.Graphics.PageUnit = GraphicsUnit.Millimeter
        ' Frames the whole print area; the listed values start 5 mm inside it, and Zeile is
        ' advanced before each line.
        e.Graphics.DrawRectangle(Stift, RandL, RandO, Weite, Hoehe)
        Zeile = Zeile + DruckSchriftHoehe
        e.Graphics.DrawString("minDruckerLinks = " & var.minDruckerLinks, Schrift, Brushes.Black, RandL + 5, RandO + 5 + Zeile)
        Zeile = Zeile + DruckSchriftHoehe
        e.Graphics.DrawString("minDruckerRechts = " & var.minDruckerRechts, Schrift, Brushes.Black, RandL + 5, RandO + 5 + Zeile)
        Zeile = Zeile + DruckSchriftHoehe
        e.Graphics.DrawString("minDruckerOben = " & var.minDruckerOben, Schrift, Brushes.Black, RandL + 5, RandO + 5 + Zeile)
        Zeile = Zeile + DruckSchriftHoehe
        e.Graphics.DrawString("minDruckerUnten = " & var.minDruckerUnten, Schrift, Brushes.Black, RandL + 5, RandO + 5 + Zeile)
        Zeile = Zeile + DruckSchriftHoehe
        e.Graphics.DrawString("RandOben = " & var.RandOben, Schrift, Brushes.Black, RandL + 5, RandO + 5 + Zeile)
        Zeile = Zeile + DruckSchriftHoehe
        e.Graphics.DrawString("RandRechts = " & var.RandRechts, Schrift, Brushes.Black, RandL + 5, RandO + 5 + Zeile)
        Zeile = Zeile + DruckSchriftHoehe
        e.Graphics.DrawString("RandUnten = " & var.RandUnten, Schrift, Brushes.Black, RandL + 5, RandO + 5 + Zeile)
        Zeile = Zeile + DruckSchriftHoehe
        e.Graphics.DrawString("RandLinks = " & var.RandLinks, Schrift, Brushes.Black, RandL + 5, RandO + 5 + Zeile)
        Zeile = Zeile + DruckSchriftHoehe
        e.Graphics.DrawString("PapierWeite = " & var.PapierWeite, Schrift, Brushes.Black, RandL + 5, RandO + 5 + Zeile)
        Zeile = Zeile + DruckSchriftHoehe
        e.Graphics.DrawString("PapierHoehe = " & var.PapierHoehe, Schrift, Brushes.Black, RandL + 5, RandO + 5 + Zeile)
        Zeile = Zeile + DruckSchriftHoehe
        e.Graphics.DrawString("Schrift = " & var.Schrift, Schrift, Brushes.Black, RandL + 5, RandO + 5 + Zeile)
        Zeile = Zeile + DruckSchriftHoehe
        e.Graphics.DrawString("SchriftGroesse = " & var.SchriftGroesse, Schrift, Brushes.Black, RandL + 5, RandO + 5 + Zeile)
        Stift.Dispose()
        Schrift.Dispose()
    End Sub
    '- - - - - - - - - - - - - - -
    Private Sub Laden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Laden.Click
        DGV.Laden()
    End Sub
    '- - - - - - - - - - - - - - - - 
    Private Sub BT_vorschau_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_vorschau.Click
        ' Row height is the font size × 0.508 mm rounded by CInt, e.g. 10 pt gives 5.08, rounded
        ' to 5 mm; PrintPage uses the same formula so the capacities match.
        Dim zeilenHoehe As Double = CInt(var.SchriftGroesse * 0.508) 'höhe einer Zeile
        zeilenZähler = 0
        ' Uses abSeite1/abSeite2 from the previous run, which are 0 the first time; PrintPage
        ' recomputes with the real header heights on page 1.
        SeitenBerechnen(abSeite1, abSeite2, zeilenHoehe)
        '- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
        With PrintDialog1
            .Document = PrintDocument1
            .AllowSomePages = True
            If var.Querdruck Then
                PrintDocument1.DefaultPageSettings.Landscape = True
            Else
                PrintDocument1.DefaultPageSettings.Landscape = False
            End If
            PrintPreviewDialog1.Document = PrintDocument1
            ' Mono: der Druckknopf der Vorschau (ToolBar, Tag 0) druckt nicht; Vorschau_Drucken druckt für ihn.
            For Each leiste As ToolBar In PrintPreviewDialog1.Controls.OfType(Of ToolBar)()
                RemoveHandler leiste.ButtonClick, AddressOf Vorschau_Drucken
                AddHandler leiste.ButtonClick, AddressOf Vorschau_Drucken
            Next
            PrintPreviewDialog1.ShowDialog()
        End With
    End Sub
    '- - - - - - - - - - - - - -
    Private Sub Vorschau_Drucken(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs)
        ' Only the toolbar button whose Tag is the Integer 0 prints; clicks on every other button
        ' are ignored here.
        If TypeOf e.Button.Tag Is Integer AndAlso CInt(e.Button.Tag) = 0 Then
            ' With StandardPrintController, IsPreview is False, so Schreiben takes its printer
            ' branch, and Print goes to the printer instead of the preview.
            PrintDocument1.PrintController = New Printing.StandardPrintController 'die Vorschau lässt ihren am Dokument
            PrintDocument1.Print()
        End If
    End Sub
    '- - - - - - - - - - - - - -
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        ' Jeder Lauf (Vorschau und Druck aus der Vorschau) beginnt wieder bei Seite 1 und Zeile 0.
        akSeite = 0
        ' Without this reset, printing from the preview would start after the preview's last row
        ' and find no rows left.
        zeilenZähler = 0
    End Sub
    '- - - - - - - - - - - - - -
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim zeilenHoehe As Double = CInt(var.SchriftGroesse * 0.508) 'höhe einer Zeile wie in BT_vorschau_Click
        Dim Font12fett As New Font(var.Schrift, 12, FontStyle.Bold)
        Dim Font8 As New Font(var.Schrift, 8)
        Dim Schrift As New Font(var.Schrift, var.SchriftGroesse)
        ' Page unit is mm, so this pen is 0.2 mm wide.
        Dim Stift As New Pen(Brushes.Black, 0.2)
        Dim abstand As Double
        Dim zeilen As Integer
        Dim i As Integer
        '- - - 
        RandL = var.RandLinks - pd.DefaultPageSettings.HardMarginX * 0.254
        RandO = var.RandOben - pd.DefaultPageSettings.HardMarginY * 0.254
        Weite = var.druckWeite
        Hoehe = var.druckHoehe
        e.Graphics.PageUnit = GraphicsUnit.Millimeter
        ' The page number is advanced before the header, so the band shows the current page.
        akSeite = akSeite + 1
        If akSeite = 1 Then
            ' Die Köpfe sind fest hoch: Band 7 mm + 2 mm (KopfUeberschrift), Projektdaten 2 + 21 mm
            ' (KopfDaten) und Spaltenköpfe 2 mm + 1,1 Zeilen (KopfspalteDrucken) auf der ersten
            ' Seite, auf den folgenden nur das Band. So steht die Seitenzahl, bevor der erste Kopf
            ' sie druckt.
            SeitenBerechnen(RandO + 7 + 2 + 21 + 2 + zeilenHoehe * 1.1, RandO + 7 + 2, zeilenHoehe)
        End If
        ' The cursor returns to the top-left corner of the print area on every page.
        efp = New PointF(RandL, RandO)
        KopfUeberschrift(e, Font12fett, Font8, Stift, DGV.ProjektName)
        If akSeite = 1 Then
            KopfDaten(e, Font8, Stift)
            KopfspalteDrucken(e, Schrift, Stift, zeilenHoehe)
            ' Example: RandO 14 and row height 5 give a first-page start of 14+7+2+21+2+5.5 = 51.5
            ' mm and a later start of 23 mm.
            zeilen = anzZeilenErsteSeite
        Else
            ' KopfUeberschrift has just set abSeite2 to 2 mm below the band; rows on later pages
            ' start there under a top rule.
            efp.Y = abSeite2
            e.Graphics.DrawLine(Stift, efp.X, efp.Y, efp.X + Weite, efp.Y)
            zeilen = anzZeilenNormaleSeite
        End If
        '- - - Zeilen
        Do While zeilen > 0 And zeilenZähler < DGV.DGV.RowCount
            abstand = 0
            For i = 0 To DGV.DGV.ColumnCount - 1
                ' Left border of each cell; offsets add up column pixel widths × 0.254 mm.
                e.Graphics.DrawLine(Stift, CSng(efp.X + abstand), efp.Y, CSng(efp.X + abstand), CSng(efp.Y + zeilenHoehe))
                If DGV.DGV.Rows(zeilenZähler).Cells(i).Value IsNot Nothing Then
                    ' Text is cut to fit its column by TextLänge, then placed 0.5 mm right of the
                    ' border and a fifth of a row height down.
                    Schreiben(e, TextLänge(DGV.DGV.Rows(zeilenZähler).Cells(i).Value.ToString, DGV.DGV.Columns(i).Width * 0.254, Schrift), Schrift, Brushes.Black, CSng(efp.X + abstand + 0.5), CSng(efp.Y + zeilenHoehe / 5))
                End If
                abstand = abstand + DGV.DGV.Columns(i).Width * 0.254
            Next
            ' The right border is drawn at the full print width, not at the summed column widths.
            e.Graphics.DrawLine(Stift, efp.X + Weite, efp.Y, efp.X + Weite, CSng(efp.Y + zeilenHoehe))
            efp.Y = efp.Y + zeilenHoehe
            zeilenZähler = zeilenZähler + 1
            zeilen = zeilen - 1
        Loop
        e.Graphics.DrawLine(Stift, efp.X, efp.Y, efp.X + Weite, efp.Y)
        '- - - 
        e.HasMorePages = zeilenZähler < DGV.DGV.RowCount
        If Not e.HasMorePages Then
            ' The totals row is drawn only on the last page, directly under the closing rule;
            ' Totale fills in the two empty points itself.
            Totale(e, Schrift, Stift, efp, New PointF(efp.X + Weite, efp.Y), New PointF, New PointF, zeilenHoehe, zeilenHoehe / 5)
        End If
        Stift.Dispose()
    End Sub
    '- - - - - - - - - - - - - -
    ''' <summary>
    ''' DrawString für die Druckseite in Millimetern. libgdiplus (Mono) setzt Text ohne die
    ''' Seiteneinheit an den Ort in Geräteeinheiten: Pixel in der Vorschau, 1/72 Zoll beim Drucker
    ''' (PostScript); dort wird der Ort darum in diese umgerechnet. Beim Drucker nimmt es zudem die
    ''' Schriftgröße in Bildschirmpixeln als 1/72 Zoll, die Schrift wird darum um 72/dpi kleiner.
    ''' </summary>
    Private Sub Schreiben(ByVal e As Printing.PrintPageEventArgs, ByVal txt As String, ByVal _font As Font, ByVal pinsel As Brush, ByVal x As Single, ByVal y As Single)
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            ' Preview example: DpiX 96 gives 3.78 px per mm, so x = 10 mm is drawn at 37.8.
            Dim proMM As Single = e.Graphics.DpiX / 25.4F
            If Not pd.PrintController.IsPreview Then
                ' Printer example: 72/25.4 ≈ 2.835 units per mm; a 10 pt font at a screen DpiX of
                ' 96 becomes 7.5.
                proMM = 72 / 25.4F
                Using bildschirm As Graphics = CreateGraphics()
                    _font = New Font(_font.FontFamily, _font.SizeInPoints * 72 / bildschirm.DpiX, _font.Style)
                End Using
            End If
            x = x * proMM
            y = y * proMM
        End If
        e.Graphics.DrawString(txt, _font, pinsel, x, y)
    End Sub
    ''' <summary>
    ''' PointF overload used by Totale.
    ''' </summary>
    Private Sub Schreiben(ByVal e As Printing.PrintPageEventArgs, ByVal txt As String, ByVal _font As Font, ByVal pinsel As Brush, ByVal p As PointF)
        Schreiben(e, txt, _font, pinsel, p.X, p.Y)
    End Sub
    '- - - - - - - - - - - - - -
    Private Sub KopfUeberschrift(ByVal e As Printing.PrintPageEventArgs, ByVal Font12fett As Font, ByVal Font8 As Font, ByVal pen2 As Pen, ByVal KopfName As String)
        Dim ab As Integer
        Dim zeitraum As String = ""
        Dim seite As String = "Page: " & akSeite.ToString & "/" & AnzSeiten.ToString
        Dim i As Integer = 0
        ' LB_Test's Width after its text is set serves as the text width, at 0.254 mm per pixel.
        LB_Test.Font = Font12fett
        LB_Test.Text = KopfName
        ' Header band: 7 mm high, full print width, light blue with a frame.
        e.Graphics.FillRectangle(Brushes.LightBlue, efp.X, efp.Y, Weite, 7)
        e.Graphics.DrawRectangle(pen2, efp.X, efp.Y, Weite, 7)
        ' Centres the name, e.g. X 14, Weite 180 and a 200 px label give 14 + 90 − 25.4 = 78.6,
        ' stored as 79.
        ab = efp.X + Weite / 2 - LB_Test.Width * 0.254 / 2
        Schreiben(e, KopfName, Font12fett, Brushes.Black, ab, efp.Y + 1)
        ' Starts with the Datum value of row 0, empty if there is no row or no date. The loop adds
        ' the date of the last row holding a date, so the header reads "first - last". If only row
        ' 0 holds a date, that date shows twice.
        If DGV.DGV.RowCount > 0 Then zeitraum = Convert.ToString(DGV.DGV.Rows(0).Cells("Datum").Value)
        '- - - 
        For i = DGV.DGV.RowCount - 1 To 0 Step -1
            If DGV.DGV.Rows(i).Cells("Datum").Value IsNot Nothing Then
                If IsDate(DGV.DGV.Rows(i).Cells("Datum").Value) Then
                    zeitraum = zeitraum & " - " & DGV.DGV.Rows(i).Cells("Datum").Value.ToString
                    Exit For
                End If
            End If
        Next
        '- - - - 
        ab = efp.X
        ' Date range sits 1 mm from the left edge, 2 mm below the band top.
        Schreiben(e, zeitraum, Font8, Brushes.Black, ab + 1, efp.Y + 2)
        LB_Test.Font = Font8
        LB_Test.Text = seite
        ' Page text is right-aligned 2 mm inside the band's right edge.
        ab = CInt(efp.X + Weite - LB_Test.Width * 0.254) - 2
        Schreiben(e, seite, Font8, Brushes.Black, ab, efp.Y + 2)
        efp.Y = efp.Y + 7
        ' Later pages start their rows 2 mm below the band.
        abSeite2 = efp.Y + 2
    End Sub
    '- - - - - - - - - - - - - - -
    Private Sub KopfDaten(ByVal e As Printing.PrintPageEventArgs, ByVal Font8 As Font, ByVal pen2 As Pen)
        Dim Text() As String
        Dim Ab As Integer
        '-... projekt daten
        efp.Y = efp.Y + 2
        ' Project lines start 3 mm below the top of the box.
        Ab = CInt(efp.Y) + 3
        ' Fields are separated by Chr(255); indexes 1 to 7 are read, so ProjektDaten must split
        ' into at least eight parts.
        Text = DGV.ProjektDaten.Split(Chr(255))
        ' Each field is printed only if it is longer than one character; fields 1 to 4 stack at
        ' X+3 in 4 mm steps.
        If Text(1).Length > 1 Then
            Schreiben(e, Text(1), Font8, Brushes.Black, efp.X + 3, Ab)
            Ab = Ab + 4
        End If
        If Text(2).Length > 1 Then
            Schreiben(e, Text(2), Font8, Brushes.Black, efp.X + 3, Ab)
            Ab = Ab + 4
        End If
        If Text(3).Length > 1 Then
            Schreiben(e, Text(3), Font8, Brushes.Black, efp.X + 3, Ab)
            Ab = Ab + 4
        End If
        If Text(4).Length > 1 Then
            Schreiben(e, Text(4), Font8, Brushes.Black, efp.X + 3, Ab)
            Ab = Ab + 4
        End If
        ' Second column at X+53 restarts at the top, printing field 5, then 7, then 6, with 8 mm
        ' left after field 7.
        Ab = CInt(efp.Y) + 3
        If Text(5).Length > 1 Then
            Schreiben(e, Text(5), Font8, Brushes.Black, efp.X + 53, Ab)
            Ab = Ab + 4
        End If
        If Text(7).Length > 1 Then
            Schreiben(e, Text(7), Font8, Brushes.Black, efp.X + 53, Ab)
            Ab = Ab + 8
        End If
        If Text(6).Length > 1 Then
            Schreiben(e, Text(6), Font8, Brushes.Black, efp.X + 53, Ab)
            Ab = Ab + 4
        End If
        ' The box is always 21 mm high, whatever number of fields were printed.
        e.Graphics.DrawRectangle(pen2, efp.X, efp.Y, Weite, 21)
        efp.Y = efp.Y + 21

    End Sub
    '- - - - - - - - - - - - - - - - - - - - - 
    Public Sub KopfspalteDrucken(ByVal e As Printing.PrintPageEventArgs, ByVal Font As Font, ByVal pen As Pen, ByVal schriftgrösse As Double)
        Dim text() As String
        Dim i As Integer
        Dim abstand As Double
        ' Column titles are separated by Chr(255), indexed in the same order as the grid columns.
        text = DGV.SpaltenText.Split(Chr(255))
        abstand = 0
        '- - - - - - - - - - - - - - 
        efp.Y = efp.Y + 2
        e.Graphics.DrawLine(pen, efp.X, efp.Y, efp.X + var.druckWeite, efp.Y)
        e.Graphics.DrawLine(pen, efp.X, CSng(efp.Y + (schriftgrösse + schriftgrösse / 10)), efp.X + var.druckWeite, CSng(efp.Y + (schriftgrösse + schriftgrösse / 10)))
        '- - - - - - - - - 
        For i = 0 To DGV.Spalten - 2
            e.Graphics.DrawLine(pen, CSng(efp.X + abstand), efp.Y, CSng(efp.X + abstand), CSng(efp.Y + (schriftgrösse + schriftgrösse / 10)))
            If text(i) IsNot Nothing Then

                Schreiben(e, TextLänge(text(i), DGV.DGV.Columns(i).Width * 0.254, Font), Font, Brushes.Black, efp.X + abstand + 0.5, efp.Y + (schriftgrösse / 5))

            End If
            abstand = abstand + DGV.DGV.Columns(i).Width * 0.254
        Next
        '-------------
        e.Graphics.DrawLine(pen, efp.X + var.druckWeite, efp.Y, efp.X + var.druckWeite, CSng(efp.Y + (schriftgrösse + schriftgrösse / 10)))
        efp.Y = efp.Y + (schriftgrösse + schriftgrösse / 10)
        ' Both start lines point below the column headers; on later pages KopfUeberschrift sets
        ' abSeite2 again before PrintPage reads it.
        abSeite1 = efp.Y
        abSeite2 = efp.Y
    End Sub
    '- - - - - - - - - - - - - - - - - - - 
    Private Sub Totale(ByVal e As Printing.PrintPageEventArgs, ByVal Font As Font, ByVal pen2 As Pen, ByVal nP1 As PointF, ByVal nP2 As PointF, ByVal hl1 As PointF, ByVal hl2 As PointF, ByVal zeilenAbstand As Double, ByVal abText As Double)
        '----------------------
        Dim akp As PointF
        Dim i As Integer
        ' Caption for the totals row, printed at the row's left edge.
        Dim text As String = SPR(332)
        '----------------------
        nP1.Y = nP1.Y + 1
        nP2.Y = nP2.Y + 1
        hl1.X = nP1.X
        hl1.Y = nP1.Y
        hl2.X = nP1.X
        hl2.Y = hl1.Y + zeilenAbstand
        akp = nP1
        akp.Y = hl1.Y + abText
        Schreiben(e, text, Font, Brushes.Black, akp)
        '-----
        e.Graphics.DrawLine(pen2, nP1, nP2)
        e.Graphics.DrawLine(pen2, hl1, hl2)
        ' For each named column, draws a divider at its left edge and writes the matching label's
        ' text there; the divider and text position then advance by the column width.
        For i = 0 To DGV.DGV.ColumnCount - 1
            If DGV.DGV.Columns(i).Name = "Eingang" Then
                e.Graphics.DrawLine(pen2, hl1, hl2)
                Schreiben(e, LB_eingang.Text, Font, Brushes.Black, akp)
            End If
            If DGV.DGV.Columns(i).Name = "Ausgang" Then
                e.Graphics.DrawLine(pen2, hl1, hl2)
                Schreiben(e, LB_Ausgang.Text, Font, Brushes.Black, akp)
            End If
            If DGV.DGV.Columns(i).Name = "SteuernBetrag" Then
                e.Graphics.DrawLine(pen2, hl1, hl2)
                Schreiben(e, LB_SteuerBetrag.Text, Font, Brushes.Black, akp)
            End If
            If DGV.DGV.Columns(i).Name = "KasSteuer" Then
                e.Graphics.DrawLine(pen2, hl1, hl2)
                Schreiben(e, LB_KasSteuer.Text, Font, Brushes.Black, akp)
            End If
            If DGV.DGV.Columns(i).Name = "Kas" Then
                e.Graphics.DrawLine(pen2, hl1, hl2)
                Schreiben(e, LB_Kas.Text, Font, Brushes.Black, akp)
            End If
            If DGV.DGV.Columns(i).Name = "Steuer" Then
                e.Graphics.DrawLine(pen2, hl1, hl2)
            End If
            hl1.X = hl1.X + DGV.DGV.Columns(i).Width * 0.254
            hl2.X = hl1.X
            akp.X = hl1.X
        Next
        ' Closes the row with a right border at full print width and a bottom rule one row lower.
        hl1.X = nP1.X + Weite
        hl2.X = nP1.X + Weite
        e.Graphics.DrawLine(pen2, hl1, hl2)
        nP1.Y = nP1.Y + zeilenAbstand
        nP2.Y = nP2.Y + zeilenAbstand
        e.Graphics.DrawLine(pen2, nP1, nP2)
    End Sub
    'Zeilen berechnen--------
    Private Sub SeitenBerechnen(ByVal ab1 As Double, ByVal ab2 As Double, ByVal zeilenHoehe As Double)
        Dim txt As String
        Dim Seiten As Integer = 0
        Dim RestZeilen As Integer = DGV.DGV.RowCount
        ' Capacity is (print height − start Y) / row height, converted to Integer, e.g. (270 −
        ' 51.5)/5 = 43.7, stored as 44, and (270 − 23)/5 = 49.4, stored as 49.
        anzZeilenErsteSeite = (var.druckHoehe - ab1) / zeilenHoehe
        anzZeilenNormaleSeite = (var.druckHoehe - ab2) / zeilenHoehe
        anzZeilenLetzteSeite = 0
        ' If every row fits on page 1, the last page holds all rows.
        anzZeilenLetzteSeite = RestZeilen
        '-------------- 
        RestZeilen = RestZeilen - anzZeilenErsteSeite
        Seiten = Seiten + 1
        ' Example: 100 rows leave 56 after page 1, then 7, then −42, giving 3 pages with 7 rows on
        ' the last; an empty grid gives 1 page.
        While RestZeilen > 0
            anzZeilenLetzteSeite = RestZeilen
            RestZeilen = RestZeilen - anzZeilenNormaleSeite
            Seiten = Seiten + 1
        End While
        AnzSeiten = Seiten
        '------
        txt = "insgesammt Zeilen = " & DGV.DGV.RowCount.ToString & Environment.NewLine
        txt = txt & "Zeilen erste Seite = " & anzZeilenErsteSeite.ToString & Environment.NewLine
        txt = txt & "Zeilen normale Seite = " & anzZeilenNormaleSeite.ToString & Environment.NewLine
        txt = txt & "Zeilen letzte Seite = " & anzZeilenLetzteSeite.ToString & Environment.NewLine
        txt = txt & "anzal Seiten = " & AnzSeiten.ToString
        '-----------------------
    End Sub
    '- - - - - - - - - - - - - -- - - - - 
    Private Function TextLänge(ByVal txt As String, ByVal länge As Double, ByVal _font As Font) As String
        ' Cuts one character at a time from the end until the measured width fits within länge mm,
        ' with at most one cut per character; Nothing comes back unchanged.
        LB_Test.Font = _font
        If txt IsNot Nothing Then
            For i = 0 To txt.Length - 1
                LB_Test.Text = txt
                If länge < LB_Test.Width * 0.254 Then
                    txt = txt.Substring(0, txt.Length - 1)
                Else
                    Exit For
                End If
            Next
        End If
        Return txt
    End Function
    '- - - - - - - - - - - - - - - 
    Private Sub BT_Abbruch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Abbruch.Click
        ' Closes the form, which ends the ShowDialog call in FormAnzeigen.
        Me.Close()
    End Sub
End Class
