Imports System.Data.SqlServerCe
Imports System.IO

<Collection("Programm")>
Public Class BuecherTests

    ''' <summary>
    ''' Fills fNeuesProjekt the way a user would and presses Erstellen; the same dialog serves both
    ''' the edit-project menu item and the new-file button, chosen by the menue selector. A Nothing
    ''' name leaves the project name field as it is, and a Nothing password leaves both password
    ''' boxes untouched. The edit path in the tests relies on this by changing only the firm.
    ''' </summary>
    Private Sub ProjektdatenEingeben(ByVal menue As Func(Of Form1, ToolStripItem), ByVal name As String, ByVal firma As String, ByVal password As String)
        ' The answer is registered before the menu click below, so it is ready when the dialog
        ' appears.
        Programm.Antwort(Of fNeuesProjekt)(Sub(f)
                                               If name IsNot Nothing Then f.TB_Projektname.Text = name
                                               f.TB_Firma.Text = firma
                                               If password IsNot Nothing Then
                                                   f.TB_Password.Text = password
                                                   f.TB_PasswordBestätigen.Text = password
                                               End If
                                               f.BT_Erstellen.PerformClick()
                                           End Sub)
        Programm.Ausfuehren(Sub() menue(Forms.Form1).PerformClick())
    End Sub

    ''' <summary>
    ''' Selects the file name in the open dialog's list and confirms through the toolbar open
    ''' button. A password prompt for that file needs its own answer registered before this is
    ''' called.
    ''' </summary>
    Private Sub Oeffnen(ByVal datei As String)
        Programm.Antwort(Of fKassenbuchOeffnen)(Sub(f) f.LB_KassenBucher.SelectedItem = datei)
        Programm.Ausfuehren(Sub() Forms.Form1.TS_DateiOeffnen.PerformClick())
    End Sub

    ''' <summary>
    ''' Returns the file name and the displayed firm joined by one space, for example "Neu.sdf Neu
    ''' GmbH". Both are read inside Ausfuehren into a captured local.
    ''' </summary>
    Private Function Offen() As String
        Dim datei As String = Nothing
        Programm.Ausfuehren(Sub() datei = mVar.Dateiname & " " & Forms.Form1.LB_Firma.Text)
        Return datei
    End Function

    <Fact>
    Sub NeuesKassenbuchHatSeinPasswortUndDasBisherigeBehaeltSeineDaten()
        ' Starten returns the home directory; new books are expected under
        ' home/Cashbook/<name>.sdf, as the connection string below shows.
        Dim home As String = Programm.Starten(pro:=True)
        ' The default book gets its firm first, so that returning to it later can be checked
        ' against "Alt AG".
        ProjektdatenEingeben(Function(f) f.ProjektdatenBearbeitenToolStripMenuItem, Nothing, "Alt AG", Nothing)
        ProjektdatenEingeben(Function(f) f.TS_NeueDatei, "Neu", "Neu GmbH", "geheim1")
        Assert.Equal("Neu.sdf Neu GmbH", Offen())
        ' Opening the new database with a different password must throw, showing it is encrypted
        ' with "geheim1" and not left open.
        Dim verbindung As New SqlCeConnection With {.ConnectionString = "Data Source=" & home & "/Cashbook/Neu.sdf; Password=anders; Encrypt = TRUE;"}
        Assert.Throws(Of SqlCeException)(Sub() verbindung.Open())
        ' No password answer is queued here, so Cashbook.sdf is expected to open without a prompt
        ' and with its firm unchanged.
        Oeffnen("Cashbook.sdf")
        Assert.Equal("Cashbook.sdf Alt AG", Offen())
    End Sub

    <Fact>
    Sub NeuesKassenbuchOhneFilterNachEinemMitGespeichertemFilter()
        Programm.Starten(pro:=True)
        ProjektdatenEingeben(Function(f) f.ProjektdatenBearbeitenToolStripMenuItem, Nothing, "Alt GmbH", Nothing)
        ' A filter named "Alles" is saved in the old book before the new one is created.
        FilterTests.ImFilterdialog(Function(f) f.TS_FilterBearbeiten, Sub(f)
                                                                          FilterTests.Speichern(f, "Alles")
                                                                          f.BT_OK.PerformClick()
                                                                      End Sub)
        ProjektdatenEingeben(Function(f) f.TS_NeueDatei, "Buch2", "Neu AG", "geheim")
        Assert.Equal("Buch2.sdf Neu AG", Offen())
        Programm.Ausfuehren(Sub()
                                ' Only the grid's placeholder new row may remain, and the filter
                                ' dropdown must be empty: the saved filter must not carry over
                                ' into the new book.
                                Assert.Empty(Forms.fFilter.DGV.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow))
                                Assert.Empty(Forms.Form1.TS_FlterAuswahl.Items)
                            End Sub)
        Oeffnen("Cashbook.sdf")
        Assert.Equal("Cashbook.sdf Alt GmbH", Offen())
    End Sub

    <Fact>
    Sub FalschesPasswortWirdAbgelehntAbbrechenBehaeltDasOffeneKassenbuch()
        Programm.Starten(pro:=True)
        ProjektdatenEingeben(Function(f) f.TS_NeueDatei, "Zweit", "Zweit AG", "geheim2")
        Oeffnen("Cashbook.sdf")
        ' Das Passwort wird erst falsch, dann richtig eingegeben.
        Dim maskiert As Boolean = False
        ' Both password answers are queued before Oeffnen, and they are used in order: the first
        ' enters a wrong password, the second the right one.
        Programm.Antwort(Of fPassword)(Sub(f)
                                           maskiert = f.TB_Password.UseSystemPasswordChar
                                           f.TB_Password.Text = "falsch1"
                                           f.BT_Weiter.PerformClick()
                                       End Sub)
        ' This is set only if a second prompt follows the wrong password, so it proves the wrong
        ' password did not close the prompt.
        Dim zweiteAbfrage As Boolean = False
        Programm.Antwort(Of fPassword)(Sub(f)
                                           zweiteAbfrage = True
                                           f.TB_Password.Text = "geheim2"
                                           f.BT_Weiter.PerformClick()
                                       End Sub)
        Oeffnen("Zweit.sdf")
        Assert.True(maskiert)
        Assert.True(zweiteAbfrage)
        Assert.Equal("Zweit.sdf Zweit AG", Offen())
        Oeffnen("Cashbook.sdf")
        Dim vorher As String = Offen()
        ' Cancelling the prompt must leave the book that was open before; this is compared through
        ' Offen.
        Programm.Antwort(Of fPassword)(Sub(f) f.BT_Abbruch.PerformClick())
        Oeffnen("Zweit.sdf")
        Assert.Equal(vorher, Offen())
        Programm.Ausfuehren(Sub()
                                ' The path check runs before saving, so that AllesSpeichern writes
                                ' into Cashbook.sdf.
                                Assert.EndsWith("Cashbook.sdf", mVar.akDateiPfad)
                                Forms.Form1.AllesSpeichern()
                            End Sub)
    End Sub

    <Fact>
    Sub VorhandenerNameErstelltNichtsUndDasOffeneKassenbuchBleibt()
        Programm.Starten(pro:=True)
        ProjektdatenEingeben(Function(f) f.TS_NeueDatei, "Zweit", "Zweit AG", "geheim2")
        ' Messages are counted so that exactly one new message, the duplicate-name one, can be
        ' detected.
        Dim vorher As Integer = Programm.Meldungen.Count
        Dim maskiert As Boolean = False
        Programm.Antwort(Of fNeuesProjekt)(Sub(f)
                                               f.TB_Projektname.Text = "Zweit"
                                               f.TB_Firma.Text = "Andere AG"
                                               f.TB_Password.Text = "anders3"
                                               f.TB_PasswordBestätigen.Text = "anders3"
                                               ' Uses And, so both boxes must mask their input.
                                               maskiert = f.TB_Password.UseSystemPasswordChar And f.TB_PasswordBestätigen.UseSystemPasswordChar
                                               f.BT_Erstellen.PerformClick()
                                           End Sub)
        ' Nach der Meldung "existiert bereits" ist der Dialog noch offen und wird abgebrochen.
        Dim dialogOffen As Boolean = False
        ' Returning False passes the form over. Only a still-enabled fNeuesProjekt shown after a
        ' new message has appeared is cancelled. The first showing of the dialog, before any
        ' message, is therefore left to the answer above.
        Programm.Antwort(Function(f)
                             If Not TypeOf f Is fNeuesProjekt OrElse Programm.Meldungen.Count = vorher OrElse Not f.Enabled Then Return False
                             dialogOffen = True
                             CType(f, fNeuesProjekt).BT_Abbruch.PerformClick()
                             Return True
                         End Function)
        ' Ohne die Rückkehr fragte das Laden des vorhandenen Buchs nach dessen Passwort.
        Programm.Antwort(Of fPassword)(Sub(f) f.BT_Abbruch.PerformClick())
        ' All three answers are queued before this single click.
        Programm.Ausfuehren(Sub() Forms.Form1.TS_NeueDatei.PerformClick())
        Assert.True(maskiert)
        Assert.True(dialogOffen)
        ' Exactly one message must have been added.
        Assert.Equal(vorher + 1, Programm.Meldungen.Count)
        Programm.Ausfuehren(Sub()
                                ' Password, firm and path must still belong to Zweit: the existing
                                ' book was neither overwritten nor replaced.
                                Assert.Equal("geheim2", mVar.Password)
                                Assert.Equal("Zweit AG", mVar.Firma)
                                Assert.EndsWith("Zweit.sdf", mVar.akDateiPfad)
                                Forms.Form1.AllesSpeichern()
                            End Sub)
    End Sub

    <Fact>
    Sub BearbeiteteProjektdatenSindNachNeustartDa()
        Programm.Starten()
        ProjektdatenEingeben(Function(f) f.ProjektdatenBearbeitenToolStripMenuItem, Nothing, "Meier AG", Nothing)
        Assert.Equal("Cashbook.sdf Meier AG", Offen())
        ' Saves before the restart; neu:=False then restarts on the stored data instead of
        ' starting fresh, so the firm must come back from storage.
        Programm.Ausfuehren(Sub() Forms.Form1.AllesSpeichern())
        Programm.Starten(neu:=False)
        Assert.Equal("Cashbook.sdf Meier AG", Offen())
    End Sub

End Class
