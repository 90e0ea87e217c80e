''' <summary>
''' Filter: der Dialog (Jahr/Monat/Tag, Datum, Konten, Kategorien), gespeicherte Filter, die Auswahl
''' und der Ein/Aus-Knopf in Form1, und der WHERE-Text aus mFilterAuswahl.FilterstringErstellen.
''' </summary>
<Collection("Programm")>
Public Class FilterTests

    ''' <summary>
    ''' Ein Pro-Buch mit Einträgen über drei Jahre, zwei Konten und zwei Kategorien, erfasst mit dem
    ''' Datensatzdialog. Die Filterwerte in mVar kommen wie bei einem Programmstart leer.
    ''' </summary>
    Private Sub BuchAnlegen()
        ' These three filter values are cleared before Starten, so the new book begins without a
        ' filter text or name set earlier in the same test run.
        Programm.Ausfuehren(Sub()
                                mVar.FilterString = Nothing
                                mVar.Filter = ""
                                mVar.FilterName = Nothing
                            End Sub)
        Programm.Starten(pro:=True)
        ' The six amounts add up to 210. The March entries from 2020 to 2021, days 10 to 25, are
        ' 30 + 60 + 50 = 140, and Kasse with Miete is 20 + 60 = 80.
        Erfassen("10.03.2019", "10", "Bank", "Essen")
        Erfassen("20.03.2020", "30", "Bank", "Miete")
        Erfassen("15.07.2020", "20", "Kasse", "Miete")
        Erfassen("12.03.2021", "60", "Kasse", "Miete")
        Erfassen("25.03.2021", "50", "Bank", "Essen")
        Erfassen("05.11.2021", "40", "Kasse", "Essen")
    End Sub

    ''' <summary>Konto und Kategorie werden verlassen, wie beim Tippen; so kommen sie in ihre Listen.</summary>
    Private Sub Erfassen(ByVal datum As String, ByVal eingang As String, ByVal konto As String, ByVal kategorie As String)
        ' This flag is set only inside the answer, so the assert after the click proves that the
        ' dialog really opened and was filled.
        Dim gezeigt As Boolean = False
        Programm.Antwort(Of fDatensatzBearbeiten)(Sub(f)
                                                      gezeigt = True
                                                      f.TB_Datum.Text = datum
                                                      f.TB_Eingang.Text = eingang
                                                      f.CB_Konto.Text = konto
                                                      ' Each Focus call leaves the box focused before it.
                                                      ' Konto is left when Kategorie takes the focus, and
                                                      ' Kategorie is left when Eingang does.
                                                      f.CB_Konto.Focus()
                                                      f.CB_Kategorie.Text = kategorie
                                                      f.CB_Kategorie.Focus()
                                                      f.TB_Eingang.Focus()
                                                      f.BT_OK.PerformClick()
                                                  End Sub)
        Programm.Ausfuehren(Sub() Forms.Form1.ToolStripButton1.PerformClick())
        Assert.True(gezeigt, "kein Datensatzdialog")
    End Sub

    ''' <summary>
    ''' Öffnet den Filterdialog über den Knopf und führt die Schritte aus, während er offen ist. Sie
    ''' laufen in Ausfuehren, so dass ein Fehler den Test scheitern lässt und Dialoge, die sie öffnen
    ''' (Filter speichern, Meldungen), beantwortet werden.
    ''' </summary>
    Friend Shared Sub ImFilterdialog(ByVal knopf As Func(Of Form1, ToolStripItem), ByVal schritte As Action(Of fFilter))
        ' zurueck becomes True only once PerformClick has returned, which means the dialog's
        ' ShowDialog has ended; fehler keeps an exception thrown by the click.
        Dim zurueck As Boolean = False
        Dim fehler As Exception = Nothing
        Programm.Ausfuehren(Sub()
                                Dim k As ToolStripItem = knopf(Forms.Form1)
                                ' BeginInvoke only posts the click, so this UI call returns at
                                ' once while the modal dialog opens afterwards. A direct
                                ' PerformClick would not return until the dialog closed.
                                Forms.Form1.BeginInvoke(New Action(Sub()
                                                                       Try
                                                                           k.PerformClick()
                                                                       Catch ex As Exception
                                                                           fehler = ex
                                                                       End Try
                                                                       zurueck = True
                                                                   End Sub))
                            End Sub)
        Dim offen As Boolean = False
        ' This polls for at most 300 × 100 ms = 30 s. It stops early when the dialog is visible,
        ' or when the click has already returned because it failed or never showed the dialog.
        For i As Integer = 1 To 300
            Threading.Thread.Sleep(100)
            Programm.Ausfuehren(Sub() offen = Forms.fFilter.Visible)
            If offen OrElse zurueck Then Exit For
        Next
        Assert.True(offen, "kein Filterdialog " & If(fehler Is Nothing, "", fehler.ToString()))
        ' The steps run with the dialog open, and they must close it themselves, with OK or
        ' Abbruch, or the wait below runs out.
        Programm.Ausfuehren(Sub() schritte(Forms.fFilter))
        ' Erst wenn der Klick zurück ist, ist ShowDialog beendet und der Dialog wieder zu öffnen.
        For i As Integer = 1 To 100
            If zurueck Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.True(zurueck, "Filterdialog bleibt offen")
        ' A failure inside the click is rethrown only after the dialog has closed, wrapped with
        ' the original as inner exception.
        If fehler IsNot Nothing Then Throw New InvalidOperationException("Filterdialog", fehler)
    End Sub

    ''' <summary>Löst ein Ereignis aus, wie es ein Mausklick tut (OnClick, OnDoubleClick, OnMouseEnter ...).</summary>
    Private Sub Ausloesen(ByVal ziel As Object, ByVal ereignis As String, Optional ByVal e As EventArgs = Nothing)
        ' The loop starts at the runtime type and walks up through the base types. DeclaredOnly
        ' finds the most derived non-public OnX declaration. If no type in the chain declares it,
        ' BaseType ends as Nothing and the next GetMethod call throws.
        Dim t As Type = ziel.GetType()
        Dim m As Reflection.MethodInfo = Nothing
        Do While m Is Nothing
            m = t.GetMethod("On" & ereignis, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.DeclaredOnly)
            t = t.BaseType
        Loop
        ' When e is omitted, EventArgs.Empty is passed, as needed by handlers such as OnClick,
        ' OnDoubleClick or OnLostFocus.
        m.Invoke(ziel, {If(e, EventArgs.Empty)})
    End Sub

    ''' <summary>Doppelklick auf einen Eintrag: er wandert in die andere Liste.</summary>
    Private Sub Verschieben(ByVal liste As ListBox, ByVal eintrag As String)
        ' The entry must be selected first, because the double-click acts on the selected item of
        ' this list.
        liste.SelectedItem = eintrag
        Ausloesen(liste, "DoubleClick")
    End Sub

    ''' <summary>Klick auf einen gespeicherten Filter im Raster des Dialogs.</summary>
    Private Sub Anklicken(ByVal f As fFilter, ByVal name As String)
        ' Column 2 holds the filter name. Prefixing "" turns an empty cell into an empty string
        ' before Trim. First throws if no row carries the name.
        Dim zeile As Integer = f.DGV.Rows.Cast(Of DataGridViewRow)().First(Function(r) Trim("" & r.Cells(2).Value) = name).Index
        f.DGV.CurrentCell = f.DGV.Rows(zeile).Cells(2)
        ' The current cell is set before the event is raised, with column 2 and the found row
        ' index in the event args.
        Ausloesen(f.DGV, "CellContentClick", New DataGridViewCellEventArgs(2, zeile))
    End Sub

    ''' <summary>Die Namen im Raster der gespeicherten Filter, ohne die Zeile für neue Einträge.</summary>
    Private Function Namen(ByVal f As fFilter) As List(Of String)
        ' IsNewRow drops the grid's blank row for new entries, so an empty book of saved filters
        ' gives an empty list.
        Return f.DGV.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) Trim("" & r.Cells(2).Value)).ToList()
    End Function

    ''' <summary>Speichert unter dem Namen; ein Fehler beim Speichern lässt den Test scheitern.</summary>
    Friend Shared Sub Speichern(ByVal f As fFilter, ByVal name As String)
        Dim fehler As Exception = Nothing
        ' The answer is registered before TS_Speichern opens the save dialog. On an exception it
        ' closes that dialog, so the click can return and the error is rethrown afterwards.
        Programm.Antwort(Of FilterSpeichern)(Sub(s)
                                                 Try
                                                     s.TB_NeuerFilter.Text = name
                                                     s.OK_Button.PerformClick()
                                                 Catch ex As Exception
                                                     fehler = ex
                                                     s.Close()
                                                 End Try
                                             End Sub)
        f.TS_Speichern.PerformClick()
        If fehler IsNot Nothing Then Throw New InvalidOperationException("Filter speichern", fehler)
    End Sub

    ''' <summary>Datum, Konto und Kategorie der Zeilen im Hauptraster, in seiner Reihenfolge.</summary>
    Private Function Zeilen() As List(Of String)
        Dim werte As New List(Of String)
        Programm.Ausfuehren(Sub()
                                For Each z As DataGridViewRow In Forms.Form1.DGV_1.Rows
                                    ' Each row becomes "dd.MM.yyyy Konto Kategorie" with trimmed
                                    ' names, which is the format of Maerz, KasseMiete and Alle, in
                                    ' grid order.
                                    werte.Add(CDate(z.Cells("Datum").Value).ToString("dd.MM.yyyy") & " " & Trim(z.Cells("Konto").Value.ToString()) & " " & Trim(z.Cells("Kategorie").Value.ToString()))
                                Next
                            End Sub)
        Return werte
    End Function

    Private Function Eingang() As Double
        Dim wert As Double
        ' The total in TB_Eingang is converted with CDbl in the current culture, so the tests
        ' compare plain numbers such as 140.0.
        Programm.Ausfuehren(Sub() wert = CDbl(Forms.Form1.TB_Eingang.Text))
        Return wert
    End Function

    ''' <summary>
    ''' These are the three entries in March between days 10 and 25 of 2020 and 2021. The 10.03.2019
    ''' entry fails on the year, and their Eingang adds up to 140.
    ''' </summary>
    Private ReadOnly Maerz As String() = {"20.03.2020 Bank Miete", "12.03.2021 Kasse Miete", "25.03.2021 Bank Essen"}
    ''' <summary>
    ''' Both Kasse-Miete entries, worth 20 + 60 = 80.
    ''' </summary>
    Private ReadOnly KasseMiete As String() = {"15.07.2020 Kasse Miete", "12.03.2021 Kasse Miete"}
    ''' <summary>
    ''' The whole book in booking order, Eingang 210.
    ''' </summary>
    Private ReadOnly Alle As String() = {"10.03.2019 Bank Essen", "20.03.2020 Bank Miete", "15.07.2020 Kasse Miete", "12.03.2021 Kasse Miete", "25.03.2021 Bank Essen", "05.11.2021 Kasse Essen"}

    ''' <summary>Jahre 2020 bis 2021, März, Tage 10 bis 25 mit den Knöpfen des Dialogs.</summary>
    Private Sub JahrMonatTagWaehlen(ByVal f As fFilter)
        ' The click on the picture box switches the Jahr/Monat/Tag part on. The button indexes
        ' count from zero, so Monat(2) is March and Tag(9)/Tag(24) are days 10 and 25.
        Ausloesen(f.PB_JahrMonatTagEinAus, "Click")
        f.CB_JahrVon.Text = "2020"
        f.CB_JahrBis.Text = "2021"
        f.BT_Monat(2).PerformClick()
        f.BT_Tag(9).PerformClick()
        f.BT_Tag(24).PerformClick()
    End Sub

    <Fact>
    Sub JahrMonatTagFilterZeigtDieTreffermitSummeUndZeitraum()
        BuchAnlegen()
        ' The filter is opened from the toolbar. The period label must end with the first and last
        ' matching dates, not the dates chosen in the dialog.
        ImFilterdialog(Function(f) f.TS_FilterBearbeiten, Sub(f)
                                                              JahrMonatTagWaehlen(f)
                                                              f.BT_OK.PerformClick()
                                                          End Sub)
        Assert.Equal(Maerz, Zeilen())
        Assert.Equal(140.0, Eingang())
        Programm.Ausfuehren(Sub() Assert.EndsWith("20.03.2020 - 25.03.2021", Forms.Form1.LB_Periode.Text))
    End Sub

    <Fact>
    Sub DatumsbereichMitKontoUndKategorieZeigtGenauDieTreffer()
        BuchAnlegen()
        ' This time the menu item opens the dialog. The date range 01.03.2020 to 31.12.2021 with
        ' Kasse and Miete leaves 15.07.2020 and 12.03.2021, worth 80.
        ImFilterdialog(Function(f) f.FilterToolStripMenuItem, Sub(f)
                                                                  f.DateTimePicker1.Value = #3/1/2020#
                                                                  f.DateTimePicker2.Value = #12/31/2021#
                                                                  Verschieben(f.LB_KontoAnzeige, "Kasse")
                                                                  Verschieben(f.LB_KategorieAnzeige, "Miete")
                                                                  f.BT_OK.PerformClick()
                                                              End Sub)
        Assert.Equal(KasseMiete, Zeilen())
        Assert.Equal(80.0, Eingang())
        ' "Alles" nimmt die Jahre der Einträge im Raster, hier wieder des ganzen Buchs.
        Programm.Ausfuehren(Sub() Forms.Form1.TS_FilterEinAus.PerformClick())
        ImFilterdialog(Function(f) f.TS_FilterBearbeiten, Sub(f)
                                                              f.BT_Alles.PerformClick()
                                                              Verschieben(f.LB_KategorieAnzeige, "Essen")
                                                              f.BT_OK.PerformClick()
                                                          End Sub)
        ' Essen from every year and both accounts is shown, so BT_Alles also dropped the earlier
        ' date range, Kasse and Miete.
        Assert.Equal({"10.03.2019 Bank Essen", "25.03.2021 Bank Essen", "05.11.2021 Kasse Essen"}, Zeilen())
        ImFilterdialog(Function(f) f.TS_FilterBearbeiten, Sub(f)
                                                              f.CB_Jahr.Text = "2021"
                                                              f.BT_OK.PerformClick()
                                                          End Sub)
        ' Every 2021 entry is expected, Miete included, so the Essen choice of the round before
        ' does not restrict this result.
        Assert.Equal({"12.03.2021 Kasse Miete", "25.03.2021 Bank Essen", "05.11.2021 Kasse Essen"}, Zeilen())
    End Sub

    <Fact>
    Sub GespeicherteFilterKommenNachNeustartUndLadenIhrenInhalt()
        BuchAnlegen()
        ImFilterdialog(Function(f) f.TS_FilterBearbeiten, Sub(f)
                                                              JahrMonatTagWaehlen(f)
                                                              ' Saving happens inside the open dialog, before OK
                                                              ' applies the same filter.
                                                              Speichern(f, "Maerz")
                                                              f.BT_OK.PerformClick()
                                                          End Sub)
        ' Ein zweiter Filter, gespeichert und mit OK angewandt, während die Auswahl noch "Maerz" zeigt.
        ImFilterdialog(Function(f) f.TS_FilterBearbeiten, Sub(f)
                                                              ' NeuerFilter starts from an empty filter, so only
                                                              ' Kasse and Miete apply to KasseMiete.
                                                              f.NeuerFilterToolStripMenuItem.PerformClick()
                                                              Verschieben(f.LB_KontoAnzeige, "Kasse")
                                                              Verschieben(f.LB_KategorieAnzeige, "Miete")
                                                              Speichern(f, "KasseMiete")
                                                              f.BT_OK.PerformClick()
                                                          End Sub)
        Assert.Equal(KasseMiete, Zeilen())
        ' The book is saved and the program restarted with the existing book (neu:=False), so the
        ' filters must come back from storage.
        Programm.Ausfuehren(Sub() Forms.Form1.AllesSpeichern())
        Programm.Starten(neu:=False, pro:=True)
        Dim namen As New List(Of String)
        ImFilterdialog(Function(f) f.TS_FilterBearbeiten, Sub(f)
                                                              ' The load menu is read before anything is chosen,
                                                              ' and the names are expected in exactly this order.
                                                              namen.AddRange(f.MS_FilterLaden.Items.Cast(Of String)())
                                                              ' Clicking the grid row loads the saved filter into
                                                              ' the dialog, and OK then applies it.
                                                              Anklicken(f, "Maerz")
                                                              f.BT_OK.PerformClick()
                                                          End Sub)
        Assert.Equal({"KasseMiete", "Maerz"}, namen)
        Assert.Equal(Maerz, Zeilen())
        ' Das Menü "Filter laden": Zeigen setzt den aktuellen Namen, jede folgende Wahl lädt.
        ImFilterdialog(Function(f) f.TS_FilterBearbeiten, Sub(f)
                                                              ' KasseMiete is chosen first and Maerz last, and
                                                              ' only Maerz rows are expected, so the last choice
                                                              ' decides.
                                                              Ausloesen(f.FilterLadenToolStripMenuItem, "MouseEnter")
                                                              f.MS_FilterLaden.SelectedItem = "KasseMiete"
                                                              Ausloesen(f.FilterLadenToolStripMenuItem, "MouseEnter")
                                                              f.MS_FilterLaden.SelectedItem = "Maerz"
                                                              f.BT_OK.PerformClick()
                                                          End Sub)
        Assert.Equal(Maerz, Zeilen())
    End Sub

    <Fact>
    Sub GeloeschterFilterIstWegAuchNachNeustart()
        BuchAnlegen()
        ImFilterdialog(Function(f) f.TS_FilterBearbeiten, Sub(f)
                                                              ' Two filters are saved in one dialog session, with
                                                              ' NeuerFilter between them so that Kasse does not
                                                              ' carry the March selection.
                                                              JahrMonatTagWaehlen(f)
                                                              Speichern(f, "Maerz")
                                                              f.NeuerFilterToolStripMenuItem.PerformClick()
                                                              Verschieben(f.LB_KontoAnzeige, "Kasse")
                                                              Speichern(f, "Kasse")
                                                              f.BT_OK.PerformClick()
                                                          End Sub)
        Dim danach As New List(Of String)
        ImFilterdialog(Function(f) f.TS_FilterBearbeiten, Sub(f)
                                                              Anklicken(f, "Maerz")
                                                              ' The row is selected first, because Löschen removes
                                                              ' the selected saved filter.
                                                              f.TS_Loeschen.PerformClick()
                                                              danach.AddRange(Namen(f))
                                                              f.BT_OK.PerformClick()
                                                          End Sub)
        Assert.Equal({"Kasse"}, danach)
        Dim auswahl As New List(Of String)
        ' The deletion must also reach the selection list in Form1, not only the dialog grid.
        Programm.Ausfuehren(Sub() auswahl.AddRange(Forms.Form1.TS_FlterAuswahl.Items.Cast(Of String)()))
        Assert.Equal({"Kasse"}, auswahl)
        Programm.Ausfuehren(Sub() Forms.Form1.AllesSpeichern())
        ' The list is read again after saving and restarting, and the dialog is closed with
        ' Abbruch so nothing is applied.
        Programm.Starten(neu:=False, pro:=True)
        Dim neu As New List(Of String)
        ImFilterdialog(Function(f) f.TS_FilterBearbeiten, Sub(f)
                                                              neu.AddRange(Namen(f))
                                                              f.BT_Abbruch.PerformClick()
                                                          End Sub)
        Assert.Equal({"Kasse"}, neu)
    End Sub

    <Fact>
    Sub AuswahlWendetDenGewaehltenFilterAn()
        BuchAnlegen()
        ImFilterdialog(Function(f) f.TS_FilterBearbeiten, Sub(f)
                                                              JahrMonatTagWaehlen(f)
                                                              Speichern(f, "Maerz")
                                                              f.NeuerFilterToolStripMenuItem.PerformClick()
                                                              Verschieben(f.LB_KontoAnzeige, "Kasse")
                                                              Verschieben(f.LB_KategorieAnzeige, "Miete")
                                                              Speichern(f, "KasseMiete")
                                                              ' The dialog is left with Abbruch, yet both saved
                                                              ' filters are expected in the selection list
                                                              ' afterwards.
                                                              f.BT_Abbruch.PerformClick()
                                                          End Sub)
        ' Just setting SelectedItem in Form1's list must apply the saved filter to the grid.
        Programm.Ausfuehren(Sub() Forms.Form1.TS_FlterAuswahl.SelectedItem = "Maerz")
        Assert.Equal(Maerz, Zeilen())
        Programm.Ausfuehren(Sub() Forms.Form1.TS_FlterAuswahl.SelectedItem = "KasseMiete")
        Assert.Equal(KasseMiete, Zeilen())
        ' OK ohne brauchbaren Filter zeigt alles und leert die Auswahl; ihr Name ist wieder wählbar.
        ImFilterdialog(Function(f) f.TS_FilterBearbeiten, Sub(f)
                                                              f.NeuerFilterToolStripMenuItem.PerformClick()
                                                              f.BT_OK.PerformClick()
                                                          End Sub)
        Assert.Equal(Alle, Zeilen())
        Programm.Ausfuehren(Sub() Assert.Equal("", Forms.Form1.TS_FlterAuswahl.Text))
        Programm.Ausfuehren(Sub() Forms.Form1.TS_FlterAuswahl.SelectedItem = "KasseMiete")
        Assert.Equal(KasseMiete, Zeilen())
    End Sub

    <Fact>
    Sub EinAusKnopfWechseltZwischenFilterUndGanzemBuch()
        BuchAnlegen()
        ' Ohne Filter: Meldung und das ganze Buch.
        Programm.Ausfuehren(Sub() Forms.Form1.TS_FilterEinAus.PerformClick())
        Assert.Equal(Alle, Zeilen())
        Dim titel As String = Nothing
        Programm.Ausfuehren(Sub() titel = mSprache.SPR(291))
        ' The message is matched by its ending, a space followed by the language text SPR(291), so
        ' the check holds in any language.
        Assert.Contains(Programm.Meldungen, Function(m) m.EndsWith(" " & titel))
        ImFilterdialog(Function(f) f.TS_FilterBearbeiten, Sub(f)
                                                              JahrMonatTagWaehlen(f)
                                                              f.BT_OK.PerformClick()
                                                          End Sub)
        Assert.Equal(Maerz, Zeilen())
        ' Switching off restores all six entries with their total of 210, and switching on again
        ' returns to March with 140.
        Programm.Ausfuehren(Sub() Forms.Form1.TS_FilterEinAus.PerformClick())
        Assert.Equal(Alle, Zeilen())
        Assert.Equal(210.0, Eingang())
        Programm.Ausfuehren(Sub() Forms.Form1.TS_FilterEinAus.PerformClick())
        Assert.Equal(Maerz, Zeilen())
        Assert.Equal(140.0, Eingang())
    End Sub

    <Fact>
    Sub UngueltigesVonDatumWirdBeimVerlassenGeleertDasBisDatumBleibt()
        BuchAnlegen()
        Dim von As String = Nothing
        Dim bis As String = Nothing
        ImFilterdialog(Function(f) f.TS_FilterBearbeiten, Sub(f)
                                                              f.DateTimePicker2.Value = #12/31/2020#
                                                              f.TB_DatumVon.Text = "abc"
                                                              ' LostFocus is raised directly, because the dialog
                                                              ' checks the typed date only when the box is left.
                                                              Ausloesen(f.TB_DatumVon, "LostFocus")
                                                              von = f.TB_DatumVon.Text
                                                              bis = f.TB_DatumBis.Text
                                                              f.BT_OK.PerformClick()
                                                          End Sub)
        Assert.Equal("", von)
        Assert.Equal("31.12.2020", bis)
        ' Only the end date 31.12.2020 applies after the start was cleared, so every entry up to
        ' the end of 2020 is shown.
        Assert.Equal({"10.03.2019 Bank Essen", "20.03.2020 Bank Miete", "15.07.2020 Kasse Miete"}, Zeilen())
    End Sub

    ''' <summary>Setzt die Filterwerte wie der Dialog und gibt den WHERE-Text zurück.</summary>
    Private Function Where(ByVal jahrMonatTag As Boolean, ByVal datum As Boolean, Optional ByVal jahrVon As String = "", Optional ByVal jahrBis As String = "",
                           Optional ByVal monat As String = "", Optional ByVal tag As String = "", Optional ByVal von As String = "", Optional ByVal bis As String = "",
                           Optional ByVal konto As String = "", Optional ByVal kategorie As String = "") As String
        ' All ten values are set every time, so nothing from an earlier call leaks into the next
        ' WHERE text. Reading mVar.Filter then returns the text built from them.
        Dim text As String = Nothing
        Programm.Ausfuehren(Sub()
                                mVar.JahrMonatTagEinAus = jahrMonatTag
                                mVar.DatumEinAus = datum
                                mVar.FilterJahrVon = jahrVon
                                mVar.FilterJahrBis = jahrBis
                                mVar.FilterMonat = monat
                                mVar.FilterTag = tag
                                mVar.FilterDatumVon = von
                                mVar.FilterDatumBis = bis
                                mVar.FilterKonto = konto
                                mVar.FilterKategorie = kategorie
                                text = mVar.Filter
                            End Sub)
        Return text
    End Function

    <Fact>
    Sub FilterstringErstellenBautDenWhereText()
        Programm.Starten()
        ' Chr(255) separates the two values of a pair: the from/to button indexes for Monat and
        ' Tag, and several names for Konto and Kategorie.
        Dim t As String = Chr(255)
        ' The indexes count from zero, so the month pair 2..4 becomes Monat 3 to 5, and the day
        ' pair 0..0 collapses to Tag = '1'. Equal years collapse the same way to Jahr = '2020'.
        Assert.Equal("(Jahr = '2020') and (Monat >= '3' and Monat <= '5') and (Tag = '1')", Where(True, False, "2020", "2020", "2" & t & "4", "0" & t & "0"))
        ' The pair -1..-1 means no month chosen, so no Monat clause is written.
        Assert.Equal("(Jahr >= '2019' and Jahr <= '2021') and (Tag >= '10' and Tag <= '25')", Where(True, False, "2019", "2021", "-1" & t & "-1", "9" & t & "24"))
        Assert.Equal("(Jahr >= '2019')", Where(True, False, "2019"))
        ' A missing bound writes a single comparison: with only the upper year given, Jahr <=
        ' '2021' is written, and 11..11 becomes Monat = '12'.
        Assert.Equal("(Jahr <= '2021') and (Monat = '12')", Where(True, False, "", "2021", "11" & t & "11"))
        ' Mit dem Datumsbereich gelten Jahr, Monat und Tag nicht; Daten gehen als yyyy-MM-dd.
        Assert.Equal("(Datum >= '2020-03-01' and Datum <= '2021-12-31')", Where(True, True, "2019", "2021", "2" & t & "2", "", "01.03.2020", "31.12.2021"))
        ' Equal from and to dates collapse to a single equality test.
        Assert.Equal("(Datum = '2020-03-01')", Where(False, True, von:="01.03.2020", bis:="01.03.2020"))
        Assert.Equal("(Datum <= '2021-12-31') and (Konto = 'Bank' or Konto = 'Kasse')", Where(False, True, bis:="31.12.2021", konto:="Bank" & t & "Kasse"))
        ' Several names are joined with "or", and an apostrophe in a name is doubled inside the
        ' quotes.
        Assert.Equal("(Konto = 'Kasse') and (Kategorie = 'Miete' or Kategorie = 'Mieter''s')", Where(False, False, konto:="Kasse", kategorie:="Miete" & t & "Mieter's"))
        ' An unreadable from date with the date filter on yields an empty text, not a partial
        ' clause.
        Assert.Equal("", Where(False, True, von:="kein Datum"))
    End Sub

End Class
