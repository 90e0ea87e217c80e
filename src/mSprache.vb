Module mSprache

    ''' <summary>
    ''' Indexed by the numeric key from column 0 of the language file; keys that no line supplies
    ''' stay Nothing and show as empty text.
    ''' </summary>
    Public SPR() As String
    ''' <summary>
    ''' Copied from mVar.Sprache on each Laden; the text column is sprache + 2, so sprache = 1 reads
    ''' field 3.
    ''' </summary>
    Dim sprache As Integer = 0

    Sub Laden()
        Dim zeilen(), felder() As String
        Dim datei As New System.IO.StreamReader(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\" & "Cashbook\cfg\" & "\spa.spa")
        Dim indexzeile, indexsprache, MaxWertSprache As Integer
        Dim inhalt As String = datei.ReadToEnd
        sprache = mVar.Sprache
        ' The whole file is read into memory first, so the reader is closed before any parsing
        ' starts.
        datei.Close()

        'lang ermitteln
        zeilen = inhalt.Split(Environment.NewLine)
        MaxWertSprache = 0
        ' First pass over every line finds the largest numeric key. For example, keys 0 to 334
        ' make SPR(0 To 334), which has 335 slots. Lines whose first field is not numeric, such as
        ' the header, are ignored.
        For indexzeile = 0 To zeilen.Length - 1
            felder = zeilen(indexzeile).Split(Chr(255))
            If felder(0) IsNot Nothing Then
                If IsNumeric(felder(0)) Then
                    If CInt(felder(0)) > MaxWertSprache Then MaxWertSprache = CInt(felder(0))
                End If
            End If
        Next
        ' ReDim without Preserve replaces the array, so each call to Laden starts from an
        ' all-Nothing table.
        ReDim SPR(MaxWertSprache)

        'Sprachen laden
        If fOptionen.CB_Sprache.Items.Count < 1 Then
            fOptionen.CB_Sprache.Items.Clear()

            felder = zeilen(0).Split(Chr(255))
            ' Walks the header fields from index 2 and leaves out the last field. It stops at the
            ' first name of one character or less, or "---", so languages after such a gap are not
            ' offered. List item k comes from field k+2, the same offset that sprache uses.
            For indexsprache = 2 To felder.Length - 2
                If felder(indexsprache).Length > 1 And felder(indexsprache) <> "---" Then
                    ' The German header names are shown under their own native names; any other
                    ' name is added unchanged.
                    If felder(indexsprache) = "Englisch" Then '(en), English(en), Spanisch(es), Portugisisch(pt), Türkisch(tr), Französisch(fr), Italienisch(it)
                        felder(indexsprache) = "English"
                    ElseIf felder(indexsprache) = "Spanisch" Then
                        felder(indexsprache) = "Español"
                    ElseIf felder(indexsprache) = "Portugisisch" Then
                        felder(indexsprache) = "Português"
                    ElseIf felder(indexsprache) = "Türkisch" Then
                        felder(indexsprache) = "Türk"
                    ElseIf felder(indexsprache) = "Französisch" Then
                        felder(indexsprache) = "Français"
                    ElseIf felder(indexsprache) = "Italienisch" Then
                        felder(indexsprache) = "Italiano"
                    End If
                    fOptionen.CB_Sprache.Items.Add(felder(indexsprache))
                Else
                    Exit For
                End If
            Next
        End If

        'Codierung laden
        If fCode.CB_Sprache.Items.Count < 1 Then
            ' The fCode list gets the same header names but without the native-name replacement.
            fCode.CB_Sprache.Items.Clear()
            felder = zeilen(0).Split(Chr(255))
            For indexsprache = 2 To felder.Length - 2
                If felder(indexsprache).Length > 1 And felder(indexsprache) <> "---" Then
                    fCode.CB_Sprache.Items.Add(felder(indexsprache))
                Else
                    Exit For
                End If
            Next
        End If

        Try
            'Array erstellen - prüfen ob alle IndexWerte vorhanden sind!!!!
            'Schon dann prüfen wenn alle Daten erfasst werden, damit die LEEREN-SatzArtArt-Zeile nicht hier mit eingetragen wird.
            TestTemp.ListBox1.Items.Clear()
            ' The last five lines of the file are never read as texts. For example, a file of 340
            ' lines is read at indices 0 to 334, although the first pass still counted keys on all
            ' lines.
            For indexzeile = 0 To zeilen.Length - 1 - 5
                felder = zeilen(indexzeile).Split(Chr(255))
                ' A line with fewer than three fields, such as a blank line, is listed with an empty
                ' text.
                TestTemp.ListBox1.Items.Add("s = " & indexzeile.ToString & "  AA.Length = " & felder.Length.ToString & "  " & If(felder.Length > 2, felder(2), "") & Environment.NewLine)
                ' The header line and any other line without a numeric key add nothing to SPR.
                If felder(0) IsNot Nothing Then
                    If IsNumeric(felder(0)) Then
                        ' If the tested column is missing, empty or "---", the text from column 3 is
                        ' used instead; a short line without column 3 leaves the key Nothing.
                        If felder.Length > sprache + 2 AndAlso felder(sprache + 2).Length > 0 AndAlso felder(sprache + 2) <> "---" Then
                            ' Example: with sprache = 2, a line keyed 17 stores field 4 in
                            ' SPR(17). If field 4 is "---", field 3 is stored instead.
                            SPR(CInt(felder(0))) = felder(sprache + 2)
                        Else
                            SPR(CInt(felder(0))) = If(felder.Length > 3, felder(3), Nothing)
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            ' An exception, such as a negative key or one too large for Integer, ends the loop
            ' here. Keys after the failing line stay Nothing.
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Fills the controls from the texts already in SPR, so it needs a prior Laden. Entries that
    ''' are Nothing leave captions blank rather than failing.
    ''' </summary>
    Sub Anzeigen()
        '-------Form1------------------------------------------------------------------------------------------------------------------------------------------------
        Form1.BT_Beenden.Text = SPR(0)
        Form1.ToolTip1.SetToolTip(Form1.BT_Beenden, SPR(29))
        Form1.ToolStripMenuItem5.Text = SPR(0)
        Form1.ToolStripMenuItem5.ToolTipText = SPR(30)
        Form1.TXTToolStripMenuItem.Text = SPR(1)
        Form1.TXTToolStripMenuItem.ToolTipText = SPR(35)

        Form1.ToolStripMenuItem4.Text = SPR(2)
        Form1.ToolStripMenuItem4.ToolTipText = SPR(32)
        Form1.NachExcelToolStripMenuItem.Text = SPR(3)
        Form1.NachExcelToolStripMenuItem.ToolTipText = SPR(46)
        Form1.DruckenToolStripMenuItem.Text = SPR(4)
        Form1.DruckenToolStripMenuItem.ToolTipText = SPR(33)
        Form1.ToolStripMenuItem3.Text = SPR(5)
        Form1.ToolStripMenuItem3.ToolTipText = SPR(34)
        Form1.ExportToolStripMenuItem.Text = SPR(6)
        Form1.ExportToolStripMenuItem.ToolTipText = SPR(36)
        Form1.ToolStripMenuItem1.Text = SPR(7)
        Form1.ToolStripMenuItem1.ToolTipText = SPR(37)
        Form1.ExtrasToolStripMenuItem.Text = SPR(8)
        Form1.ExtrasToolStripMenuItem.ToolTipText = SPR(38)
        Form1.FilterToolStripMenuItem.Text = SPR(9)
        Form1.FilterToolStripMenuItem.ToolTipText = SPR(39)
        Form1.ProjektdatenBearbeitenToolStripMenuItem.Text = SPR(10)
        Form1.ProjektdatenBearbeitenToolStripMenuItem.ToolTipText = SPR(40)
        Form1.OptionenToolStripMenuItem.Text = SPR(11)
        Form1.OptionenToolStripMenuItem.ToolTipText = SPR(41)
        Form1.DruckenToolStripMenuItem.Text = SPR(14)
        Form1.DruckenToolStripMenuItem.ToolTipText = SPR(43)
        Form1.LB_Projektname.Text = SPR(15) & " " & System.IO.Path.GetFileNameWithoutExtension(mVar.Dateiname)
        Form1.ToolTip1.SetToolTip(Form1.LB_Projektname, SPR(44))
        Dim worte() As String
        ' With more than two rows, the second space-separated word of the navigator's count text
        ' is taken as the row count. For a text like "von 25", worte(1) is "25", so the end date
        ' comes from row 24 and the start date from row 0.
        If Form1.DGV_1.Rows.Count > 2 Then
            worte = Form1.BindingNavigatorCountItem.Text.Split(" "c)
            Form1.LB_Periode.Text = SPR(16) & " " & CDate(Form1.DGV_1.Rows(0).Cells("Datum").Value).ToString("d") & " - " & CDate(Form1.DGV_1.Rows(CInt(worte(1)) - 1).Cells("Datum").Value).ToString("d")
        Else
            Form1.LB_Periode.Text = SPR(16)
        End If
        Form1.ToolTip1.SetToolTip(Form1.LB_Periode, SPR(45))
        ' The header texts go to fixed column indices 6 to 16, which must exist whenever the grid
        ' has rows. The window title and three tooltips are also only set in this case.
        If Form1.DGV_1.ColumnCount > 0 And Form1.DGV_1.RowCount > 0 Then
            Form1.DGV_1.Columns(6).HeaderText = SPR(17)
            Form1.DGV_1.Columns(7).HeaderText = SPR(18)
            Form1.DGV_1.Columns(8).HeaderText = SPR(19)
            Form1.DGV_1.Columns(9).HeaderText = SPR(20)
            Form1.DGV_1.Columns(11).HeaderText = SPR(21)
            Form1.DGV_1.Columns(13).HeaderText = SPR(22)
            Form1.DGV_1.Columns(12).HeaderText = SPR(23)
            Form1.DGV_1.Columns(16).HeaderText = SPR(24)
            Form1.DGV_1.Columns(15).HeaderText = SPR(25)
            Form1.DGV_1.Columns(14).HeaderText = SPR(26)
            Form1.DGV_1.Columns(10).HeaderText = SPR(28)
            Form1.Text = SPR(103) & "   " & System.IO.Path.GetFileNameWithoutExtension(mVar.Dateiname)
            Form1.ToolTip1.SetToolTip(Form1.TB_Eingang, SPR(47))
            Form1.ToolTip1.SetToolTip(Form1.TB_Ausgang, SPR(48))
            Form1.ToolTip1.SetToolTip(Form1.TB_Steuern, SPR(49))
        End If
        ' These two tooltips are set whether or not the grid holds data.
        Form1.ToolTip1.SetToolTip(Form1.TB_KasseSteuern, SPR(50))
        Form1.ToolTip1.SetToolTip(Form1.TB_Kasse, SPR(51))

        '-----ToolButtons--------------------------------------------------------------------------------------------------------------------------------------------------------
        Form1.BindingNavigatorMoveFirstItem.ToolTipText = SPR(52)
        Form1.BindingNavigatorMovePreviousItem.ToolTipText = SPR(53)
        Form1.BindingNavigatorPositionItem.ToolTipText = SPR(54)
        Form1.BindingNavigatorCountItem.ToolTipText = SPR(55)
        Form1.BindingNavigatorMoveNextItem.ToolTipText = SPR(56)

        Form1.ToolStripButton1.ToolTipText = SPR(57)
        Form1.ToolStripButton2.ToolTipText = SPR(58)
        Form1.ToolStripButton4.ToolTipText = SPR(59)
        Form1.BindingNavigatorDeleteItem.ToolTipText = SPR(60)
        Form1.TS_NeueDatei.ToolTipText = SPR(61)
        Form1.TS_DateiOeffnen.ToolTipText = SPR(63)
        Form1.TS_Speichern.ToolTipText = SPR(64)
        Form1.TS_Drucken.ToolTipText = SPR(65)
        Form1.TS_FilterBearbeiten.ToolTipText = SPR(66)
        Form1.TS_FlterAuswahl.ToolTipText = SPR(67)
        Form1.TS_FilterEinAus.ToolTipText = SPR(68)
        Form1.TS_ExcelExport.ToolTipText = SPR(46)
        Form1.ToolStripButton6.ToolTipText = SPR(35)
        Form1.BindingNavigatorMoveLastItem.ToolTipText = SPR(72)

        '-----Form FOptionen--------------------------------------------------------------------------------------------------------------------------------------------------
        fOptionen.Text = SPR(73)
        fOptionen.CB_Beleg.Text = SPR(74)
        fOptionen.ToolTip1.SetToolTip(fOptionen.CB_Beleg, SPR(80))
        fOptionen.CB_Konto.Text = SPR(75)
        fOptionen.ToolTip1.SetToolTip(fOptionen.CB_Konto, SPR(81))
        fOptionen.CB_Kategorie.Text = SPR(76)
        fOptionen.ToolTip1.SetToolTip(fOptionen.CB_Kategorie, SPR(82))
        fOptionen.LB_Sprache.Text = SPR(77)
        fOptionen.ToolTip1.SetToolTip(fOptionen.CB_Sprache, SPR(84))
        fOptionen.BT_Abbruch.Text = SPR(78)
        fOptionen.ToolTip1.SetToolTip(fOptionen.BT_Abbruch, SPR(86))
        fOptionen.Button2.Text = SPR(79)
        fOptionen.ToolTip1.SetToolTip(fOptionen.Button2, SPR(87))
        fOptionen.CB_Steuer.Text = SPR(85)
        fOptionen.ToolTip1.SetToolTip(fOptionen.CB_Steuer, SPR(83))
        fOptionen.CB_Brutto.Text = SPR(334)

        '-----DruckenFormSprache ----------------------------------------------------------------------------------------------------------------------------------------------------

        'Reihenfolge Beachten!!! Siehe Translate zu Sprache filtern!
        Form1.DruckenFormSprache = SPR(88) & Chr(255)
        Form1.DruckenFormSprache += SPR(89) & Chr(255)
        Form1.DruckenFormSprache += SPR(90) & Chr(255)
        Form1.DruckenFormSprache += SPR(91) & Chr(255)
        Form1.DruckenFormSprache += SPR(92) & Chr(255)
        Form1.DruckenFormSprache += SPR(94) & Chr(255)
        Form1.DruckenFormSprache += SPR(93) & Chr(255)
        Form1.DruckenFormSprache += SPR(96) & Chr(255)
        Form1.DruckenFormSprache += SPR(95) & Chr(255)
        Form1.DruckenFormSprache += SPR(97) & Chr(255)
        Form1.DruckenFormSprache += SPR(98) & Chr(255)
        Form1.DruckenFormSprache += SPR(99) & Chr(255)
        Form1.DruckenFormSprache += SPR(100) & Chr(255)
        Form1.DruckenFormSprache += SPR(101) & Chr(255)
        Form1.DruckenFormSprache += SPR(102) & Chr(255)
        Form1.DruckenFormSprache += SPR(331)

        'Message Box------------------------------------------------------------------------------------------------------------------------------------------------------------------
        Form1.MSGkeinFilterGewählt = SPR(62)
        Form1.MSGkeineDatenZumExportieren = SPR(271)
        Form1.MSGkeineDatenZumDrucken = SPR(99)
        Form1.MSGFehler = SPR(69)

        'Filtertextfeld
        fFilter.Text = SPR(104)
    End Sub
End Module
