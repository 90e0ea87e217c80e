''' <summary>
''' Recomputes the cash book shown in Form1.DGV_1 and publishes the totals to Form1.DGV. Each row's
''' Eingang, Ausgang and Steuer feed running balances kept in module fields. The balances are
''' written back into each row's Kas, KasSteuer and SteuernBetrag cells, and rows are tinted by
''' whether they hold income or spending. When the walk ends, the totals go to Form1.DGV properties
''' and the column widths are refitted.
''' </summary>
Module mKasseBerechnen

    ''' <summary>
    ''' This is the row counter for the loop in KassenBerechnen. It is kept at module level rather
    ''' than declared locally.
    ''' </summary>
    Private s As Integer
    Dim akEingang As Double = 0
    Dim akSteuer As Double = 0
    Dim akAusgang As Double = 0
    Dim akSteuernBetrag As Double = 0
    Dim akKasSteuern As Double = 0
    Dim akKas As Double = 0
    ''' <summary>
    ''' Running cash balance without tax, carried from row to row and reset to 0 on each call.
    ''' </summary>
    Dim LetzteKasse As Double = 0
    ''' <summary>
    ''' Running balance after subtracting each row's tax from Eingang.
    ''' </summary>
    Dim LetzteKasseSteuern As Double = 0
    Dim BezahlteSteuer As Double = 0
    Dim GesammtBezahlteSteuer As Double = 0
    Dim GesamterEingang As Double = 0
    Dim GesamterAusgang As Double = 0
    Dim GesamterKasse As Double = 0


    Public Sub KassenBerechnen()

        LetzteKasse = 0
        LetzteKasseSteuern = 0
        BezahlteSteuer = 0
        GesammtBezahlteSteuer = 0
        GesamterEingang = 0
        GesamterAusgang = 0
        ' An empty grid sets the totals to 0 and returns before the last row is read.
        If Form1.DGV_1.Rows.Count < 1 Then
            Form1.DGV.GesamterKasseSteuern = 0
            Form1.DGV.GesamterKasse = 0
            Form1.DGV.GesamterEingang = 0
            Form1.DGV.GesamterAusgang = 0
            Form1.DGV.BezSteuerbetrag = 0
            Exit Sub
        End If

        Dim BruttoFaktor As Double

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' DBNull cells count as 0. A row with both Eingang and Ausgang ends with the Ausgang
        ' colour, because that colour is set second.
        For s = 0 To Form1.DGV_1.Rows.Count - 1
            'Lese Eingang
            If IsDBNull(Form1.DGV_1.Rows(s).Cells("Eingang").Value) = True Then
                akEingang = 0
            Else
                akEingang = Form1.DGV_1.Rows(s).Cells("Eingang").Value
                Form1.DGV_1.Rows(s).DefaultCellStyle.BackColor = Color.FromArgb(232, 252, 255)
            End If

            GesamterEingang = GesamterEingang + akEingang

            'Lese Steuer
            If IsDBNull(Form1.DGV_1.Rows(s).Cells("Steuer").Value) = True Then
                akSteuer = 0
            Else
                ' The stored rate is scaled by 100, so a value of 0.19 becomes 19 and is used as a
                ' percentage below.
                akSteuer = CDbl(Form1.DGV_1.Rows(s).Cells("Steuer").Value) * 100
            End If

            Form1.DGV_1.Rows(s).Cells("Kas").Value = akEingang

            'Lese Ausgang
            If IsDBNull(Form1.DGV_1.Rows(s).Cells("Ausgang").Value) = True Then
                akAusgang = 0
            Else
                akAusgang = Form1.DGV_1.Rows(s).Cells("Ausgang").Value
                Form1.DGV_1.Rows(s).DefaultCellStyle.BackColor = Color.FromArgb(255, 238, 235)
            End If
            GesamterAusgang = GesamterAusgang + akAusgang
            ' Example: with a previous balance of 50, Eingang 100 and Ausgang 30, the cell shows
            ' 120.
            Form1.DGV_1.Rows(s).Cells("Kas").Value = LetzteKasse + akEingang - akAusgang
            LetzteKasse = LetzteKasse + akEingang - akAusgang
            'Berechnung   WichtigFlagKalkulation  
            '0 = Brutto
            '1 = Netto
            If Form1.DGV.eaSteuerBrutto Then
                ' Gross at 19: BruttoFaktor is 1.19, and Eingang 119 gives tax 19. Net: Eingang 100 gives
                ' 19. Only Eingang is taxed.
                BruttoFaktor = (akSteuer / 100) + 1          '   1.16
                BezahlteSteuer = akEingang - akEingang / BruttoFaktor
            Else
                BezahlteSteuer = (akEingang / 100) * akSteuer
            End If
            ' Cleared first, so a row whose tax is not positive shows 0 rather than an old value.
            Form1.DGV_1.Rows(s).Cells("SteuernBetrag").Value = 0
            GesammtBezahlteSteuer = GesammtBezahlteSteuer + BezahlteSteuer
            ' Both branches update KasSteuer the same way; only a positive tax is written to
            ' SteuernBetrag, as text. Example: a gross Eingang of 119 at rate 19 gives tax 19, so
            ' KasSteuer grows by 100 minus Ausgang.
            If BezahlteSteuer > 0 Then
                Form1.DGV_1.Rows(s).Cells("SteuernBetrag").Value = BezahlteSteuer.ToString
                Form1.DGV_1.Rows(s).Cells("KasSteuer").Value = LetzteKasseSteuern + akEingang - BezahlteSteuer - akAusgang
                LetzteKasseSteuern = LetzteKasseSteuern + akEingang - BezahlteSteuer - akAusgang
            Else
                Form1.DGV_1.Rows(s).Cells("KasSteuer").Value = LetzteKasseSteuern + akEingang - BezahlteSteuer - akAusgang
                LetzteKasseSteuern = LetzteKasseSteuern + akEingang - BezahlteSteuer - akAusgang
            End If

        Next

        ' These two totals are read from cells 15 and 16 of the last row by index, so they depend
        ' on column order. The other totals come from the summed fields.
        Form1.DGV.GesamterKasseSteuern = Form1.DGV_1.Rows(Form1.DGV_1.Rows.Count - 1).Cells(15).Value
        Form1.DGV.GesamterKasse = Form1.DGV_1.Rows(Form1.DGV_1.Rows.Count - 1).Cells(16).Value
        Form1.DGV.GesamterEingang = GesamterEingang
        Form1.DGV.GesamterAusgang = GesamterAusgang
        Form1.DGV.BezSteuerbetrag = GesammtBezahlteSteuer


        Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Column widths are refitted after the new values are in place.
        Form1.DGV.BerechnenAllerSpaltenbreitenImDGV()
    End Sub


End Module
