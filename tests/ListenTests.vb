''' <summary>
''' Die Listen Konto, Kategorie und Steuersatz: aus dem Datensatzdialog geöffnet und bearbeitet, und
''' neue Namen, die im Datensatzdialog eingetippt werden.
''' </summary>
<Collection("Programm")>
Public Class ListenTests

    ''' <summary>
    ''' Searches the whole control tree of the form, nested containers included, and returns the
    ''' first control with that name; a name that matches nothing ends in an index error on the
    ''' empty result array.
    ''' </summary>
    Private Shared Function Element(ByVal f As Form, ByVal name As String) As Control
        Return f.Controls.Find(name, True)(0)
    End Function

    Private Shared Function Leiste(ByVal f As Form, ByVal name As String) As ToolStripItem
        ' Toolbar items are not controls, so they are looked up by name in the item collection of
        ' the ToolStrip named TS_1 rather than through Element.
        Return CType(Element(f, "TS_1"), ToolStrip).Items(name)
    End Function

    ''' <summary>Ruft eine geschützte On...-Methode auf, wie ein Klick oder eine Taste es tut.</summary>
    Private Shared Sub Ausloesen(ByVal ziel As Control, ByVal methode As String, ByVal e As EventArgs)
        ' Starting at the control's own type, each pass asks one type for a non-public instance
        ' method with this name whose single parameter has exactly the runtime type of e, then
        ' moves on to the base type. For OnCellClick with a DataGridViewCellEventArgs this finds
        ' the grid's handler. If no type in the chain has such a method, t becomes Nothing after
        ' Object and the next GetMethod call throws.
        Dim m As Reflection.MethodInfo = Nothing
        Dim t As Type = ziel.GetType()
        While m Is Nothing
            m = t.GetMethod(methode, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing)
            t = t.BaseType
        End While
        ' The handler runs on the calling thread, which is the UI thread inside an answer; an
        ' exception from the handler arrives wrapped in a TargetInvocationException.
        m.Invoke(ziel, {e})
    End Sub

    ''' <summary>
    ''' Öffnet den Datensatzdialog wie "+" in Form1 und führt darin die Aktion aus; ist er danach noch
    ''' offen, wird er abgebrochen (bei einem Fehler geschlossen, der Fehler kommt hier an).
    ''' </summary>
    Private Shared Sub ImDatensatzdialog(ByVal aktion As Action(Of fDatensatzBearbeiten))
        ' The answer sets this on the UI thread and it is read here after Ausfuehren has returned.
        ' An error inside the dialog, including a failed Assert, therefore fails the test instead
        ' of being lost in the timer-driven answer.
        Dim fehler As Exception = Nothing
        ' The answer has to be registered before the click. Programm's timer later finds the
        ' visible dialog and runs this code on it while the click is still waiting for the dialog
        ' to close.
        Programm.Antwort(Of fDatensatzBearbeiten)(Sub(f)
                                                      Try
                                                          aktion(f)
                                                          ' The action may already have closed the dialog, for
                                                          ' example when Enter in a field takes over the
                                                          ' record, so only a dialog that is still showing is
                                                          ' cancelled.
                                                          If f.Visible Then f.BT_Abbruch.PerformClick()
                                                      Catch ex As Exception
                                                          fehler = ex
                                                          ' Closing the dialog lets the click that opened it
                                                          ' return, so the stored error can be rethrown
                                                          ' afterwards.
                                                          f.Close()
                                                      End Try
                                                  End Sub)
        Programm.Ausfuehren(Sub() Forms.Form1.ToolStripButton1.PerformClick())
        ' The full text of the original exception, stack included, becomes the message, and the
        ' original stays as the inner exception.
        If fehler IsNot Nothing Then Throw New InvalidOperationException(fehler.ToString(), fehler)
    End Sub

    ''' <summary>Öffnet die Liste über ihren Knopf im Datensatzdialog, führt die Aktion aus und schließt mit OK.</summary>
    Private Shared Sub InDerListe(Of TListe As Form)(ByVal f As fDatensatzBearbeiten, ByVal knopf As String, ByVal aktion As Action(Of TListe))
        ' The same pattern one level deeper: this runs inside a Datensatzdialog answer on the UI
        ' thread, and the list opened by the button is answered while the dialog stays open
        ' underneath.
        Dim fehler As Exception = Nothing
        Programm.Antwort(Of TListe)(Sub(l)
                                        Try
                                            aktion(l)
                                            ' Tests read the Datensatzdialog's combo box only
                                            ' after this OK, once the list has closed.
                                            CType(Element(l, "BT_OK"), Button).PerformClick()
                                        Catch ex As Exception
                                            fehler = ex
                                            l.Close()
                                        End Try
                                    End Sub)
        ' The list's answer runs while this click is pending, and fehler is checked after the
        ' click returns.
        CType(Element(f, knopf), Button).PerformClick()
        If fehler IsNot Nothing Then Throw New InvalidOperationException(fehler.ToString(), fehler)
    End Sub

    ''' <summary>Der Dialog der Liste bekommt den Text und wird mit OK geschlossen.</summary>
    Private Shared Sub Eingeben(Of TDialog As Form)(ByVal text As String)
        ' Only registers the answer and returns. The dialog appears when the caller next clicks
        ' TS_OK or double-clicks a row, so every Eingeben must come before the action that opens
        ' TDialog.
        Programm.Antwort(Of TDialog)(Sub(d)
                                         Element(d, "TB_Text").Text = text
                                         CType(Element(d, "OK_Button"), Button).PerformClick()
                                     End Sub)
    End Sub

    Private Shared Sub ZeileWaehlen(ByVal l As Form, ByVal text As String)
        Dim dgv As DataGridView = CType(Element(l, "DGV"), DataGridView)
        ' Column 1 holds the name. Its formatted text is trimmed before the comparison, so padded
        ' values still match. First throws when no row carries the text.
        Dim zeile As DataGridViewRow = dgv.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).FormattedValue).Trim = text)
        ' Setting CurrentCell selects the cell but raises no CellClick. The click handler is then
        ' invoked directly with the same column and row, so the list reacts as it would to a mouse
        ' click.
        dgv.CurrentCell = zeile.Cells(1)
        Ausloesen(dgv, "OnCellClick", New DataGridViewCellEventArgs(1, zeile.Index))
    End Sub

    Private Shared Function Eintraege(ByVal box As ComboBox) As String()
        ' Items become strings and empty ones are dropped, so a blank entry does not count: the
        ' items "" and "Post" give {"Post"}.
        Return box.Items.Cast(Of Object).Select(Function(o) o.ToString()).Where(Function(s) s <> "").ToArray()
    End Function

    ''' <summary>
    ''' Aus dem Datensatzdialog: zwei Einträge hinzufügen (OK), dann den ersten umbenennen (Doppelklick)
    ''' und den zweiten löschen (OK). Gibt das Feld danach und nach einem Neustart zurück.
    ''' </summary>
    Private Shared Function ListeBearbeiten(Of TListe As Form, TDialog As Form)(ByVal knopf As String, ByVal box As Func(Of fDatensatzBearbeiten, ComboBox),
                                                                                ByVal eins As String, ByVal zwei As String, ByVal neuerName As String) As String()()
        ' A fresh start with an empty Cashbook folder, so each list begins empty and the expected
        ' result depends only on the steps below.
        Programm.Starten()
        Dim danach As String() = Nothing
        ImDatensatzdialog(Sub(f)
                              ' First session: each Eingeben answer is taken by the dialog that
                              ' the following TS_OK click opens, which adds eins and then zwei.
                              InDerListe(Of TListe)(f, knopf, Sub(l)
                                                                  Eingeben(Of TDialog)(eins)
                                                                  Leiste(l, "TS_OK").PerformClick()
                                                                  Eingeben(Of TDialog)(zwei)
                                                                  Leiste(l, "TS_OK").PerformClick()
                                                              End Sub)
                              ' Second session: select eins, queue the new name and double-click
                              ' the row to rename it, then select zwei and delete it. In the Konto
                              ' test, Bank and Kasse are added, Bank is renamed to Post and Kasse
                              ' is deleted, which leaves Post.
                              InDerListe(Of TListe)(f, knopf, Sub(l)
                                                                  ZeileWaehlen(l, eins)
                                                                  Eingeben(Of TDialog)(neuerName)
                                                                  ' The row index comes from CurrentCell, which
                                                                  ' ZeileWaehlen has just set to the row of eins.
                                                                  Ausloesen(Element(l, "DGV"), "OnCellDoubleClick", New DataGridViewCellEventArgs(1, CType(Element(l, "DGV"), DataGridView).CurrentCell.RowIndex))
                                                                  ZeileWaehlen(l, zwei)
                                                                  Leiste(l, "TS_Löschen").PerformClick()
                                                              End Sub)
                              ' Read while the Datensatzdialog is still open, after both lists
                              ' were closed with OK.
                              danach = Eintraege(box(f))
                          End Sub)
        ' neu:=False keeps the Cashbook folder under HOME, so the second reading shows what was
        ' stored, not what the earlier dialog held.
        Programm.Starten(neu:=False)
        Dim neustart As String() = Nothing
        ImDatensatzdialog(Sub(f) neustart = Eintraege(box(f)))
        ' Index 0 holds the box after editing, and index 1 holds the box after the restart.
        Return {danach, neustart}
    End Function

    <Fact>
    Sub KontenHinzufuegenUmbenennenLoeschen()
        Dim boxen = ListeBearbeiten(Of fKonto, DialogKonto)("BT_KontoBearbeiten", Function(f) f.CB_Konto, "Bank", "Kasse", "Post")
        Assert.Equal({"Post"}, boxen(0))
        Assert.Equal({"Post"}, boxen(1))
    End Sub

    <Fact>
    Sub KategorienHinzufuegenUmbenennenLoeschen()
        Dim boxen = ListeBearbeiten(Of fKategorie, DialogKategorie)("BT_KategorieBearbeiten", Function(f) f.CB_Kategorie, "Werbung", "Essen", "Reisen")
        Assert.Equal({"Reisen"}, boxen(0))
        Assert.Equal({"Reisen"}, boxen(1))
    End Sub

    <Fact>
    Sub SteuersaetzeHinzufuegenUmbenennenLoeschen()
        ' Rates are typed with a German decimal comma and shown in the box with a percent sign, so
        ' the renamed "8" is expected as "8%".
        Dim boxen = ListeBearbeiten(Of fSteuersatz, DialogSteuer)("BT_SteuerBearbeiten", Function(f) f.CB_Steuer, "7,5", "19", "8")
        Assert.Equal({"8%"}, boxen(0))
        Assert.Equal({"8%"}, boxen(1))
    End Sub

    ''' <summary>
    ''' Im Datensatzdialog eingetippt: Kategorie beim Verlassen des Feldes, Steuersatz und Konto mit
    ''' Enter (das den Datensatz übernimmt). Nach einem Neustart bietet der Dialog alle drei an.
    ''' </summary>
    <Fact>
    Sub ImDatensatzdialogEingetippteNamenKommenInDieListen()
        Programm.Starten()
        ImDatensatzdialog(Sub(f)
                              ' Enter in CB_Steuer takes over the record, so the new category has
                              ' to reach its list through the earlier LostFocus.
                              f.TB_Eingang.Text = "10"
                              f.CB_Kategorie.Text = "Reisen"
                              ' LostFocus is raised directly because no real focus change happens
                              ' in the test.
                              Ausloesen(f.CB_Kategorie, "OnLostFocus", EventArgs.Empty)
                              f.CB_Steuer.Text = "7,5"
                              ' ChrW(13) is the Enter key as a KeyPress character.
                              Ausloesen(f.CB_Steuer, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
                          End Sub)
        ' A second record, where Konto is entered through Enter alone, without any field being
        ' left first.
        ImDatensatzdialog(Sub(f)
                              f.TB_Eingang.Text = "20"
                              f.CB_Konto.Text = "Sparbuch"
                              Ausloesen(f.CB_Konto, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
                          End Sub)
        ' The restart keeps the folder, so each box must list exactly the one name typed for it,
        ' read back from storage.
        Programm.Starten(neu:=False)
        ImDatensatzdialog(Sub(f)
                              Assert.Equal({"Sparbuch"}, Eintraege(f.CB_Konto))
                              Assert.Equal({"Reisen"}, Eintraege(f.CB_Kategorie))
                              Assert.Equal({"7,5%"}, Eintraege(f.CB_Steuer))
                          End Sub)
    End Sub

    ''' <summary>Schreibt eine Zeile ohne Namen in die Tabelle des offenen Kassenbuchs.</summary>
    Private Shared Sub LeereZeileEinfuegen(ByVal tabelle As String)
        Programm.Ausfuehren(Sub()
                                ' Opens its own connection to the open cashbook file at
                                ' mVar.akDateiPfad, outside the program's forms, on the UI thread.
                                Dim befehl As New System.Data.SqlServerCe.SqlCeCommand With {
                                    .Connection = New System.Data.SqlServerCe.SqlCeConnection With {.ConnectionString = "Data Source= " & mVar.akDateiPfad & "; Password= " & mVar.Password & "; Encrypt = TRUE;"},
                                    .CommandText = "INSERT INTO " & tabelle & " (" & tabelle & ") VALUES (NULL)"}
                                befehl.ExecuteNonQuery()
                            End Sub)
    End Sub

    ''' <summary>Öffnet die Liste über ihren Knopf und schließt sie mit Abbrechen (die leeren Zeilen sind dann nur markiert).</summary>
    Private Shared Sub ListeAbbrechen(Of TListe As Form)(ByVal f As fDatensatzBearbeiten, ByVal knopf As String)
        ' Registered before the click for the same reason as in InDerListe. Cancelling leaves the
        ' list's state unconfirmed.
        Programm.Antwort(Of TListe)(Sub(l) CType(Element(l, "BT_Abbruch"), Button).PerformClick())
        CType(Element(f, knopf), Button).PerformClick()
    End Sub

    <Fact>
    Sub KontoNachAbgebrochenerListeMitLeererZeile()
        Programm.Starten()
        ' The nameless row is written before the Datensatzdialog opens, so the list sees it when
        ' its button is clicked.
        LeereZeileEinfuegen("Konto")
        ImDatensatzdialog(Sub(f)
                              ListeAbbrechen(Of fKonto)(f, "BT_KontoBearbeiten")
                              f.CB_Konto.Text = "Bank"
                              ' A name typed afterwards must become the box's only non-empty
                              ' entry, even though the cancelled list has seen the nameless row.
                              Ausloesen(f.CB_Konto, "OnLostFocus", EventArgs.Empty)
                              Assert.Equal({"Bank"}, Eintraege(f.CB_Konto))
                          End Sub)
    End Sub

    <Fact>
    Sub KategorieNachAbgebrochenerListeMitLeererZeile()
        Programm.Starten()
        LeereZeileEinfuegen("Kategorie")
        ImDatensatzdialog(Sub(f)
                              ListeAbbrechen(Of fKategorie)(f, "BT_KategorieBearbeiten")
                              f.CB_Kategorie.Text = "Reisen"
                              Ausloesen(f.CB_Kategorie, "OnLostFocus", EventArgs.Empty)
                              Assert.Equal({"Reisen"}, Eintraege(f.CB_Kategorie))
                          End Sub)
    End Sub

    <Fact>
    Sub SteuersatzNachAbgebrochenerListeMitLeererZeile()
        Programm.Starten()
        LeereZeileEinfuegen("Steuersatz")
        ImDatensatzdialog(Sub(f)
                              ListeAbbrechen(Of fSteuersatz)(f, "BT_SteuerBearbeiten")
                              f.TB_Eingang.Text = "10"
                              f.CB_Steuer.Text = "7,5"
                              Ausloesen(f.CB_Steuer, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
                          End Sub)
        ' A new Datensatzdialog, without a restart, must offer the rate that was typed in the
        ' previous one.
        ImDatensatzdialog(Sub(f) Assert.Equal({"7,5%"}, Eintraege(f.CB_Steuer)))
    End Sub

    ''' <summary>Der Steuerdialog zeigt beim ersten Öffnen zum Ändern den bisherigen Satz.</summary>
    <Fact>
    Sub SteuerdialogZeigtDenSatzZumAendern()
        Programm.Starten()
        ImDatensatzdialog(Sub(f)
                              InDerListe(Of fSteuersatz)(f, "BT_SteuerBearbeiten", Sub(l)
                                                                                     Eingeben(Of DialogSteuer)("7,5")
                                                                                     Leiste(l, "TS_OK").PerformClick()
                                                                                 End Sub)
                          End Sub)
        ' The restart makes the second list load the rate from storage rather than from the
        ' earlier session.
        Programm.Starten(neu:=False)
        Dim gezeigt As String = Nothing
        ImDatensatzdialog(Sub(f)
                              InDerListe(Of fSteuersatz)(f, "BT_SteuerBearbeiten", Sub(l)
                                                                                     ' The list shows the rate without a percent sign, so
                                                                                     ' the row is found by "7,5".
                                                                                     ZeileWaehlen(l, "7,5")
                                                                                     ' Registered before the double-click that opens the
                                                                                     ' dialog. The dialog is cancelled so the rate stays
                                                                                     ' unchanged, and gezeigt is checked only after all
                                                                                     ' dialogs have closed.
                                                                                     Programm.Antwort(Of DialogSteuer)(Sub(d)
                                                                                                                          gezeigt = Element(d, "TB_Text").Text
                                                                                                                          CType(Element(d, "Cancel_Button"), Button).PerformClick()
                                                                                                                      End Sub)
                                                                                     Ausloesen(Element(l, "DGV"), "OnCellDoubleClick", New DataGridViewCellEventArgs(1, CType(Element(l, "DGV"), DataGridView).CurrentCell.RowIndex))
                                                                                 End Sub)
                          End Sub)
        Assert.Equal("7,5", gezeigt)
    End Sub

    ''' <summary>Unter einer Kultur mit Komma als Tausendertrennzeichen bleibt der Punkt das Dezimalzeichen.</summary>
    <Fact>
    Sub SteuersatzMitPunktUnterEnglischerKultur()
        Programm.Starten()
        Dim saetze As String() = Nothing
        ' Die Kultur gilt nur innerhalb eines Aufrufs: der Datensatzdialog wird darin geöffnet.
        Programm.Antwort(Of fDatensatzBearbeiten)(Sub(f)
                                                      ' Runs inside the answer, and therefore under the
                                                      ' en-US culture that Ausfuehren sets around the
                                                      ' click below. In that culture "." is the decimal
                                                      ' separator and "," the thousands separator.
                                                      Forms.fSteuersatz.AufNeuPrüfen("7.5%")
                                                      saetze = Eintraege(f.CB_Steuer)
                                                      ' This answer has no Try around it, so it cancels
                                                      ' the dialog itself.
                                                      f.BT_Abbruch.PerformClick()
                                                  End Sub)
        Programm.Ausfuehren(Sub()
                                Dim alt As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
                                Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
                                Try
                                    Forms.Form1.ToolStripButton1.PerformClick()
                                Finally
                                    ' Finally restores the previous culture even if the click
                                    ' throws, so later tests on the same UI thread keep their
                                    ' culture.
                                    Threading.Thread.CurrentThread.CurrentCulture = alt
                                End Try
                            End Sub)
        Assert.Equal({"7.5%"}, saetze)
    End Sub

    <Fact>
    Sub KontoLoeschenInLeererListe()
        Programm.Starten()
        ' The test passes when deleting in an empty list raises nothing, because an error in the
        ' click reaches the test through InDerListe.
        ImDatensatzdialog(Sub(f) InDerListe(Of fKonto)(f, "BT_KontoBearbeiten", Sub(l) Leiste(l, "TS_Löschen").PerformClick()))
    End Sub

    <Fact>
    Sub SteuersatzLoeschenInLeererListe()
        Programm.Starten()
        ImDatensatzdialog(Sub(f) InDerListe(Of fSteuersatz)(f, "BT_SteuerBearbeiten", Sub(l) Leiste(l, "TS_Löschen").PerformClick()))
    End Sub

    ''' <summary>Doppelklick auf eine Zeile gleich nach "Neu" (ohne Klick dazwischen) öffnet den Dialog zum Umbenennen.</summary>
    <Fact>
    Sub DoppelklickNachNeuBenenntUm()
        Programm.Starten()
        ImDatensatzdialog(Sub(f)
                              InDerListe(Of fKonto)(f, "BT_KontoBearbeiten", Sub(l)
                                                                                 Eingeben(Of DialogKonto)("Bank")
                                                                                 Leiste(l, "TS_OK").PerformClick()
                                                                                 Eingeben(Of DialogKonto)("Post")
                                                                                 ' With no click after the first OK, the double-click
                                                                                 ' names row 0, which is the only row (Bank), and the
                                                                                 ' queued answer gives the rename dialog "Post".
                                                                                 Ausloesen(Element(l, "DGV"), "OnCellDoubleClick", New DataGridViewCellEventArgs(1, 0))
                                                                             End Sub)
                              InDerListe(Of fKategorie)(f, "BT_KategorieBearbeiten", Sub(l)
                                                                                         Eingeben(Of DialogKategorie)("Essen")
                                                                                         Leiste(l, "TS_OK").PerformClick()
                                                                                         Eingeben(Of DialogKategorie)("Reisen")
                                                                                         Ausloesen(Element(l, "DGV"), "OnCellDoubleClick", New DataGridViewCellEventArgs(1, 0))
                                                                                     End Sub)
                              ' Post as the only entry shows that Bank was renamed and that no
                              ' second entry was added.
                              Assert.Equal({"Post"}, Eintraege(f.CB_Konto))
                              Assert.Equal({"Reisen"}, Eintraege(f.CB_Kategorie))
                          End Sub)
    End Sub

End Class
