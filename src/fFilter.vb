' Provides the filter dialog for the main form's records. The user can restrict them by year range
' plus month and day ranges, or by a date span, and by accounts and categories, and can manage
' named filters stored in a SQL Server CE file. On load the form builds the month and day buttons,
' fills its lists from the tables Kategorie, Konto and Filter, then calls mFilter and
' mFilterAuswahl to show the active mode and restore the current filter. Each control change
' pushes its selection into shared mVar fields, and OK reloads Form1's grid with or without a
' filter. The JahrMonatTagEinAus and DatumEinAus modes are kept opposite by the two toggles and by
' BT_EinAus, and month and day buttons record their selection only in their GreenYellow
' background.
Imports System.Data.SqlServerCe
Imports System.Data.Common

Public Class fFilter
    Private akKlick As Integer = 0
    Private ersterMonat As Integer = 0
    Private ToolstripFilterAnzeigen As Boolean = False
    ''' <summary>
    ''' Holds the value mVar.FilterString had when the form instance was constructed, before Load
    ''' changes anything.
    ''' </summary>
    Private strTempFilterstring As String = mVar.FilterString
    ''' <summary>
    ''' A second tooltip object next to the designer's ToolTip1; SpracheLaden puts most group-box
    ''' and icon tooltips on this one.
    ''' </summary>
    Public TT As New ToolTip

    ''' <summary>
    ''' Order matters here: Form1's grid is saved first, and the month and day button arrays are
    ''' created before anything reads BT_Monat or BT_Tag. The lists and the year combos are filled
    ''' before mFilterAuswahl fills the form from the current filter.
    ''' </summary>
    Private Sub fFilter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        '   DB laden
        Form1.DGV.dbSpeichern()
        BT_MonateErstellen()
        BT_TageErstellen()
        dbKatLaden()
        dbKontoLaden()
        dbFilterLaden()
        CB_Jahr.Items.Clear()
        jahreszahlenLaden()

        ' der Filter ist eingeschaltet!!
        If mVar.JahrMonatTagEinAus = False Then
            mFilter.AnzeigeJahrMonatTagAus()
            mFilter.AnzeigeDatumEin()
        Else
            mFilter.AnzeigeJahrMonatTagEin()
            mFilter.AnzeigeDatumAus()
        End If
        ' With Form1.Filtern cleared, the form is emptied, searched and its filter string rebuilt,
        ' giving a base state even when no named filter is chosen.
        Form1.Filtern = False
        mFilterAuswahl.FormFilterLeeren()
        mFilterAuswahl.FormFilterSuchen()
        mFilterAuswahl.FilterstringErstellen()
        SpracheLaden()
        ' A filter name in Form1's selector means a saved filter is active, so its settings are
        ' loaded into the form again and its grid row is made current.
        If Form1.TS_FlterAuswahl.Text.Length > 0 Then
            mFilterAuswahl.FormFilterLeeren()
            mFilterAuswahl.FormFilterSuchen()
            mFilterAuswahl.FilterStringInVariablenSpeichern()
            mFilterAuswahl.FilterstringErstellen()
            mFilterAuswahl.aktuelleDGVzeileSetzen()
        Else
            DGV.Rows(0).Selected = False  ' Warum ist dieser Zeilenreiter selektiert wenn kein Filter angewendet wurde?
        End If
        If Form1.TS_FlterAuswahl.Text.Length = 0 Then
            DGV.Rows(0).Selected = False  ' Warum ist dieser Zeilenreiter selektiert wenn kein Filter angewendet wurde?
        End If
        '
        ' PRO-VERSION !!!!!
        '
        BT_EinAus()

    End Sub

    ''' <summary>
    ''' Mouse-down state of the form: md is True between MouseDown and MouseUp, spos is the press
    ''' point in client coordinates and lb tells whether it was the left button.
    ''' </summary>
    Dim md As Boolean
    Dim spos As Point
    Dim lb As Boolean

    Private Sub fFilter_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        lb = (e.Button = System.Windows.Forms.MouseButtons.Left)
        spos = PointToClient(Cursor.Position)
        md = True
    End Sub

    Private Sub fFilter_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        md = False
    End Sub

    ''' <summary>
    ''' Twelve month buttons, index 0 for the first month through 11 for the last; their background
    ''' colour is their selection state.
    ''' </summary>
    Public BT_Monat(11) As Button
    ''' <summary>
    ''' Each button is named "MBT_" plus its index, and the click handler reads that index back from
    ''' the name. Buttons are 70 by 22 pixels in one row at y 95, so index 11 starts at x 11 * 70 +
    ''' 19 = 789.
    ''' </summary>
    Public Sub BT_MonateErstellen()
        Dim i As Integer = 0 ' Reihe
        Dim j As Integer = 0 ' laufvariabel in der Reihe

        For i = 0 To 11
            BT_Monat(i) = New Button          ' es ist ein Array
            With BT_Monat(i)
                .Parent = Me
                .Parent.Controls.Add(BT_Monat(i))
                .Name = "MBT_" & i
                .BackColor = Me.BackColor
                ' Unter Mono bleibt ein Knopf unter 22 Pixel Höhe ohne Text.
                .Size = New System.Drawing.Size(70, 22)
                .Location = New System.Drawing.Point(i * 70 + 19, 95)
                .Visible = True
                .BringToFront()
                .Cursor = Cursors.Hand

                AddHandler .Click, AddressOf BT_Monat_click


                ' den abschließenden Punkt dürft ihr nicht vergessen
                ' es schließt es eigentlich mit den With ab...
            End With

        Next i

        ' Captions come from the language table, entries 105 to 116 in month order.
        BT_Monat(0).Text = mSprache.SPR(105) '"Januar"
        BT_Monat(1).Text = mSprache.SPR(106) '"Februar"
        BT_Monat(2).Text = mSprache.SPR(107) '"März"
        BT_Monat(3).Text = mSprache.SPR(108) '"April"
        BT_Monat(4).Text = mSprache.SPR(109) '"Mai"
        BT_Monat(5).Text = mSprache.SPR(110) '"Juni"
        BT_Monat(6).Text = mSprache.SPR(111) '"Juli"
        BT_Monat(7).Text = mSprache.SPR(112) '"August"
        BT_Monat(8).Text = mSprache.SPR(113) '"September"
        BT_Monat(9).Text = mSprache.SPR(114) '"Oktober"
        BT_Monat(10).Text = mSprache.SPR(115) '"November"
        BT_Monat(11).Text = mSprache.SPR(116) '"Dezember"

    End Sub


    ''' <summary>
    ''' Toggles one month and keeps the lit months as one unbroken block. It then stores the first
    ''' and last lit index in mVar.FilterMonat as two numbers joined by Chr(255). Nothing happens
    ''' unless the year/month/day mode is on.
    ''' </summary>
    Private Sub BT_Monat_click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim bt As Button = CType(sender, Button)
        Dim nr As Integer = 0
        Dim aktiviert As Boolean
        Dim vonMonat As Integer = -1
        Dim bisMonat As Integer = -1
        aktiviert = False
        ' "MBT_" is four characters, so Substring(4) leaves the index; "MBT_10" gives 10,
        ' converted implicitly to Integer.
        nr = bt.Name.Substring(4, bt.Name.Length - 4)    ' den gedrückten Button ermitteln
        Dim inaktiverBereich, i, aktiverBereich, aktivDanach, aktivDavor As Integer

        If mVar.JahrMonatTagEinAus = True Then
            ' Writes -1/-1 into FilterMonat before the toggle; the final block below overwrites it
            ' whenever a partial selection remains.
            mVar.FilterMonat = CType(vonMonat, String) & Chr(255) & CType(bisMonat, String)
            If bt.BackColor = Color.GreenYellow Then
                bt.BackColor = Me.BackColor
                aktiviert = False
            Else
                bt.BackColor = Color.GreenYellow
                aktiviert = True
            End If

            ' aktive Buttons festellen
            aktiverBereich = 0
            inaktiverBereich = 0
            For i = 0 To 11
                If BT_Monat(i).BackColor = Color.GreenYellow Then
                    aktiverBereich = aktiverBereich + 1
                Else
                    inaktiverBereich = inaktiverBereich + 1
                End If
            Next i

            ' Alle Knöpfe gedcrückt, oder keiner gedrückt, dann Filter löschen
            If aktiverBereich = 12 Or inaktiverBereich = 12 Then
                mFilter.TagMonatJahrInVariablen()
            Else
                ' Gibt es einen zusammenhängenden Bereich< oder müssen zb. Filtereinstellungen geändert werden

                If aktiverBereich > 1 Then  'aktive Bereiche erkennen
                    If aktiviert = True Then ' Button wurde aktiviert
                        ' Activation bridges any gap: the first and last lit months are found and
                        ' everything between is lit. With 2..4 lit and 8 clicked, vonMonat is 2,
                        ' bisMonat 8, and 2..8 becomes lit.
                        For i = 0 To 11 ' hier wird das hellgrüne BackColor gesucht um eine Gruppe zu erkennen.
                            If BT_Monat(i).BackColor = Color.GreenYellow And Not (vonMonat = i) Then
                                vonMonat = i
                                Exit For
                            End If
                        Next
                        ' Searches down only to vonMonat + 1, so bisMonat stays -1 if the first
                        ' lit month were the only one; aktiverBereich > 1 rules that out here.
                        For i = 11 To vonMonat + 1 Step -1
                            If BT_Monat(i).BackColor = Color.GreenYellow Then
                                bisMonat = i
                                Exit For
                            End If
                        Next

                        For i = vonMonat To bisMonat
                            BT_Monat(i).BackColor = Color.GreenYellow
                        Next i

                    Else
                        ' Button wurde ausgeschaltet die Tage vor und nach dem deaktivierten werden ermittelt 
                        ' Prüfen Wieviele vor und nach dem deaktivierten Button aktiv sind
                        aktivDanach = 0
                        aktivDavor = 0
                        ' Counts the unbroken run of lit months right after the cleared one,
                        ' stopping at the first unlit month.
                        For i = nr + 1 To 11
                            If BT_Monat(i).BackColor = Color.GreenYellow Then
                                aktivDanach = aktivDanach + 1
                            Else
                                Exit For
                            End If
                        Next i

                        ' Same count for the run right before the cleared month.
                        For i = nr - 1 To 0 Step -1
                            If BT_Monat(i).BackColor = Color.GreenYellow Then
                                aktivDavor = aktivDavor + 1
                            Else
                                Exit For
                            End If
                        Next i

                        mVar.FilterMonat = CType(aktivDavor, String) & Chr(255) & CType(aktivDanach, String)
                        ' The longer run of lit months next to the cleared button survives and the
                        ' other side is cleared, so the selection stays one block. Example: with
                        ' 2..8 lit, clicking 4 gives aktivDanach 4 and aktivDavor 2, so 4 down to
                        ' 0 is cleared and 5..8 remains. Clicking 7 instead gives aktivDanach 1 and
                        ' aktivDavor 5, so 7..11 is cleared and 2..6 remains. On a tie, such as 2..6
                        ' with 4 clicked, the earlier part 2..3 stays.
                        If aktivDanach < aktivDavor + 1 Then ' Falls der deaktivierte Button in der Mitte einer Kette steht.
                            For i = nr To 11
                                BT_Monat(i).BackColor = Me.BackColor
                            Next i
                        Else
                            For i = nr To 0 Step -1
                                BT_Monat(i).BackColor = Me.BackColor

                            Next i
                        End If

                    End If
                End If

                ' Recomputes the range from the colours after any repair: the first lit index from
                ' the front and the last from the back. For 5..8 lit, FilterMonat becomes "5"
                ' Chr(255) "8".
                If mVar.JahrMonatTagEinAus = True Then
                    vonMonat = -1 '<
                    bisMonat = -1 '<
                    For i = 0 To 11
                        If BT_Monat(i).BackColor = Color.GreenYellow Then
                            vonMonat = i '<
                            Exit For
                        End If
                    Next i
                    For i = 11 To 0 Step -1
                        If BT_Monat(i).BackColor = Color.GreenYellow Then
                            bisMonat = i '<
                            Exit For
                        End If
                    Next i
                    mVar.FilterMonat = CType(vonMonat, String) & Chr(255) & CType(bisMonat, String)

                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Clears all month buttons without touching FilterMonat; the caller sets the filter value.
    ''' </summary>
    Private Sub BT_MonatAus()
        Dim i As Integer = 0
        For i = 0 To 11
            BT_Monat(i).BackColor = Me.BackColor
        Next
    End Sub
    ''' <summary>
    ''' Lights all month buttons; the caller sets FilterMonat to match.
    ''' </summary>
    Private Sub BT_MonatEin()
        Dim i As Integer = 0
        For i = 0 To 11
            BT_Monat(i).BackColor = Color.GreenYellow
        Next
    End Sub


    ''' <summary>
    ''' Thirty-one day buttons, index 0 for day 1 through 30 for day 31; FilterTag stores indices,
    ''' not day numbers.
    ''' </summary>
    Public BT_Tag(30) As Button
    ''' <summary>
    ''' Buttons are 27 by 22 pixels in one row at y 125, so index 30 starts at x 30 * 27 + 20 = 830.
    ''' The caption is the day number i + 1, and the name carries the index for the click handler.
    ''' </summary>
    Public Sub BT_TageErstellen()
        Dim i As Integer = 0 ' Reihe
        Dim j As Integer = 0 ' laufvariabel in der Reihe

        For i = 0 To 30
            BT_Tag(i) = New Button          ' es ist ein Array
            With BT_Tag(i)
                .Parent = Me
                .Parent.Controls.Add(BT_Tag(i))
                .Name = "MBT_" & i
                .Text = "MBT_" & i
                .BackColor = Me.BackColor
                ' Unter Mono bleibt ein Knopf unter 22 Pixel Höhe ohne Text.
                .Size = New System.Drawing.Size(27, 22)
                .Location = New System.Drawing.Point(i * 27 + 20, 125)
                .Visible = True
                .BringToFront()
                .Cursor = Cursors.Hand
                .Text = i + 1

                AddHandler .Click, AddressOf BT_Tag_click

            End With

        Next i

    End Sub
    ''' <summary>
    ''' Works like the month click over 31 buttons and writes mVar.FilterTag instead. The longer-run
    ''' rule for a cleared button and the gap-bridging rule for a lit one are the same.
    ''' </summary>
    Private Sub BT_Tag_click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim bt As Button = CType(sender, Button)
        Dim nr As Integer = 0
        Dim aktiviert As Boolean
        Dim vonTag As Integer = -1
        Dim bisTag As Integer = -1
        aktiviert = False
        nr = bt.Name.Substring(4, bt.Name.Length - 4)    ' den gedrückten Button ermitteln
        Dim inaktiverBereich, i, aktiverBereich, aktivDanach, aktivDavor As Integer

        ' Clicks do nothing unless year/month/day mode is on.
        If mVar.JahrMonatTagEinAus = True Then
            If bt.BackColor = Color.GreenYellow Then
                bt.BackColor = Me.BackColor
                aktiviert = False
            Else
                bt.BackColor = Color.GreenYellow
                aktiviert = True
            End If

            ' aktive Buttons festellen
            aktiverBereich = 0
            inaktiverBereich = 0
            For i = 0 To 30
                If BT_Tag(i).BackColor = Color.GreenYellow Then
                    aktiverBereich = aktiverBereich + 1
                Else
                    inaktiverBereich = inaktiverBereich + 1
                End If
            Next i

            ' All days lit or none lit both mean no day restriction; mFilter rebuilds the
            ' variables and the handler ends without writing FilterTag.
            If aktiverBereich = 31 Then
                mFilter.TagMonatJahrInVariablen()
                Exit Sub
            End If
            If inaktiverBereich = 31 Then
                mFilter.TagMonatJahrInVariablen()
                Exit Sub
            End If
            ' Gibt es einen zusammenhängenden Bereich< oder müssen zb. Filtereinstellungen geändert werden

            If aktiverBereich > 1 Then  'aktive Bereiche erkennen
                If aktiviert = True Then ' Button wurde aktiviert
                    ' Bridges gaps between the first and last lit day. With days 3..5 lit (indices
                    ' 2..4) and index 9 clicked, indices 2..9 become lit.
                    For i = 0 To 30 ' hier wird das hellgrüne BackColor gesucht um eine Gruppe zu erkennen.
                        If BT_Tag(i).BackColor = Color.GreenYellow And Not (vonTag = i) Then
                            vonTag = i
                            Exit For
                        End If
                    Next
                    For i = 30 To vonTag + 1 Step -1
                        If BT_Tag(i).BackColor = Color.GreenYellow Then
                            bisTag = i
                            Exit For
                        End If
                    Next

                    For i = vonTag To bisTag
                        BT_Tag(i).BackColor = Color.GreenYellow
                    Next i

                Else
                    ' Button wurde ausgeschaltet die Tage vor und nach dem deaktivierten werden ermittelt 
                    ' Prüfen Wieviele vor und nach dem deaktivierten Button aktiv sind
                    aktivDanach = 0
                    aktivDavor = 0
                    ' Counts the unbroken lit run after the cleared day, then the one before it;
                    ' the shorter side, or the later side on a tie, is cleared with the cleared
                    ' button.
                    For i = nr + 1 To 30
                        If BT_Tag(i).BackColor = Color.GreenYellow Then
                            aktivDanach = aktivDanach + 1
                        Else
                            Exit For
                        End If
                    Next i

                    For i = nr - 1 To 0 Step -1
                        If BT_Tag(i).BackColor = Color.GreenYellow Then
                            aktivDavor = aktivDavor + 1
                        Else
                            Exit For
                        End If
                    Next i

                    If aktivDanach < aktivDavor + 1 Then ' Falls der deaktivierte Button in der Mitte einer Kette steht.
                        For i = nr To 30
                            BT_Tag(i).BackColor = Me.BackColor
                        Next i
                    Else
                        For i = nr To 0 Step -1
                            BT_Tag(i).BackColor = Me.BackColor
                        Next i
                    End If

                End If

            End If

            ' The Else branches reset von and bis to -1 at each unlit step, so -1 remains only if
            ' no day is lit. For days 5 to 9 lit, FilterTag becomes "4" Chr(255) "8".
            If mVar.JahrMonatTagEinAus = True Then
                For i = 0 To 30
                    If BT_Tag(i).BackColor = Color.GreenYellow Then
                        vonTag = i '<
                        Exit For
                    Else
                        vonTag = -1 '<
                    End If
                Next i
                For i = 30 To 0 Step -1
                    If BT_Tag(i).BackColor = Color.GreenYellow Then
                        bisTag = i '<
                        Exit For
                    Else
                        bisTag = -1 '<
                    End If
                Next i
                mVar.FilterTag = CType(vonTag, String) & Chr(255) & CType(bisTag, String)
            End If

        End If

    End Sub


    ''' <summary>
    ''' Clears all day buttons; callers set FilterTag themselves.
    ''' </summary>
    Private Sub ButtonTagAus()
        Dim i As Integer = 0
        For i = 0 To 30
            BT_Tag(i).BackColor = Me.BackColor
        Next
    End Sub
    ''' <summary>
    ''' Lights all day buttons; callers set FilterTag themselves.
    ''' </summary>
    Private Sub ButtonTagEin()
        Dim i As Integer = 0
        For i = 0 To 30
            BT_Tag(i).BackColor = Color.GreenYellow
        Next

    End Sub

    ''' <summary>
    ''' Copies the picked date as a short date into the start box and keeps the span ordered. If the
    ''' end date is earlier or not a date, it is set equal to the start, so picking 10.05 with an
    ''' end of 01.05 makes both 10.05.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        TB_DatumVon.Text = DateTimePicker1.Value.ToString("d")
        If IsDate(TB_DatumBis.Text) Then
            If CDate(TB_DatumVon.Text) > CDate(TB_DatumBis.Text) Then
                TB_DatumBis.Text = TB_DatumVon.Text
            End If
        Else
            TB_DatumBis.Text = TB_DatumVon.Text
        End If

        ' Pushes both date boxes into the filter variables after the span is ordered.
        mFilter.GruppeDatumInVariablen()

        ' Clears the year combo, since a hand-picked span no longer matches a whole chosen year.
        CB_Jahr.Text = ""


    End Sub

    ''' <summary>
    ''' Syncs the picker to a date typed in the box, so the picker opens on that date.
    ''' </summary>
    Private Sub DateTimePicker1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.GotFocus
        If IsDate(TB_DatumVon.Text) Then
            DateTimePicker1.Value = TB_DatumVon.Text
        End If

    End Sub

    ''' <summary>
    ''' A valid typed date is rewritten through CDate, normalising its text form; anything else
    ''' empties the box. Both paths refresh the filter variables, so an invalid entry removes the
    ''' start bound.
    ''' </summary>
    Private Sub TB_DatumVon_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TB_DatumVon.LostFocus
        ' falls ein Datum eingegeben wurde bezieht sich der Filter auf dieses Datum  
        If IsDate(TB_DatumVon.Text) Then
            TB_DatumVon.Text = CDate(TB_DatumVon.Text)
            mFilter.GruppeDatumInVariablen() ' übertragung der Datumseingabe in die Filtervariabaln
        Else
            TB_DatumVon.Text = ""
            mFilter.GruppeDatumInVariablen() ' übertragung der Datumseingabe in die Filtervariabaln
        End If
    End Sub

    ''' <summary>
    ''' Only active in date mode. An unparsable start date is tinted light salmon while empty or
    ''' valid text uses the list's background. The clear icon PictureBox2 is active while either box
    ''' has text.
    ''' </summary>
    Private Sub TB_DatumVon_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_DatumVon.TextChanged
        If mVar.DatumEinAus = False Then
            Exit Sub
        End If

        If IsDate(TB_DatumVon.Text) Or TB_DatumVon.Text = "" Then
            TB_DatumVon.BackColor = LB_KontoAnzeige.BackColor
        Else
            TB_DatumVon.BackColor = Color.LightSalmon
        End If


        If TB_DatumVon.Text.Length > 0 Or TB_DatumBis.Text.Length > 0 Then
            PictureBox2.Image = My.Resources.Delete2
            PictureBox2.Cursor = Cursors.Hand
        Else
            PictureBox2.Image = My.Resources.Delete2Hide
            PictureBox2.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Mirror of the start picker: the end date is written, and a start date later than it is
    ''' pulled down to the end. The start box is only changed when it already holds a date.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        TB_DatumBis.Text = DateTimePicker2.Value.ToString("d")

        If IsDate(TB_DatumVon.Text) Then
            If IsDate(TB_DatumVon.Text) And IsDate(TB_DatumBis.Text) Then
                If CDate(TB_DatumVon.Text) > CDate(TB_DatumBis.Text) Then
                    TB_DatumVon.Text = TB_DatumBis.Text
                End If
            Else
                TB_DatumVon.Text = TB_DatumBis.Text
            End If
        End If

        mFilter.GruppeDatumInVariablen()

        CB_Jahr.Text = ""
    End Sub
    ''' <summary>
    ''' Syncs the end picker to the typed end date before it opens.
    ''' </summary>
    Private Sub DateTimePicker2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.GotFocus
        If IsDate(TB_DatumBis.Text) Then
            DateTimePicker2.Value = CDate(TB_DatumBis.Text)
        End If
    End Sub


    ''' <summary>
    ''' Normalises a valid end date through CDate and empties an invalid one, then refreshes the
    ''' filter variables.
    ''' </summary>
    Private Sub TB_DatumBis_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TB_DatumBis.LostFocus
        ' falls ein Datum eingegeben wurde bezieht sich der Filter auf dieses Datum  
        If IsDate(TB_DatumBis.Text) Then
            TB_DatumBis.Text = CDate(TB_DatumBis.Text)
            mFilter.GruppeDatumInVariablen() ' übertragung der Datumseingabe in die Filtervariabaln
        Else
            TB_DatumBis.Text = ""
            mFilter.GruppeDatumInVariablen() ' übertragung der Datumseingabe in die Filtervariabaln
        End If
    End Sub

    ''' <summary>
    ''' Colours an invalid end date light salmon and switches the clear icon PictureBox2 by whether
    ''' either date box has text.
    ''' </summary>
    Private Sub TB_DatumBis_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TB_DatumBis.TextChanged

        If IsDate(TB_DatumBis.Text) Or TB_DatumBis.Text = "" Then
            TB_DatumBis.BackColor = LB_KontoAnzeige.BackColor
        Else
            TB_DatumBis.BackColor = Color.LightSalmon
        End If

        If TB_DatumVon.Text.Length > 0 Or TB_DatumBis.Text.Length > 0 Then
            PictureBox2.Image = My.Resources.Delete2
            PictureBox2.Cursor = Cursors.Hand
        Else
            PictureBox2.Image = My.Resources.Delete2Hide
            PictureBox2.Cursor = Cursors.Default
        End If

    End Sub


    ''' <summary>
    ''' Sets the date span to cover every year in the year combo. Entry 0 is the blank entry added
    ''' by jahreszahlenLaden, so Items(1) is the earliest year. With entries "", 2019, 2021 the span
    ''' is 01.01.2019 to 31.12.2021.
    ''' </summary>
    Private Sub BT_Alles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Alles.Click
        If mVar.DatumEinAus = False Then
            Exit Sub
        End If

        If CB_Jahr.Items.Count > 0 Then
            ' The text is built in day.month.year order and parsed by CDate under the current
            ' culture.
            TB_DatumVon.Text = CDate("01.01." & CB_Jahr.Items(1).ToString)

            TB_DatumBis.Text = CDate("31.12." & CB_Jahr.Items(CB_Jahr.Items.Count - 1).ToString)
            CB_Jahr.Text = ""
            mFilter.GruppeDatumInVariablen()
        End If
    End Sub


    ''' <summary>
    ''' Adapter, data set and command builder shared by dbKatLaden and dbKontoLaden; each call
    ''' replaces da and ds and rebinds cmb, so they hold whichever table was loaded last.
    ''' </summary>
    Dim da As DbDataAdapter
    Dim ds As DataSet
    Dim cmb As DbCommandBuilder = New SqlCeCommandBuilder
    ''' <summary>
    ''' Fills the category list from the table Kategorie. The connection string takes its file path
    ''' and password from mVar, with encryption on. FillSchema adds the table's schema before Fill
    ''' loads the rows, and the adapter opens and closes the connection itself for both calls.
    ''' </summary>
    Public Sub dbKatLaden()
        '   DB laden
        LB_KategorieAnzeige.Items.Clear()

        Dim Connection As DbConnection = New SqlCeConnection
        Connection.ConnectionString = "Data Source= " & mVar.akDateiPfad & "; Password= " & mVar.Password & "; Encrypt = TRUE;"

        Dim Command As DbCommand = New SqlCeCommand
        Command.CommandText = "Select * from Kategorie"
        Command.Connection = Connection

        Dim table As New DataTable
        ds = New DataSet
        da = New SqlCeDataAdapter
        da.SelectCommand = Command
        da.FillSchema(ds, SchemaType.Source)
        Connection.Close()
        da.Fill(ds)

        Dim objDataSet As New DataSet

        ' The command builder must be bound to the adapter before Update, because it supplies the
        ' insert command for the added row.
        cmb.DataAdapter = da
        Dim i As Integer
        ' falls keine DB vorhanden ist  - Neue erstellen
        If ds.Tables(0).Rows.Count < 1 Then
            ds.Tables(0).Rows.Add()
            i = 0
            ' Validate and EndEdit commit pending edits on the form and in BindingSource1 before
            ' the adapter writes.
            Me.Validate()
            BindingSource1.EndEdit()

            ' führt den Updatebefehl aus   
            i = da.Update(ds)

        End If

        ' falls DB geladen werden kann 
        If ds.Tables(0).Rows.Count > 0 Then
            For i = 0 To ds.Tables(0).Rows.Count - 1
                Me.LB_KategorieAnzeige.Items.Add(ds.Tables(0).Rows(i).Item("Kategorie"))
            Next
        End If


    End Sub

    ''' <summary>
    ''' Same steps as dbKatLaden against the table Konto, filling the account list from the Konto
    ''' column and writing one blank row if the table is empty.
    ''' </summary>
    Public Sub dbKontoLaden()
        LB_KontoAnzeige.Items.Clear()
        '   DB laden

        Dim Connection As DbConnection = New SqlCeConnection
        Connection.ConnectionString = "Data Source= " & mVar.akDateiPfad & "; Password= " & mVar.Password & "; Encrypt = TRUE;"

        Dim Command As DbCommand = New SqlCeCommand
        Command.CommandText = "Select * from Konto"
        Command.Connection = Connection

        Dim table As New DataTable
        ds = New DataSet
        da = New SqlCeDataAdapter
        da.SelectCommand = Command
        da.FillSchema(ds, SchemaType.Source)
        Connection.Close()
        da.Fill(ds)

        Dim objDataSet As New DataSet

        cmb.DataAdapter = da
        Dim i As Integer
        ' falls keine DB vorhanden ist  - Neue erstellen
        If ds.Tables(0).Rows.Count < 1 Then
            ds.Tables(0).Rows.Add()
            i = 0
            Me.Validate()
            BindingSource1.EndEdit()

            ' führt den Updatebefehl aus   
            i = da.Update(ds)

        End If

        ' falls DB geladen werden kann 
        If ds.Tables(0).Rows.Count > 0 Then
            For i = 0 To ds.Tables(0).Rows.Count - 1
                Me.LB_KontoAnzeige.Items.Add(ds.Tables(0).Rows(i).Item("Konto"))
            Next
        End If

    End Sub

    ''' <summary>
    ''' Adapter, data set and command builder for the named filters. The grid edits ds1.Tables(0)
    ''' through BindingSource1, and cmb1 lets da1 build the write commands when those changes are
    ''' saved.
    ''' </summary>
    Public da1 As DbDataAdapter
    Public ds1 As DataSet
    Public cmb1 As DbCommandBuilder = New SqlCeCommandBuilder
    ''' <summary>
    ''' Loads every filter with a non-empty name, shows them in the grid sorted by name, and refills
    ''' both Form1's filter selector and the form's own load menu from the grid rows.
    ''' </summary>
    Public Sub dbFilterLaden()
        Dim FilterNameHt As String
        Dim i As Integer

        '   DB laden

        Dim Connection As DbConnection = New SqlCeConnection
        Connection.ConnectionString = "Data Source= " & mVar.akDateiPfad & "; Password= " & mVar.Password & "; Encrypt = TRUE;"

        Dim Command As DbCommand = New SqlCeCommand
        Command.CommandText = "Select * from Filter WHERE FilterName <> ''"
        Command.Connection = Connection

        Dim table As New DataTable
        ds1 = New DataSet
        da1 = New SqlCeDataAdapter
        da1.SelectCommand = Command
        da1.FillSchema(ds1, SchemaType.Source)
        Connection.Close()
        ' Wie bei Konto und Kategorie: neue Zeilen bekommen -1, -2, … und stoßen nicht mit den IDs der Datei zusammen.
        ds1.Tables(0).Columns("ID").AutoIncrementSeed = -1
        ds1.Tables(0).Columns("ID").AutoIncrementStep = -1
        da1.Fill(ds1)

        ' Binding cmb1 to da1 after Fill lets later saves of ds1 generate insert, update and
        ' delete commands from the loaded schema.
        cmb1.DataAdapter = da1

        ' Mono: sonst greift das Raster beim Tausch der Tabelle auf seine alte Position zu, die der neuen fehlen kann.
        DGV.DataSource = Nothing
        ' Sorting goes through the binding source, so grid row order is by name and can differ
        ' from the table's row order.
        BindingSource1.DataSource = ds1.Tables(0)
        BindingSource1.Sort = "FilterName ASC"
        DGV.DataSource = BindingSource1

        ' Zeile selektieren lassen das sieht Kacke aus. Spricht später dagegen dann diese Einstellung auszuschalten.
        DGV.RowHeadersVisible = False
        ' Unter Mono bleibt eine Zeile unter 18 Pixel Höhe ohne Text (vorher 17).
        For i = 0 To DGV.Rows.Count - 1
            ' Row heights are set after binding, because the rows exist only once DataSource is
            ' assigned.
            DGV.Rows(i).Height = 18
        Next

        ' Aussehen der DGVs anpassen.
        DGV.Columns("ID").Visible = False
        DGV.Columns("Filter").Visible = False
        DGV.Columns("FilterName").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DGV.Columns("FilterName").SortMode = DataGridViewColumnSortMode.NotSortable

        ' Filtermenu auffüllen
        MS_FilterLaden.Items.Clear()

        ' Aktuell eingestellten Filter speichern: den Namen des Filters, nicht den alten Text der Auswahl,
        ' sonst lädt TS_FlterAuswahl_SelectedIndexChanged den alten Filter über einen neu gewählten.
        FilterNameHt = mVar.FilterName

        ' falls Filter kein Filter vorhanden ist
        If DGV.Rows.Count > 0 Then
            Form1.TS_FlterAuswahl.Items.Clear()
            For i = 0 To DGV.Rows.Count - 1
                If Not IsNothing(DGV.Rows(i).Cells(2).Value) And Not IsDBNull(DGV.Rows(i).Cells(2).Value) Then
                    Form1.TS_FlterAuswahl.Items.Add(Trim("" & DGV.Rows(i).Cells(2).Value))
                    MS_FilterLaden.Items.Add(Trim(DGV.Rows(i).Cells(2).Value.ToString))
                End If
            Next
        End If
        ' Restores the name taken before the lists were rebuilt, so the selector still shows the
        ' active filter.
        Form1.TS_FlterAuswahl.Text = FilterNameHt
    End Sub

    ''' <summary>
    ''' Moves the double-clicked account into the filter list, then rebuilds mVar's account filter
    ''' from the lists through mFilter.KontoInVariablen. The clear icon PB_LoeschKonto is active
    ''' while the filter list has entries.
    ''' </summary>
    Private Sub LB_KontoAnzeige_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LB_KontoAnzeige.DoubleClick
        ' Einträge verschieben
        If LB_KontoAnzeige.Items.Count > 0 And Not LB_KontoAnzeige.SelectedIndex = -1 Then
            LB_KontoFilter.Items.Add(LB_KontoAnzeige.Items.Item(LB_KontoAnzeige.SelectedIndex))
            LB_KontoAnzeige.Items.RemoveAt(LB_KontoAnzeige.SelectedIndex)

            ' Einträge in eine Variable verarbeiten
            mFilter.KontoInVariablen()

            ' Loeschsymbol auf :"Aktiv" stellen
            If LB_KontoFilter.Items.Count > 0 Then
                PB_LoeschKonto.Image = My.Resources.Delete2
                PB_LoeschKonto.Cursor = Cursors.Hand

            Else
                ' Loeschsymbol auf :"Passiv" stellen
                PB_LoeschKonto.Image = My.Resources.Delete2Hide
                PB_LoeschKonto.Cursor = Cursors.Default

            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves an account back out of the filter list and rebuilds the account filter. Moved items
    ''' are appended, so the source list's original order is not restored.
    ''' </summary>
    Private Sub LB_KontoFilter_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LB_KontoFilter.DoubleClick
        ' Einträge verschieben
        If LB_KontoFilter.Items.Count > 0 And Not LB_KontoFilter.SelectedIndex = -1 Then
            LB_KontoAnzeige.Items.Add(LB_KontoFilter.Items.Item(LB_KontoFilter.SelectedIndex))
            LB_KontoFilter.Items.RemoveAt(LB_KontoFilter.SelectedIndex)

            ' Einträge in eine Variable verarbeiten
            mFilter.KontoInVariablen()

            ' Loeschsymbol auf :"Aktiv" stellen
            If LB_KontoFilter.Items.Count > 0 Then
                PB_LoeschKonto.Image = My.Resources.Delete2
                PB_LoeschKonto.Cursor = Cursors.Hand

            Else
                ' Loeschsymbol auf :"Passiv" stellen
                PB_LoeschKonto.Image = My.Resources.Delete2Hide
                PB_LoeschKonto.Cursor = Cursors.Default

            End If

        End If
    End Sub

    'Kategoriebereich
    Private Sub LB_Kategorie_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LB_KategorieAnzeige.DoubleClick
        ' Einträge verschieben
        If LB_KategorieAnzeige.Items.Count > 0 And Not LB_KategorieAnzeige.SelectedIndex = -1 Then
            LB_KategorieFilter.Items.Add(LB_KategorieAnzeige.Items.Item(LB_KategorieAnzeige.SelectedIndex))
            LB_KategorieAnzeige.Items.RemoveAt(LB_KategorieAnzeige.SelectedIndex)

            ' Einträge in eine Variable verarbeiten
            mFilter.KategorieInVariablen()

            ' Loeschsymbol auf :"Aktiv" stellen
            If LB_KategorieFilter.Items.Count > 0 Then
                PB_LoeschKategorie.Image = My.Resources.Delete2
                PB_LoeschKategorie.Cursor = Cursors.Hand

            Else
                ' Loeschsymbol auf :"Passiv" stellen
                PB_LoeschKategorie.Image = My.Resources.Delete2Hide
                PB_LoeschKategorie.Cursor = Cursors.Default

            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves a category back from the filter list and refreshes the category filter and the clear
    ''' icon.
    ''' </summary>
    Private Sub LB_KategorieFilter_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LB_KategorieFilter.DoubleClick
        If LB_KategorieFilter.Items.Count > 0 And Not LB_KategorieFilter.SelectedIndex = -1 Then
            LB_KategorieAnzeige.Items.Add(LB_KategorieFilter.Items.Item(LB_KategorieFilter.SelectedIndex))
            LB_KategorieFilter.Items.RemoveAt(LB_KategorieFilter.SelectedIndex)

            ' Einträge in eine Variable verarbeiten
            mFilter.KategorieInVariablen()

            ' Loeschsymbol auf :"Aktiv" stellen
            If LB_KategorieFilter.Items.Count > 0 Then
                PB_LoeschKategorie.Image = My.Resources.Delete2
                PB_LoeschKategorie.Cursor = Cursors.Hand

            Else
                ' Loeschsymbol auf :"Passiv" stellen
                PB_LoeschKategorie.Image = My.Resources.Delete2Hide
                PB_LoeschKategorie.Cursor = Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' A filter string longer than three characters counts as a real filter, and Form1's grid
    ''' reloads through its filtered path. Otherwise the grid loads unfiltered and the active filter
    ''' name is cleared in mVar and in Form1's selector.
    ''' </summary>
    Private Sub BT_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_OK.Click
        ' Filterwert ermitteln
        If mVar.Filter.Length > 3 Then
            ' Entstandardisierung  ---- s.o. 
            Form1.DGV.Filter = True
            Form1.DGV.DatenbankMitFilterLaden()
        Else
            Form1.DGV.Filter = False
            ' Kein Filter: die Auswahl wird leer, ihr Name ist danach wieder wählbar.
            mVar.FilterName = ""
            Form1.DGV.DatenbankLaden()
            Form1.TS_FlterAuswahl.Text = ""
        End If

        ' Form leeren
        TB_DatumVon.BackColor = LB_KontoAnzeige.BackColor
        TB_DatumBis.BackColor = LB_KontoAnzeige.BackColor
        TB_DatumVon.Text = ""
        TB_DatumBis.Text = ""

        ' Das Form schließen
        Me.Close()

    End Sub

    ''' <summary>
    ''' Fills the three year combos from the date column (cell 6) of Form1.DGV_1, each starting with
    ''' a blank entry. A year is added only when it is larger than the last one added. Dates 2019,
    ''' 2020, 2019, 2021 give "", 2019, 2020, 2021.
    ''' </summary>
    Private Sub jahreszahlenLaden()
        Dim JahrHt As Integer
        Dim datumHt As Date
        Dim jahresZahl As Integer = 0
        Dim i As Integer
        CB_Jahr.Items.Clear()
        CB_JahrVon.Items.Clear()
        CB_JahrBis.Items.Clear()

        ' Testen ob Tabelle mit Datumswertem vorhanden ist.
        If Form1.DGV_1.Rows.Count > 1 Then
            For i = 0 To Form1.DGV_1.RowCount - 1
                If IsDate(Form1.DGV_1.Rows.Item(i).Cells(6).Value) Then
                    datumHt = Form1.DGV_1.Rows.Item(i).Cells(6).Value
                    Exit For
                End If
            Next

            ' Leere Werte eintragen.
            CB_Jahr.Items.Add("")
            CB_JahrVon.Items.Add("")
            CB_JahrBis.Items.Add("")

            ' A row whose cell is not a date keeps JahrHt from the previous row, so it adds no new
            ' year.
            For i = 0 To Form1.DGV_1.RowCount - 1
                If IsDate(Form1.DGV_1.Rows.Item(i).Cells(6).Value) Then
                    datumHt = Form1.DGV_1.Rows.Item(i).Cells(6).Value
                    JahrHt = Year(datumHt)
                End If
                ' Falls das Datum !!!!!!geöffnet!!!! wurde. 
                If JahrHt > jahresZahl Then
                    CB_Jahr.Items.Add(JahrHt)
                    CB_JahrVon.Items.Add(JahrHt)
                    CB_JahrBis.Items.Add(JahrHt)
                    jahresZahl = JahrHt
                End If
            Next
        End If

    End Sub


    ''' <summary>
    ''' Only in date mode: a four-character year sets the span to that whole year, 01.01.2021 to
    ''' 31.12.2021 for 2021, and pushes it into the filter variables. The blank entry has length 0
    ''' and changes nothing.
    ''' </summary>
    Private Sub CB_Jahr_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_Jahr.SelectedIndexChanged
        If mVar.DatumEinAus = False Then
            Exit Sub
        End If

        If Not IsNothing(CB_Jahr.Text) And CB_Jahr.Text.Length = 4 Then
            TB_DatumVon.Text = CDate("01.01." & CB_Jahr.Text)
            TB_DatumBis.Text = CDate("31.12." & CB_Jahr.Text)
            mFilter.GruppeDatumInVariablen()
        End If
    End Sub

    ''' <summary>
    ''' DateSerial with day 0 of the following month gives the last day of the given month, for
    ''' February 2020 the 29th, which Format then renders with the pattern "Dd".
    ''' </summary>
    Private Function DaysInMonth(ByVal datum As Date) As String
        Return Format(DateSerial(Year(datum), Month(datum) + 1, 0), "Dd")

    End Function


    ''' <summary>
    ''' Opens the save dialog modally; this form stays blocked until it closes.
    ''' </summary>
    Private Sub TS_Speichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TS_Speichern.Click
        FilterSpeichern.ShowDialog()
    End Sub


    ''' <summary>
    ''' Switches between the two exclusive modes. The display groups are swapped through mFilter,
    ''' the two flags are set opposite, and the filter string is rebuilt for the Filter table in the
    ''' new mode.
    ''' </summary>
    Private Sub PB_JahrMonatTagEinAus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JahrMonatTagEinAus.Click

        If mVar.JahrMonatTagEinAus = True Then
            mVar.JahrMonatTagEinAus = False
            mFilter.AnzeigeDatumEin()
            mFilter.AnzeigeJahrMonatTagAus()
            mVar.DatumEinAus = True
        Else
            mVar.DatumEinAus = False
            mFilter.AnzeigeJahrMonatTagEin()
            mFilter.AnzeigeDatumAus()
            mVar.JahrMonatTagEinAus = True
        End If
        ' Filterstring neu erstellen für die Tabelle Filter
        mFilterAuswahl.FilterstringErstellen()

    End Sub


    ''' <summary>
    ''' The same toggle from the date side, leaving the two flags opposite as well.
    ''' </summary>
    Private Sub PB_DatumEinAus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_DatumEinAus.Click

        If mVar.DatumEinAus = True Then
            mVar.DatumEinAus = False
            mFilter.AnzeigeJahrMonatTagEin()
            mFilter.AnzeigeDatumAus()
            mVar.JahrMonatTagEinAus = True
        Else
            mVar.JahrMonatTagEinAus = False

            mFilter.AnzeigeJahrMonatTagAus()
            mFilter.AnzeigeDatumEin()
            mVar.DatumEinAus = True
        End If
        ' Filterstring neu erstellen für die tabelle Filter
        mFilterAuswahl.FilterstringErstellen()
    End Sub

    ''' <summary>
    ''' Clears all months if any is lit, otherwise lights all, and writes FilterMonat directly as
    ''' -1/-1 or 0/11. Unlike a single month click, this is not gated by the year/month/day mode.
    ''' </summary>
    Private Sub PB_MonatEinAus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_MonatEinAus.Click
        Dim found As Boolean = False
        ' Press effect: the icon moves up 4 pixels and grows 8, is held for 100 ms on the UI
        ' thread by Sleep, then is restored.
        PB_MonatEinAus.Location = New Point(PB_MonatEinAus.Location.X, PB_MonatEinAus.Location.Y - 4)
        PB_MonatEinAus.Height = PB_MonatEinAus.Height + 8

        ' Tage komplett?
        Dim i As Integer
        For i = 0 To 11
            If BT_Monat(i).BackColor = Color.GreenYellow Then
                found = True
                Exit For
            End If
        Next
        If found Then
            BT_MonatAus()
            mVar.FilterMonat = "-1" & Chr(255) & "-1"
        Else
            BT_MonatEin()

            mVar.FilterMonat = "0" & Chr(255) & "11"
        End If
        System.Threading.Thread.Sleep(100)
        PB_MonatEinAus.Location = New Point(PB_MonatEinAus.Location.X, PB_MonatEinAus.Location.Y + 4)
        PB_MonatEinAus.Height = PB_MonatEinAus.Height - 8
    End Sub

    ''' <summary>
    ''' Day counterpart: any lit day clears all with FilterTag -1/-1, none lit lights all 31 with
    ''' FilterTag 0/30.
    ''' </summary>
    Private Sub PB_TagEinAus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_TagEinAus.Click
        Dim found As Boolean = False
        PB_TagEinAus.Location = New Point(PB_TagEinAus.Location.X, PB_TagEinAus.Location.Y - 4)
        PB_TagEinAus.Height = PB_TagEinAus.Height + 8

        ' Tage komplett?
        Dim i As Integer
        For i = 0 To 30
            If BT_Tag(i).BackColor = Color.GreenYellow Then
                found = True
                Exit For
            End If
        Next
        If found Then
            ButtonTagAus()
            mVar.FilterTag = "-1" & Chr(255) & "-1"
        Else
            ButtonTagEin()
            mVar.FilterTag = "0" & Chr(255) & "30"
        End If

        System.Threading.Thread.Sleep(100)
        PB_TagEinAus.Location = New Point(PB_TagEinAus.Location.X, PB_TagEinAus.Location.Y + 4)
        PB_TagEinAus.Height = PB_TagEinAus.Height - 8
    End Sub

    ' Abbruch
    Private Sub BT_Abbruch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Abbruch.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' In year/month/day mode keeps the year range ordered by raising the end year to the start
    ''' year, then stores the start year in mVar.FilterJahrVon. The Length &gt; 1 checks skip the
    ''' blank entry.
    ''' </summary>
    Private Sub CB_JahrVon_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_JahrVon.SelectedIndexChanged
        If mVar.JahrMonatTagEinAus = True Then
            If CB_JahrVon.Text.Length > 1 Then
                If CB_JahrBis.Text.Length > 1 Then
                    ' prüfen ob der Anfang größer ist als das Ende.
                    If CInt(CB_JahrVon.Text) > CInt(CB_JahrBis.Text) Then
                        CB_JahrBis.Text = CB_JahrVon.Text
                    End If
                End If
            End If
            mVar.FilterJahrVon = CB_JahrVon.Text
        End If

        ' Setzen der Löscheinstellungen
        If CB_JahrVon.Text.Length > 0 Or CB_JahrBis.Text.Length > 0 Then
            PictureBox1.Image = My.Resources.Delete2
            PictureBox1.Cursor = Cursors.Hand
        Else
            PictureBox1.Image = My.Resources.Delete2Hide
            PictureBox1.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Mirror of the start-year handler: a start year above the chosen end year is lowered to it,
    ''' and the end year goes to mVar.FilterJahrBis.
    ''' </summary>
    Private Sub CB_JahrBis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_JahrBis.SelectedIndexChanged
        If mVar.JahrMonatTagEinAus = True Then
            If CB_JahrBis.Text.Length > 1 Then
                If CB_JahrVon.Text.Length > 1 Then
                    ' prüfen ob der Anfang größer ist als das Ende.
                    If CInt(CB_JahrVon.Text) > CInt(CB_JahrBis.Text) Then
                        CB_JahrVon.Text = CB_JahrBis.Text
                    End If
                End If
            End If
            mVar.FilterJahrBis = CB_JahrBis.Text
        End If

        ' Setzen der Löscheinstellungen
        If CB_JahrVon.Text.Length > 0 Or CB_JahrBis.Text.Length > 0 Then
            PictureBox1.Image = My.Resources.Delete2
            PictureBox1.Cursor = Cursors.Hand
        Else
            PictureBox1.Image = My.Resources.Delete2Hide
            PictureBox1.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Empties both year combos and lets mFilter rebuild the year/month/day variables from the
    ''' cleared form.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        CB_JahrVon.Text = ""
        CB_JahrBis.Text = ""
        mFilter.TagMonatJahrInVariablen()

    End Sub

    ''' <summary>
    ''' Clears both date boxes and the year combo, then pushes the empty span into the filter
    ''' variables, which removes the date bounds.
    ''' </summary>
    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click

        TB_DatumVon.Text = ""
        TB_DatumBis.Text = ""
        CB_Jahr.Text = ""

        mFilter.GruppeDatumInVariablen()

    End Sub

    ''' <summary>
    ''' Returns every filtered account to the account list and sets mVar.FilterKonto to an empty
    ''' string directly, with no call to KontoInVariablen.
    ''' </summary>
    Private Sub PB_LoeschKonto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_LoeschKonto.Click
        ' Eintrage zurückgeben
        Dim i As Integer
        For i = 0 To LB_KontoFilter.Items.Count - 1
            LB_KontoAnzeige.Items.Add(LB_KontoFilter.Items.Item(i))
        Next
        LB_KontoFilter.Items.Clear()
        ' - die Einträge aus dem Konto FilterHT auch löschen - dann bleibt die Liste leer 
        mVar.FilterKonto = ""
        '--- Löschsymbol löschen und inaktivieren
        PB_LoeschKonto.Image = My.Resources.Delete2Hide
        PB_LoeschKonto.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Returns every filtered category to the category list and empties mVar.FilterKategorie
    ''' directly.
    ''' </summary>
    Private Sub PB_LoeschKategorie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_LoeschKategorie.Click
        ' Eintrage zurückgeben
        Dim i As Integer
        For i = 0 To LB_KategorieFilter.Items.Count - 1
            LB_KategorieAnzeige.Items.Add(LB_KategorieFilter.Items.Item(i))
        Next
        LB_KategorieFilter.Items.Clear()
        ' - die Einträge aus dem Kategorie FilterHT auch löschen - dann bleibt die Liste leer
        mVar.FilterKategorie = ""

        '--- Löschsymbol löschen und inaktivieren
        PB_LoeschKategorie.Image = My.Resources.Delete2Hide
        PB_LoeschKategorie.Cursor = Cursors.Default
    End Sub

    Private Sub NeuerFilterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NeuerFilterToolStripMenuItem.Click
        mFilterAuswahl.FormFilterLeeren()
    End Sub

    Private Sub FilterSpeichernToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterSpeichernToolStripMenuItem.Click
        FilterSpeichern.ShowDialog()
    End Sub

    Private Sub AbbruchToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AbbruchToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clicks on the header row have row index -1 and are ignored. Otherwise the clicked row's name
    ''' in cell 2 becomes mVar.FilterName and mFilterAuswahl loads that filter into the form.
    ''' </summary>
    Private Sub DGV_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV.CellContentClick
        If e.RowIndex = -1 Then
            Exit Sub
        End If
        mVar.FilterName = Trim(DGV.Rows(e.RowIndex).Cells(2).Value.ToString)
        mFilterAuswahl.AuswahlFilterDGV()

    End Sub

    ''' <summary>
    ''' ToolstripFilterAnzeigen starts False, so the first change event this combo raises is
    ''' ignored; after that every selection loads the named filter through mFilterAuswahl.
    ''' </summary>
    Private Sub MS_FilterLaden_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MS_FilterLaden.SelectedIndexChanged
        If ToolstripFilterAnzeigen Then
            mVar.FilterName = MS_FilterLaden.Text
            mFilterAuswahl.AuswahlFilterMenu()

        End If
        ToolstripFilterAnzeigen = True
    End Sub

    ''' <summary>
    ''' Setting the combo's text to the current name can raise a change event, which the False flag
    ''' swallows so that hovering does not reload the filter.
    ''' </summary>
    Private Sub FilterLadenToolStripMenuItem_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterLadenToolStripMenuItem.MouseEnter
        ToolstripFilterAnzeigen = False
        MS_FilterLaden.Text = mVar.FilterName
        ' Kam kein Ereignis (der Name stand schon da), darf die nächste echte Wahl nicht verschluckt werden.
        ToolstripFilterAnzeigen = True

    End Sub

    ''' <summary>
    ''' After confirmation, removes the current filter from the grid's table and writes the file
    ''' through mFilter.FilterDateiSpeichern. Any exception, for instance with no current row, ends
    ''' the handler without a message.
    ''' </summary>
    Private Sub TS_Loeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TS_Loeschen.Click

        Try
            Dim nr As Integer = DGV.CurrentRow.Index
            ' The prompt is built from language entries 328 and 329 around the filter name, with
            ' entry 330 as the title; only OK deletes.
            Dim dr As MsgBoxResult = MsgBox(mSprache.SPR(328) & Trim(DGV.Item(2, nr).Value.ToString) & mSprache.SPR(329), MsgBoxStyle.OkCancel, mSprache.SPR(330))
            If dr = MsgBoxResult.Ok Then
                ' The row is marked deleted in the DataTable behind DGV through the binding source;
                ' FilterDateiSpeichern writes that. Mono: removing the grid row itself, with the
                ' current cell on it, left the grid out of step with the table.
                DGV.CurrentCell = Nothing
                BindingSource1.RemoveAt(nr)
                mFilter.FilterDateiSpeichern()
            End If

        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets every caption and tooltip of the form from the language table by index. GroupBox1's
    ''' tooltip goes on the designer's ToolTip1 and the rest on TT.
    ''' </summary>
    Private Sub SpracheLaden()
        LB_DatumVon.Text = mSprache.SPR(117) '"Datum von"
        LB_DatumBis.Text = mSprache.SPR(118) '"Datum bis"
        Label1.Text = mSprache.SPR(119) '"Jahr"
        GroupBox1.Text = mSprache.SPR(121) '"Jahr:    Monat:     Tag:"
        ToolTip1.SetToolTip(GroupBox1, mSprache.SPR(129)) 'Tooltips ein und ausschalten + den Haken hinter Monat: Tag:

        GroupBox2.Text = mSprache.SPR(123) '"Datum"
        TT.SetToolTip(GroupBox2, mSprache.SPR(130)) 'Tooltips ein und ausschalten + den Haken hinter Datum
        GroupBox3.Text = mSprache.SPR(124) '"Konto"
        TT.SetToolTip(GroupBox3, mSprache.SPR(131)) 'Tooltips ein und ausschalten + den Haken hinter Konto
        GroupBox4.Text = mSprache.SPR(125) ' "Kategorie"
        TT.SetToolTip(GroupBox4, mSprache.SPR(132)) 'Tooltips ein und ausschalten + den Haken hinter Kategorie
        GroupBox5.Text = mSprache.SPR(126) ' "Filter speichern"
        TT.SetToolTip(GroupBox5, mSprache.SPR(133)) 'Tooltips ein und ausschalten + den Haken hinter Filter speichern
        TB_Jahr.Text = mSprache.SPR(119) '"Jahr"
        BT_Alles.Text = mSprache.SPR(120) '"Alles"
        ' Column 2 is the filter name column, the same index dbFilterLaden reads names from.
        DGV.Columns(2).HeaderText = mSprache.SPR(122) ' "Filtername"
        BT_OK.Text = mSprache.SPR(127) '"OK"
        BT_Abbruch.Text = mSprache.SPR(128) '"Abbruch"

        ' MenüEinträge und Optionscheckboxen
        DateiToolStripMenuItem.Text = mSprache.SPR(139) '"Datei"
        NeuerFilterToolStripMenuItem.Text = mSprache.SPR(140) '"Neuer Filter"
        FilterSpeichernToolStripMenuItem.Text = mSprache.SPR(141) '"Filter speichern unter..."
        FilterLadenToolStripMenuItem.Text = mSprache.SPR(142) '"Filter laden..."
        AbbruchToolStripMenuItem.Text = mSprache.SPR(143) '"Abbruch"

        ' Tooltip für die Einstellung Eingabefelder
        TT.SetToolTip(PB_JahrMonatTagEinAus, mSprache.SPR(133))
        TT.SetToolTip(PB_DatumEinAus, mSprache.SPR(133))

        ' Toooltips fürs jahr monat tag datum.
        TT.SetToolTip(PB_MonatEinAus, mSprache.SPR(135)) 'Tooltips ein und ausschalten + den Tooltip Jahr:  Monat:   Tag:
        TT.SetToolTip(PB_TagEinAus, mSprache.SPR(136)) 'Tooltips ein und ausschalten + den Tooltip Jahr:  Monat:   Tag:

        ' Tooltipps Speichericon laden 
        TS_Speichern.ToolTipText = mSprache.SPR(137)
        TS_Loeschen.ToolTipText = mSprache.SPR(138)

        NeuerFilterToolStripMenuItem.ToolTipText = mSprache.SPR(144)
        FilterSpeichernToolStripMenuItem.ToolTipText = mSprache.SPR(145)
        FilterLadenToolStripMenuItem.ToolTipText = mSprache.SPR(146)
        AbbruchToolStripMenuItem.ToolTipText = mSprache.SPR(147)
    End Sub

    ''' <summary>
    ''' Draws a white line at alpha 100 of 255 across the date group at y 108, 236 pixels long,
    ''' disposing the pen after each paint.
    ''' </summary>
    Private Sub GroupBox2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GroupBox2.Paint
        Dim stift As New Pen(Color.FromArgb(100, 255, 255, 255))
        e.Graphics.DrawLine(stift, 0, 108, 236, 108)
        stift.Dispose()
    End Sub

    Private Sub TB_DatumVon_MaskInputRejected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles TB_DatumVon.MaskInputRejected

    End Sub

    Private Sub PA_Abschluss_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PA_Abschluss.Paint

    End Sub

    ''' <summary>
    ''' Without a Pro licence, disables saving, loading and deleting named filters, choosing single
    ''' accounts and categories, the filter grid and both mode toggles, then forces date mode. With
    ''' Pro it changes nothing.
    ''' </summary>
    Private Sub BT_EinAus()
        If mVar.Pro = False Then     ' nur mit Lizenz
            PB_JahrMonatTagEinAus.Enabled = False ' Jahr Monat Tag Ein/Aus
            PB_DatumEinAus.Enabled = False ' Datum Ein/Aus
            TS_Speichern.Enabled = False ' Filter Speichern
            TS_Loeschen.Enabled = False ' Filter Löschen
            LB_KontoAnzeige.Enabled = False ' LB Konto einzeln
            LB_KategorieAnzeige.Enabled = False ' LB Kategorie einzeln
            DGV.Enabled = False
            FilterSpeichernToolStripMenuItem.Enabled = False
            FilterLadenToolStripMenuItem.Enabled = False

            mVar.JahrMonatTagEinAus = False
            mFilter.AnzeigeJahrMonatTagAus()
            mFilter.AnzeigeDatumEin()
            mVar.DatumEinAus = True

        End If
    End Sub
End Class
