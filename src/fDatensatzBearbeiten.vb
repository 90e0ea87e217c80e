''' <summary>
''' A dialog for entering a new booking row, editing the selected one or copying it; it hands the
''' result back to Form1 as one Chr(255)-separated string. The caller sets
''' DatensatzNeuBearbeitenKopieren before showing it. Load then fills the combo lists, clears the
''' fields or prefills them from the current row of Form1.DGV_1, lays the controls out by the column
''' switches of Form1.DGV, and focuses the field of the clicked column. Key and focus handlers check
''' fields as they are typed and paint invalid dates, amounts and tax rates LightSalmon;
''' DatensatzUebernehmen reads that colour as shared state and refuses to save while it is set.
''' Income and expense exclude each other, so filling one disables the other, and a tax rate is kept
''' only together with income.
''' </summary>
Public Class fDatensatzBearbeiten

    Private strSteuern As String
    Private strKonto As String
    Private strKategorie As String

    ''' <summary>
    ''' Flag held as the strings "Nein" and "Ja"; every change to an amount or to the tax selection
    ''' sets it to "Ja".
    ''' </summary>
    Private neuBerechnen As String = "Nein"

    Public NeuerDatensatz As String
    Public akDatensatz As String
    ''' <summary>
    ''' Must be "Neu", "Bearbeiten" or "Kopieren" before the form is shown. Any other value leaves
    ''' the fields as designed in Load and makes DatensatzUebernehmen close without storing
    ''' anything.
    ''' </summary>
    Public DatensatzNeuBearbeitenKopieren As String
    ''' <summary>
    ''' Load resets this to "". Escape and the Abbruch button set it to "Abbruch", while a
    ''' successful save closes with it still empty, as does closing the window any other way.
    ''' </summary>
    Public FormRückgabewert As String = ""
    Dim tropDown As Boolean = False

    Dim ToolTip1 As New ToolTip

    ''' <summary>
    ''' These three messages are read once, when the instance is created, whereas the labels are
    ''' read on every Load by SpracheLaden.
    ''' </summary>
    Dim DieZeichenvolgeistauf10Zeichebegrenzt As String = mSprache.SPR(284)
    Dim MSGFehler As String = mSprache.SPR(69)
    Dim MSGDieZeichenfolgeistauf25Zeichenbegrenzt As String = mSprache.SPR(278)

    ''' <summary>
    ''' Moving focus to TB_Datum lets the field that had focus run its Leave or LostFocus handler,
    ''' such as the account or category check, before the form goes away.
    ''' </summary>
    Private Sub fDatensatzBearbeiten_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        TB_Datum.Focus()
        TB_Datum.Focus()
    End Sub
    Private Sub fDatensatzBearbeiten_GotFocus(sender As Object, e As System.EventArgs) Handles Me.GotFocus

    End Sub

    ''' <summary>
    ''' The order matters: the lists are loaded before DatenBearbeiten sets combo texts, and
    ''' SpracheLaden runs after the mode branch, so the title set there is set again with the same
    ''' text.
    ''' </summary>
    Private Sub fDatensatzBearbeiten_Load(sender As Object, e As System.EventArgs) Handles Me.Load

        ' KeyPreview lets the form's KeyDown see Escape first, whichever field has focus.
        Me.KeyPreview = True

        Call ComboxenLaden()

        ' A non-Pro installation allows 30 characters of remark and a Pro one allows 200; this
        ' must be set before DatenBearbeiten fills the text.
        If mVar.Pro = False Then
            TB_Anmerkung.MaxLength = 30
        Else : TB_Anmerkung.MaxLength = 200
        End If

        ' Kopieren prefills the fields like Bearbeiten, but DatensatzUebernehmen later stores the
        ' result as a new row, as Neu does.
        If DatensatzNeuBearbeitenKopieren = "Bearbeiten" Then
            Me.Text = mSprache.SPR(187)
            Call TextboxenLeeren()
            Call DatenBearbeiten()
        ElseIf DatensatzNeuBearbeitenKopieren = "Neu" Then
            Me.Text = mSprache.SPR(327)
            Call TextboxenLeeren()
        ElseIf DatensatzNeuBearbeitenKopieren = "Kopieren" Then
            Me.Text = mSprache.SPR(327)
            Call TextboxenLeeren()
            Call DatenBearbeiten()
        End If

        FormRückgabewert = ""
        Einstellungen()
        Call SpracheLaden()

        ' The cursor starts in the field matching the grid column the user was on; any other
        ' column name leaves the default focus.
        Select Case Form1.DGV.akSpaltenName
            Case "Datum"
                TB_Datum.Select()
            Case "Beleg"
                TB_Beleg.Select()
            Case "Konto"
                CB_Konto.Select()
            Case "Kategorie"
                CB_Kategorie.Select()
            Case "Eingang"
                TB_Eingang.Select()
            Case "Ausgang"
                TB_Ausgang.Select()
            Case "Steuer"
                CB_Steuer.Select()
            Case "Anmerkung"
                TB_Anmerkung.Select()
        End Select

    End Sub

    Private Sub fDatensatzBearbeiten_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            FormRückgabewert = "Abbruch"
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Hidden columns shift the visible controls left and up. With only Beleg hidden,
    ''' leftverschiebung is 79 and LB_Konto moves from 104 to 25. With Beleg and Konto hidden, it is
    ''' 79 + 125 = 204, so CB_Kategorie lands at 232 - 204 = 28.
    ''' </summary>
    Private Sub Einstellungen()
        Dim leftverschiebung As Integer = 0
        Dim leftverschiebung_Ausgang As Integer = 0
        Dim toptverschiebung As Integer = 0

        If Form1.DGV.eaBeleg = False Then
            LB_Beleg.Hide()
            TB_Beleg.Hide()
            leftverschiebung = 79
        Else
            LB_Beleg.Show()
            TB_Beleg.Show()
            leftverschiebung = 0
        End If

        If Form1.DGV.eaKonto = False Then
            LB_Konto.Hide()
            CB_Konto.Hide()
            leftverschiebung = leftverschiebung + 125
        Else
            LB_Konto.Show()
            CB_Konto.Show()
        End If

        If Form1.DGV.eaKategorie = False Then
            LB_Kategorie.Hide()
            CB_Kategorie.Hide()
        Else
            LB_Kategorie.Show()
            CB_Kategorie.Show()
        End If

        If Form1.DGV.eaSteuer = False Then
            LB_Steuer.Hide()
            CB_Steuer.Hide()

        Else
            LB_Steuer.Show()
            CB_Steuer.Show()
            leftverschiebung_Ausgang = leftverschiebung_Ausgang + 0
        End If

        ' These positions must be computed before the edit buttons are placed below, because those
        ' buttons copy CB_Konto's and CB_Kategorie's Right and Top.
        LB_Konto.Left = 104 - leftverschiebung
        CB_Konto.Left = 107 - leftverschiebung
        LB_Kategorie.Left = 229 - leftverschiebung
        CB_Kategorie.Left = 232 - leftverschiebung
        LB_Ausgang.Left = 105 - leftverschiebung_Ausgang
        TB_Ausgang.Left = 105 - leftverschiebung_Ausgang

        ' The first row is dropped only when Beleg, Konto and Kategorie are all hidden. Then every
        ' lower control rises 36 pixels: LB_Eingang goes to 59, the form height to 239, and
        ' PA_Abschluss to y = 239 - 88 = 151.
        If Form1.DGV.eaBeleg = False And Form1.DGV.eaKonto = False And Form1.DGV.eaKategorie = False Then
            toptverschiebung = 36
        Else : toptverschiebung = 0
        End If

        LB_Eingang.Top = 95 - toptverschiebung
        TB_Eingang.Top = 111 - toptverschiebung
        LB_Steuer.Top = 95 - toptverschiebung
        CB_Steuer.Top = 110 - toptverschiebung
        LB_Ausgang.Top = 95 - toptverschiebung
        TB_Ausgang.Top = 111 - toptverschiebung
        LB_Anmerkung.Top = 137 - toptverschiebung
        TB_Anmerkung.Top = 153 - toptverschiebung

        BT_OK.Top = 202 - toptverschiebung
        BT_Abbruch.Top = 202 - toptverschiebung
        Me.Height = 275 - toptverschiebung
        PA_Abschluss.Location = New Point(-2, Me.Height - 88)

        ' Die Knöpfe zum Bearbeiten der Listen stehen rechts neben ihrem Feld und fehlen mit ihm.
        BT_KontoBearbeiten.Location = New Point(CB_Konto.Right + 1, CB_Konto.Top)
        BT_KategorieBearbeiten.Location = New Point(CB_Kategorie.Right + 1, CB_Kategorie.Top)
        BT_SteuerBearbeiten.Location = New Point(CB_Steuer.Right + 1, CB_Steuer.Top)
        BT_KontoBearbeiten.Visible = Form1.DGV.eaKonto
        BT_KategorieBearbeiten.Visible = Form1.DGV.eaKategorie
        BT_SteuerBearbeiten.Visible = Form1.DGV.eaSteuer

    End Sub

    Private Sub ComboxenLaden()
        Call fKategorie.dbKatLaden()
        Call fKonto.dbKontoLaden()
        Call fSteuersatz.dbSteuersatzLaden()
    End Sub

    ''' <summary>
    ''' The data comes from cells 6 to 13 of the row Form1.DGV.akZeilenNr in Form1.DGV_1, in the
    ''' same order that DatensatzUebernehmen writes the fields back. A DBNull gives today's date, an
    ''' empty text, or "0" for the amounts, which TextboxenEinstellen then blanks.
    ''' </summary>
    Public Sub DatenBearbeiten()

        akDatensatz = "hallo"

        Dim einzeldaten() As String = akDatensatz.Split(Chr(255))

        If IsDBNull(Form1.DGV_1.Rows(Form1.DGV.akZeilenNr).Cells(6).Value) Then
            TB_Datum.Text = Date.Now.Date
        Else
            TB_Datum.Text = CDate(Form1.DGV_1.Rows(Form1.DGV.akZeilenNr).Cells(6).Value.ToString).Date
        End If

        If IsDBNull(Form1.DGV_1.Rows(Form1.DGV.akZeilenNr).Cells(7).Value) Then
            TB_Beleg.Text = ""
        Else
            TB_Beleg.Text = Trim(Form1.DGV_1.Rows(Form1.DGV.akZeilenNr).Cells(7).Value.ToString)
        End If

        If IsDBNull(Form1.DGV_1.Rows(Form1.DGV.akZeilenNr).Cells(8).Value) Then
            CB_Konto.Text = ""
        Else
            CB_Konto.Text = Trim(Form1.DGV_1.Rows(Form1.DGV.akZeilenNr).Cells(8).Value.ToString)
        End If

        If IsDBNull(Form1.DGV_1.Rows(Form1.DGV.akZeilenNr).Cells(9).Value) Then
            TB_Anmerkung.Text = ""
        Else
            TB_Anmerkung.Text = Trim(Form1.DGV_1.Rows(Form1.DGV.akZeilenNr).Cells(9).Value.ToString)
        End If

        If IsDBNull(Form1.DGV_1.Rows(Form1.DGV.akZeilenNr).Cells(10).Value) Then
            CB_Kategorie.Text = ""
        Else
            CB_Kategorie.Text = Trim(Form1.DGV_1.Rows(Form1.DGV.akZeilenNr).Cells(10).Value.ToString)
        End If

        If IsDBNull(Form1.DGV_1.Rows(Form1.DGV.akZeilenNr).Cells(11).Value) Then
            TB_Eingang.Text = "0"
        Else
            TB_Eingang.Text = Form1.DGV_1.Rows(Form1.DGV.akZeilenNr).Cells(11).Value.ToString
        End If

        If IsDBNull(Form1.DGV_1.Rows(Form1.DGV.akZeilenNr).Cells(12).Value) Then
            CB_Steuer.Text = ""
        Else

            ' The cell holds the rate as a fraction, so 0.07 becomes 7.000000000000001 here and
            ' TextboxenEinstellen rounds it for display to "7.0%", or "7,0%" under a comma
            ' culture.
            CB_Steuer.Text = CDbl(Form1.DGV_1.Rows(Form1.DGV.akZeilenNr).Cells(12).Value) * 100

        End If

        If IsDBNull(Form1.DGV_1.Rows(Form1.DGV.akZeilenNr).Cells(13).Value) Then
            TB_Ausgang.Text = "0"
        Else
            TB_Ausgang.Text = Form1.DGV_1.Rows(Form1.DGV.akZeilenNr).Cells(13).Value.ToString
        End If

        Call TextboxenEinstellen()

    End Sub

    ''' <summary>
    ''' This formats the prefilled values and then applies the same income/expense exclusivity that
    ''' the two TextChanged handlers keep while the user types.
    ''' </summary>
    Private Sub TextboxenEinstellen()


        'Summe Ausgang Eingang formatierung

        If TB_Ausgang.Text = "0" Then
            TB_Ausgang.Text = ""
        Else

            ' N2 adds group separators and two decimals, so 1234.5 shows as "1,234.50" under
            ' en-US; TB_Ausgang_GotFocus removes the separators again for editing.
            TB_Ausgang.Text = CDbl(TB_Ausgang.Text).ToString("N2")

        End If


        If TB_Eingang.Text = "0" Then
            TB_Eingang.Text = ""
        Else

            TB_Eingang.Text = CDbl(TB_Eingang.Text).ToString("N2")

        End If


        'Steuersätze formatierung
        If CB_Steuer.Text.Length > 0 Then
            ' Any "%" is stripped before CDbl. For example, "19" or "19%" both become "19.0%"
            ' under en-US.
            CB_Steuer.Text = Format(CDbl(Replace(CB_Steuer.Text, "%", "")), "#,#0.0") & "%"
        End If

        'eingang ausgänge steuer

        If TB_Ausgang.Text.Length = 0 And TB_Eingang.Text.Length = 0 Then
            TB_Ausgang.Enabled = True
            TB_Eingang.Enabled = True

        ElseIf TB_Eingang.Text.Length > 0 Then
            TB_Ausgang.Enabled = False
            TB_Eingang.Enabled = True
            CB_Steuer.Enabled = True
        Else
            TB_Ausgang.Enabled = True
            TB_Eingang.Enabled = False
            CB_Steuer.Enabled = False
            CB_Steuer.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' When the amounts actually change, setting them to Nothing fires their TextChanged handlers,
    ''' which re-enable both fields and reset their colours.
    ''' </summary>
    Public Sub TextboxenLeeren()

        TB_Datum.Text = Format(Date.Now, "dd.MM.yyyy")
        TB_Beleg.Text = ""
        CB_Konto.Text = ""
        TB_Anmerkung.Text = ""
        CB_Kategorie.Text = ""
        TB_Eingang.Text = Nothing
        TB_Ausgang.Text = Nothing
        CB_Steuer.Text = ""

    End Sub

    Private Sub BT_OK_Click(sender As System.Object, e As System.EventArgs) Handles BT_OK.Click

        Call DatensatzUebernehmen()

    End Sub

    ''' <summary>
    ''' The date is checked directly here. The amount and tax fields are judged only by the
    ''' LightSalmon colour their handlers left, and the first invalid field gets focus. Each of the
    ''' eight fields is followed by Chr(255), including the last, so splitting the result gives nine
    ''' parts with an empty last one.
    ''' </summary>
    Private Sub DatensatzUebernehmen()

        Dim DBString As String = ""

        If IsDate(TB_Datum.Text) = True Then
        Else
            TB_Datum.BackColor = Color.LightSalmon
            Exit Sub
        End If

        If TB_Eingang.BackColor = Color.LightSalmon Then
            TB_Eingang.Focus()
            TB_Eingang.SelectAll()
            Exit Sub
        End If

        If TB_Ausgang.BackColor = Color.LightSalmon Then
            TB_Ausgang.Focus()
            TB_Ausgang.SelectAll()
            Exit Sub
        End If

        If CB_Steuer.BackColor = Color.LightSalmon Then
            CB_Steuer.Focus()
            CB_Steuer.SelectAll()
            Exit Sub
        End If


        DBString = TB_Datum.Text & Chr(255)
        DBString = DBString & TB_Beleg.Text & Chr(255)
        DBString = DBString & CB_Konto.Text & Chr(255)
        DBString = DBString & TB_Anmerkung.Text & Chr(255)
        DBString = DBString & CB_Kategorie.Text & Chr(255)
        DBString = DBString & TB_Eingang.Text & Chr(255)
        DBString = DBString & CB_Steuer.Text & Chr(255)
        DBString = DBString & TB_Ausgang.Text & Chr(255)

        ' Neu and Kopieren both go into strNeuerDatensatz, and only Bearbeiten goes into
        ' strGeaenderterDatensatz; FormRückgabewert stays "" on this path.
        If DatensatzNeuBearbeitenKopieren = "Neu" Or DatensatzNeuBearbeitenKopieren = "Kopieren" Then
            Form1.DGV.strNeuerDatensatz = DBString
        End If

        If DatensatzNeuBearbeitenKopieren = "Bearbeiten" Then
            Form1.DGV.strGeaenderterDatensatz = DBString
        End If

        Me.Close()

    End Sub

    Private Sub BT_Abbruch_Click(sender As System.Object, e As System.EventArgs) Handles BT_Abbruch.Click
        FormRückgabewert = "Abbruch"
        Me.Close()
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DateTimePicker1.ValueChanged

        ' "d" is the current culture's short date; TB_Datum_Leave rewrites it as dd.MM.yyyy once
        ' focus leaves the box again.
        TB_Datum.Text = DateTimePicker1.Value.ToString("d")
        TB_Datum.BackColor = Color.White
        TB_Datum.Focus()

    End Sub

    Private Sub TB_Datum_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles TB_Datum.KeyDown

        If e.KeyCode = Keys.Enter Then
            Call DatensatzUebernehmen()
        End If

    End Sub

    Private Sub TB_Datum_Click(sender As Object, e As System.EventArgs) Handles TB_Datum.Click

        ' This clears the LightSalmon mark that DatensatzUebernehmen or Leave set, so the user can
        ' retype.
        TB_Datum.BackColor = Color.White
    End Sub

    Private Sub TB_Datum_Leave(sender As Object, e As System.EventArgs) Handles TB_Datum.Leave

        If IsDate(TB_Datum.Text) Then
            ' The implicit String-to-Date conversion uses the current culture, and the result is
            ' normalised to two-digit day and month with a four-digit year.
            Dim datum As Date = TB_Datum.Text
            TB_Datum.Text = Format(datum, "dd.MM.yyyy")
            TB_Datum.BackColor = Color.White
        Else
            TB_Datum.BackColor = Color.LightSalmon
        End If

    End Sub

    ''' <summary>
    ''' CDbl(...).ToString drops the N2 group separators and trailing zeros for editing, so
    ''' "1,234.50" under en-US becomes "1234.5".
    ''' </summary>
    Private Sub TB_Eingang_GotFocus(sender As Object, e As System.EventArgs) Handles TB_Eingang.GotFocus

        If TB_Eingang.Text.Length > 0 Then
            Dim resultZahl As Double
            If Double.TryParse(TB_Eingang.Text, resultZahl) Then
                TB_Eingang.Text = CDbl(TB_Eingang.Text).ToString
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only the income text is validated here; TB_Ausgang_TextChanged checks the expense text. Both
    ''' keep the enabled states in step with TextboxenEinstellen.
    ''' </summary>
    Private Sub TB_Eingang_TextChanged(sender As System.Object, e As System.EventArgs) Handles TB_Eingang.TextChanged

        neuBerechnen = "Ja"

        If TB_Ausgang.Text.Length = 0 And TB_Eingang.Text.Length = 0 Then

            TB_Ausgang.Enabled = True
            TB_Eingang.Enabled = True
            TB_Eingang.BackColor = Color.White
            TB_Ausgang.BackColor = Color.White

        ElseIf TB_Eingang.Text.Length > 0 Then

            TB_Ausgang.Enabled = False
            TB_Eingang.Enabled = True
            CB_Steuer.Enabled = True
            Dim resultZahl As Double
            ' The LightSalmon colour set here is what LostFocus and DatensatzUebernehmen test, so
            ' a text that cannot be parsed keeps the user in this field.
            If Double.TryParse(TB_Eingang.Text, resultZahl) = False Then
                TB_Eingang.BackColor = Color.LightSalmon
            Else : TB_Eingang.BackColor = Color.White
            End If

        Else

            TB_Ausgang.Enabled = True
            TB_Eingang.Enabled = False
            CB_Steuer.Enabled = False
            CB_Steuer.Text = ""
            TB_Eingang.BackColor = Color.White

        End If

    End Sub

    Private Sub TB_Eingang_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TB_Eingang.KeyPress

        Dim BetragText As String

        ' Only digits (48–57), '.' (46), ',' (44), Backspace and Enter get through; every other
        ' character is swallowed by e.Handled.
        Select Case Asc(e.KeyChar)
            Case 48 To 57
            Case 46
            Case 44
            Case Keys.Back
            Case Keys.Enter
                BetragText = TB_Eingang.Text
                ' Parsing "1,1" with only AllowDecimalPoint succeeds only when the current
                ' culture's decimal separator is a comma. The literal 0 only takes the discarded
                ' out value. Under en-US, "12,5" is rewritten to "12.5" and shown as "12.50";
                ' without this, CDbl would read the comma as a group separator and give 125.
                If Double.TryParse("1,1", Globalization.NumberStyles.AllowDecimalPoint, Globalization.CultureInfo.CurrentCulture, 0) = False Then
                    BetragText = BetragText.Replace(",", ".")
                Else : BetragText = BetragText.Replace(".", ",")
                End If
                If IsNumeric(BetragText) Then
                    TB_Eingang.Text = CDbl(BetragText).ToString("F2")
                End If
                Call DatensatzUebernehmen()
                Exit Sub

            Case Else
                e.Handled = True

        End Select

    End Sub


    ''' <summary>
    ''' A LightSalmon field takes focus back. Otherwise the separator is normalised as in KeyPress
    ''' and the value is shown with two decimals, e.g. "12.5" as "12.50".
    ''' </summary>
    Private Sub TB_Eingang_LostFocus(sender As Object, e As System.EventArgs) Handles TB_Eingang.LostFocus
        If TB_Eingang.Text.Length > 0 Then
            If TB_Eingang.BackColor = Color.LightSalmon Then
                TB_Eingang.Focus()
                TB_Eingang.SelectAll()
                Exit Sub
            End If
            Dim BetragText As String = TB_Eingang.Text
            If Double.TryParse("1,1", Globalization.NumberStyles.AllowDecimalPoint, Globalization.CultureInfo.CurrentCulture, 0) = False Then
                BetragText = BetragText.Replace(",", ".")
            Else : BetragText = BetragText.Replace(".", ",")
            End If
            TB_Eingang.Text = CDbl(BetragText).ToString("F2")
        End If
    End Sub

    Private Sub TB_Eingang_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TB_Eingang.KeyDown

    End Sub

    ''' <summary>
    ''' Same as TB_Eingang_GotFocus: the grouped N2 text is turned back into a plain number for
    ''' editing.
    ''' </summary>
    Private Sub TB_Ausgang_GotFocus1(sender As Object, e As System.EventArgs) Handles TB_Ausgang.GotFocus
        If TB_Ausgang.Text.Length > 0 Then
            Dim resultZahl As Double
            If Double.TryParse(TB_Ausgang.Text, resultZahl) Then
                TB_Ausgang.Text = CDbl(TB_Ausgang.Text).ToString
            End If
        End If
    End Sub

    Private Sub TB_Ausgang_TextChanged(sender As System.Object, e As System.EventArgs) Handles TB_Ausgang.TextChanged

        neuBerechnen = "Ja"

        ' The enabling logic matches TB_Eingang_TextChanged, but the parse check below runs for
        ' any non-empty expense text, even when the income branch was taken.
        If TB_Ausgang.Text.Length = 0 And TB_Eingang.Text.Length = 0 Then

            TB_Ausgang.Enabled = True
            TB_Eingang.Enabled = True
            TB_Ausgang.BackColor = Color.White
            TB_Eingang.BackColor = Color.White

        ElseIf TB_Eingang.Text.Length > 0 Then

            TB_Ausgang.Enabled = False
            TB_Eingang.Enabled = True
            CB_Steuer.Enabled = True

        Else

            TB_Ausgang.Enabled = True
            TB_Eingang.Enabled = False
            CB_Steuer.Enabled = False
            CB_Steuer.Text = ""
            TB_Ausgang.BackColor = Color.White

        End If

        If TB_Ausgang.Text.Length > 0 Then
            Dim resultZahl As Double

            If Double.TryParse(TB_Ausgang.Text, resultZahl) = False Then
                TB_Ausgang.BackColor = Color.LightSalmon
            Else : TB_Ausgang.BackColor = Color.White
            End If

        Else : TB_Ausgang.BackColor = Color.White
        End If

    End Sub


    Private Sub TB_Ausgang_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TB_Ausgang.KeyPress

        Dim BetragText As String

        ' The set of accepted characters here is digits, '.' (46), Backspace and Enter; all others
        ' are swallowed.
        Select Case Asc(e.KeyChar)
            Case 48 To 57
            Case 46
            Case Keys.Back
            Case Keys.Enter
                BetragText = TB_Ausgang.Text
                ' This is the same comma-culture probe and separator rewrite as in
                ' TB_Eingang_KeyPress, before formatting with two decimals and saving.
                If Double.TryParse("1,1", Globalization.NumberStyles.AllowDecimalPoint, Globalization.CultureInfo.CurrentCulture, 0) = False Then
                    BetragText = BetragText.Replace(",", ".")
                Else : BetragText = BetragText.Replace(".", ",")
                End If
                If IsNumeric(BetragText) Then
                    TB_Ausgang.Text = CDbl(BetragText).ToString("F2")
                End If
                Call DatensatzUebernehmen()
                Exit Sub
            Case Else
                e.Handled = True
        End Select

    End Sub

    ''' <summary>
    ''' This mirrors TB_Eingang_LostFocus: an invalid amount keeps focus, and a valid one is
    ''' normalised and shown with two decimals.
    ''' </summary>
    Private Sub TB_Ausgang_LostFocus(sender As Object, e As System.EventArgs) Handles TB_Ausgang.LostFocus

        If TB_Ausgang.Text.Length > 0 Then
            If TB_Ausgang.BackColor = Color.LightSalmon Then
                TB_Ausgang.Focus()
                TB_Ausgang.SelectAll()
                Exit Sub
            End If
            Dim BetragText As String = TB_Ausgang.Text
            If Double.TryParse("1,1", Globalization.NumberStyles.AllowDecimalPoint, Globalization.CultureInfo.CurrentCulture, 0) = False Then
                BetragText = BetragText.Replace(",", ".")
            Else : BetragText = BetragText.Replace(".", ",")
            End If
            TB_Ausgang.Text = CDbl(BetragText).ToString("F2")
        End If

    End Sub

    Private Sub TB_Ausgang_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TB_Ausgang.KeyDown

    End Sub

    ''' <summary>
    ''' KeyPress runs before the character is inserted, so a length above 9 means 10 digits are
    ''' already there. The key is then rejected, a message is shown and the text is cut back to its
    ''' first 10 characters. Non-digits are marked handled but still reach this length check.
    ''' </summary>
    Private Sub TB_Beleg_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TB_Beleg.KeyPress

        Dim temp As String = TB_Beleg.Text

        Select Case Asc(e.KeyChar)
            Case 48 To 57

            Case Keys.Back
                Exit Sub
            Case Keys.Enter
                Call DatensatzUebernehmen()
                Exit Sub
            Case Else
                e.Handled = True
        End Select

        If TB_Beleg.Text.Length > 9 Then
            e.Handled = True
            MsgBox(DieZeichenvolgeistauf10Zeichebegrenzt, MsgBoxStyle.Information, MSGFehler)
            TB_Beleg.Text = temp.Substring(0, 10)
            TB_Beleg.SelectionStart = 10
            Exit Sub
        End If

    End Sub

    Private Sub TB_Beleg_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TB_Beleg.KeyDown

    End Sub

    Private Sub CB_Kategorie_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles CB_Kategorie.KeyUp

    End Sub

    ''' <summary>
    ''' Enter runs fKonto.AufNeuPrüfen on the typed account before saving. Any printable character
    ''' is accepted until 10 characters are reached, and then it is refused with the same message as
    ''' Beleg.
    ''' </summary>
    Private Sub CB_Konto_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles CB_Konto.KeyPress

        Dim temp As String = CB_Konto.Text

        Select Case Asc(e.KeyChar)

            Case Keys.Enter
                Call fKonto.AufNeuPrüfen(CB_Konto.Text)
                Call DatensatzUebernehmen()
            Case Keys.Back
            Case Else
                If CB_Konto.Text.Length > 9 Then
                    e.Handled = True
                    MsgBox(DieZeichenvolgeistauf10Zeichebegrenzt, MsgBoxStyle.Information, MSGFehler)
                    CB_Konto.Text = temp.Substring(0, 10)
                    CB_Konto.SelectionStart = 10
                    Exit Sub
                End If
        End Select

    End Sub

    ''' <summary>
    ''' This runs the same account check as Enter, so leaving the box by mouse or Tab also passes
    ''' through fKonto.AufNeuPrüfen.
    ''' </summary>
    Private Sub CB_Konto_LostFocus(sender As Object, e As System.EventArgs) Handles CB_Konto.LostFocus

        Call fKonto.AufNeuPrüfen(CB_Konto.Text)

    End Sub

    ''' <summary>
    ''' The dropdown opens as soon as the box gets focus or is clicked, unless it is already open.
    ''' </summary>
    Private Sub CB_Konto_GotFocus(sender As Object, e As System.EventArgs) Handles CB_Konto.GotFocus
        If CB_Konto.DroppedDown = False Then
            CB_Konto.DroppedDown = True
        End If
    End Sub

    Private Sub CB_Konto_Click(sender As Object, e As System.EventArgs) Handles CB_Konto.Click
        If CB_Konto.DroppedDown = False Then
            CB_Konto.DroppedDown = True
        End If
    End Sub

    ''' <summary>
    ''' This works like CB_Konto_KeyPress, but the check goes through fKategorie and the limit is 25
    ''' characters, with its own message.
    ''' </summary>
    Private Sub CB_Kategorie_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles CB_Kategorie.KeyPress

        Dim temp As String = CB_Kategorie.Text

        Select Case Asc(e.KeyChar)

            Case Keys.Enter
                Call fKategorie.AufNeuPrüfen(CB_Kategorie.Text)
                Call DatensatzUebernehmen()
            Case Keys.Back
            Case Else
                If CB_Kategorie.Text.Length > 24 Then
                    e.Handled = True
                    MsgBox(MSGDieZeichenfolgeistauf25Zeichenbegrenzt, MsgBoxStyle.Information, MSGFehler)
                    CB_Kategorie.Text = temp.Substring(0, 25)
                    CB_Kategorie.SelectionStart = 25
                    Exit Sub
                End If
        End Select

    End Sub

    Private Sub CB_Kategorie_LostFocus(sender As Object, e As System.EventArgs) Handles CB_Kategorie.LostFocus

        Call fKategorie.AufNeuPrüfen(CB_Kategorie.Text)

    End Sub

    Private Sub CB_Kategorie_GotFocus(sender As Object, e As System.EventArgs) Handles CB_Kategorie.GotFocus

        If CB_Kategorie.DroppedDown = False Then
            CB_Kategorie.DroppedDown = True
        End If

    End Sub

    Private Sub CB_Kategorie_Click(sender As Object, e As System.EventArgs) Handles CB_Kategorie.Click

        If CB_Kategorie.DroppedDown = False Then
            CB_Kategorie.DroppedDown = True
        End If
    End Sub

    Private Sub CB_Steuer_SelectedValueChanged(sender As Object, e As System.EventArgs) Handles CB_Steuer.SelectedValueChanged
        neuBerechnen = "Ja"
    End Sub

    ''' <summary>
    ''' The allowed characters depend on the culture probe. A period culture accepts digits, '.' and
    ''' Backspace; a comma culture also accepts ','. Enter is in neither list, so it is marked
    ''' handled, yet the second Select still acts on it.
    ''' </summary>
    Private Sub CB_Steuer_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles CB_Steuer.KeyPress

        If Double.TryParse("1,1", Globalization.NumberStyles.AllowDecimalPoint, Globalization.CultureInfo.CurrentCulture, 0) = False Then

            Select Case Asc(e.KeyChar)
                Case 48 To 57
                Case 46
                Case Keys.Back
                Case Else
                    e.Handled = True
            End Select

        Else
            Select Case Asc(e.KeyChar)
                Case 48 To 57
                Case 44
                Case Keys.Back
                Case 46
                Case Else
                    e.Handled = True
            End Select
        End If


        Select Case Asc(e.KeyChar)
            Case Keys.Enter
                ' An out-of-range or non-numeric rate, marked by CB_Steuer_TextChanged, blocks the
                ' save and keeps focus here; otherwise the rate goes through
                ' fSteuersatz.AufNeuPrüfen and then DatensatzUebernehmen.
                If CB_Steuer.BackColor = Color.LightSalmon Then
                    CB_Steuer.Focus()
                    CB_Steuer.SelectAll()
                    Exit Sub
                End If
                Call fSteuersatz.AufNeuPrüfen(CB_Steuer.Text)
                Call DatensatzUebernehmen()
            Case Keys.Back
        End Select

    End Sub

    ''' <summary>
    ''' The separator is normalised to the culture and "%" is removed before checking. Valid rates
    ''' lie from 0.1 to 99.9: "19%" passes and gets the form's background colour, while "0" or "abc"
    ''' turn LightSalmon. An empty text keeps its previous colour.
    ''' </summary>
    Private Sub CB_Steuer_TextChanged(sender As Object, e As System.EventArgs) Handles CB_Steuer.TextChanged

        Dim temp As String = CB_Steuer.Text

        If temp.Length < 1 Then
            Exit Sub
        End If

        If Double.TryParse("1,1", Globalization.NumberStyles.AllowDecimalPoint, Globalization.CultureInfo.CurrentCulture, 0) = False Then
            temp = temp.Replace(",", ".")
        Else : temp = temp.Replace(".", ",")
        End If

        temp = temp.Replace("%", "")

        If IsNumeric(temp) Then
            CB_Steuer.BackColor = Me.BackColor
            ' Comparing the trimmed string with a Double makes Visual Basic convert the string
            ' under the current culture, which is why the separator was rewritten first.
            If Trim(temp) > 99.9 Or Trim(temp) < 0.1 Then
                CB_Steuer.BackColor = Color.LightSalmon
            End If
        Else
            CB_Steuer.BackColor = Color.LightSalmon
        End If

    End Sub

    Private Sub CB_Steuer_LostFocus(sender As Object, e As System.EventArgs) Handles CB_Steuer.LostFocus

        Dim temp As String = CB_Steuer.Text

        ' An invalid rate pulls focus back and selects the text, so the user cannot leave the box
        ' until it is corrected or emptied.
        If CB_Steuer.BackColor = Color.LightSalmon Then
            CB_Steuer.Focus()
            CB_Steuer.SelectAll()
        Else
            ' A valid rate keeps the separator that CB_Steuer_TextChanged checked, so "19.0" is
            ' saved as 19 and not read as 190 under a culture with a decimal comma.
            If Double.TryParse("1,1", Globalization.NumberStyles.AllowDecimalPoint, Globalization.CultureInfo.CurrentCulture, 0) = False Then
                CB_Steuer.Text = temp.Replace(",", ".")
            Else : CB_Steuer.Text = temp.Replace(".", ",")
            End If
        End If

    End Sub

    Private Sub CB_Steuer_GotFocus(sender As Object, e As System.EventArgs) Handles CB_Steuer.GotFocus
        ' Unlike the account and category boxes, this opens the list on every focus without
        ' checking DroppedDown.
        CB_Steuer.DroppedDown = True
    End Sub


    ''' <summary>
    ''' The three edit buttons open the list editors modally, so this dialog waits until the editor
    ''' closes.
    ''' </summary>
    Private Sub BT_SteuerBearbeiten_Click(sender As System.Object, e As System.EventArgs) Handles BT_SteuerBearbeiten.Click

        fSteuersatz.ShowDialog()

    End Sub

    Private Sub BT_KontoBearbeiten_Click(sender As System.Object, e As System.EventArgs) Handles BT_KontoBearbeiten.Click

        fKonto.ShowDialog()

    End Sub

    Private Sub BT_KategorieBearbeiten_Click(sender As System.Object, e As System.EventArgs) Handles BT_KategorieBearbeiten.Click

        fKategorie.ShowDialog()

    End Sub

    ''' <summary>
    ''' Labels, tooltips and the title come from mSprache.SPR by index. Neu and Kopieren share the
    ''' title and OK/Abbruch tooltips, and Bearbeiten has its own.
    ''' </summary>
    Private Sub SpracheLaden()


        LB_Datum.Text = mSprache.SPR(188)
        LB_Beleg.Text = mSprache.SPR(189)
        LB_Eingang.Text = mSprache.SPR(190)
        LB_Anmerkung.Text = mSprache.SPR(191)
        LB_Konto.Text = mSprache.SPR(192)
        LB_Steuer.Text = mSprache.SPR(193)
        LB_Kategorie.Text = mSprache.SPR(194)
        LB_Ausgang.Text = mSprache.SPR(195)
        BT_OK.Text = mSprache.SPR(196)
        BT_Abbruch.Text = mSprache.SPR(197)

        ToolTip1.SetToolTip(TB_Datum, mSprache.SPR(201))
        ToolTip1.SetToolTip(TB_Beleg, mSprache.SPR(202))
        ToolTip1.SetToolTip(TB_Eingang, mSprache.SPR(203))
        ToolTip1.SetToolTip(TB_Anmerkung, mSprache.SPR(204))
        ToolTip1.SetToolTip(CB_Konto, mSprache.SPR(205))
        ToolTip1.SetToolTip(CB_Steuer, mSprache.SPR(206))
        ToolTip1.SetToolTip(CB_Kategorie, mSprache.SPR(207))
        ToolTip1.SetToolTip(TB_Ausgang, mSprache.SPR(208))

        If DatensatzNeuBearbeitenKopieren = "Bearbeiten" Then
            Me.Text = mSprache.SPR(187)
            ToolTip1.SetToolTip(BT_OK, mSprache.SPR(214))
            ToolTip1.SetToolTip(BT_Abbruch, mSprache.SPR(215))
        ElseIf DatensatzNeuBearbeitenKopieren = "Neu" Then
            Me.Text = mSprache.SPR(327)
            ToolTip1.SetToolTip(BT_OK, mSprache.SPR(212))
            ToolTip1.SetToolTip(BT_Abbruch, mSprache.SPR(213))
        ElseIf DatensatzNeuBearbeitenKopieren = "Kopieren" Then
            Me.Text = mSprache.SPR(327)
            ToolTip1.SetToolTip(BT_OK, mSprache.SPR(212))
            ToolTip1.SetToolTip(BT_Abbruch, mSprache.SPR(213))
        End If


    End Sub

    Private Sub TB_Beleg_TextChanged(sender As Object, e As System.EventArgs) Handles TB_Beleg.TextChanged

    End Sub

    Private Sub TB_Datum_TextChanged(sender As Object, e As System.EventArgs) Handles TB_Datum.TextChanged

    End Sub

    Private Sub CB_Konto_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles CB_Konto.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Remarks accept every character; no case sets e.Handled, and the MaxLength set in Load limits
    ''' the length. Enter saves, and Escape reaches the form's KeyDown through KeyPreview.
    ''' </summary>
    Private Sub TB_Anmerkung_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TB_Anmerkung.KeyPress

        Select Case Asc(e.KeyChar)
            Case 32 To 254
            Case Keys.Back
            Case Keys.Escape
            Case Keys.Enter
                Call DatensatzUebernehmen()
        End Select


    End Sub

    Private Sub TB_Anmerkung_TextChanged(sender As Object, e As System.EventArgs) Handles TB_Anmerkung.TextChanged

    End Sub

    Private Sub CB_Kategorie_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles CB_Kategorie.SelectedIndexChanged

    End Sub

    Private Sub CB_Steuer_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles CB_Steuer.SelectedIndexChanged

    End Sub

End Class
