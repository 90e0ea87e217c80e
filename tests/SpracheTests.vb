Imports System.IO
Imports System.Text.RegularExpressions

<Collection("Programm")>
Public Class SpracheTests

    Private Sub SpracheWaehlen(ByVal nummer As Integer)
        Programm.Antwort(Of fOptionen)(Sub(f)
                                           f.CB_Sprache.SelectedIndex = nummer
                                           f.BT_Abbruch.PerformClick()
                                       End Sub)
        Programm.Ausfuehren(Sub() Forms.Form1.OptionenToolStripMenuItem.PerformClick())
    End Sub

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
        Assert.Equal("Beenden Extras Zeitraum: Jahr", Beschriftungen())
        SpracheWaehlen(1)
        Assert.Equal("Exit Tools Period: Year", Beschriftungen())
        SpracheWaehlen(0)
        SpracheWaehlen(2)
        Assert.Equal("Exit Tools Period: Year", Beschriftungen())
    End Sub

    <Fact>
    Sub JederTextDesProgrammsStehtDeutschUndEnglischInSpaSpa()
        Dim quellen As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../src")
        Dim nummern As New SortedSet(Of Integer)
        For Each datei As String In Directory.GetFiles(quellen, "*.vb")
            For Each m As Match In Regex.Matches(File.ReadAllText(datei), "SPR(?:\.Item)?\((\d+)\)")
                nummern.Add(CInt(m.Groups(1).Value))
            Next
        Next
        Assert.True(nummern.Count > 300)
        Programm.Starten()
        For Each sprache As Integer In {0, 1}
            Programm.Ausfuehren(Sub()
                                    mVar.Sprache = sprache
                                    mSprache.Laden()
                                    Assert.Empty(nummern.Where(Function(n) n >= mSprache.SPR.Length OrElse String.IsNullOrEmpty(mSprache.SPR(n))))
                                End Sub)
        Next
    End Sub

End Class
