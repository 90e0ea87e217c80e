' Shows a print preview of the rows of Form1.DGV_1 and draws test pages and printer settings. On
' load it measures a width sample for each visible source column with the shared font schrift and
' stores the results in mDrucken.KopfArray. It then creates one named grid column per entry in DGV
' and copies at most eight source rows plus the totals from Form1's text boxes; changing the font
' size repeats these three steps in the same order. Choosing a printer makes it the Windows
' default through WMI, then reads paper sizes and hard margins from a new PrintDocument, converts
' them from hundredths of an inch to millimetres and lists them in TB_1 and LB_1. The PrintPage
' handlers draw test shapes and the grid's first row, with column edges derived from the grid's
' pixel widths.
Imports System.Drawing.Printing
Public Class fDrucken

    ''' <summary>
    ''' Field initializers run when the form instance is created, so this is the last column index
    ''' of Form1.DGV_1 at that moment (12 columns give 11); later column changes in Form1 are not
    ''' seen, and KopfdatenEinlesen loops 0 To this value.
    ''' </summary>
    Dim dgvSpaltenZahl As Integer = Form1.DGV_1.Columns.Count - 1
    ''' <summary>
    ''' Last row index of Form1.DGV_1 at creation time (5 rows give 4); KopfdatenEinlesen scans rows
    ''' 0 To this value and DatenInDGVEinlesen caps its row count with it.
    ''' </summary>
    Dim dgvZeilenZahl As Integer = Form1.DGV_1.Rows.Count - 1

    ''' <summary>
    ''' VB array bounds are upper indices, so each of these arrays has dgvSpaltenZahl + 1 rows and 3
    ''' columns.
    ''' </summary>
    Dim arDGVKopfNameListe(dgvSpaltenZahl, 2) As String
    Dim arDGVKopfTextListe(dgvSpaltenZahl, 2) As String

    ''' <summary>
    ''' One slot per source cell: dgvZeilenZahl + 1 rows by dgvSpaltenZahl + 1 columns.
    ''' </summary>
    Dim arDaten(dgvZeilenZahl, dgvSpaltenZahl) As String
    ''' <summary>
    ''' Five identical lines of sample text; PrintDocument1_PrintPage copies it into TB_1.
    ''' </summary>
    Dim strTemp As String = "Hallo das ist die gedruckte Zeile" & Environment.NewLine & _
    "Hallo das ist die gedruckte Zeile" & Environment.NewLine & _
    "Hallo das ist die gedruckte Zeile" & Environment.NewLine & _
    "Hallo das ist die gedruckte Zeile" & Environment.NewLine & _
    "Hallo das ist die gedruckte Zeile" & Environment.NewLine
    ''' <summary>
    ''' Shared font: KopfdatenEinlesen measures column samples with it and KopfDatenInDGV assigns it
    ''' to DGV, so widths and display match; the font-size handler replaces it before rebuilding.
    ''' </summary>
    Dim schrift As Font = New Font("Arial", 8)
    ''' <summary>
    ''' Starts in portrait; PB_SeitenAusrichtung_Click flips it and SeiteAusrichten reads it to size
    ''' the grid and the form.
    ''' </summary>
    Dim Seitenaisrichtung As Boolean = True  'True=Hochformat, False=Querformat

    'Seitenränder Druckerphysikalisch
    Dim phDruckerLinks, phDruckerOben, phDruckerRechts, phDruckerUnten As Double
    ''' <summary>
    ''' Millimetre values for the selected printer, set in CB_Drucker_SelectedIndexChanged by
    ''' multiplying hundredths of an inch by 0.254, e.g. 827 hundredths become 210.058 mm.
    ''' </summary>
    Dim phDruckerWeite, phDruckerHöhe As Double
    'Seitenränder Druckerappral
    Dim akDruckerLinks, akDruckerOben, akDruckerRechts, akDruckerUnten As Double
    ''' <summary>
    ''' Width and height are set from the paper size at SitzeIndex in
    ''' CB_Drucker_SelectedIndexChanged; all six values are written into TB_1 there.
    ''' </summary>
    Dim akDruckerWeite, akDruckerHöhe As Double

    ''' <summary>
    ''' Paper size in millimetres, written both when a printer is chosen (from SitzeIndex) and when
    ''' the user picks a paper format (from the combo box's SelectedIndex).
    ''' </summary>
    Dim akPapierBreite, akPapierHöhe As Double

    ''' <summary>
    ''' Replaced by ReDim in SpaltenBreiten with one row per DGV column: index 0 holds the pixel
    ''' width, 1 a copy of it, 2 the column's left edge.
    ''' </summary>
    Dim spBreiten(1, 2) As Integer
    ''' <summary>
    ''' Index into PaperSizes set by PapirFormate to the first paper name containing "A4"; keeps its
    ''' previous value, 0 at start, when no name matches.
    ''' </summary>
    Dim SitzeIndex As Integer


    Private Sub fDrucken_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Font ____________________________________
        CB_Schriftgrösse.Items.Clear()
        ' Sizes 5 to 15 are stored as text; the size handler turns the chosen text into a point
        ' size with CInt.
        CB_Schriftgrösse.Items.Add("5")
        CB_Schriftgrösse.Items.Add("6")
        CB_Schriftgrösse.Items.Add("7")
        CB_Schriftgrösse.Items.Add("8")
        CB_Schriftgrösse.Items.Add("9")
        CB_Schriftgrösse.Items.Add("10")
        CB_Schriftgrösse.Items.Add("11")
        CB_Schriftgrösse.Items.Add("12")
        CB_Schriftgrösse.Items.Add("13")
        CB_Schriftgrösse.Items.Add("14")
        CB_Schriftgrösse.Items.Add("15")

        ' Every installed font family name is offered, so any family can be combined with any
        ' size.
        With CB_Schrift.Items
            For Each fam As FontFamily In FontFamily.Families
                .Add(fam.Name)
            Next
        End With
        ' Applies the initial portrait layout before the grid is filled.
        SeiteAusrichten()

        ' Called before the header data is read, in the same order as in the font-size handler.
        mDrucken.DatenArrayLöschen()

        ' These three steps depend on each other: KopfdatenEinlesen fills mDrucken.KopfArray,
        ' KopfDatenInDGV creates one named column per entry, and DatenInDGVEinlesen addresses
        ' cells by those names, so they must run in this order.
        KopfdatenEinlesen()
        KopfDatenInDGV()
        DatenInDGVEinlesen()
        Me.BringToFront()
        ' CB_Schrift is set before CB_Schriftgrösse because the size handler builds its font from
        ' CB_Schrift.Text.
        CB_Schrift.Text = "Arial"
        CB_Schriftgrösse.Text = "8"

        ' Printer list and default printer come last; none of these steps reads the grid.
        PhysikalischerDruckerRand()
        VerfügbareDrucker()
        StandartDrucker()
    End Sub


    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' Each rendered page puts the sample text into TB_1.
        TB_1.Text = strTemp

        Dim printFont As Font = New Font("Arial", 10, FontStyle.Bold)
        Dim centerFormat As StringFormat = New StringFormat()
        centerFormat.Alignment = StringAlignment.Center
        ' With center alignment the string is centered on the given x, here MarginBounds.Left +
        ' Width × 1, the right margin edge; Left 100 and Width 650 center it at 750 hundredths of
        ' an inch.
        e.Graphics.DrawString("Hello World!", New Font("Times New Roman", 18), New SolidBrush(Color.Green), e.MarginBounds.Left + (e.MarginBounds.Width * 1), e.MarginBounds.Top, centerFormat)
    End Sub

    Private Sub btnSeiteEinrichten_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSeiteEinrichten.Click
        ' The dialog starts from PrintDocument1's settings, but on OK the result goes to
        ' PrintDocument2, the document whose PrintPage handler follows.
        Dim dlgSettings As PageSetupDialog = New PageSetupDialog()
        With dlgSettings
            .PrinterSettings = PrintDocument1.PrinterSettings
            .PageSettings = PrintDocument1.DefaultPageSettings
            If .ShowDialog(Me) = DialogResult.OK Then
                PrintDocument2.PrinterSettings = .PrinterSettings
                PrintDocument2.DefaultPageSettings = .PageSettings
            End If
        End With
    End Sub


    Private Sub PrintDocument2_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        ' From here on every coordinate and pen width is in millimetres, so 0.2 is a 0.2 mm line
        ' and (30, 30) lies 30 mm right of and below the page origin.
        e.Graphics.PageUnit = GraphicsUnit.Millimeter

        ' Draw with a filled square.
        e.Graphics.FillRectangle(New SolidBrush(Color.Blue), 30, 30, 10, 10)
        ' Draw with a rectangle.
        e.Graphics.DrawRectangle(Pens.Brown, 60, 30, 10, 10)
        ' Draw with a thick green line.
        e.Graphics.DrawLine(Pens.Green, 90, 30, 100, 30)
        ' Draw with a custom one-point unit thick line.
        e.Graphics.DrawLine(New Pen(Color.Black, 0.2), 120, 30, 130, 30)

        ' This local font hides the field schrift, so the page always uses 8 pt Arial whatever is
        ' chosen in the combo boxes.
        Dim schrift As New Font("Arial", 8)
        ' Draw with text.
        e.Graphics.DrawString("Hallo", schrift, Brushes.Black, 0, 50)

        ' Draw with a custom one-point unit thick line.
        e.Graphics.DrawLine(New Pen(Color.Black, 0.2), 20, 100, 20, 150)
        e.Graphics.DrawLine(New Pen(Color.Black, 0.2), 50, 100, 50, 150)
        e.Graphics.DrawString("Die Bananen", schrift, Brushes.Black, 20, 120)

        ' A scale of the numbers 0 to 10 at x = 0, 10 … 100 mm along y = 80 mm.
        For a As Integer = 0 To 10
            e.Graphics.DrawString(a.ToString, schrift, Brushes.Blue, a * 10, 80)
        Next

        Dim SpaltenBreiteSchieben As Integer = 10  'um diese Zahle werden die Sp nach rechts verschoben
        ' Each spN is the right edge of column N in millimetres before the shift: pixel width
        ' divided by 4.3, rounded by CType, plus 2 mm padding, added to the previous edge. Widths
        ' of 100 and 86 px give sp0 = 23 + 2 = 25 and sp1 = 20 + 2 + 25 = 47.
        Dim sp0 As Integer = CType(DGV.Columns.Item(0).Width / 4.3, Integer) + 2
        Dim sp1 As Integer = CType(DGV.Columns.Item(1).Width / 4.3, Integer) + 2 + sp0
        Dim sp2 As Integer = CType(DGV.Columns.Item(2).Width / 4.3, Integer) + 2 + sp1
        Dim sp3 As Integer = CType(DGV.Columns.Item(3).Width / 4.3, Integer) + 2 + sp2
        Dim sp4 As Integer = CType(DGV.Columns.Item(4).Width / 4.3, Integer) + 2 + sp3
        Dim sp5 As Integer = CType(DGV.Columns.Item(5).Width / 4.3, Integer) + 2 + sp4
        Dim sp6 As Integer = CType(DGV.Columns.Item(6).Width / 4.3, Integer) + 2 + sp5
        Dim sp7 As Integer = CType(DGV.Columns.Item(7).Width / 4.3, Integer) + 2 + sp6
        Dim sp8 As Integer = CType(DGV.Columns.Item(8).Width / 4.3, Integer) + 2 + sp7
        Dim sp9 As Integer = CType(DGV.Columns.Item(9).Width / 4.3, Integer) + 2 + sp8
        Dim sp10 As Integer = CType(DGV.Columns.Item(10).Width / 4.3, Integer) + 2 + sp9
        Dim sp11 As Integer = CType(DGV.Columns.Item(11).Width / 4.3, Integer) + 2 + sp10

        ' Row 0 only: separators run from y = 160 to 170 mm, each shifted right by
        ' SpaltenBreiteSchieben, and each text starts 1 mm right of its column's left separator at
        ' y = 165. DGV needs at least 12 columns and one row for these indexed lookups.
        e.Graphics.DrawLine(New Pen(Color.Black, 0.2), 0 + SpaltenBreiteSchieben, 160, 0 + SpaltenBreiteSchieben, 170)
        e.Graphics.DrawLine(New Pen(Color.Black, 0.2), sp0 + SpaltenBreiteSchieben, 160, sp0 + SpaltenBreiteSchieben, 170)
        e.Graphics.DrawString(DGV.Rows.Item(0).Cells.Item(0).Value.ToString, schrift, Brushes.Black, 0 + SpaltenBreiteSchieben + 1, 165)
        e.Graphics.DrawLine(New Pen(Color.Black, 0.2), sp1 + SpaltenBreiteSchieben, 160, sp1 + SpaltenBreiteSchieben, 170)
        e.Graphics.DrawString(DGV.Rows.Item(0).Cells.Item(1).Value.ToString, schrift, Brushes.Black, sp0 + SpaltenBreiteSchieben + 1, 165)
        e.Graphics.DrawLine(New Pen(Color.Black, 0.2), sp2 + SpaltenBreiteSchieben, 160, sp2 + SpaltenBreiteSchieben, 170)
        e.Graphics.DrawString(DGV.Rows.Item(0).Cells.Item(2).Value.ToString, schrift, Brushes.Black, sp1 + SpaltenBreiteSchieben + 1, 165)
        e.Graphics.DrawLine(New Pen(Color.Black, 0.2), sp3 + SpaltenBreiteSchieben, 160, sp3 + SpaltenBreiteSchieben, 170)
        e.Graphics.DrawString(DGV.Rows.Item(0).Cells.Item(3).Value.ToString, schrift, Brushes.Black, sp2 + SpaltenBreiteSchieben + 1, 165)
        e.Graphics.DrawLine(New Pen(Color.Black, 0.2), sp4 + SpaltenBreiteSchieben, 160, sp4 + SpaltenBreiteSchieben, 170)
        e.Graphics.DrawString(DGV.Rows.Item(0).Cells.Item(4).Value.ToString, schrift, Brushes.Black, sp3 + SpaltenBreiteSchieben + 1, 165)
        e.Graphics.DrawLine(New Pen(Color.Black, 0.2), sp5 + SpaltenBreiteSchieben, 160, sp5 + SpaltenBreiteSchieben, 170)
        ' From column 5 on, a cell whose Value is Nothing is left blank while its separator is
        ' still drawn.
        If Not IsNothing(DGV.Rows.Item(0).Cells.Item(5).Value) Then e.Graphics.DrawString(DGV.Rows.Item(0).Cells.Item(5).Value.ToString, schrift, Brushes.Black, sp4 + SpaltenBreiteSchieben + 1, 165)

        e.Graphics.DrawLine(New Pen(Color.Black, 0.2), sp6 + SpaltenBreiteSchieben, 160, sp6 + SpaltenBreiteSchieben, 170)
        If Not IsNothing(DGV.Rows.Item(0).Cells.Item(6).Value) Then e.Graphics.DrawString(DGV.Rows.Item(0).Cells.Item(6).Value.ToString, schrift, Brushes.Black, sp5 + SpaltenBreiteSchieben + 1, 165)
        e.Graphics.DrawLine(New Pen(Color.Black, 0.2), sp7 + SpaltenBreiteSchieben, 160, sp7 + SpaltenBreiteSchieben, 170)
        If Not IsNothing(DGV.Rows.Item(0).Cells.Item(7).Value) Then e.Graphics.DrawString(DGV.Rows.Item(0).Cells.Item(7).Value.ToString, schrift, Brushes.Black, sp6 + SpaltenBreiteSchieben + 1, 165)

        e.Graphics.DrawLine(New Pen(Color.Black, 0.2), sp8 + SpaltenBreiteSchieben, 160, sp8 + SpaltenBreiteSchieben, 170)
        If Not IsNothing(DGV.Rows.Item(0).Cells.Item(8).Value) Then e.Graphics.DrawString(DGV.Rows.Item(0).Cells.Item(8).Value.ToString, schrift, Brushes.Black, sp7 + SpaltenBreiteSchieben + 1, 165)
        e.Graphics.DrawLine(New Pen(Color.Black, 0.2), sp9 + SpaltenBreiteSchieben, 160, sp9 + SpaltenBreiteSchieben, 170)
        If Not IsNothing(DGV.Rows.Item(0).Cells.Item(9).Value) Then e.Graphics.DrawString(DGV.Rows.Item(0).Cells.Item(9).Value.ToString, schrift, Brushes.Black, sp8 + SpaltenBreiteSchieben + 1, 165)
        e.Graphics.DrawLine(New Pen(Color.Black, 0.2), sp10 + SpaltenBreiteSchieben, 160, sp10 + SpaltenBreiteSchieben, 170)
        If Not IsNothing(DGV.Rows.Item(0).Cells.Item(10).Value) Then e.Graphics.DrawString(DGV.Rows.Item(0).Cells.Item(10).Value.ToString, schrift, Brushes.Black, sp9 + SpaltenBreiteSchieben + 1, 165)
        e.Graphics.DrawLine(New Pen(Color.Black, 0.2), sp11 + SpaltenBreiteSchieben, 160, sp11 + SpaltenBreiteSchieben, 170)
        If Not IsNothing(DGV.Rows.Item(0).Cells.Item(11).Value) Then e.Graphics.DrawString(DGV.Rows.Item(0).Cells.Item(11).Value.ToString, schrift, Brushes.Black, sp10 + SpaltenBreiteSchieben + 1, 165)
    End Sub

    Private Sub PhysikalischerDruckerRand()
    End Sub

    Private Sub VerfügbareDrucker()
        ' Cleared first so repeated calls don't add the printers twice.
        CB_Drucker.Items.Clear()

        ' Installed printer names; CB_Drucker_SelectedIndexChanged later compares the selected
        ' text with WMI's Name property.
        For Each Printername As String In PrinterSettings.InstalledPrinters
            CB_Drucker.Items.Add(Printername)
        Next
    End Sub
    Private Sub StandartDrucker()
        ' A new PrintDocument's settings refer to the default printer, so its name preselects the
        ' current default in the list.
        Dim pd As New PrintDocument()
        CB_Drucker.Text = pd.PrinterSettings.PrinterName
    End Sub


    Private Sub CB_Drucker_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_Drucker.SelectedIndexChanged
        Dim oqueue As Management.ManagementObjectSearcher
        Dim oqueuecollection As Management.ManagementObjectCollection
        Dim oqueuetemp As Management.ManagementObject
        Dim params(1) As Object
        Try
            ' Lists every printer through WMI; the one whose Name equals the combo box text is
            ' made the Windows default with SetDefaultPrinter, and the search stops there.
            oqueue = New Management.ManagementObjectSearcher("select * from win32_printer")
            oqueuecollection = oqueue.Get
            Dim pd1 As New System.Windows.Forms.PrintDialog
            Dim pDrucker As String = pd1.PrinterSettings.PrinterName

            For Each oqueuetemp In oqueuecollection
                If oqueuetemp.Item("Name").ToString = CB_Drucker.Text Then

                    oqueuetemp.InvokeMethod("SetDefaultPrinter", params)
                    Exit For
                End If
            Next
            ' Runs after the default is switched, because PapirFormate and the PrintDocument below
            ' read the default printer's settings, not the combo box.
            PapirFormate()
            'Die Druckerwerte______________________________________________________________________________
            Dim PDC As New PrintDocument
            ' Hard margins and printable area come in hundredths of an inch; × 0.254 turns them
            ' into millimetres, e.g. a margin of 16 hundredths is 4.064 mm.
            phDruckerLinks = PDC.DefaultPageSettings.HardMarginX * 0.254
            phDruckerOben = PDC.DefaultPageSettings.HardMarginY * 0.254
            phDruckerWeite = PDC.DefaultPageSettings.PrintableArea.Width * 0.254
            phDruckerHöhe = PDC.DefaultPageSettings.PrintableArea.Height * 0.254
            ' Taken before the check so size.PaperName is available for TB_1 even when no paper
            ' format is shown.
            Dim size As System.Drawing.Printing.PaperSize = PDC.PrinterSettings.PaperSizes.Item(SitzeIndex)
            ' Width, height and the remaining margins are derived only when CB_Papierformat shows
            ' a name; otherwise they keep their earlier values.
            If CB_Papierformat.Text <> "" Then
                size = PDC.PrinterSettings.PaperSizes.Item(SitzeIndex)

                akDruckerWeite = size.Width * 0.254
                akDruckerHöhe = size.Height * 0.254
                akPapierBreite = size.Width * 0.254
                akPapierHöhe = size.Height * 0.254
                ' Right and bottom margins are what remains of the paper after the left or top
                ' margin and the printable area: 210.058 − 4.064 − 201.93 = 4.064 mm.
                phDruckerRechts = size.Width * 0.254 - phDruckerLinks - phDruckerWeite
                phDruckerUnten = size.Height * 0.254 - phDruckerOben - phDruckerHöhe
            End If

            ' Collects the paper name and every margin value as text lines for TB_1.
            Dim strAUsgabe As String = ""
            strAUsgabe = strAUsgabe & size.PaperName & Environment.NewLine

            strAUsgabe = strAUsgabe & "phDruckerLinks= " & phDruckerLinks & Environment.NewLine
            strAUsgabe = strAUsgabe & "phDruckerOben= " & phDruckerOben & Environment.NewLine
            strAUsgabe = strAUsgabe & "phDruckerWeite= " & phDruckerWeite & Environment.NewLine
            strAUsgabe = strAUsgabe & "phDruckerHöhe= " & phDruckerHöhe & Environment.NewLine
            strAUsgabe = strAUsgabe & "phDruckerRechts= " & phDruckerRechts & Environment.NewLine
            strAUsgabe = strAUsgabe & "phDruckrUnten= " & phDruckerUnten & Environment.NewLine

            strAUsgabe = strAUsgabe & "akDruckerLinks= " & akDruckerLinks & Environment.NewLine
            strAUsgabe = strAUsgabe & "akDruckerOben= " & akDruckerOben & Environment.NewLine
            strAUsgabe = strAUsgabe & "akDruckerRechts= " & akDruckerRechts & Environment.NewLine
            strAUsgabe = strAUsgabe & "akDruckerUnten= " & akDruckerUnten & Environment.NewLine
            strAUsgabe = strAUsgabe & "akDruckerWeite= " & akDruckerWeite & Environment.NewLine
            strAUsgabe = strAUsgabe & "akDruckerHöhe= " & akDruckerHöhe & Environment.NewLine

            TB_1.Text = strAUsgabe
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub PapirFormate()
        Dim papierformat As String 'Welches Papierformat soll benutzt werden??
        Dim pPlD As New PrintDocument

        ' Both lists are filled in PaperSizes order, so an item's index is also its PaperSizes
        ' index; SitzeIndex and the paper-format handler rely on this.
        CB_Papierformat.Items.Clear()
        LB_1.Items.Clear()
        For Each size As System.Drawing.Printing.PaperSize In pPlD.PrinterSettings.PaperSizes
            CB_Papierformat.Items.Add(size.PaperName)
            ' LB_1 shows width and height in millimetres, e.g. 827 × 1169 hundredths become
            ' 210.058 and 296.926.
            LB_1.Items.Add(size.Width * 0.254 & "  " & size.Height * 0.254)
        Next
        Dim strFormate As String = ""
        Dim Feldelement() As String

        papierformat = "A4" 'Welches Papierformat soll benutzt werden??
        'Liste aller Formate in ein String verpacken
        For a As Integer = 0 To CB_Papierformat.Items.Count - 1
            ' Names are joined with Chr(255) and split again below, so Feldelement(a) matches item
            ' a; the trailing separator adds an empty last element that the loop never reaches.
            strFormate = strFormate & CB_Papierformat.Items(a).ToString & Chr(255)
        Next
        'das String in einzelne Elemente zerlegen (Zerlegungs-Zeichen(s) = Chr(255)
        Feldelement = strFormate.Split(Chr(255))

        For a As Integer = 0 To CB_Papierformat.Items.Count - 1
            ' Contains is a substring test, so the first name containing A4 anywhere wins; if none
            ' does, CB_Papierformat.Text and SitzeIndex stay unchanged.
            If Feldelement(a).Contains(papierformat) Then
                CB_Papierformat.Text = CB_Papierformat.Items(a).ToString
                SitzeIndex = a
                Exit For
            End If
        Next
    End Sub

    Private Sub CB_Papierformat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_Papierformat.SelectedIndexChanged
        Dim pPlD As New PrintDocument
        Dim size As System.Drawing.Printing.PaperSize

        ' SelectedIndex is used directly as a PaperSizes index of a new PrintDocument, which
        ' matches only while the list was filled from the same default printer and the index lies
        ' within it.
        size = pPlD.PrinterSettings.PaperSizes.Item(CB_Papierformat.SelectedIndex)
        akPapierBreite = size.Width * 0.254
        akPapierHöhe = size.Height * 0.254

    End Sub

    Private Sub BT_Druckerrand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Druckerrand.Click

    End Sub


    Private Sub SpaltenBreiten()
        ' ReDim without Preserve drops earlier contents; the first dimension gets ColumnCount + 1
        ' slots, one more than there are columns.
        ReDim spBreiten(DGV.ColumnCount, 3)
        For a As Integer = 0 To DGV.ColumnCount - 1
            spBreiten(a, 0) = DGV.Columns.Item(a).Width
        Next
        LB_1.Items.Clear()
        For a As Integer = 0 To DGV.ColumnCount - 1
            spBreiten(a, 1) = spBreiten(a, 0)
            ' Index 2 is the running sum of all previous widths, i.e. the column's left edge in
            ' pixels: widths 80, 120, 60 give 0, 80, 200.
            If a > 0 Then
                If a < DGV.ColumnCount - 1 Then
                    spBreiten(a, 2) = spBreiten(a - 1, 2) + spBreiten(a - 1, 1)
                Else
                    spBreiten(a, 2) = spBreiten(a - 1, 2) + spBreiten(a - 1, 1)
                End If
            Else
                spBreiten(a, 2) = 0
            End If
            ' LB_1, cleared above, lists the left edges in column order.
            LB_1.Items.Add(spBreiten(a, 2))

        Next
    End Sub


    Private Sub PrintDocument3_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument3.PrintPage

        Dim SpaltenBreiteSchieben As Integer = 20  'um diese Zahle werden die Sp nach rechts verschoben
        ' Recomputes the edges on every page, so they follow the current DGV column widths.
        SpaltenBreiten()
        For a As Integer = 0 To DGV.ColumnCount - 1
            Dim wert As Double = spBreiten(a, 2)
            wert = 4.3
            ' PageUnit is not switched to millimetres here, so the pixel edges are drawn unscaled
            ' in the page's default unit, shifted by 20, between y = 160 and 170.
            e.Graphics.DrawLine(New Pen(Color.Black, 0.2), spBreiten(a, 2) + SpaltenBreiteSchieben, 160, spBreiten(a, 2) + SpaltenBreiteSchieben, 170)
        Next
    End Sub

    Private Sub KopfDatenInDGV()
        Dim zeile As Integer

        ' Only rows are cleared; a rebuild must remove the columns itself, as the font-size
        ' handler does before calling this.
        DGV.Rows.Clear()

        With DGV
            .RowHeadersVisible = False
            .Font = schrift
            ' zeile is still 0 here, so every row takes the first entry's measured text height
            ' plus 2.
            .RowTemplate.Height = CInt(mDrucken.KopfArray(zeile).strHöhe) + 2
            .ReadOnly = True
        End With

        'Daten hier rein kopieren ___________________________________________________________________________________
        For zeile = 0 To mDrucken.KopfArray.Length - 1
            Dim strName As String
            ' An entry with an empty KName still gets a column and then ends the loop, so later
            ' entries are skipped; without such an entry every KopfArray element becomes a column.
            If mDrucken.KopfArray(zeile).KName = "" Then
                strName = mDrucken.KopfArray(zeile).KName
                With DGV
                    .Columns.Add(strName, mDrucken.KopfArray(zeile).KText)
                    .Columns.Item(strName).SortMode = DataGridViewColumnSortMode.NotSortable
                    .Columns.Item(strName).Width = mDrucken.KopfArray(zeile).strWeite
                End With
                Exit For
            Else
                strName = mDrucken.KopfArray(zeile).KName
                With DGV
                    ' The column name is KName, which DatenInDGVEinlesen uses to address cells;
                    ' the width is the pixel width measured for the entry's sample text.
                    .Columns.Add(strName, mDrucken.KopfArray(zeile).KText)
                    .Columns.Item(strName).SortMode = DataGridViewColumnSortMode.NotSortable
                    .Columns.Item(strName).Width = mDrucken.KopfArray(zeile).strWeite
                End With
            End If
        Next
        '___________________________________________________________________________________________________________________
    End Sub

    'Daten von  Form1.DGV_1 in das Array KopfArray übertragen und die Längen ermitteln_______________________________________________________
    Private Sub KopfdatenEinlesen()
        ' maxString is not reset per column, so a visible column whose name matches none of the
        ' cases below reuses the previous column's sample.
        Dim maxString As String = ""
        Dim spalte, zeile As Integer
        Dim KopfArrayZeile As Integer

        LB_1.Items.Clear()
        For spalte = 0 To dgvSpaltenZahl
            ' Hidden columns are skipped and get no KopfArray entry.
            If Form1.DGV_1.Columns.Item(spalte).Visible Then

                ' Dates use a fixed date string as width sample instead of scanning the cells.
                If Form1.DGV_1.Columns.Item(spalte).Name = "Datum" Then maxString = "19.01.1950"
                If Form1.DGV_1.Columns.Item(spalte).Name = "Beleg" Then
                    maxString = ""
                    For zeile = 0 To dgvZeilenZahl
                        ' The longest trimmed cell text wins; a tie keeps the earlier row because
                        ' the test is strictly greater.
                        If Trim(Form1.DGV_1.Rows.Item(zeile).Cells.Item(spalte).Value.ToString).Length > maxString.Length Then _
                            maxString = Trim(Form1.DGV_1.Rows.Item(zeile).Cells.Item(spalte).Value.ToString)
                    Next
                End If
                If Form1.DGV_1.Columns.Item(spalte).Name = "Konto" Then
                    maxString = ""
                    For zeile = 0 To dgvZeilenZahl
                        If Trim(Form1.DGV_1.Rows.Item(zeile).Cells.Item(spalte).Value.ToString).Length > maxString.Length Then _
                            maxString = Trim(Form1.DGV_1.Rows.Item(zeile).Cells.Item(spalte).Value.ToString)
                    Next
                End If
                If Form1.DGV_1.Columns.Item(spalte).Name = "Anmerkung" Then
                    maxString = ""
                    For zeile = 0 To dgvZeilenZahl
                        If Trim(Form1.DGV_1.Rows.Item(zeile).Cells.Item(spalte).Value.ToString).Length > maxString.Length Then _
                            maxString = Trim(Form1.DGV_1.Rows.Item(zeile).Cells.Item(spalte).Value.ToString)
                    Next
                End If
                If Form1.DGV_1.Columns.Item(spalte).Name = "Kategorie" Then
                    maxString = ""
                    For zeile = 0 To dgvZeilenZahl
                        If Trim(Form1.DGV_1.Rows.Item(zeile).Cells.Item(spalte).Value.ToString).Length > maxString.Length Then _
                            maxString = Trim(Form1.DGV_1.Rows.Item(zeile).Cells.Item(spalte).Value.ToString)
                    Next
                End If
                ' Total columns take their sample from Form1's total text box, the same text
                ' DatenInDGVEinlesen puts into the last row.
                If Form1.DGV_1.Columns.Item(spalte).Name = "Eingang" Then
                    maxString = ""
                    maxString = Form1.TB_Eingang.Text
                End If
                If Form1.DGV_1.Columns.Item(spalte).Name = "Steuer" Then
                    maxString = ""
                    For zeile = 0 To dgvZeilenZahl
                        ' Steuer compares the untrimmed text, unlike the text columns above.
                        If Form1.DGV_1.Rows.Item(zeile).Cells.Item(spalte).Value.ToString.Length > maxString.Length Then _
                            maxString = Form1.DGV_1.Rows.Item(zeile).Cells.Item(spalte).Value.ToString
                    Next
                End If
                If Form1.DGV_1.Columns.Item(spalte).Name = "Ausgang" Then
                    maxString = ""
                    maxString = Form1.TB_Ausgang.Text
                End If
                If Form1.DGV_1.Columns.Item(spalte).Name = "SteuernBetrag" Then
                    maxString = ""
                    maxString = Form1.TB_Steuern.Text
                End If
                If Form1.DGV_1.Columns.Item(spalte).Name = "KasSteuer" Then
                    maxString = ""
                    maxString = Form1.TB_KasseSteuern.Text
                End If
                If Form1.DGV_1.Columns.Item(spalte).Name = "Kas" Then
                    maxString = ""
                    maxString = Form1.TB_Kasse.Text
                End If
                ' KopfArrayZeile counts only visible columns: with visible columns 0, 2 and 3,
                ' entries 0, 1, 2 get DGV_1Nr 0, 2, 3 and DGVNr 0, 1, 2.
                With mDrucken.KopfArray(KopfArrayZeile)
                    .DGV_1Nr = spalte 'nur wenn die spalte Sichtbar ist, Also als KopfArray.legth
                    .DGVNr = KopfArrayZeile
                    .KName = Form1.DGV_1.Columns.Item(spalte).Name
                    .KText = Form1.DGV_1.Columns.Item(spalte).HeaderText
                    .LString = maxString
                    ' The sample is measured with the current schrift, so a new font size changes
                    ' every column width.
                    Dim strWeiteUndHohe As SizeF = mDrucken.GetStringLengthAsPixel2(.LString, schrift)
                    .strWeite = strWeiteUndHohe.Width
                    .strHöhe = strWeiteUndHohe.Height
                End With
                KopfArrayZeile += 1
            End If

        Next
    End Sub
    'Datan eionlesen_____________________________________________________________________________________
    Private Sub DatenInDGVEinlesen()
        ' At most 8 data rows (0 to 7) are copied. With fewer source rows, datenzeilen =
        ' dgvZeilenZahl, the last row's index, e.g. 4 gives rows 0 to 4.
        Dim datenzeilen = 7
        If dgvZeilenZahl < datenzeilen Then datenzeilen = dgvZeilenZahl
        ' Adds datenzeilen + 2 rows, e.g. 9 for datenzeilen = 7: one per copied data row and one
        ' more.
        For a As Integer = 0 To datenzeilen + 1
            DGV.Rows.Add()
        Next

        ' The column index doubles as KopfArray index, matching DGVNr from KopfdatenEinlesen; each
        ' case copies source rows 0 To datenzeilen by column name and leaves DBNull cells empty.
        For KopfZuordnungsArrayzeile As Integer = 0 To DGV.Columns.Count - 1
            If mDrucken.KopfArray(KopfZuordnungsArrayzeile).KName = "Datum" Then
                Dim datum As DateTime
                For zeile As Integer = 0 To datenzeilen
                    ' The value is converted to DateTime and shown in the current culture's short
                    ' date pattern.
                    If Not IsDBNull(Form1.DGV_1.Rows.Item(zeile).Cells.Item("Datum").Value) Then
                        datum = Form1.DGV_1.Rows.Item(zeile).Cells.Item("Datum").Value
                        DGV.Rows.Item(zeile).Cells.Item("Datum").Value = datum.ToString("d")
                    End If
                Next
            End If
            If mDrucken.KopfArray(KopfZuordnungsArrayzeile).KName = "Beleg" Then
                For zeile As Integer = 0 To datenzeilen
                    ' Text columns are copied trimmed, matching the trimmed samples that set their
                    ' widths.
                    If Not IsDBNull(Form1.DGV_1.Rows.Item(zeile).Cells.Item("Beleg").Value) Then _
                        DGV.Rows.Item(zeile).Cells.Item("Beleg").Value = Trim(Form1.DGV_1.Rows.Item(zeile).Cells.Item("Beleg").Value.ToString)
                Next
            End If

            If mDrucken.KopfArray(KopfZuordnungsArrayzeile).KName = "Konto" Then
                For zeile As Integer = 0 To datenzeilen
                    If Not IsDBNull(Form1.DGV_1.Rows.Item(zeile).Cells.Item("Konto").Value) Then _
                        DGV.Rows.Item(zeile).Cells.Item("Konto").Value = Trim(Form1.DGV_1.Rows.Item(zeile).Cells.Item("Konto").Value.ToString)
                Next
            End If
            If mDrucken.KopfArray(KopfZuordnungsArrayzeile).KName = "Anmerkung" Then
                For zeile As Integer = 0 To datenzeilen
                    If Not IsDBNull(Form1.DGV_1.Rows.Item(zeile).Cells.Item("Anmerkung").Value) Then _
                        DGV.Rows.Item(zeile).Cells.Item("Anmerkung").Value = Trim(Form1.DGV_1.Rows.Item(zeile).Cells.Item("Anmerkung").Value.ToString)
                Next
            End If
            If mDrucken.KopfArray(KopfZuordnungsArrayzeile).KName = "Kategorie" Then
                For zeile As Integer = 0 To datenzeilen
                    If Not IsDBNull(Form1.DGV_1.Rows.Item(zeile).Cells.Item("Kategorie").Value) Then _
                        DGV.Rows.Item(zeile).Cells.Item("Kategorie").Value = Trim(Form1.DGV_1.Rows.Item(zeile).Cells.Item("Kategorie").Value.ToString)
                Next
            End If
            If mDrucken.KopfArray(KopfZuordnungsArrayzeile).KName = "Eingang" Then
                Dim wert As Double
                For zeile As Integer = 0 To datenzeilen
                    If Not IsDBNull(Form1.DGV_1.Rows.Item(zeile).Cells.Item("Eingang").Value) Then
                        wert = Form1.DGV_1.Rows.Item(zeile).Cells.Item("Eingang").Value
                        ' n2 gives two decimals with group separators, e.g. 1234.5 becomes
                        ' 1,234.50 under en-US or 1.234,50 under de-DE.
                        DGV.Rows.Item(zeile).Cells.Item("Eingang").Value = wert.ToString("n2")
                    End If
                Next
            End If
            If mDrucken.KopfArray(KopfZuordnungsArrayzeile).KName = "Steuer" Then
                Dim wert As Double
                For zeile As Integer = 0 To datenzeilen
                    If Not IsDBNull(Form1.DGV_1.Rows.Item(zeile).Cells.Item("Steuer").Value) Then
                        wert = Form1.DGV_1.Rows.Item(zeile).Cells.Item("Steuer").Value
                        ' P1 multiplies by 100 and keeps one decimal, so 0.19 becomes 19.0 %, with
                        ' spacing and separators set by the culture.
                        DGV.Rows.Item(zeile).Cells.Item("Steuer").Value = wert.ToString("P1")
                    End If
                Next
            End If

            If mDrucken.KopfArray(KopfZuordnungsArrayzeile).KName = "Ausgang" Then
                Dim wert As Double
                For zeile As Integer = 0 To datenzeilen
                    If Not IsDBNull(Form1.DGV_1.Rows.Item(zeile).Cells.Item("Ausgang").Value) Then
                        wert = Form1.DGV_1.Rows.Item(zeile).Cells.Item("Ausgang").Value
                        DGV.Rows.Item(zeile).Cells.Item("Ausgang").Value = wert.ToString("N2")
                    End If
                Next
            End If
            If mDrucken.KopfArray(KopfZuordnungsArrayzeile).KName = "SteuernBetrag" Then
                Dim wert As Double
                For zeile As Integer = 0 To datenzeilen
                    If Not IsDBNull(Form1.DGV_1.Rows.Item(zeile).Cells.Item("SteuernBetrag").Value) Then
                        wert = Form1.DGV_1.Rows.Item(zeile).Cells.Item("SteuernBetrag").Value
                        DGV.Rows.Item(zeile).Cells.Item("SteuernBetrag").Value = wert.ToString("N2")
                    End If
                Next
            End If
            If mDrucken.KopfArray(KopfZuordnungsArrayzeile).KName = "KasSteuer" Then
                Dim wert As Double
                For zeile As Integer = 0 To datenzeilen
                    If Not IsDBNull(Form1.DGV_1.Rows.Item(zeile).Cells.Item("KasSteuer").Value) Then
                        wert = Form1.DGV_1.Rows.Item(zeile).Cells.Item("KasSteuer").Value
                        DGV.Rows.Item(zeile).Cells.Item("KasSteuer").Value = wert.ToString("N2")
                    End If
                Next
            End If
            If mDrucken.KopfArray(KopfZuordnungsArrayzeile).KName = "Kas" Then
                Dim wert As Double
                For zeile As Integer = 0 To datenzeilen
                    If Not IsDBNull(Form1.DGV_1.Rows.Item(zeile).Cells.Item("Kas").Value) Then
                        wert = Form1.DGV_1.Rows.Item(zeile).Cells.Item("Kas").Value
                        DGV.Rows.Item(zeile).Cells.Item("Kas").Value = wert.ToString("N2")
                    End If
                Next
            End If
        Next

        'nun die letzte Linie:
        With DGV
            ' Count − 2 and Count − 1 address the last two rows, whatever the number of data rows.
            ' These are the two extra rows after the data rows.
            .Rows.Item(DGV.Rows.Count - 2).Cells.Item("Eingang").Value = "... ."
            ' Each named total column must exist in DGV, that is be visible in Form1.DGV_1, or the
            ' name lookup throws.
            .Rows.Item(DGV.Rows.Count - 1).Cells.Item("Eingang").Value = Form1.TB_Eingang.Text
            .Rows.Item(DGV.Rows.Count - 2).Cells.Item("SteuernBetrag").Value = "... ."
            .Rows.Item(DGV.Rows.Count - 1).Cells.Item("SteuernBetrag").Value = Form1.TB_Steuern.Text
            .Rows.Item(DGV.Rows.Count - 2).Cells.Item("Ausgang").Value = "... ."
            .Rows.Item(DGV.Rows.Count - 1).Cells.Item("Ausgang").Value = Form1.TB_Ausgang.Text
            .Rows.Item(DGV.Rows.Count - 2).Cells.Item("KasSteuer").Value = "... ."
            .Rows.Item(DGV.Rows.Count - 1).Cells.Item("KasSteuer").Value = Form1.TB_KasseSteuern.Text
            .Rows.Item(DGV.Rows.Count - 2).Cells.Item("Kas").Value = "... ."
            .Rows.Item(DGV.Rows.Count - 1).Cells.Item("Kas").Value = Form1.TB_Kasse.Text
        End With

    End Sub

    Private Sub CB_Schriftgrösse_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_Schriftgrösse.SelectedIndexChanged

        ' CInt turns the chosen text, e.g. 8, into the point size; the family comes from
        ' CB_Schrift, and the new font replaces the shared field before anything is measured.
        schrift = New Font(CB_Schrift.Text, CInt(CB_Schriftgrösse.Text))

        ' Columns are removed here because KopfDatenInDGV clears only rows and would otherwise add
        ' a second set.
        DGV.Columns.Clear()

        ' Same sequence as in Load, now measuring and displaying with the new font.
        mDrucken.DatenArrayLöschen()

        KopfdatenEinlesen()
        KopfDatenInDGV()
        DatenInDGVEinlesen()
    End Sub

    Private Sub PB_SeitenAusrichtung_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_SeitenAusrichtung.Click
        ' Toggles between portrait and landscape; SeiteAusrichten applies the layout at once.
        If Seitenaisrichtung Then
            Seitenaisrichtung = False
        Else
            Seitenaisrichtung = True
        End If

        SeiteAusrichten()
    End Sub
    Private Sub SeiteAusrichten()
        If Seitenaisrichtung Then
            PB_SeitenAusrichtung.Image = My.Resources.Hochformat
            ' Portrait makes the grid 590 px and the form 620 px wide; landscape uses 850 and 880
            ' px.
            DGV.Width = 590
            Me.Width = (DGV.Width + 30)
        Else
            PB_SeitenAusrichtung.Image = My.Resources.Querformat
            DGV.Width = 850
            Me.Width = (DGV.Width + 30)
        End If
    End Sub

End Class
