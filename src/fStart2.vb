''' <summary>
''' Splash form that fades itself in, holds at full opacity, fades out and then closes, all driven
''' by Timer1. Load hides the form and starts the timer. Each tick then advances a three-phase state
''' held in Durchlauf, using zähler as the shared counter.
''' </summary>
Public Class fStart2
    Dim zähler As Double = 0
    Dim Durchlauf As Integer = 0

    Private Sub fStart2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.Opacity = 0
        Me.TopMost = True


        ' Prozess beginnt....
        Me.BackColor = Color.Gray
        ' A back colour equal to the transparency key makes the form's background see-through, so
        ' only its controls show.
        Me.TransparencyKey = Color.Gray

        Me.Cursor = Cursors.WaitCursor

        Call FormEinAusBlenden()

    End Sub

    Private Sub FormEinAusBlenden()

        Timer1.Start()
        Timer1.Interval = 10

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        If Durchlauf = 0 Then

            zähler = zähler + 0.05
            Me.Opacity = zähler

            If zähler > 0.9 Then
                Durchlauf = 1
                Me.Opacity = 1
                zähler = 0
            End If
        End If

        ' Phase 1 keeps opacity at 1 and only counts zähler from 0 past 0.9 in steps of 0.004,
        ' roughly 225 ticks of holding. The phase blocks are not exclusive, so a tick that
        ' switches phase also runs the next block.
        If Durchlauf = 1 Then

            zähler = zähler + 0.004

            If zähler > 0.9 Then
                Durchlauf = 2
            End If
        End If

        If Durchlauf = 2 Then

            zähler = zähler - 0.05

            Me.Opacity = zähler

            If zähler < 0.1 Then
                Timer1.Stop()
                Me.Opacity = 0
                Me.Close()
            End If
        End If

    End Sub

End Class
