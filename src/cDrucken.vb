''' <summary>
''' Tabelle only calls the private SeiteEinrichten, whose body holds no statements.
''' </summary>
Public Class cDrucken


    Public Sub Tabelle()


        SeiteEinrichten()


    End Sub

    Private Sub SeiteEinrichten()
    End Sub

End Class
