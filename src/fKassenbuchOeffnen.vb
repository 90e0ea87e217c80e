''' <summary>
''' Shows cash books in a list box: picking one stores its name in Dateiname and kDatei, then closes
''' the form. Button2 closes it with kDatei left empty.
''' </summary>
Public Class fKassenbuchOeffnen


    Public kDatei As String = ""


    Private Sub Panel1_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        ' Clears the choice again on every repaint of Panel1.
        kDatei = ""

        Me.Text = SPR(2)
        Button2.Text = SPR(128)

    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub



    Private Sub LB_KassenBucher_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles LB_KassenBucher.SelectedIndexChanged

        If LB_KassenBucher.SelectedIndex <> -1 Then
            ' Picking the entry that Dateiname already holds leaves kDatei empty and keeps the
            ' form open.
            If Dateiname = LB_KassenBucher.Items.Item(LB_KassenBucher.SelectedIndex) Then Exit Sub

            Dateiname = LB_KassenBucher.Items.Item(LB_KassenBucher.SelectedIndex)
            kDatei = LB_KassenBucher.Items.Item(LB_KassenBucher.SelectedIndex)
            Me.Close()
        End If


    End Sub

End Class
