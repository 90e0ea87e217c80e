Imports System.IO
Imports System.Text.RegularExpressions

<Collection("Programm")>
Public Class SpracheTests

    ''' <summary>
    ''' Registers the options-dialog handler before the menu click that opens the dialog. Only the
    ''' language index is changed and then Cancel is clicked, yet the later assertions see the new
    ''' labels, so selecting the entry alone switches the language.
    ''' </summary>
    Private Sub SpracheWaehlen(ByVal nummer As Integer)
        Programm.Antwort(Of fOptionen)(Sub(f)
                                           f.CB_Sprache.SelectedIndex = nummer
                                           f.BT_Abbruch.PerformClick()
                                       End Sub)
        Programm.Ausfuehren(Sub() Forms.Form1.OptionenToolStripMenuItem.PerformClick())
    End Sub

    ''' <summary>
    ''' Collects four labels as one space-separated string: three from the main form, plus one from
    ''' the filter dialog, which is opened through its toolbar button and closed again with Cancel.
    ''' </summary>
    Private Function Beschriftungen() As String
        Dim texte As String = Nothing
        Programm.Ausfuehren(Sub() texte = Forms.Form1.BT_Beenden.Text & " " & Forms.Form1.ExtrasToolStripMenuItem.Text & " " & Forms.Form1.LB_Periode.Text)
        ' Dazu die Beschriftung vor den Jahreslisten des Filterdialogs.
        Programm.Antwort(Of fFilter)(Sub(f)
                                         texte &= " " & f.TB_Jahr.Text
                                         f.BT_Abbruch.PerformClick()
                                     End Sub)
        Programm.Ausfuehren(Sub() Forms.Form1.TS_FilterBearbeiten.PerformClick())
        Return texte
    End Function

    <Fact>
    Sub OptionenSchaltenDieSpracheUmOhneTexteGiltEnglisch()
        Programm.Starten()
        ' A fresh start shows the German labels.
        Assert.Equal("Beenden Extras Zeitraum: Jahr", Beschriftungen())
        SpracheWaehlen(1)
        Assert.Equal("Exit Tools Period: Year", Beschriftungen())
        ' Going back to German first means that the English result after index 2 comes from the
        ' fallback for a language without its own texts. It is not left over from the previous
        ' choice.
        SpracheWaehlen(0)
        SpracheWaehlen(2)
        Assert.Equal("Exit Tools Period: Year", Beschriftungen())
    End Sub

    <Fact>
    Sub JederTextDesProgrammsStehtDeutschUndEnglischInSpaSpa()
        ' Climbs from the test output directory to the program sources. The regex collects every
        ' literal key used as SPR(n) or SPR.Item(n).
        Dim quellen As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../src")
        Dim nummern As New SortedSet(Of Integer)
        For Each datei As String In Directory.GetFiles(quellen, "*.vb")
            For Each m As Match In Regex.Matches(File.ReadAllText(datei), "SPR(?:\.Item)?\((\d+)\)")
                nummern.Add(CInt(m.Groups(1).Value))
            Next
        Next
        ' Guards against a wrong path or pattern, which would leave the set empty and let the
        ' check below pass without testing anything.
        Assert.True(nummern.Count > 300)
        Programm.Starten()
        For Each sprache As Integer In {0, 1}
            Programm.Ausfuehren(Sub()
                                    mVar.Sprache = sprache
                                    mSprache.Laden()
                                    ' For each language, every key used in the code must lie
                                    ' inside the loaded array and map to a non-empty text.
                                    Assert.Empty(nummern.Where(Function(n) n >= mSprache.SPR.Length OrElse String.IsNullOrEmpty(mSprache.SPR(n))))
                                End Sub)
        Next
    End Sub

    <Fact>
    Sub LeereUndKurzeZeilenInSpaSpaLassenDieTexteDahinterStehen()
        Dim datei As String = Path.Combine(Programm.Starten(), "Cashbook", "cfg", "spa.spa")
        Dim zeilen As New List(Of String)(File.ReadAllLines(datei))
        ' Schluessel 12 nur mit dem deutschen Text, dahinter eine Leerzeile.
        zeilen(13) = "12" & ChrW(255) & "nicht verwendet" & ChrW(255) & "Hilfe"
        zeilen.Insert(14, "")
        File.WriteAllLines(datei, zeilen)
        ' The count taken here is compared at the end, so the malformed lines must be read without
        ' showing any message.
        Dim meldungen As Integer = Programm.Meldungen.Count
        Programm.Ausfuehren(Sub()
                                mVar.Sprache = 0
                                mSprache.Laden()
                                Assert.Equal("Hilfe", mSprache.SPR(12))
                                ' Key 16 follows the shortened line and the inserted empty line,
                                ' so it checks that loading continues past them.
                                Assert.Equal("Zeitraum:", mSprache.SPR(16))
                                mVar.Sprache = 1
                                mSprache.Laden()
                                Assert.Equal("Edit project data...", mSprache.SPR(10))
                                Assert.Equal("Period:", mSprache.SPR(16))
                                mVar.Sprache = 0
                                mSprache.Laden()
                            End Sub)
        Assert.Equal(meldungen, Programm.Meldungen.Count)
    End Sub

End Class
