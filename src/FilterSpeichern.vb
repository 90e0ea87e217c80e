''' <summary>
''' Dialog for entering a new filter name. The OK button is enabled only while the trimmed,
''' non-empty name matches no entry in column 2 of fFilter.DGV, ignoring case. On OK the name is
''' passed to mFilter.FilterSpeichern and stored in mVar.FilterName. Captions and tooltips come from
''' mSprache.SPR when the form loads.
''' </summary>
Public Class FilterSpeichern

    Private Sub FilterSpeichern_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TB_NeuerFilter.Text = ""
        TB_NeuerFilter.Select()
        Call SpracheLaden()

        ' OK stays disabled until the TextChanged check accepts a name.
        Me.OK_Button.Enabled = False

    End Sub

    'Button - OK
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Me.TB_NeuerFilter.Text.Length > 0 Then
            ' The untrimmed text is saved, so surrounding spaces are kept as typed.
            Call mFilter.FilterSpeichern(Me.TB_NeuerFilter.Text)
            mVar.FilterName = Me.TB_NeuerFilter.Text
        End If
        Me.Close()

    End Sub

    'Button - Cancel
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()

    End Sub

    'Sprache
    Private Sub SpracheLaden()
        Me.Text = mSprache.SPR(253)               ' "_ Neuer Filter"

        Me.Cancel_Button.Text = mSprache.SPR(254) ' "Abbrechen"
        Me.OK_Button.Text = mSprache.SPR(255)     ' "OK"

        'ToolTip
        ToolTip1.SetToolTip(TB_NeuerFilter, mSprache.SPR(256))
        ToolTip1.SetToolTip(OK_Button, mSprache.SPR(257))
        ToolTip1.SetToolTip(Cancel_Button, mSprache.SPR(258))

    End Sub

    'Eingabe prüfen
    Private Sub TB_NeuerFilter_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_NeuerFilter.TextChanged
        ' zu lange Eingaben werden vom System abgeschnitten. 

        ' Eingabe prüfen, ob wirklich ein Text da ist
        If IsNothing(TB_NeuerFilter.Text) = False Then
            ' Whitespace-only input disables OK and skips the duplicate scan.
            If Trim(TB_NeuerFilter.Text).Length > 0 Then
                Me.OK_Button.Enabled = True
            Else
                Me.OK_Button.Enabled = False
                Exit Sub    ' nicht weiter prüfen
            End If
        End If

        Dim I As Integer = 0

        ' prüfen, ob Filtername schon existiert
        For I = 0 To fFilter.DGV.RowCount - 1
            ' Both sides are trimmed and lowercased; prefixing "" turns an empty cell value into
            ' an empty string, so " Alpha" matches "alpha" and OK is disabled.
            If Trim("" & fFilter.DGV.Rows(I).Cells(2).Value).ToLower = Trim(TB_NeuerFilter.Text).ToLower Then
                Me.OK_Button.Enabled = False
                Exit Sub
            End If
        Next I

    End Sub

End Class
