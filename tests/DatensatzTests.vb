<Collection("Programm")>
Public Class DatensatzTests

    ''' <summary>Öffnet den Datensatzdialog über den Knopf und füllt ihn wie ein Benutzer.</summary>
    Private Sub Erfassen(ByVal knopf As ToolStripButton, ByVal datum As String, ByVal eingang As String, ByVal ausgang As String, Optional ByVal steuer As String = "")
        Programm.Antwort(Of fDatensatzBearbeiten)(Sub(f)
                                                      f.TB_Datum.Text = datum
                                                      f.TB_Eingang.Text = eingang
                                                      f.TB_Ausgang.Text = ausgang
                                                      f.CB_Steuer.Text = steuer
                                                      f.CB_Konto.Text = "Kasse"
                                                      f.BT_OK.PerformClick()
                                                  End Sub)
        Programm.Ausfuehren(Sub() knopf.PerformClick())
    End Sub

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
        Erfassen(Forms.Form1.ToolStripButton1, "10.03.2020", "100", "")
        Erfassen(Forms.Form1.ToolStripButton1, "05.03.2020", "", "30")
        Erfassen(Forms.Form1.ToolStripButton1, "20.03.2020", "50", "")
        Assert.Equal({"05.03.2020", "10.03.2020", "20.03.2020"}, Spalte("Datum").Select(Function(d) CDate(d).ToString("dd.MM.yyyy")))
        Assert.Equal({"-30.00", "70.00", "120.00"}, Spalte("Kas").Select(Function(k) CDbl(k).ToString("0.00", Globalization.CultureInfo.InvariantCulture)))
        Programm.Ausfuehren(Sub()
                                Assert.Equal(150.0, CDbl(Forms.Form1.TB_Eingang.Text))
                                Assert.Equal(120.0, CDbl(Forms.Form1.TB_Kasse.Text))
                            End Sub)
    End Sub

End Class
