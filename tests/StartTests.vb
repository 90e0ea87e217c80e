Imports System.IO

<Collection("Programm")>
Public Class StartTests

    <Fact>
    Sub ErsterStartKopiertDateienUndOeffnetDasFreewareKassenbuch()
        ' Records whether the password dialog ever appears. On a first start it must not.
        Dim gefragt As Boolean = False
        Programm.Antwort(Of fPassword)(Sub(f)
                                           gefragt = True
                                           f.BT_Abbruch.PerformClick()
                                       End Sub)
        ' Handlers are registered before the start in each test of this class, and
        ' antwortenBehalten:=True is passed with them.
        Dim home As String = Programm.Starten(antwortenBehalten:=True)
        ' The first start creates the language file, the configuration and the database under
        ' Cashbook in the returned home directory.
        Assert.True(File.Exists(home & "/Cashbook/cfg/spa.spa"))
        Assert.True(File.Exists(home & "/Cashbook/cfg/Cashbook.cfg"))
        Assert.True(File.Exists(home & "/Cashbook/Cashbook.sdf"))
        Programm.Ausfuehren(Sub()
                                Assert.True(Forms.Form1.Visible)
                                Assert.Equal("Cashbook.sdf", mVar.Dateiname)
                                ' The freeware cash book opens without Pro.
                                Assert.False(mVar.Pro)
                                Assert.Equal(mSprache.SPR(0), Forms.Form1.BT_Beenden.Text)
                                ' The grid is bound to the form's binding source once loading is
                                ' done.
                                Assert.Same(Forms.Form1.BindingSource1, Forms.Form1.DGV_1.DataSource)
                            End Sub)
        Assert.False(gefragt)
    End Sub

    Private Shared Sub Klicken(ByVal c As Control)
        ' PictureBox has no PerformClick, so the protected Control.OnClick is invoked through
        ' reflection to raise the same Click event.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    <Fact>
    Sub FlaggeImLizenzdialogSchaltetDieSpracheUm()
        Dim weiter As String = Nothing
        Programm.Antwort(Of fAnmelden)(Sub(f)
                                           Klicken(f.PB_Englisch)
                                           ' OK's text is read right after the flag click and
                                           ' later equals English key 336, so the dialog relabels
                                           ' itself at once.
                                           weiter = f.BT_OK.Text
                                           f.BT_OK.PerformClick()
                                       End Sub)
        Programm.Starten(antwortenBehalten:=True)
        Programm.Ausfuehren(Sub()
                                Assert.Equal(1, mVar.Sprache)
                                Assert.Equal(mSprache.SPR(336), weiter)
                                Assert.Equal("Exit", Forms.Form1.BT_Beenden.Text)
                            End Sub)
    End Sub

    <Fact>
    Sub AnmeldenGibtDieAdresseAnDenBrowserOeffnerUndDerDialogBleibt()
        ' Builds a shell script that writes its first argument into an empty temp file. BROWSER
        ' points at it, and chmod makes it executable, which ties this test to a Unix-like system.
        Dim datei As String = Path.GetTempFileName()
        Dim browser As String = datei & ".sh"
        File.WriteAllText(browser, "#!/bin/sh" & vbLf & "echo ""$1"" > " & datei & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & browser).WaitForExit()
        Environment.SetEnvironmentVariable("BROWSER", browser)
        Dim offen As Boolean, fehler As Exception = Nothing
        Programm.Antwort(Of fAnmelden)(Sub(f)
                                           ' Any exception is kept for the assertion after the
                                           ' start. OK is still clicked, so the dialog closes and
                                           ' the start can finish.
                                           Try
                                               f.BT_Anmelden.PerformClick()
                                               offen = f.Visible
                                           Catch ex As Exception
                                               fehler = ex
                                           End Try
                                           f.BT_OK.PerformClick()
                                       End Sub)
        Programm.Starten(antwortenBehalten:=True)
        ' The browser runs as its own process. The loop polls for up to 30 seconds until the temp
        ' file is no longer empty.
        Dim bis As Date = Now.AddSeconds(30)
        Do While New FileInfo(datei).Length = 0 AndAlso Now < bis
            Threading.Thread.Sleep(100)
        Loop
        ' Trim drops the newline that echo appends. Both files are deleted before the assertions
        ' so that a failure leaves nothing behind.
        Dim adresse As String = File.ReadAllText(datei).Trim()
        File.Delete(datei)
        File.Delete(browser)
        Assert.Null(fehler)
        Assert.True(offen)
        Assert.Equal("http://anmeldung.example/kassenbuch", adresse)
        Programm.Ausfuehren(Sub() Assert.True(Forms.Form1.Visible))
    End Sub

    <Fact>
    Sub CodedialogLehntFalscheUndKurzeSchluesselAb()
        Dim zustand As New List(Of String)
        ' Answers the license dialog with the code button, which leads to the code dialog handled
        ' below.
        Programm.Antwort(Of fAnmelden)(Sub(f) f.BT_IchHabeCode.PerformClick())
        Programm.Antwort(Of fCode)(Sub(f)
                                       ' One key in five groups and one short key. For each one,
                                       ' OK must stay disabled and Pro must stay off.
                                       For Each key As String In {"ABCDE-FGHIK-LMNPQ-RSTUV-WXYZ1", "ABCDE"}
                                           f.TB_KeyString.Text = key
                                           zustand.Add(f.BT_OK.Enabled & " " & mVar.Pro)
                                       Next
                                       ' Switching the dialog's language to index 1 relabels
                                       ' Cancel at once, which the third recorded entry checks.
                                       f.CB_Sprache.SelectedIndex = 1
                                       zustand.Add(f.BT_Abbruch.Text)
                                       f.BT_Abbruch.PerformClick()
                                   End Sub)
        Programm.Starten(antwortenBehalten:=True)
        Assert.Equal({"False False", "False False", "Cancel"}, zustand)
        Programm.Ausfuehren(Sub() Assert.False(mVar.Pro))
    End Sub

End Class
