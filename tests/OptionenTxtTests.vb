Imports System.IO
Imports System.Reflection

<Collection("Programm")>
Public Class OptionenTxtTests

    <Fact>
    Sub AusgeschalteteSpalteBleibtNachNeustartAus()
        Programm.Starten()
        ' Queued before the menu click on the UI thread that opens fOptionen. The answer unchecks
        ' the Konto column and clicks Button2.
        Programm.Antwort(Of fOptionen)(Sub(f)
                                           f.CB_Konto.Checked = False
                                           f.Button2.PerformClick()
                                       End Sub)
        Programm.Ausfuehren(Sub()
                                Forms.Form1.OptionenToolStripMenuItem.PerformClick()
                                ' Checked in the running session, right after the options form has
                                ' closed.
                                Assert.False(Forms.Form1.DGV_1.Columns("Konto").Visible)
                                ' Der Schalter für den Kassenstand blendet die Spalte Kas aus.
                                Forms.Form1.DGV.eaKasseBetrag = False
                                Assert.False(Forms.Form1.DGV_1.Columns("Kas").Visible)
                                ' Closing Form1 ends the session before Starten discards the
                                ' default instances.
                                Forms.Form1.Close()
                            End Sub)
        ' neu:=False keeps the Cashbook folder, so the hidden column has to come back from what
        ' was stored.
        Programm.Starten(neu:=False)
        Programm.Ausfuehren(Sub()
                                Assert.False(Forms.Form1.DGV.eaKonto)
                                Assert.False(Forms.Form1.DGV_1.Columns("Konto").Visible)
                                ' Beleg stays visible, so only the column switched off in the
                                ' options form is affected.
                                Assert.True(Forms.Form1.DGV_1.Columns("Beleg").Visible)
                            End Sub)
    End Sub

    <Fact>
    Sub TxtExportSchreibtGewaehlteSpaltenJedesDatensatzes()
        ' With pro:=True, Starten queues no answer for fAnmelden. Its return value is the HOME
        ' folder that receives the export files.
        Dim home As String = Programm.Starten(pro:=True)
        ' Each record has one empty amount: the first has no Ausgang, which gives a trailing empty
        ' field such as "05.01.2020;1;Miete;100,00;".
        DatensatzAnlegen("05.01.2020", "1", "Miete", "100,00", "")
        DatensatzAnlegen("06.01.2020", "2", "Brot", "", "12,50")

        ' Zweimal exportiert, mit anderen Spalten und Trennzeichen: der Dialog baut seine Boxen neu.
        Assert.Equal({"Datum;Beleg;Anmerkung;Eingang;Ausgang", "05.01.2020;1;Miete;100,00;", "06.01.2020;2;Brot;;12,50"},
                     Exportieren(home & "/a.txt", ";", "Datum", "Beleg", "Anmerkung", "Eingang", "Ausgang"))
        ' A second export with two columns and "/" shows that the dialog builds its checkboxes
        ' from the visible columns again instead of keeping the first choice.
        Assert.Equal({"Beleg/Anmerkung", "1/Miete", "2/Brot"}, Exportieren(home & "/b.txt", "/", "Beleg", "Anmerkung"))
    End Sub

    ''' <summary>Legt einen Datensatz an wie der Knopf "Neu" mit dem Dialog fDatensatzBearbeiten.</summary>
    Private Sub DatensatzAnlegen(ByVal datum As String, ByVal beleg As String, ByVal anmerkung As String, ByVal eingang As String, ByVal ausgang As String)
        ' Queued before the click that opens the dialog; BT_OK takes over the filled-in record.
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
    ''' Öffnet den TXT-Export über die Werkzeugleiste, lässt nur die genannten Spalten an, wählt das
    ''' Trennzeichen, drückt "Speichern" und gibt im Speichern-Dialog (unter Mono ein Formular) den
    ''' Pfad ein. Gibt die Zeilen der geschriebenen Datei zurück.
    ''' </summary>
    Private Function Exportieren(ByVal pfad As String, ByVal trennzeichen As String, ByVal ParamArray spalten() As String) As String()
        ' Set by the answer on the UI thread and compared only after Ausfuehren has returned.
        Dim boxen As Integer
        Programm.Antwort(Of ftxtExport)(Sub(f)
                                            ' The answer runs on the UI thread, so Forms is usable
                                            ' here. Column names are mapped to header texts
                                            ' because the checkboxes are labelled with header
                                            ' texts.
                                            Dim koepfe = spalten.Select(Function(s) Forms.Form1.DGV_1.Columns(s).HeaderText).ToList()
                                            Dim alle As List(Of CheckBox) = f.Controls.OfType(Of CheckBox)().ToList()
                                            boxen = alle.Count
                                            For Each cb As CheckBox In alle.Where(Function(c) Not koepfe.Contains(c.Text))
                                                ' Each checkbox that is not named is clicked once
                                                ' through Control.OnClick. The reflected call
                                                ' dispatches to the checkbox's own override, so it
                                                ' toggles as a user click would, and only the named
                                                ' columns stay selected.
                                                GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(cb, {EventArgs.Empty})
                                            Next
                                            f.CB_Trennzeichen.SelectedItem = trennzeichen
                                            ' Queued so that the answer finishes before Speichern
                                            ' runs; the save dialog opened by that click is then
                                            ' handled by the next answer.
                                            f.BeginInvoke(New Action(Sub() f.BT_Speichern.PerformClick()))
                                        End Sub)
        Programm.Antwort(Function(f)
                             ' Any other form is left alone: returning False puts this answer back
                             ' in the list for a later form.
                             If f.GetType().Name <> "DialogForm" Then Return False
                             ' Single requires exactly one editable combo box anywhere in the
                             ' dialog, the file name field; none or several throws.
                             Dim name As ComboBox = Alle(f).OfType(Of ComboBox)().Single(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                             name.Text = pfad
                             ' Queued for the same reason as the Speichern click.
                             f.BeginInvoke(New Action(Sub() CType(f.AcceptButton, Button).PerformClick()))
                             Return True
                         End Function)
        Dim sichtbar As Integer
        Programm.Ausfuehren(Sub()
                                ' Mono klickt auch einen gesperrten Knopf: der Benutzer kann es nicht.
                                Assert.True(Forms.Form1.ToolStripButton6.Enabled, "TXT-Export gesperrt")
                                Forms.Form1.ToolStripButton6.PerformClick()
                                ' Counted after the click has returned, when the export form has
                                ' already closed.
                                sichtbar = Forms.Form1.DGV_1.Columns.Cast(Of DataGridViewColumn)().Count(Function(c) c.Visible)
                            End Sub)
        ' Eine Box je sichtbarer Spalte, auch beim zweiten Öffnen.
        Assert.Equal(sichtbar, boxen)
        Return File.ReadAllLines(pfad)
    End Function

    Private Function Alle(ByVal c As Control) As IEnumerable(Of Control)
        ' Depth-first: each child is followed by its own descendants, so a panel holding a combo
        ' box gives the panel, then the combo box.
        Return c.Controls.Cast(Of Control)().SelectMany(Function(k) {k}.Concat(Alle(k)))
    End Function

End Class
