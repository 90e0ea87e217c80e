''' <summary>
''' Splash form that fades in, stays fully visible for a while, then fades out and closes. A 10 ms
''' timer drives it through the phases held in Durchlauf.
''' </summary>
Public Class fStart
    ''' <summary>
    ''' Holds the opacity in phases 0 and 2, and serves as a hold counter in phase 1.
    ''' </summary>
    Dim zähler As Double = 0
    Dim Durchlauf As Integer = 0
    Private Sub fStart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Opacity = 0
        Me.TopMost = True
        Me.BackColor = Color.Gray
        ' The gray background becomes see-through, so only the controls show.
        Me.TransparencyKey = Color.Gray
        FormEinAusBlenden()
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

        If Durchlauf = 1 Then
            ' Counting from 0 in steps of 0.004 past 0.9 takes about 225 ticks, roughly two
            ' seconds or more.
            zähler = zähler + 0.004
            If zähler > 0.9 Then
                Durchlauf = 2
            End If
        End If

        ' The blocks run in sequence, so a phase change acts in the same tick. Phase 2 starts near
        ' 0.9, so opacity drops from 1 to about 0.85 at once.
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

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub
End Class
