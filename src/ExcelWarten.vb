''' <summary>
''' A wait window that shows a localized message and sets the wait cursor on load, then restores the
''' default cursor when it closes.
''' </summary>
Public Class ExcelWarten

    Private Sub ExcelWarten_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.LB_ExcelTabele.Text = mSprache.SPR(246)
        Cursor.Current = Cursors.WaitCursor
    End Sub

    Private Sub ExcelWarten_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Cursor.Current = Cursors.Default
    End Sub
End Class
