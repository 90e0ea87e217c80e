''' <summary>
''' Modal dialog for entering a new tax rate or editing an existing one. OeffneDialog records the
''' mode and preloads the box before ShowDialog, so Load and OK see that mode. Key filtering, live
''' range colouring and a one-decimal format keep the entry numeric. OK refuses LightSalmon text;
''' otherwise it passes the rate to fSteuersatz and copies it into fDatensatzBearbeiten.CB_Steuer.
''' </summary>
Public Class DialogSteuer

#Region "Deklarationen"

    '------------------------------------------------
    Dim _neu As Boolean
    Dim ToolTip1 As New ToolTip()
    ''' <summary>
    ''' Message texts are read from mSprache once, when the form instance is created.
    ''' </summary>
    Dim MSGKeinegültigeeingabe As String = mSprache.SPR(277)
    Dim MSGFehler As String = mSprache.SPR(69)

#End Region

#Region "Dialog FormLoad+ Buttons"

    Private Sub DialogSteuer_Load(sender As Object, e As EventArgs) Handles MyBase.Load

#Region "Sprachausgabe"
        SpracheLaden()
#End Region

        ' The form's own BackColor marks a valid entry, and OK_Button_Click treats LightSalmon as
        ' invalid.
        TB_Text.BackColor = BackColor
        If _neu Then TB_Text.Text = "" ' for an edit OeffneDialog has already set the rate

    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click

        ' The colour is the validity flag set by TB_Text_TextChanged; for example "100" exceeds
        ' 99.9 and blocks saving here.
        If TB_Text.BackColor = Color.LightSalmon Then
            MsgBox(MSGKeinegültigeeingabe, MsgBoxStyle.Information, MSGFehler) 'Ungültige Eingabe
            Exit Sub
        Else
            'Daten zurückgeben
            If TB_Text.Text.Length > 0 Then
                ' Empty text skips both branches, so the dialog closes without storing anything.
                If _neu = True Then
                    ' New mode creates a record and edit mode changes the current one; either way
                    ' the combo box receives the same text.
                    fSteuersatz.NeuerDatensatz(TB_Text.Text)
                    fDatensatzBearbeiten.CB_Steuer.Text = TB_Text.Text
                Else
                    'Steuer ändern...   
                    fSteuersatz.DatensatzAendern(TB_Text.Text)
                    fDatensatzBearbeiten.CB_Steuer.Text = TB_Text.Text
                End If
            End If
        End If

        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region "Open_Dialog"

    ''' <summary>
    ''' This must run before the form loads because DialogSteuer_Load reads _neu. ShowDialog blocks
    ''' until OK or Cancel closes the form.
    ''' </summary>
    Public Sub OeffneDialog(ByVal strText As String, ByVal Neu As Boolean)
        'DANN Dialog "Steuer" öffnen für Eingaben
        'Wenn neu, dann strText=""
        _neu = Neu
        If _neu = True Then
            TB_Text.Text = ""
        Else
            TB_Text.Text = strText.Trim
        End If

        Me.ShowDialog()

    End Sub


#End Region

    Private Sub TB_Text_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TB_Text.KeyPress
        'Nur Ziffern und das Dezimaltrennzeichen der Systemsprache zulassen

        Dim Dwert As String = "1,1"
        Dim DTest As Double = 0

        ' This probes the culture's decimal separator. "1,1" parses with only AllowDecimalPoint
        ' where the comma is the separator (giving 1.1), so that branch accepts the comma;
        ' elsewhere parsing fails and the period is accepted.
        If Double.TryParse(Dwert, Globalization.NumberStyles.AllowDecimalPoint, Globalization.CultureInfo.CurrentCulture, DTest) = False Then
            'Komma steht in DeutschSprache, Punkt in EnglischSpache.

            Select Case Asc(e.KeyChar)
                Case Asc("0"), Asc("1"), Asc("2"), Asc("3"), Asc("4"), _
                     Asc("5"), Asc("6"), Asc("7"), Asc("8"), Asc("9"), _
                     Asc(".") : 'Punkt
                Case Asc(vbBack)
                Case Else
                    e.Handled = True 'keine Eingabe
            End Select

        Else
            Select Case Asc(e.KeyChar)
                Case Asc("0"), Asc("1"), Asc("2"), Asc("3"), Asc("4"), _
                     Asc("5"), Asc("6"), Asc("7"), Asc("8"), Asc("9"), Asc(",") : 'Komma
                Case Asc(vbBack)
                Case Else
                    e.Handled = True 'keine Eingabe
            End Select
        End If

    End Sub

    Private Sub TB_Text_LostFocus(sender As Object, e As EventArgs) Handles TB_Text.LostFocus
        'Nachkommastelle erzwingen
        Dim DTest As Double = 0

        ' Unparseable text pulls focus back and selects it. Valid text is rewritten with one
        ' decimal in the current culture, so "7" becomes "7,0" under a comma culture.
        If Double.TryParse(TB_Text.Text, DTest) = False Then
            TB_Text.Focus()
            TB_Text.SelectAll()
        Else
            If TB_Text.Text.Length > 0 Then
                TB_Text.Text = CDbl(TB_Text.Text).ToString("F1")
            End If
        End If
    End Sub

    Private Sub TB_Text_TextChanged(sender As Object, e As EventArgs) Handles TB_Text.TextChanged

        If TB_Text.Text.Length > 0 Then
            If IsNumeric(TB_Text.Text) = True Then
                TB_Text.BackColor = BackColor
                ' Numeric values above 99.9 are also flagged: 99.9 passes, but 100 turns the box
                ' LightSalmon.
                If CDbl(Trim(TB_Text.Text)) > 99.9 Then
                    TB_Text.BackColor = Color.LightSalmon
                End If
            Else
                TB_Text.BackColor = Color.LightSalmon
            End If
        Else
            TB_Text.BackColor = BackColor
        End If
    End Sub

    ''' <summary>
    ''' The caption, button texts and tooltips come from mSprache by index on each Load.
    ''' </summary>
    Private Sub SpracheLaden()

        'Sprache laden:
        Me.Text = mSprache.SPR(247)

        Me.Cancel_Button.Text = mSprache.SPR(248) 'Form
        Me.OK_Button.Text = mSprache.SPR(249) 'Form

        Me.ToolTip1.SetToolTip(Me.TB_Text, mSprache.SPR(250))
        Me.ToolTip1.SetToolTip(Me.OK_Button, mSprache.SPR(251))
        Me.ToolTip1.SetToolTip(Me.Cancel_Button, mSprache.SPR(252))

    End Sub

    Private Sub PA_Abschluss_Paint(sender As Object, e As PaintEventArgs) Handles PA_Abschluss.Paint
    End Sub
End Class
