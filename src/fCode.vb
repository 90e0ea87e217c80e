''' <summary>
''' Registration dialog that takes a 25-character key typed across five five-character boxes (or
''' pasted into a hidden combined box), keeps the box texts mirrored in fields, and concatenates
''' them into momKey after each click, key release or paste. KeyPruefen validates momKey by rotating
''' it to start at a four-character marker window and checking that the remaining 21 characters
''' equal a running checksum generated from that window; the result enables BT_OK and sets mVar.Pro.
''' RegFormAnzeigen must be called after the configuration is loaded, since it shows the dialog
''' modally only when mVar.Pro is False, and BT_OK revalidates before saving the configuration.
''' </summary>
Public Class fCode
    Dim KeyCode As Boolean = False
    Dim ToolTip1 As New ToolTip
    ''' <summary>
    ''' Number (1 to 5) of the key box last clicked; it is set only by the Click handlers, so
    ''' KeyGedrueckt applies its length limit to that box, and 0 means no box has been clicked yet.
    ''' </summary>
    Dim FokusTB As Integer = 0
    Dim CursPos As Integer = 0
    Dim CursPosHaupt As Integer = 0
    Dim tb1Text As String = ""
    Dim tb2Text As String = ""
    Dim tb3Text As String = ""
    Dim tb4Text As String = ""
    Dim tb5Text As String = ""
    ''' <summary>
    ''' Current candidate key: the five box texts joined, which KeyPruefen requires to be exactly 25
    ''' characters.
    ''' </summary>
    Dim momKey As String = ""
    ''' <summary>
    ''' Last formatted text written back into TB_KeyString; it lets the TextChanged handler
    ''' recognise the change caused by its own write.
    ''' </summary>
    Dim strKorrekt As String = ""

    Private Sub fCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TB_Co1.CharacterCasing = CharacterCasing.Upper
        TB_Co2.CharacterCasing = CharacterCasing.Upper
        TB_Co3.CharacterCasing = CharacterCasing.Upper
        TB_Co4.CharacterCasing = CharacterCasing.Upper
        TB_Co5.CharacterCasing = CharacterCasing.Upper
        TB_KeyString.CharacterCasing = CharacterCasing.Upper

        SpracheLaden()
        BT_OK.Enabled = False
        ' mVar.Sprache is used as a zero-based index into the combo items, so it must lie within
        ' the item count.
        CB_Sprache.Text = CB_Sprache.Items(mVar.Sprache).ToString
        TB_KeyString.Hide()
    End Sub

    Sub RegFormAnzeigen()
        ' The configuration is loaded first so that mVar.Pro holds the stored registration state
        ' that RegPruefen tests.
        fcfg.cfgLaden()
        RegPruefen()
    End Sub

    Private Sub BT_Abbruch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Abbruch.Click
        Close()
    End Sub
    Private Sub BT_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_OK.Click
        ' mVar.Pro is recomputed from the current key before fcfg.cfgSpeichern runs.
        KeyPruefen()
        fcfg.cfgSpeichern()
        Close()
    End Sub

    Private Sub TB_Co1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_Co1.Click
        FokusTB = 1
        CursPos = TB_Co1.SelectionStart
        Call TB_Click()
    End Sub
    Private Sub TB_Co2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_Co2.Click
        FokusTB = 2
        CursPos = TB_Co2.SelectionStart
        Call TB_Click()
    End Sub
    Private Sub TB_Co3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_Co3.Click
        FokusTB = 3
        CursPos = TB_Co3.SelectionStart
        Call TB_Click()
    End Sub
    Private Sub TB_Co4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_Co4.Click
        FokusTB = 4
        CursPos = TB_Co4.SelectionStart
        Call TB_Click()
    End Sub
    Private Sub TB_Co5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_Co5.Click
        FokusTB = 5
        CursPos = TB_Co5.SelectionStart
        Call TB_Click()
    End Sub
    Private Sub TB_Co1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TB_Co1.KeyPress
        Call KeyGedrueckt(e)
    End Sub
    Private Sub TB_Co2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TB_Co2.KeyPress
        Call KeyGedrueckt(e)
    End Sub
    Private Sub TB_Co3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TB_Co3.KeyPress
        Call KeyGedrueckt(e)
    End Sub
    Private Sub TB_Co4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TB_Co4.KeyPress
        Call KeyGedrueckt(e)
    End Sub
    Private Sub TB_Co5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TB_Co5.KeyPress
        Call KeyGedrueckt(e)
    End Sub

    Private Sub TB_Co1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TB_Co1.KeyUp
        ' Box texts are re-read on key release, after the typed character has been applied, so
        ' momKey and BT_OK follow every edit.
        Call TextboxenInVariable()
        Call momKeyErstellen()
    End Sub
    Private Sub TB_Co2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TB_Co2.KeyUp
        Call TextboxenInVariable()
        Call momKeyErstellen()
    End Sub
    Private Sub TB_Co3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TB_Co3.KeyUp
        Call TextboxenInVariable()
        Call momKeyErstellen()
    End Sub
    Private Sub TB_Co4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TB_Co4.KeyUp
        Call TextboxenInVariable()
        Call momKeyErstellen()
    End Sub
    Private Sub TB_Co5_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TB_Co5.KeyUp
        Call TextboxenInVariable()
        Call momKeyErstellen()
    End Sub

    ''' <summary>
    ''' Filters keystrokes for the key boxes: once the clicked box already holds five characters,
    ''' only backspace (8) and space (32) get through; otherwise digits, letters, backspace and
    ''' space are accepted and anything else is swallowed by setting Handled.
    ''' </summary>
    Private Sub KeyGedrueckt(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Select Case FokusTB
            Case Is = 1
                If TB_Co1.Text.Length > 4 Then
                    If Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 32 Then
                        e.Handled = True
                    End If
                    Exit Sub
                End If
            Case Is = 2
                If TB_Co2.Text.Length > 4 Then
                    If Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 32 Then
                        e.Handled = True
                    End If
                    Exit Sub
                End If
            Case Is = 3
                If TB_Co3.Text.Length > 4 Then
                    If Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 32 Then
                        e.Handled = True
                    End If
                    Exit Sub
                End If
            Case Is = 4
                If TB_Co4.Text.Length > 4 Then
                    If Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 32 Then
                        e.Handled = True
                    End If
                    Exit Sub
                End If
            Case Is = 5
                If TB_Co5.Text.Length > 4 Then
                    If Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 32 Then
                        e.Handled = True
                    End If
                    Exit Sub
                End If

        End Select

        Select Case Asc(e.KeyChar)
            ' Lower-case letters are accepted here because the boxes' Upper casing converts them
            ' on entry.
            Case 48 To 57, 65 To 90, 97 To 122, Keys.Back, 32
            Case Else
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Shows the clicked box number and caret position in TB_TBnr and TB_strPos, then rebuilds
    ''' momKey and revalidates.
    ''' </summary>
    Private Sub TB_Click()
        Call TextboxenInVariable()
        TB_TBnr.Text = FokusTB.ToString
        TB_strPos.Text = CursPos

        If FokusTB = 1 Then
        End If

        Call momKeyErstellen()
    End Sub
    Private Sub TextboxenInVariable()
        tb1Text = TB_Co1.Text
        tb2Text = TB_Co2.Text
        tb3Text = TB_Co3.Text
        tb4Text = TB_Co4.Text
        tb5Text = TB_Co5.Text
    End Sub
    Private Sub momKeyErstellen()
        Dim tmp As Boolean = False
        Call TextboxenInVariable()
        momKey = tb1Text & tb2Text & tb3Text & tb4Text & tb5Text
        tmp = KeyPruefen()
    End Sub
    Private Sub RegPruefen()
        If mVar.Pro = True Then
        Else
            ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when momKey passes the checksum; every exit also sets BT_OK.Enabled and
    ''' mVar.Pro to match the result.
    ''' </summary>
    Private Function KeyPruefen()
        Dim momIndex As Integer = 0
        Dim tempStr As String = ""
        Dim tempAsc As Integer = 0

        Dim tempKey As Boolean = False
        Dim momArray() As Char
        Dim RaudenChar As Integer = 0
        Dim tempStr2 As String = ""
        Dim schleife As Integer = 0
        Dim keyStr1 As String = ""
        Dim keyStr2 As String = ""
        Dim RaudChar As Integer = 0
        Dim momWert As Integer = 0
        Dim wertAnz As Integer = 0
        ' Alphabet of 33 symbols (24 letters with J and O left out, plus 1 to 9), indexed by the
        ' running sum modulo 33, so every index from 0 to 32 is valid.
        Dim ArraySoft() As Char = "ABCDEFGHIKLMNPQRSTUVWXYZ123456789".ToCharArray()

        BT_OK.Enabled = False
        tempKey = False
        mVar.Pro = False
        If momKey.Length = 25 Then
        Else
            BT_OK.Enabled = False
            tempKey = False
            mVar.Pro = False
            Return tempKey
        End If
        RaudenChar = 0

        ' Slides a four-character window over positions 0 to 20 (the last window ends at character
        ' 24) and stops at the first window whose ASCII sum is one of the three accepted values;
        ' with no match, RaudChar stays 0 and the key is checked from its first character.
        For momIndex = 0 To 20
            tempStr = momKey.Substring(momIndex, 4)
            momArray = tempStr.ToCharArray()
            tempAsc = Asc(momArray(0)) + Asc(momArray(1)) + Asc(momArray(2)) + Asc(momArray(3))
            If tempAsc = 251 Or tempAsc = 287 Or tempAsc = 299 Then
                RaudenChar += 1
                RaudChar = momIndex
                If RaudenChar > 1 Then
                    tempKey = False
                    BT_OK.Enabled = False
                    mVar.Pro = False
                    Return tempKey
                End If
                tempKey = True
                mVar.Pro = True
                RaudChar = momIndex
                Exit For

            End If
        Next
        ' Rotates the key left so the marker window comes first, e.g. with RaudChar = 3 the key
        ' ABCDE... becomes DE...ABC; the check then runs on this rotated string.
        keyStr1 = momKey.Substring(RaudChar, momKey.Length - RaudChar) & momKey.Substring(0, RaudChar)
        momArray = keyStr1.Substring(0, 4).ToCharArray
        keyStr2 = New String(keyStr1.Substring(0, 4).ToCharArray)
        RaudenChar = 0
        ' Produces 21 check characters by adding the ASCII codes of the four window characters in
        ' turn, modulo 33, and appending the alphabet symbol at that index; e.g. a first window
        ' character 'A' (65) gives 65 Mod 33 = 32, the symbol '9'.
        For schleife = 0 To 20

            momWert = Asc(momArray(RaudenChar))

            wertAnz = (wertAnz + momWert) Mod 33

            RaudenChar += 1
            If RaudenChar = 4 Then
                RaudenChar = 0
            End If
            keyStr2 = keyStr2 & ArraySoft(wertAnz)

        Next schleife
        ' Four window characters plus 21 generated ones make 25, so the comparison succeeds only
        ' if the whole rotated key matches.
        If keyStr2 = keyStr1 Then
            BT_OK.Enabled = True
            tempKey = True
            mVar.Pro = True
            Return tempKey
        Else
            BT_OK.Enabled = False
            tempKey = False
            mVar.Pro = False
            Return tempKey
        End If
    End Function

    ''' <summary>
    ''' Fills the dialog's labels, tooltips and title from the SPR text table; it runs on load and
    ''' again after a language change.
    ''' </summary>
    Private Sub SpracheLaden()
        RT_1.Text = SPR(320) & Environment.NewLine & Environment.NewLine
        RT_1.Text &= SPR(325)
        LB_Name.Text = SPR(314)
        LB_Vorname.Text = SPR(315)
        LB_Ort.Text = SPR(316)
        LB_Land.Text = SPR(317)
        LB_Sprache.Text = SPR(77)
        Me.Text = SPR(326)

        ToolTip1.SetToolTip(TB_Name, SPR(321))
        ToolTip1.SetToolTip(TB_Vorname, SPR(322))
        ToolTip1.SetToolTip(TB_Ort, SPR(323))
        ToolTip1.SetToolTip(TB_Land, SPR(324))
        ToolTip1.SetToolTip(CB_Sprache, SPR(84))
        BT_Abbruch.Text = SPR(318)

    End Sub
    Private Sub CB_Sprache_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_Sprache.SelectedIndexChanged
        mVar.Sprache = CB_Sprache.SelectedIndex
        ' Order matters: the language index is stored, the text table is reloaded and shown, and
        ' only then are this form's own texts refreshed from it.
        mSprache.Laden()
        mSprache.Anzeigen()
        SpracheLaden()
    End Sub


    Private Sub TB_KeyString_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TB_KeyString.KeyDown
        CursPosHaupt = TB_KeyString.SelectionStart
        TB_strPosGanz.Text = CursPosHaupt
    End Sub

    Private Sub TB_KeyString_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TB_KeyString.TextChanged
        Dim i As Integer
        Dim tempStr As String = ""
        Dim pos1 As Integer
        Dim tmpStr2 As String
        Dim ArrayKeyStr() As Char
        Dim i2 As Integer = 0

        ' Assigning TB_KeyString.Text below raises this event again; the new text then equals
        ' strKorrekt, so the second pass only revalidates and returns instead of reformatting.
        If strKorrekt = TB_KeyString.Text Then
            Call KeyPruefen()
            Exit Sub
        End If
        strKorrekt = ""
        tempStr = TB_KeyString.Text
        If tempStr.Length > 0 Then
            ArrayKeyStr = tempStr.ToCharArray
            For i = 0 To ArrayKeyStr.Length - 1
                pos1 = Asc(ArrayKeyStr(i))

                ' Keeps only letters and digits and appends a dash after every five kept
                ' characters while the result is shorter than 25, so a full key reads as five
                ' groups joined by four dashes, and a 10-character entry ends in a trailing dash.
                Select Case pos1
                    Case 48 To 57, 65 To 90, 97 To 122
                        strKorrekt = strKorrekt & ArrayKeyStr(i)
                        i2 += 1
                    Case Else
                End Select
                If i2 = 5 Then
                    If strKorrekt.Length < 25 Then
                        strKorrekt = strKorrekt & "-"
                        i2 = 0
                    End If
                End If

            Next
        End If

        TB_KeyString.Text = strKorrekt
        ' Dashes are stripped so momKey holds just the key characters.
        tmpStr2 = Replace(strKorrekt, "-", "", 1, -1)
        momKey = tmpStr2

        ' Comparing a String with Nothing in VB treats Nothing as an empty string, so this branch
        ' runs for any non-empty result.
        If tmpStr2 <> Nothing Then

            If tmpStr2.Length = 25 Then
                TB_Co1.Text = tmpStr2.Substring(0, 5)
                TB_Co1.Refresh()
                TB_Co2.Text = tmpStr2.Substring(5, 5)
                TB_Co2.Refresh()
                TB_Co3.Text = tmpStr2.Substring(10, 5)
                TB_Co3.Refresh()
                TB_Co4.Text = tmpStr2.Substring(15, 5)
                TB_Co4.Refresh()
                TB_Co5.Text = tmpStr2.Substring(20, 5)
                TB_Co5.Refresh()
                TB_Co1.Focus()
            Else
                TB_Co1.Text = ""
                TB_Co2.Text = ""
                TB_Co3.Text = ""
                TB_Co4.Text = ""
                TB_Co5.Text = ""

                ' A partial key fills the boxes five characters at a time in order; characters
                ' beyond index 24 match no case and are dropped.
                For i = 0 To tmpStr2.Length - 1

                    Select Case i
                        Case Is < 5
                            TB_Co1.Text &= tmpStr2.Substring(i, 1)
                            tb1Text = TB_Co1.Text
                        Case Is < 10
                            TB_Co2.Text &= tmpStr2.Substring(i, 1)
                            tb2Text = TB_Co2.Text
                        Case Is < 15
                            TB_Co3.Text &= tmpStr2.Substring(i, 1)
                            tb3Text = TB_Co3.Text
                        Case Is < 20
                            TB_Co4.Text &= tmpStr2.Substring(i, 1)
                            tb4Text = TB_Co4.Text
                        Case Is < 25
                            TB_Co5.Text &= tmpStr2.Substring(i, 1)
                            tb5Text = TB_Co5.Text
                    End Select
                Next
            End If
        Else
            TB_Co1.Text = ""
            TB_Co2.Text = ""
            TB_Co3.Text = ""
            TB_Co4.Text = ""
            TB_Co5.Text = ""
        End If
        ' momKey is rebuilt from the boxes before validation, so a pasted key longer than 25
        ' characters is checked only through its first 25 kept characters.
        Call momKeyErstellen()
        Call KeyPruefen()
    End Sub

#Region "Unwichtig"
    Private Sub TB_Co1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_Co1.TextChanged

    End Sub

#End Region

End Class
