''' <summary>
''' Registration prompt shown while the cash book is not yet unlocked. On load it fills RT_1 with a
''' fixed German notice and sets tooltips on the language flag pictures. Clicking a flag stores a
''' language index in the shared mVar.Sprache, has mSprache load and display its texts, and then
''' rewrites this form's captions from mSprache.SPR. The buttons can close the form, end the
''' application, open the code entry dialog fCode, or open the registration page in the browser.
''' </summary>
Public Class fAnmelden
    Private Sub fAnmelden_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim mRD As New cRechnerDaten
        Dim multilingual As String = System.Threading.Thread.CurrentThread.CurrentCulture.Name
        ' This text stays German whatever the current culture is, until a flag is clicked and
        ' SpracheAnzeigen replaces it.
        RT_1.Text = "Diese Version des Kassenbuchs ist noch nicht freigeschaldet." & Environment.NewLine
        RT_1.Text &= "Sie können mit der Taste ""Weiter"" die Freeware Version weiter nutzen oder geben Sie den Key ein um alle Funktionen des Programms nützen zu können." & Environment.NewLine
        RT_1.Text &= "Haben Sie noch keinen Key um alle Funktionen zu nutzen, können Sie sich für nur 10$ anmelden und wir werden Ihnen umgehend per E-Mail Ihren persönlichen Key Senden."
        ToolTip1.SetToolTip(PB_Deutsch, "Deutsch")
        ToolTip1.SetToolTip(PB_Englisch, "English")
        ToolTip1.SetToolTip(PB_Portugal, "Português")
        ToolTip1.SetToolTip(PB_Brasil, "Português")
        ToolTip1.SetToolTip(PB_Franzoesisch, "Français")
        ToolTip1.SetToolTip(PB_Italienisch, "Italiano")
        ToolTip1.SetToolTip(PB_Turkisch, "Türk")
        ToolTip1.SetToolTip(PB_Spanisch, "Español")
    End Sub

    ''' <summary>
    ''' The End statement stops the whole process at once instead of just closing this form.
    ''' </summary>
    Private Sub BT_Abbruch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Abbruch.Click
        End
    End Sub

    Private Sub BT_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_OK.Click
        Me.Close()
    End Sub

    Private Sub BT_IchHabeCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_IchHabeCode.Click
        Me.Close()
        ' ShowDialog blocks, so this handler returns only after fCode has been closed.
        fCode.ShowDialog()
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    ''' <summary>
    ''' The order matters: the index must be set before mSprache.Laden, and the texts must be loaded
    ''' before SpracheAnzeigen reads them through SPR.
    ''' </summary>
    Private Sub Sprache(ByVal spra As Integer)
        mVar.Sprache = spra
        mSprache.Laden()
        mSprache.Anzeigen()
        SpracheAnzeigen()
    End Sub

    Private Sub PB_Deutsch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Deutsch.Click
        ' The flags map to these indices: 0 German, 1 English, 2 Spanish, 3 Portuguese, 4 Turkish,
        ' 5 French, 6 Italian.
        mVar.Sprache = 0
        Sprache(0)
    End Sub

    Private Sub PB_Englisch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Englisch.Click
        mVar.Sprache = 1
        Sprache(1)
    End Sub

    Private Sub PB_Franzoesisch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Franzoesisch.Click
        mVar.Sprache = 5
        Sprache(5)
    End Sub

    Private Sub PB_Italienisch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Italienisch.Click
        mVar.Sprache = 6
        Sprache(6)
    End Sub

    Private Sub PB_Spanisch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Spanisch.Click
        mVar.Sprache = 2
        Sprache(2)
    End Sub

    Private Sub PB_Turkisch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Turkisch.Click
        mVar.Sprache = 4
        Sprache(4)
    End Sub

    Private Sub PB_Brasil_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Brasil.Click
        mVar.Sprache = 3
        Sprache(3)
    End Sub

    Private Sub PB_Portugal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Portugal.Click
        ' Portugal and Brazil share index 3, so both flags load the same text set.
        mVar.Sprache = 3
        Sprache(3)
    End Sub
    Private Sub SpracheAnzeigen()
        RT_1.Text = mSprache.SPR(343) & Environment.NewLine
        ' Entries 342 down to 339 are joined with no separator, so any spacing must come from the
        ' texts themselves.
        RT_1.Text &= mSprache.SPR(342) & mSprache.SPR(341) & mSprache.SPR(340) & mSprache.SPR(339)
        BT_Anmelden.Text = mSprache.SPR(338)
        BT_IchHabeCode.Text = mSprache.SPR(337)
        BT_OK.Text = mSprache.SPR(336)
        ' The cancel caption reuses entry 78 instead of an entry from the 336–343 block.
        BT_Abbruch.Text = mSprache.SPR(78)
    End Sub

    Private Sub BT_Anmelden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Anmelden.Click
        ' The Mono.Runtime type only exists when running under Mono. Exit Sub keeps the page from
        ' being opened a second time below.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            ' Mono gibt eine Adresse mit Process.Start nicht weiter: sie geht an den Browser-Öffner des Systems.
            System.Diagnostics.Process.Start("xdg-open", "http://anmeldung.example/kassenbuch")
            Exit Sub
        End If
        System.Diagnostics.Process.Start("http://anmeldung.example/kassenbuch")
    End Sub

    Private Sub PA_Abschluss_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PA_Abschluss.Paint

    End Sub
End Class
