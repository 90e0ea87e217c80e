''' <summary>
''' Drive the record dialog and the main grid the way a user would, then check the grid's sorting,
''' its running cash balance in column Kas and the totals fields. The checks cover adding, copying,
''' editing and deleting records, saving and restarting, Enter handling for invalid amounts, and tax
''' rates written with a decimal point. Every answer to fDatensatzBearbeiten is registered through
''' Programm.Antwort before the button click that opens the dialog, and all grid and form access
''' runs inside Programm.Ausfuehren. Amounts are compared as text formatted with the invariant
''' culture, so the expected strings do not depend on the grid's culture.
''' </summary>
<Collection("Programm")>
Public Class DatensatzTests

    ''' <summary>Öffnet den Datensatzdialog über den Knopf und füllt ihn wie ein Benutzer.</summary>
    Private Sub Erfassen(ByVal knopf As Func(Of Form1, ToolStripButton), ByVal datum As String, ByVal eingang As String, ByVal ausgang As String, Optional ByVal steuer As String = "")
        ' Set only when the dialog actually appears, so that a button that opens nothing fails the
        ' assert at the end instead of passing unnoticed. The account is always "Kasse", and the
        ' tax rate defaults to empty.
        Dim gezeigt As Boolean = False
        Programm.Antwort(Of fDatensatzBearbeiten)(Sub(f)
                                                      gezeigt = True
                                                      f.TB_Datum.Text = datum
                                                      f.TB_Eingang.Text = eingang
                                                      f.TB_Ausgang.Text = ausgang
                                                      f.CB_Steuer.Text = steuer
                                                      f.CB_Konto.Text = "Kasse"
                                                      f.BT_OK.PerformClick()
                                                  End Sub)
        Programm.Ausfuehren(Sub() knopf(Forms.Form1).PerformClick())
        Assert.True(gezeigt, "kein Datensatzdialog")
    End Sub

    ''' <summary>
    ''' Collects each grid row's FormattedValue in the named column as text, top to bottom, which is
    ''' the displayed order. The list is filled inside Ausfuehren and returned afterwards.
    ''' </summary>
    Private Function Spalte(ByVal name As String) As List(Of String)
        Dim werte As New List(Of String)
        Programm.Ausfuehren(Sub()
                                For Each z As DataGridViewRow In Forms.Form1.DGV_1.Rows
                                    werte.Add(z.Cells(name).FormattedValue.ToString())
                                Next
                            End Sub)
        Return werte
    End Function

    <Fact>
    Sub NeuerDatensatzErscheintAmDatumMitKassenstand()
        Programm.Starten()
        ' Dates are entered out of order; the grid is expected to sort them by date.
        Erfassen(Function(f) f.ToolStripButton1, "10.03.2020", "100", "")
        Erfassen(Function(f) f.ToolStripButton1, "05.03.2020", "", "30")
        Erfassen(Function(f) f.ToolStripButton1, "20.03.2020", "50", "")
        ' Each shown date is parsed and reformatted, so the comparison does not depend on how the
        ' grid displays it.
        Assert.Equal({"05.03.2020", "10.03.2020", "20.03.2020"}, Spalte("Datum").Select(Function(d) CDate(d).ToString("dd.MM.yyyy")))
        ' Running balance in date order: the 30 outflow gives -30, plus 100 gives 70, plus 50
        ' gives 120.
        Assert.Equal({"-30.00", "70.00", "120.00"}, Spalte("Kas").Select(Function(k) CDbl(k).ToString("0.00", Globalization.CultureInfo.InvariantCulture)))
        Programm.Ausfuehren(Sub()
                                ' Total income is 100 + 50 = 150; the cash total equals the last
                                ' balance, 120.
                                Assert.Equal(150.0, CDbl(Forms.Form1.TB_Eingang.Text))
                                Assert.Equal(120.0, CDbl(Forms.Form1.TB_Kasse.Text))
                            End Sub)
    End Sub

    Private Sub Auswaehlen(ByVal zeile As Integer)
        ' The edit and copy buttons act on the current row, so this sets CurrentCell to the Datum
        ' cell of that row index.
        Programm.Ausfuehren(Sub() Forms.Form1.DGV_1.CurrentCell = Forms.Form1.DGV_1.Rows(zeile).Cells("Datum"))
    End Sub

    Private Function Betraege(ByVal name As String) As List(Of String)
        ' Blank cells stay "" rather than going through CDbl, which throws on an empty string.
        Return Spalte(name).Select(Function(k) If(k = "", "", CDbl(k).ToString("0.00", Globalization.CultureInfo.InvariantCulture))).ToList()
    End Function

    <Fact>
    Sub KopierenUndBearbeitenWirkenAufDieAusgewaehlteZeile()
        Programm.Starten()
        Erfassen(Function(f) f.ToolStripButton1, "01.02.2021", "10", "")
        Erfassen(Function(f) f.ToolStripButton1, "02.02.2021", "20", "")
        Erfassen(Function(f) f.ToolStripButton1, "03.02.2021", "30", "")
        Auswaehlen(0)
        ' Kopieren: der Dialog kommt mit den Werten der ausgewählten Zeile.
        Dim vorgabe As String = Nothing
        ' The copy button opens the dialog preset with the selected row; the preset is captured
        ' and confirmed unchanged.
        Programm.Antwort(Of fDatensatzBearbeiten)(Sub(f)
                                                      vorgabe = f.TB_Datum.Text & " " & f.TB_Eingang.Text
                                                      f.BT_OK.PerformClick()
                                                  End Sub)
        Programm.Ausfuehren(Sub() Forms.Form1.ToolStripButton2.PerformClick())
        ' The preset amount is shown with a decimal comma, "10,00".
        Assert.Equal("01.02.2021 10,00", vorgabe)
        ' The copy is added beside its original, so income reads 10, 10, 20, 30.
        Assert.Equal({"10.00", "10.00", "20.00", "30.00"}, Betraege("Eingang"))
        ' Bearbeiten der dritten Zeile ändert nur sie.
        Auswaehlen(2)
        ' Index 2 is now the 20 entry; editing it to 25 gives balances 10, 20, 45 and 75.
        Erfassen(Function(f) f.ToolStripButton4, "02.02.2021", "25", "")
        Assert.Equal({"10.00", "10.00", "25.00", "30.00"}, Betraege("Eingang"))
        Assert.Equal({"10.00", "20.00", "45.00", "75.00"}, Betraege("Kas"))
    End Sub

    <Fact>
    Sub GespeicherteDatensaetzeBleibenNachNeustartBearbeitbarUndLoeschbar()
        Programm.Starten()
        Erfassen(Function(f) f.ToolStripButton1, "01.01.2022", "100", "")
        Erfassen(Function(f) f.ToolStripButton1, "02.01.2022", "", "40")
        ' The first save happens before the edit and the new record, so later changes are made to
        ' records that are already stored.
        Programm.Ausfuehren(Sub() Forms.Form1.AllesSpeichern())
        ' Nach dem Speichern in derselben Sitzung: bearbeiten, löschen und noch einmal speichern.
        Auswaehlen(1)
        ' Index 1 is the 40 outflow; it becomes 45.
        Erfassen(Function(f) f.ToolStripButton4, "02.01.2022", "", "45")
        Erfassen(Function(f) f.ToolStripButton1, "03.01.2022", "7", "")
        Programm.Ausfuehren(Sub() Forms.Form1.AllesSpeichern())
        Auswaehlen(0)
        ' Deleting the 100 income leaves 0 - 45 = -45 and -45 + 7 = -38.
        Programm.Ausfuehren(Sub() Forms.Form1.BindingNavigatorDeleteItem.PerformClick())
        Assert.Equal({"-45.00", "-38.00"}, Betraege("Kas"))
        Programm.Ausfuehren(Sub() Assert.Equal(-38.0, CDbl(Forms.Form1.TB_Kasse.Text)))
        ' The delete comes after the last save, and Form1 is closed instead of saved; the checks
        ' after the restart expect the deletion to be there.
        Programm.Ausfuehren(Sub() Forms.Form1.Close())
        Programm.Starten(neu:=False)
        Assert.Equal({"", "7.00"}, Betraege("Eingang"))
        Assert.Equal({"45.00", ""}, Betraege("Ausgang"))
        Assert.Equal({"-45.00", "-38.00"}, Betraege("Kas"))
    End Sub

    <Fact>
    Sub NachDemLoeschenBearbeitetDerKnopfDieAngezeigteZeile()
        Programm.Starten()
        Erfassen(Function(f) f.ToolStripButton1, "05.01.2026", "1", "")
        Erfassen(Function(f) f.ToolStripButton1, "10.01.2026", "2", "")
        Erfassen(Function(f) f.ToolStripButton1, "15.01.2026", "3", "")
        Programm.Ausfuehren(Sub() Forms.Form1.AllesSpeichern())
        Auswaehlen(0)
        ' After the first row is deleted, the grid's current row moves to the 10.01.2026 entry.
        Programm.Ausfuehren(Sub() Forms.Form1.BindingNavigatorDeleteItem.PerformClick())
        Dim angezeigt As String = Nothing, vorgabe As String = Nothing
        ' The displayed date of the current row is captured before the edit button is pressed.
        Programm.Ausfuehren(Sub() angezeigt = CDate(Forms.Form1.DGV_1.CurrentRow.Cells("Datum").Value).ToString("dd.MM.yyyy"))
        Programm.Antwort(Of fDatensatzBearbeiten)(Sub(f)
                                                      vorgabe = f.TB_Datum.Text
                                                      f.BT_Abbruch.PerformClick()
                                                  End Sub)
        Programm.Ausfuehren(Sub() Forms.Form1.ToolStripButton4.PerformClick())
        Assert.Equal("10.01.2026", angezeigt)
        ' The edit dialog must be preset from that displayed row, not from the deleted one.
        Assert.Equal(angezeigt, vorgabe)
    End Sub

    <Fact>
    Sub BearbeitenNachNeuladenZeigtDieWerteDerZeile()
        Programm.Starten()
        Erfassen(Function(f) f.ToolStripButton1, "01.01.2022", "100", "")
        Erfassen(Function(f) f.ToolStripButton1, "02.01.2022", "", "40")
        ' Ohne Filter lädt der Ein/Aus-Knopf nach seiner Meldung das ganze Kassenbuch neu.
        Programm.Ausfuehren(Sub() Forms.Form1.TS_FilterEinAus.PerformClick())
        ' Index 1 is the 40 outflow; its preset must read "02.01.2022 40,00", with balances 100
        ' and 60.
        Auswaehlen(1)
        Dim vorgabe As String = Nothing
        Programm.Antwort(Of fDatensatzBearbeiten)(Sub(f)
                                                      vorgabe = f.TB_Datum.Text & " " & f.TB_Ausgang.Text
                                                      f.BT_Abbruch.PerformClick()
                                                  End Sub)
        Programm.Ausfuehren(Sub() Forms.Form1.ToolStripButton4.PerformClick())
        Assert.Equal("02.01.2022 40,00", vorgabe)
        Assert.Equal({"100.00", "60.00"}, Betraege("Kas"))
    End Sub

    ''' <summary>Drückt Enter in einem Feld des Datensatzdialogs, wie es sein KeyPress-Handler erhält.</summary>
    Private Sub Enter(ByVal f As fDatensatzBearbeiten, ByVal feld As Control)
        ' Finds the non-public instance handler named after the control plus "_KeyPress" and
        ' invokes it with character 13, the carriage return. The field needs such a handler;
        ' otherwise GetMethod returns Nothing and Invoke throws.
        GetType(fDatensatzBearbeiten).GetMethod(feld.Name & "_KeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {feld, New KeyPressEventArgs(ChrW(13))})
    End Sub

    <Fact>
    Sub EnterMitUngueltigemBetragLaesstDenDialogOffen()
        Programm.Starten()
        ' Eingang bleibt ungültig markiert: Enter in jedem Feld darf den Dialog nicht schließen.
        For Each feld As String In {"TB_Eingang", "TB_Ausgang", "TB_Beleg", "TB_Anmerkung"}
            ' Copied into a local so that each queued lambda keeps its own field name.
            Dim name As String = feld
            Programm.Antwort(Of fDatensatzBearbeiten)(Sub(f)
                                                          f.TB_Datum.Text = "05.03.2020"
                                                          ' "1,2,3" contains two commas and is therefore no
                                                          ' valid amount.
                                                          f.TB_Eingang.Text = "1,2,3"
                                                          Enter(f, f.Controls.Find(name, True)(0))
                                                      End Sub)
        Next
        Programm.Antwort(Of fDatensatzBearbeiten)(Sub(f)
                                                      f.TB_Eingang.Text = "5"
                                                      Enter(f, f.TB_Eingang)
                                                  End Sub)
        Programm.Ausfuehren(Sub() Forms.Form1.ToolStripButton1.PerformClick())
        ' Only one record is added, the one with 5.
        Assert.Equal({"5.00"}, Betraege("Eingang"))
    End Sub

    <Fact>
    Sub BetragUndSteuerMitDezimalpunktUnterEnglischerKultur()
        Programm.Starten(kultur:="en-US")
        Programm.Antwort(Of fDatensatzBearbeiten)(Sub(f)
                                                      ' Under en-US the date is entered as yyyy-MM-dd and
                                                      ' the amount and rate with a point.
                                                      f.TB_Datum.Text = "2020-03-05"
                                                      f.CB_Steuer.Text = "19.0"
                                                      f.TB_Eingang.Text = "12.50"
                                                      Enter(f, f.TB_Eingang)
                                                  End Sub)
        ' Lehnt der Dialog den Steuersatz ab, bleibt er offen und wird abgebrochen.
        Programm.Antwort(Of fDatensatzBearbeiten)(Sub(f) f.BT_Abbruch.PerformClick())
        Programm.Ausfuehren(Sub()
                                Dim kultur As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
                                ' The thread culture is switched only for the click and the
                                ' checks, and restored in Finally so later code on this thread
                                ' keeps its culture.
                                Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
                                Try
                                    Forms.Form1.ToolStripButton1.PerformClick()
                                    Assert.Equal(1, Forms.Form1.DGV_1.RowCount)
                                    Assert.Equal(12.5, CDbl(Forms.Form1.DGV_1.Rows(0).Cells("Eingang").Value))
                                    ' 19.0 is stored as a fraction, 19 / 100 = 0.19, and compared
                                    ' to six decimal places.
                                    Assert.Equal(0.19, CDbl(Forms.Form1.DGV_1.Rows(0).Cells("Steuer").Value), 6)
                                Finally
                                    Threading.Thread.CurrentThread.CurrentCulture = kultur
                                End Try
                            End Sub)
    End Sub

    <Fact>
    Sub SteuersatzMitPunktGiltNachDemVerlassenAlsProzent()
        Programm.Starten()
        Programm.Antwort(Of fDatensatzBearbeiten)(Sub(f)
                                                      f.TB_Datum.Text = "05.03.2020"
                                                      f.CB_Steuer.Text = "19.0"
                                                      ' No real focus change takes place, so the LostFocus
                                                      ' handler is invoked directly; it must turn "19.0"
                                                      ' into a rate that is stored as 0.19.
                                                      GetType(fDatensatzBearbeiten).GetMethod("CB_Steuer_LostFocus", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.CB_Steuer, EventArgs.Empty})
                                                      f.TB_Eingang.Text = "100"
                                                      f.BT_OK.PerformClick()
                                                  End Sub)
        Programm.Ausfuehren(Sub() Forms.Form1.ToolStripButton1.PerformClick())
        Programm.Ausfuehren(Sub() Assert.Equal(0.19, CDbl(Forms.Form1.DGV_1.Rows(0).Cells("Steuer").Value), 6))
    End Sub

    <Fact>
    Sub NeuerDatensatzNachNeustartMitGeloeschtemLeerenErstenEintrag()
        Programm.Starten()
        ' Ein Eintrag ohne Beträge wird beim nächsten Laden als gelöscht markiert.
        Erfassen(Function(f) f.ToolStripButton1, "01.01.2023", "", "")
        ' The first, empty entry is expected to vanish after the restart, so only the three
        ' records with amounts remain.
        Erfassen(Function(f) f.ToolStripButton1, "02.01.2023", "10", "")
        Erfassen(Function(f) f.ToolStripButton1, "03.01.2023", "20", "")
        Erfassen(Function(f) f.ToolStripButton1, "04.01.2023", "30", "")
        Programm.Ausfuehren(Sub() Forms.Form1.AllesSpeichern())
        Programm.Starten(neu:=False)
        ' Adding a record after the restart must work, and the empty entry must still not appear:
        ' income reads 10, 20, 30, 40.
        Erfassen(Function(f) f.ToolStripButton1, "05.01.2023", "40", "")
        Assert.Equal({"10.00", "20.00", "30.00", "40.00"}, Betraege("Eingang"))
    End Sub

End Class
