''' <summary>
''' Kontrollfenster: die Standardinstanz spiegelt Filterwerte und Spaltenbreiten und wird nie angezeigt.
''' </summary>
Public Class fKontrolle

    ''' <summary>
    ''' Copies each filter value from mVar and each column width from Form1.DGV into its own text
    ''' box, so the window shows their current state whenever this is called.
    ''' </summary>
    Sub VariablenAktualisieren()
        TB_Tag.Text = mVar.FilterTag
        TB_Monat.Text = mVar.FilterMonat
        TB_DatumVonBisJahr.Text = mVar.FilterJahr
        ' The two year bounds share one box, joined by a spaced dash: bounds 2020 and 2023 show as
        ' 2020 - 2023.
        TB_Jahr.Text = mVar.FilterJahrVon & " - " & mVar.FilterJahrBis
        TB_DatumVon.Text = mVar.FilterDatumVon
        TB_DatumBis.Text = mVar.FilterDatumBis
        TB_Konto.Text = mVar.FilterKonto
        TB_Kategorie.Text = mVar.FilterKategorie
        TB_Filtersatz.Text = mVar.FilterString
        TB_Filter.Text = mVar.Filter

        ' Widths go through ToString, one box per grid column.
        TB_IDBreite.Text = Form1.DGV.sprID.ToString()
        TB_IDsecBreite.Text = Form1.DGV.sprIDsec.ToString()
        TB_erstellDatumBreite.Text = Form1.DGV.sprErstellDatum.ToString()
        TB_DatumBreite.Text = Form1.DGV.sprDatum.ToString()
        TB_BelegBreite.Text = Form1.DGV.sprBeleg.ToString()
        TB_KontoBreite.Text = Form1.DGV.sprKonto.ToString()
        TB_KategorieBreite.Text = Form1.DGV.sprKategorie.ToString()
        TB_AnmerkungBreite.Text = Form1.DGV.sprAnmerkung.ToString()
        TB_EingangBreite.Text = Form1.DGV.sprEingang.ToString()
        TB_SteuerBreite.Text = Form1.DGV.sprSteuer.ToString()
        TB_AusgangBreite.Text = Form1.DGV.sprAusgang.ToString()
        TB_SteuerBetragBreite.Text = Form1.DGV.sprSteuerBetrag.ToString()
        TB_KasseSteuernBreite.Text = Form1.DGV.sprKasseSteuer.ToString()
        TB_KasseBreite.Text = Form1.DGV.sprKasse.ToString()
    End Sub

End Class
