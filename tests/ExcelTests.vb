Imports System.IO
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>
''' Shares the xUnit collection "Programm" with FilterTests, so the two classes never run in
''' parallel while both drive the same program forms.
''' </summary>
<Collection("Programm")>
Public Class ExcelTests

    ''' <summary>Ein Eintrag über den Knopf "Neu" und den Dialog fDatensatzBearbeiten.</summary>
    Private Shared Sub Buchen(ByVal datum As String, ByVal beleg As String, ByVal anmerkung As String, ByVal eingang As String, ByVal ausgang As String)
        ' The answer for fDatensatzBearbeiten is registered before the click below that opens the
        ' dialog. It fills all five boxes and confirms with OK; an empty string leaves that field
        ' blank, as with Ausgang for a receipt.
        Programm.Antwort(Of fDatensatzBearbeiten)(Sub(f)
                                                       f.TB_Datum.Text = datum
                                                       f.TB_Beleg.Text = beleg
                                                       f.TB_Anmerkung.Text = anmerkung
                                                       f.TB_Eingang.Text = eingang
                                                       f.TB_Ausgang.Text = ausgang
                                                       f.BT_OK.PerformClick()
                                                   End Sub)
        Programm.Ausfuehren(Sub() Forms.Form1.ToolStripButton1.PerformClick())
    End Sub

    ''' <summary>
    ''' Ein Pro-Kassenbuch mit drei Einträgen, dann "nach Excel" in der Werkzeugleiste: keine Meldung,
    ''' kein offenes Fortschrittsfenster, in Blattzeile 6 die Köpfe der genannten Spalten. Gibt die
    ''' Felder der Blattzeilen 7 bis 9.
    ''' </summary>
    Private Shared Function Exportieren(ByVal vorher As Action, ByVal spalten As String()) As String()()
        ' The order matters: first a fresh Pro book, then vorher (so option changes already apply
        ' to the grid), then the three entries, and only then the export.
        Programm.Starten(pro:=True)
        Programm.Ausfuehren(vorher)
        ' The dates run 01.03, 05.03 and 07.03. This gives the expected period line, and each
        ' entry fills exactly one of the sheet rows 7 to 9.
        Buchen("01.03.2024", "B1", "Einlage", "100", "")
        Buchen("05.03.2024", "B2", "Papier", "", "20,50")
        Buchen("07.03.2024", "B3", "Verkauf", "30", "")
        ' The last file and the message count are taken before the click, so the checks after it
        ' prove that a new file was written and that no message appeared.
        Dim datei As String = Excel.Application.LetzteDatei
        Dim meldungen As Integer = Programm.Meldungen.Count
        Dim koepfe As String = Nothing
        Programm.Ausfuehren(Sub()
                                Assert.True(Forms.Form1.TS_ExcelExport.Enabled)
                                Forms.Form1.TS_ExcelExport.PerformClick()
                                ' This is checked in the same UI call right after the click, so
                                ' the export must have closed its wait window before PerformClick
                                ' returns.
                                Assert.Empty(Application.OpenForms.OfType(Of ExcelWarten)())
                                ' The header texts are read from the main grid in the order of
                                ' spalten and joined with tabs, so they compare directly with the
                                ' tab-separated sheet row 6.
                                koepfe = String.Join(vbTab, spalten.Select(Function(s) Forms.Form1.DGV_1.Columns(s).HeaderText))
                            End Sub)
        Assert.Equal(meldungen, Programm.Meldungen.Count)
        Assert.NotEqual(datei, Excel.Application.LetzteDatei)
        ' The written file is read as tab-separated text lines. Index 3 is sheet row 4 (period),
        ' index 5 is row 6 (headers), and indexes 6 to 8 are the entry rows.
        Dim zeilen As String() = File.ReadAllLines(Excel.Application.LetzteDatei)
        Assert.Equal(koepfe, zeilen(5))
        ' Der Zeitraum reicht vom ersten bis zum letzten Eintrag.
        Assert.Equal("Periode: 01.03.2024 - 07.03.2024", zeilen(3).Split(CChar(vbTab))(0))
        ' Eine Blattzeile je Eintrag, darunter nichts mehr.
        Assert.Equal("", zeilen(9))
        ' Skipping 6 and taking 3 gives sheet rows 7, 8 and 9, each split into its fields.
        Return zeilen.Skip(6).Take(3).Select(Function(z) z.Split(CChar(vbTab))).ToArray()
    End Function

    <Fact>
    Sub NachExcelSchreibtKopfzeileEintraegeUndKassenformeln()
        Dim zeilen As String()() = Exportieren(Sub()
                                               End Sub, {"Datum", "Beleg", "Konto", "Anmerkung", "Kategorie", "Eingang", "Steuer", "Ausgang", "SteuernBetrag", "KasSteuer", "Kas"})
        ' The first eight fields follow the column order Datum to Ausgang, and blank amounts come
        ' out as "0". CStr builds the expected number in the current culture, so 20.5 is compared
        ' as written by that culture.
        Assert.Equal({"01.03.2024", "B1", "", "Einlage", "", CStr(100.0), "0", "0"}, zeilen(0).Take(8))
        Assert.Equal({"05.03.2024", "B2", "", "Papier", "", "0", "0", CStr(20.5)}, zeilen(1).Take(8))
        Assert.Equal({"07.03.2024", "B3", "", "Verkauf", "", CStr(30.0), "0", "0"}, zeilen(2).Take(8))
        ' Kas: Eingang minus Ausgang, ab der zweiten Zeile auf den Kassenstand darüber.
        Assert.Equal({"=RC[-5]-RC[-3]", "=R[-1]C+RC[-5]-RC[-3]", "=R[-1]C+RC[-5]-RC[-3]"}, zeilen.Select(Function(z) z(10)))
        ' KasSteuer sits at index 9: RC[-4] is Eingang (index 5), RC[-2] is Ausgang (index 7) and
        ' RC[-1] is SteuernBetrag (index 8). Only the first two rows are compared, and the term
        ' order differs between them.
        Assert.Equal({"=RC[-4]-RC[-1]-RC[-2]", "=R[-1]C+RC[-4]-RC[-2]-RC[-1]"}, zeilen.Take(2).Select(Function(z) z(9)))
    End Sub

    <Fact>
    Sub EinBuchMitEinemEintragWirdExportiert()
        ' This is the smallest book, with one entry: the period starts and ends on the same day,
        ' and the row below the entry is empty.
        Programm.Starten(pro:=True)
        Buchen("01.03.2024", "B1", "Einlage", "100", "")
        Dim datei As String = Excel.Application.LetzteDatei
        Programm.Ausfuehren(Sub() Forms.Form1.TS_ExcelExport.PerformClick())
        Assert.NotEqual(datei, Excel.Application.LetzteDatei)
        Dim zeilen As String() = File.ReadAllLines(Excel.Application.LetzteDatei)
        Assert.Equal("Periode: 01.03.2024 - 01.03.2024", zeilen(3).Split(CChar(vbTab))(0))
        Assert.Equal({"01.03.2024", "B1"}, zeilen(6).Split(CChar(vbTab)).Take(2))
        Assert.Equal("", zeilen(7))
    End Sub

    <Fact>
    Sub OhneSteuerUndZusatzspaltenZeigenDieKassenformelnAufEingangUndAusgang()
        ' The answer for fOptionen is registered before the menu click opens the dialog. It clears
        ' four checkboxes and confirms with Button2, leaving the five columns passed below.
        Dim zeilen As String()() = Exportieren(Sub()
                                                   Programm.Antwort(Of fOptionen)(Sub(f)
                                                                                      f.CB_Beleg.Checked = False
                                                                                      f.CB_Konto.Checked = False
                                                                                      f.CB_Kategorie.Checked = False
                                                                                      f.CB_Steuer.Checked = False
                                                                                      f.Button2.PerformClick()
                                                                                  End Sub)
                                                   Forms.Form1.OptionenToolStripMenuItem.PerformClick()
                                               End Sub, {"Datum", "Anmerkung", "Eingang", "Ausgang", "Kas"})
        ' With five columns, Kas sits at index 4, so the same formulas now use RC[-2] for Eingang
        ' and RC[-1] for Ausgang. The whole row is compared, so no extra field may follow.
        Assert.Equal({"01.03.2024", "Einlage", CStr(100.0), "0", "=RC[-2]-RC[-1]"}, zeilen(0))
        Assert.Equal({"05.03.2024", "Papier", "0", CStr(20.5), "=R[-1]C+RC[-2]-RC[-1]"}, zeilen(1))
        Assert.Equal({"07.03.2024", "Verkauf", CStr(30.0), "0", "=R[-1]C+RC[-2]-RC[-1]"}, zeilen(2))
    End Sub

End Class
