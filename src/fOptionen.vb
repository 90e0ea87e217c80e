''' <summary>
''' Options dialog that copies five boolean flags from Form1.DGV into checkboxes when it opens. It
''' writes them back only when Button2 is clicked. After writing, it has the grid recompute its
''' column widths and realign its components, then closes. BT_Abbruch and Escape close the dialog
''' without writing anything back. A language change is applied immediately and stays in effect
''' whichever way the dialog closes.
''' </summary>
Public Class fOptionen

    Private Sub fOptionen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Lets the form's KeyDown handler see Escape even while a checkbox or combo box has focus.
        Me.KeyPreview = True

        ' Each checkbox mirrors one flag, so the dialog always opens showing the grid's current
        ' settings.
        If Kassenbuch_9.Form1.DGV.eaBeleg = True Then
            Me.CB_Beleg.Checked = True
        Else
            Me.CB_Beleg.Checked = False
        End If

        If Kassenbuch_9.Form1.DGV.eaKonto = True Then
            Me.CB_Konto.Checked = True
        Else
            Me.CB_Konto.Checked = False
        End If


        If Kassenbuch_9.Form1.DGV.eaKategorie = True Then
            Me.CB_Kategorie.Checked = True
        Else
            Me.CB_Kategorie.Checked = False
        End If


        If Kassenbuch_9.Form1.DGV.eaSteuer = True Then
            Me.CB_Steuer.Checked = True
        Else
            Me.CB_Steuer.Checked = False
        End If

        If Kassenbuch_9.Form1.DGV.eaSteuerBrutto = True Then
            Me.CB_Brutto.Checked = True
        Else
            Me.CB_Brutto.Checked = False
        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        ' The flags are changed only here; closing by any other path leaves them as they were.
        If Me.CB_Beleg.Checked = True Then
            Kassenbuch_9.Form1.DGV.eaBeleg = True
        Else
            Kassenbuch_9.Form1.DGV.eaBeleg = False
        End If

        If Me.CB_Konto.Checked = True Then
            Kassenbuch_9.Form1.DGV.eaKonto = True
        Else
            Kassenbuch_9.Form1.DGV.eaKonto = False
        End If

        If Me.CB_Kategorie.Checked = True Then
            Kassenbuch_9.Form1.DGV.eaKategorie = True
        Else
            Kassenbuch_9.Form1.DGV.eaKategorie = False
        End If

        If Me.CB_Steuer.Checked = True Then
            Kassenbuch_9.Form1.DGV.eaSteuer = True
        Else
            Kassenbuch_9.Form1.DGV.eaSteuer = False
        End If

        If Me.CB_Brutto.Checked = True Then
            Kassenbuch_9.Form1.DGV.eaSteuerBrutto = True
        Else
            Kassenbuch_9.Form1.DGV.eaSteuerBrutto = False
        End If

        ' The column widths are recomputed first and the components are realigned afterwards, so
        ' the grid's layout reflects the new flags.
        Form1.DGV.BerechnenAllerSpaltenbreitenImDGV()
        Form1.DGV.KomponentenAufFormAusrichten()

        Me.Close()

    End Sub

    Private Sub BT_Abbruch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Abbruch.Click

        Me.Close()

    End Sub

    Private Sub CB_Sprache_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_Sprache.SelectedIndexChanged

        ' The selected index is stored as the language and is immediately loaded and displayed.
        mVar.Sprache = CB_Sprache.SelectedIndex
        mSprache.Laden()
        mSprache.Anzeigen()

    End Sub

    Private Sub LB_Sprache_Click(sender As System.Object, e As System.EventArgs) Handles LB_Sprache.Click

    End Sub

    Private Sub fOptionen_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        ' Draws a semi-transparent (alpha 100) black divider at x=120, running from y=0 to y=180.
        ' The pen is disposed because a new one is created on every Paint.
        Dim pen As New Pen(Color.FromArgb(100, 0, 0, 0))
        e.Graphics.DrawLine(pen, 120, 0, 120, 180)
        pen.Dispose()

    End Sub

    Private Sub fOptionen_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape behaves like BT_Abbruch.
        If e.KeyCode = Keys.Escape Then

            Me.Close()

        End If
    End Sub
End Class
