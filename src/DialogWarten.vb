Public Class DialogWarten

    Private Sub DialogWarten_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'globale Task-Steuerungsvariable setzen und weiter geht's
        Form1.tasReturn = True
        ' Closing inside Load ends the dialog before it is ever shown.
        Me.Close()

    End Sub

End Class
