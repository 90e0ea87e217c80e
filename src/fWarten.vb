''' <summary>
''' A form class whose Load handler runs no code when it loads.
''' </summary>
Public Class fWarten

    Private Sub fWarten_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
