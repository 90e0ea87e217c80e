Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Reflection

<Collection("Programm")>
Public Class DruckenTests

    ''' <summary>
    ''' Ein Pro-Kassenbuch mit so vielen Datensätzen, wie der Datensatzdialog mit OK einfügt,
    ''' dann Drucken in der Werkzeugleiste; die Aktion läuft im offenen Druckfenster (FormD).
    ''' </summary>
    Private Sub Drucken(ByVal anzahl As Integer, ByVal aktion As Action(Of FormD))
        ' Records are queued through strNeuerDatensatz with fields joined by Chr(255). Dates run
        ' backwards from today: with anzahl 120, i = 1 gives today minus 119 days and i = 120
        ' gives today. Even i carries 12,50 in the sixth field, odd i carries 3,20 in the eighth.
        Programm.Starten(pro:=True)
        Dim fehler As Exception = Nothing
        Programm.Ausfuehren(Sub()
                                For i As Integer = 1 To anzahl
                                    Forms.Form1.DGV.strNeuerDatensatz = String.Join(Chr(255), {Date.Today.AddDays(i - anzahl).ToString("d"), "B" & i, "Kasse", "Einkauf Nummer " & i, "Büro", If(i Mod 2 = 0, "12,50", ""), "", If(i Mod 2 = 0, "", "3,20"), ""})
                                Next
                                ' Messages are cleared so that the test sees only those raised
                                ' while printing.
                                Programm.Meldungen.Clear()
                                ' An exception inside the action is kept and the window is closed
                                ' in Finally, so the print click can return. The exception is then
                                ' rethrown outside, with its full text.
                                Programm.Antwort(Of FormD)(Sub(f)
                                                               Try
                                                                   aktion(f)
                                                               Catch ex As Exception
                                                                   fehler = ex
                                                               Finally
                                                                   f.Close()
                                                               End Try
                                                           End Sub)
                                Forms.Form1.TS_Drucken.PerformClick()
                            End Sub)
        If fehler IsNot Nothing Then Throw New InvalidOperationException(fehler.ToString(), fehler)
    End Sub

    ''' <summary>Zeichnet das Dokument des Druckfensters in die Vorschau und gibt die Seiten.</summary>
    Private Function Vorschau(ByVal f As FormD) As PreviewPageInfo()
        ' PreviewPrintController renders pages to images instead of a printer. Each call prints
        ' the document again with the current settings and returns only that run's pages.
        Dim steuerung As New PreviewPrintController
        f.pd.PrintController = steuerung
        f.pd.Print()
        Return steuerung.GetPreviewPageInfo()
    End Function

    Private Function SeitenGezaehlt(ByVal f As FormD) As Integer
        ' Reads the private field AnzSeiten, the window's own page count, through reflection.
        Return CInt(GetType(FormD).GetField("AnzSeiten", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
    End Function

    ''' <summary>
    ''' Waagrechte Linien über die ganze Tabelle (A4 hoch: vier Fünftel der Bildbreite): je eine
    ''' Gruppe von Pixelzeilen, die auf 70 % der Bildbreite Tinte tragen.
    ''' </summary>
    Private Function Linien(ByVal seite As PreviewPageInfo) As Integer
        ' Each row of the page image is scanned pixel by pixel. A pixel counts as ink when R + G +
        ' B is below 384, roughly half of the maximum of 765. A row counts as a line when more
        ' than 70 % of its width is ink, for example over 700 pixels in a 1000-pixel-wide image.
        Dim bild As Bitmap = CType(seite.Image, Bitmap)
        Dim anzahl As Integer = 0
        Dim vorher As Boolean = False
        For y As Integer = 0 To bild.Height - 1
            Dim dunkel As Integer = 0
            For x As Integer = 0 To bild.Width - 1
                Dim c As Color = bild.GetPixel(x, y)
                If CInt(c.R) + c.G + c.B < 384 Then dunkel += 1
            Next
            Dim linie As Boolean = dunkel > 0.7 * bild.Width
            ' Only the change from a non-line row to a line row is counted, so a line several
            ' pixels thick counts once.
            If linie And Not vorher Then anzahl += 1
            vorher = linie
        Next
        Return anzahl
    End Function

    <Fact>
    Sub VorschauZeigtAlleDatensaetzeAufDenGezaehltenSeitenMitKopfUndTotal()
        Dim meldungen, drucker As String, papiere As Integer
        Dim seiten, zweiterLauf As PreviewPageInfo() : Dim gezaehlt As Integer
        Dim striche As New List(Of Integer)
        ' 120 records fill three A4 portrait pages.
        Drucken(120, Sub(f)
                         meldungen = String.Join("|", Programm.Meldungen)
                         drucker = f.Einstellungen.ComBox(0).Text
                         papiere = f.Einstellungen.ComBox(1).Items.Count
                         seiten = Vorschau(f)
                         gezaehlt = SeitenGezaehlt(f)
                         For Each s As PreviewPageInfo In seiten
                             striche.Add(Linien(s))
                         Next
                         ' Ein zweiter Lauf (so druckt der Knopf der Vorschau) beginnt wieder bei Seite 1.
                         zweiterLauf = Vorschau(f)
                     End Sub)
        Assert.Equal("", meldungen)
        ' The printer box defaults to "PDF", and the paper box offers more than one size.
        Assert.Equal("PDF", drucker)
        Assert.True(papiere > 1)
        Assert.Equal(3, seiten.Length)
        ' The pages drawn must match AnzSeiten, and a second run must give the same number of
        ' pages.
        Assert.Equal(gezaehlt, seiten.Length)
        Assert.Equal(seiten.Length, zweiterLauf.Length)
        ' Seite 1: Band (2), Projektdaten (2), Spaltenköpfe (2), Tabellenende (1); dann Band,
        ' Tabellenanfang und -ende (4); die letzte zusätzlich die zwei Linien des Totals.
        Assert.Equal({7, 4, 6}, striche.ToArray())
    End Sub

    <Fact>
    Sub PapierUndAusrichtungAendernDieSeitenzahl()
        Dim a4, a3, a4quer As Integer
        Drucken(120, Sub(f)
                         a4 = Vorschau(f).Length
                         ' A3 must fit more rows per page, so it gives fewer pages.
                         f.Einstellungen.ComBox(1).Text = "A3"
                         a3 = Vorschau(f).Length
                         ' Paper is set back to A4 before switching to landscape, so only the
                         ' orientation changes; landscape gives more pages.
                         f.Einstellungen.ComBox(1).Text = "A4"
                         CType(f.Controls("RB1"), RadioButton).PerformClick()
                         a4quer = Vorschau(f).Length
                     End Sub)
        Assert.Equal(3, a4)
        Assert.True(a3 < a4)
        Assert.True(a4quer > a4)
    End Sub

    <Fact>
    Sub DruckknopfDerVorschauDrucktDieselbenSeiten()
        ' Temporary file that receives the printed output.
        Dim datei As String = IO.Path.GetTempFileName()
        Dim angezeigt, gedruckt As Integer
        Drucken(120, Sub(f)
                         angezeigt = Vorschau(f).Length
                         ' Gedrückt wird erst, wenn die Vorschau ihre Seiten gezeichnet hat, wie ein Benutzer;
                         ' erst dann geht der Druck in die Datei (Monos Vorschau fragte sonst nach einem Dateinamen).
                         Dim gezeichnet As Boolean = False
                         ' EndPrint marks the end of the preview's drawing; the answer below
                         ' passes the preview over until then.
                         AddHandler f.pd.EndPrint, Sub() gezeichnet = True
                         Programm.Antwort(Function(v)
                                              If Not TypeOf v Is PrintPreviewDialog OrElse Not gezeichnet Then Return False
                                              f.pd.PrinterSettings.PrintToFile = True
                                              f.pd.PrinterSettings.PrintFileName = datei
                                              Dim leiste As ToolBar = v.Controls.OfType(Of ToolBar)().First()
                                              ' The toolbar's protected OnButtonClick is invoked
                                              ' with the first button, the preview's print button,
                                              ' after the output has been redirected to the file.
                                              GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(leiste, {New ToolBarButtonClickEventArgs(leiste.Buttons(0))})
                                              v.Close()
                                              Return True
                                          End Function)
                         f.BT_vorschau.PerformClick()
                     End Sub)
        ' Printed pages are counted by the "%%Page:" markers in the PostScript output.
        gedruckt = IO.File.ReadAllLines(datei).Count(Function(z) z.StartsWith("%%Page:"))
        IO.File.Delete(datei)
        Assert.Equal(angezeigt, gedruckt)
    End Sub

    <Fact>
    Sub DruckfensterZeigtEinKleinesFreewareKassenbuchMitAllenSpalten()
        ' Starts without pro; the two records are dated 01.02.2021 and 02.02.2021, with the amount
        ' in the sixth field.
        Programm.Starten()
        Dim spalten As String = Nothing, zeilen As Integer
        Programm.Ausfuehren(Sub()
                                For i As Integer = 1 To 2
                                    Forms.Form1.DGV.strNeuerDatensatz = String.Join(Chr(255), {"0" & i & ".02.2021", "", "", "Notiz " & i, "", "10", "", "", ""})
                                Next
                                Programm.Antwort(Of FormD)(Sub(f)
                                                               spalten = String.Join(" ", f.DGV.DGV.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.Name))
                                                               zeilen = f.DGV.DGV.RowCount
                                                               f.Close()
                                                           End Sub)
                                Forms.Form1.TS_Drucken.PerformClick()
                            End Sub)
        Assert.Equal(2, zeilen)
        ' The print grid must hold both rows and include the Anmerkung column.
        Assert.Contains("Anmerkung", spalten)
    End Sub

    <Fact>
    Sub QuerformatDrucktQuerUndHochformatHoch()
        Dim seiten As New List(Of Boolean)
        Drucken(3, Sub(f)
                       ' Records the Landscape setting of every page printed. Three records fit on
                       ' one page, so each run adds exactly one entry.
                       AddHandler f.pd.PrintPage, Sub(s, e) seiten.Add(e.PageSettings.Landscape)
                       CType(f.Controls("RB1"), RadioButton).PerformClick()
                       Vorschau(f)
                       CType(f.Controls("RB0"), RadioButton).PerformClick()
                       Vorschau(f)
                   End Sub)
        ' Erst eine Seite quer, dann eine hoch.
        Assert.Equal({True, False}, seiten.ToArray())
    End Sub

    <Fact>
    Sub LeererSeitenrandGiltBeimVerlassenAlsKleinsterRand()
        Dim texte As New List(Of String), minima As New List(Of String), seiten As Integer
        Drucken(3, Sub(f)
                       For i As Integer = 0 To 3
                           ' TB0 to TB3 are cleared one by one, and OnValidated is invoked as if
                           ' each field had been left.
                           Dim tb As TextBox = CType(f.Controls("TB" & i), TextBox)
                           tb.Text = ""
                           GetType(Control).GetMethod("OnValidated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tb, {EventArgs.Empty})
                           texte.Add(tb.Text)
                       Next
                       ' The minima are read in the order top, right, bottom, left, which must
                       ' match the texts of TB0 to TB3.
                       minima.AddRange({f.var.minDruckerOben, f.var.minDruckerRechts, f.var.minDruckerUnten, f.var.minDruckerLinks}.Select(Function(m) m.ToString))
                       seiten = Vorschau(f).Length
                   End Sub)
        Assert.Equal(minima, texte)
        ' With the smallest margins, three records still fit on one page.
        Assert.Equal(1, seiten)
    End Sub

    <Fact>
    Sub EintragOhneDatumVerschiebtDieFolgendenZeilenNicht()
        Dim zeilen As Integer, letzte As String = Nothing
        Drucken(3, Sub(f)
                       Dim liste As New List(Of String)(f.dListe)
                       ' The entry at index 6 is copied with its first field, the date, emptied,
                       ' and the copy is inserted before it; the list is handed back through
                       ' DatenUebergeben.
                       Dim felder() As String = liste(6).Split(Chr(255))
                       felder(0) = ""
                       liste.Insert(6, String.Join(Chr(255), felder))
                       f.DGV.DatenUebergeben(liste)
                       zeilen = f.DGV.DGV.RowCount
                       letzte = CStr(f.DGV.DGV.Rows(zeilen - 1).Cells("Anmerkung").Value)
                   End Sub)
        ' The dateless entry must not add a row or shift the others: three rows remain, and the
        ' last still shows "Einkauf Nummer 3".
        Assert.Equal(3, zeilen)
        Assert.Equal("Einkauf Nummer 3", letzte)
    End Sub

    <Fact>
    Sub LeereTabelleUndZeileOhneDatumDruckenDenKopf()
        Dim ohneDatum, leer As Integer
        Drucken(3, Sub(f)
                       ' A row without a date and then an empty grid must each still print exactly
                       ' one page.
                       f.DGV.DGV.Rows(0).Cells("Datum").Value = Nothing
                       ohneDatum = Vorschau(f).Length
                       f.DGV.DGV.Rows.Clear()
                       leer = Vorschau(f).Length
                   End Sub)
        Assert.Equal(1, ohneDatum)
        Assert.Equal(1, leer)
    End Sub

    <Fact>
    Sub AltesDruckfensterMisstAlleZeilenEinesKleinenKassenbuchs()
        Programm.Starten(pro:=True)
        Dim anmerkung As String = Nothing
        Programm.Ausfuehren(Sub()
                                For i As Integer = 1 To 2
                                    ' The second note is the longer one, so the measured header
                                    ' should take it.
                                    Forms.Form1.DGV.strNeuerDatensatz = String.Join(Chr(255), {"0" & i & ".02.2021", "B" & i, "", If(i = 2, "Eine längere Notiz", "Notiz"), "", "10", "", "", ""})
                                Next
                                ' fDrucken is created but never shown; KopfdatenEinlesen is
                                ' invoked directly through reflection, and the form is disposed
                                ' afterwards.
                                Dim f As New fDrucken
                                GetType(fDrucken).GetMethod("KopfdatenEinlesen", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing)
                                ' The Anmerkung header must carry the longer of the two notes,
                                ' measured over all rows.
                                anmerkung = mDrucken.KopfArray.First(Function(k) k.KName = "Anmerkung").LString
                                f.Dispose()
                            End Sub)
        Assert.Equal("Eine längere Notiz", anmerkung)
    End Sub

End Class
