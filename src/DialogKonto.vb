''' <summary>
''' Collects one account name for a new record or a change, working like DialogKategorie but against
''' fKonto and fDatensatzBearbeiten.CB_Konto. OeffneDialog sets _neu and the starting text before
''' the blocking ShowDialog. The OK handler picks NeuerDatensatz or DatensatzAendern from _neu,
''' while Cancel only closes the dialog.
''' </summary>
Public Class DialogKonto
    Dim _neu As Boolean

    Private ToolTip1 As New ToolTip()

    Private Sub DialogKonto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        SpracheLaden()

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        ' An empty box skips both fKonto calls, yet DialogResult stays OK.
        If TB_Text.Text.Length > 0 Then
            If _neu Then
                fKonto.NeuerDatensatz(TB_Text.Text)
                fDatensatzBearbeiten.CB_Konto.Text = TB_Text.Text
            Else
                fKonto.DatensatzAendern(TB_Text.Text)
                fDatensatzBearbeiten.CB_Konto.Text = TB_Text.Text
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
            ' Leading and trailing spaces of the passed name are removed before it is shown for
            ' editing.
            TB_Text.Text = strText.Trim
        End If

        Me.ShowDialog()

    End Sub

    Private Sub TB_Text_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TB_Text.KeyPress

    End Sub
    Private Sub SpracheLaden()
        ' All captions and tooltips come from SPR by index and are set again each time the form
        ' loads.
        Me.Text = SPR(265)

        Cancel_Button.Text = SPR(266)
        OK_Button.Text = SPR(267)

        ToolTip1.SetToolTip(TB_Text, SPR(268))
        ToolTip1.SetToolTip(OK_Button, SPR(269))
        ToolTip1.SetToolTip(Cancel_Button, SPR(270))
    End Sub

    Dim DieZeichenvolgeistauf10Zeichebegrenzt As String = SPR(284)
    Dim MSGFehler As String = SPR(69)
End Class
