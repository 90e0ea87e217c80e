''' <summary>
''' Collects one category name for a new record or a rename. OeffneDialog stores the mode in _neu,
''' clears or prefills TB_Text and blocks in ShowDialog. On OK a non-empty text goes to
''' fKategorie.NeuerDatensatz or DatensatzAendern, chosen by _neu, and is copied into
''' fDatensatzBearbeiten.CB_Kategorie.
''' </summary>
Public Class DialogKategorie
    Dim _neu As Boolean

    Private ToolTip1 As New ToolTip()

    Private Sub DialogKategorie_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        SpracheLaden()

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' The result is OK even for an empty box; then no fKategorie call runs and CB_Kategorie
        ' keeps its text.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        If TB_Text.Text.Length > 0 Then
            If _neu Then
                fKategorie.NeuerDatensatz(TB_Text.Text)
                fDatensatzBearbeiten.CB_Kategorie.Text = TB_Text.Text
            Else
                fKategorie.DatensatzAendern(TB_Text.Text)
                fDatensatzBearbeiten.CB_Kategorie.Text = TB_Text.Text
            End If
        End If

        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub OeffneDialog(ByVal strText As String, ByVal Neu As Boolean)
        _neu = Neu

        If _neu Then
            TB_Text.Text = ""
        Else
            TB_Text.Text = strText.Trim
        End If

        Me.ShowDialog()

    End Sub

    Private Sub TB_Text_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_Text.TextChanged
        ' This fires on each edit, so a 25th and then a 26th character each show the message, and
        ' the text is left as typed.
        If TB_Text.Text.Length > 24 Then
            MsgBox(MSGDieZeichenfolgeistauf25Zeichenbegrenzt, MsgBoxStyle.Information, MSGFehler)
        End If

    End Sub

    Private Sub SpracheLaden()
        Me.Text = SPR(259)

        Cancel_Button.Text = SPR(260)
        OK_Button.Text = SPR(261)

        ToolTip1.SetToolTip(TB_Text, SPR(262))
        ToolTip1.SetToolTip(OK_Button, SPR(263))
        ToolTip1.SetToolTip(Cancel_Button, SPR(264))
    End Sub

    ''' <summary>
    ''' Field initializers run when the form object is created, before Load, so SPR must already
    ''' return texts at that point.
    ''' </summary>
    Dim MSGDieZeichenfolgeistauf25Zeichenbegrenzt As String = SPR(278)
    Dim MSGFehler As String = SPR(69)

    Private Sub PA_Abschluss_Paint(sender As Object, e As PaintEventArgs) Handles PA_Abschluss.Paint

    End Sub
End Class
