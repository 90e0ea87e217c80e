''' <summary>
''' Exports the rows of a grid on Form1 to a delimited text file, letting the user pick which
''' visible columns to include and which separator to use. DgvName must be set before the form
''' loads, because Load looks the grid up by that name. Load then packs the visible columns into the
''' two header arrays, builds one checkbox per packed column, fills the separator list and shows a
''' preview. Checkbox clicks and separator changes update the include flags or the separator and
''' rebuild the preview. Saving asks for a path, writes a header line plus every grid row, then
''' closes the form.
''' </summary>
Public Class ftxtExport
    Public txtName As String
    Public DgvName As String
    'Zeiger für Dgv
    Private dgv


    'Variablen für dgv
    Private dgvSpaltenZahl As Integer
    Private dgvZeilenZahl As Integer
    ''' <summary>
    ''' Highest packed index of the visible columns; it is -1 when none are visible, so no
    ''' checkboxes are created.
    ''' </summary>
    Private dgvSpaltenEin As Integer


    'Jeweils die ersten 20 angezeigt Spalten kopieren
    Private arDGVKopfNameListe(20, 2) As String
    ''' <summary>
    ''' Parallel to arDGVKopfNameListe: slot 0 holds the include flag (1 or 0) and slot 1 holds the
    ''' header text. Both arrays are resized in Load to the grid's column count, but they are filled
    ''' only up to the number of visible columns.
    ''' </summary>
    Private arDGVKopfTextListe(20, 2) As String
    ''' <summary>
    ''' Chr(255) is also the preselected entry of CB_Trennzeichen, so the preview and the combo box
    ''' start out in agreement.
    ''' </summary>
    Private Trennzeichen As String = Chr(255)
    Private artempSpalten(5) As String
    Private TT As New ToolTip

    Private Sub ftxtExport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The string indexer of Form1.Controls searches only that collection, so the grid has to
        ' sit directly on Form1.
        dgv = Form1.Controls(DgvName)
        ' This is the highest column index, not the count: 5 columns give 4, which the
        ' 0-to-dgvSpaltenZahl loops rely on.
        dgvSpaltenZahl = dgv.Columns.Count - 1
        dgvZeilenZahl = dgv.rows.count
        ' With no rows there is nothing to preview or export, so the form closes before any array
        ' or control is built.
        If dgvZeilenZahl < 1 Then
            Me.Close()
            Exit Sub
        End If
        'Spaltenanzahl feststellen
        ReDim Me.arDGVKopfNameListe(dgvSpaltenZahl, 2)
        ReDim Me.arDGVKopfTextListe(dgvSpaltenZahl, 2)

        'Spaltenkopfnamen übertragen
        DGVKopfSpaltenAuslesen()

        ZeigCheckBoxen()

        CB_Trennzeichen.Items.Clear()
        CB_Trennzeichen.Items.Add(";")
        CB_Trennzeichen.Items.Add(":")
        CB_Trennzeichen.Items.Add("¦")
        CB_Trennzeichen.Items.Add("/")
        CB_Trennzeichen.Items.Add("\")
        CB_Trennzeichen.Items.Add(Chr(253))
        CB_Trennzeichen.Items.Add(Chr(254))
        CB_Trennzeichen.Items.Add(Chr(255))
        CB_Trennzeichen.Text = Chr(255)
        'Erste Zeile anzeigen
        ErsteTempSpalten()
        SpracheLaden()
    End Sub
    Private Sub DGVKopfSpaltenAuslesen()
        Dim myName As String = ""
        Dim myText As String = ""
        Dim intVisibleSpalten As Integer = 0
        ' Visible columns are packed to the front. With columns 0..4 where 1 and 3 are hidden,
        ' slots 0, 1 and 2 get columns 0, 2 and 4, and dgvSpaltenEin becomes 2. Checkbox numbers
        ' later index these packed slots.
        For i = 0 To dgvSpaltenZahl
            If dgv.Columns(i).visible = True Then
                arDGVKopfNameListe(intVisibleSpalten, 0) = 1
                arDGVKopfNameListe(intVisibleSpalten, 1) = dgv.Columns(i).name
                arDGVKopfTextListe(intVisibleSpalten, 0) = 1
                arDGVKopfTextListe(intVisibleSpalten, 1) = dgv.Columns(i).HeaderText
                intVisibleSpalten += 1
            Else
                'nicht sichtbar - weiter
            End If
        Next
        dgvSpaltenEin = intVisibleSpalten - 1
        listboxenFüllen()
    End Sub
    Private Sub listboxenFüllen()
    End Sub
    Private Sub ZeigCheckBoxen()
        Dim CB() As CheckBox
        ReDim CB(dgvSpaltenZahl)
        Dim zeile As Integer = 0
        Dim spalte As Integer = 0
        ' Load runs again on every ShowDialog: the boxes of an earlier opening are removed first.
        For Each alt As CheckBox In Me.Controls.OfType(Of CheckBox)().ToList()
            alt.Dispose()
        Next
        For i = 0 To dgvSpaltenEin
            CB(i) = New CheckBox
            With CB(i)
                .Parent = Me
                .Parent.Controls.Add(CB(i))
                .Name = "CB" & i
                .Text = arDGVKopfTextListe(i, 1)
                ' Four boxes go in each 150 px column, so box 5 lands in column 1, row 1, at (170,
                ' 130).
                .Location = New Point(20 + spalte * 150, 110 + zeile * 20)
                zeile += 1
                If zeile = 4 Then
                    spalte += 1
                    zeile = 0
                End If
                .Visible = True
                .Checked = True
                .BringToFront()
                .Cursor = Cursors.Hand
                ' The handler is attached to Click and reads Checked after the click has already
                ' toggled it.
                AddHandler .Click, New System.EventHandler(AddressOf Me.myCheckBoxen_CheckedChanged)
            End With
        Next
    End Sub
    Private Sub myCheckBoxen_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cbRe As CheckBox
        Dim cbName As String
        Dim cbNum As Integer

        cbRe = CType(sender, CheckBox)
        ' The slot index is recovered from the control name set above: "CB12" loses "CB" and gives
        ' slot 12.
        cbName = cbRe.Name.Remove(0, 2)
        cbNum = CInt(cbName)
        If cbRe.Checked Then
            arDGVKopfNameListe(cbNum, 0) = 1
            arDGVKopfTextListe(cbNum, 0) = 1
        Else
            arDGVKopfNameListe(cbNum, 0) = 0
            arDGVKopfTextListe(cbNum, 0) = 0
        End If
        listboxenFüllen()
        ErsteTempSpalten()
    End Sub
    Private Sub ErsteTempSpalten()
        Dim TextZeile As String = ""
        Dim x As Integer = 0
        Dim Zeilen As Object
        Zeilen = 6
        LB_TempAnzeige.Items.Clear()
        ' Zeilen counts from 0, so up to seven data rows are previewed. With 3 grid rows it
        ' becomes 2, and rows 0..2 are shown.
        If dgvZeilenZahl <= Zeilen Then
            Zeilen = dgvZeilenZahl - 1
        End If
        TextZeile = ""
        For i As Integer = 0 To dgvSpaltenZahl
            If arDGVKopfTextListe(i, 0) = 1 Then
                TextZeile &= arDGVKopfTextListe(i, 1) & Trennzeichen
            End If
        Next
        ' Every included field appends a separator, so the last one is cut off: "A;B;" becomes
        ' "A;B".
        If TextZeile.Length > 0 Then
            TextZeile = TextZeile.Substring(0, TextZeile.Length - 1)
            LB_TempAnzeige.Items.Add(TextZeile)
            TextZeile = ""
        End If
        For i As Integer = 0 To Zeilen
            For j As Integer = 0 To dgvSpaltenZahl
                If arDGVKopfNameListe(j, 0) = 1 Then
                    ' DBNull cells still add a separator, so the fields of later columns keep
                    ' their position in the line.
                    If Not IsDBNull(dgv.Rows(i).Cells(arDGVKopfNameListe(j, 1)).value) Then
                        TextZeile &= Trim(dgv.Rows(i).Cells(arDGVKopfNameListe(j, 1)).value) & Trennzeichen
                    Else
                        TextZeile &= Trennzeichen
                    End If
                End If
            Next
            If TextZeile.Length > 0 Then
                TextZeile = TextZeile.Substring(0, TextZeile.Length - 1)
                LB_TempAnzeige.Items.Add(TextZeile)
                TextZeile = ""
            End If
        Next
    End Sub
    Private Sub CB_Trennzeichen_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_Trennzeichen.SelectedIndexChanged
        ' The separator comes from the combo's text, and each list entry is a single character.
        Trennzeichen = CB_Trennzeichen.Text
        ErsteTempSpalten()
    End Sub
    Private Sub BT_Speichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Speichern.Click
        Dim MyDocumentsPath As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        With SaveFileDialog1
            .DefaultExt = "txt"
            .Filter = "TXT (*.txt)|*.txt|Alle Dateien (*.*)|*.*"
            .InitialDirectory = MyDocumentsPath
            .Title = "TXT Export"
            .FileName = Projektname
            .AddExtension = True
            .OverwritePrompt = True
            .ValidateNames = True
        End With
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtExport(SaveFileDialog1.FileName)
        End If
    End Sub
    Private Sub txtExport(ByVal Pfad As String)
        Dim TextZeile As String = ""
        Dim progress As Double = 0.0

        Cursor.Current = Cursors.WaitCursor
        fWarten.Show()
        fWarten.PB_1.Value = 0
        ' This is the percentage per row: with 200 rows each row adds 0.5, so row 150 sets the bar
        ' to 75.
        progress = 100.0 / dgvZeilenZahl
        LB_TempAnzeige.Items.Clear()
        ' Passing False overwrites an existing file; the save dialog has already asked about
        ' overwriting.
        Dim txtDatei As New IO.StreamWriter(Pfad, False)

        TextZeile = ""
        For i As Integer = 0 To dgvSpaltenZahl
            ' The file's header line is built from column names, while the preview shows header
            ' texts. The include flag is read from the text array, which the checkbox handler
            ' keeps equal to the name array.
            If arDGVKopfTextListe(i, 0) = 1 Then
                TextZeile &= arDGVKopfNameListe(i, 1) & Trennzeichen
            End If
        Next
        If TextZeile.Length > 0 Then
            TextZeile = TextZeile.Substring(0, TextZeile.Length - 1)
            LB_TempAnzeige.Items.Add(TextZeile)
            txtDatei.WriteLine(TextZeile)
            TextZeile = ""
        End If
        ' Unlike the preview, every row from 0 to dgvZeilenZahl - 1 is written.
        For i As Integer = 0 To dgvZeilenZahl - 1
            fWarten.PB_1.Value = progress * i
            For j As Integer = 0 To dgvSpaltenZahl
                If arDGVKopfNameListe(j, 0) = 1 Then
                    If Not IsDBNull(dgv.Rows(i).Cells(arDGVKopfNameListe(j, 1)).value) Then
                        TextZeile &= Trim(dgv.Rows(i).Cells(arDGVKopfNameListe(j, 1)).value) & Trennzeichen
                    Else
                        TextZeile &= Trennzeichen
                    End If
                End If
            Next
            If TextZeile.Length > 0 Then
                TextZeile = TextZeile.Substring(0, TextZeile.Length - 1)
                LB_TempAnzeige.Items.Add(TextZeile)
                txtDatei.WriteLine(TextZeile)
                TextZeile = ""
            End If
        Next
        txtDatei.Close()
        fWarten.Close()
        Cursor.Current = Cursors.Default
        ' The form closes only after the file has been written and closed.
        Me.Close()
    End Sub
    Private Sub BT_Abbruch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Abbruch.Click
        Me.Close()
    End Sub
    Private Sub SpracheLaden()
        ' Captions and tooltips are taken from SPR entries 148 to 158, one entry per control.
        Text = SPR(148)                'txt - Export
        LB_Formnahme.Text = SPR(149)   'txt - Export
        GB_CheckBoxen.Text = SPR(150)  'Spaltenauswahl
        TB_Tennzeichen.Text = SPR(151) 'Trennzeichen
        BT_Speichern.Text = SPR(152)   '_Speichern
        BT_Abbruch.Text = SPR(153)     '_Abbruch
        'Tooltips
        TT.SetToolTip(LB_Formnahme, SPR(154))           'Formname txt - Export
        TT.SetToolTip(TB_Tennzeichen, SPR(155))         'Formname Trennzeichen
        TT.SetToolTip(GB_CheckBoxen, SPR(156))          'Formname Spaltenauswahl
        TT.SetToolTip(BT_Speichern, SPR(157))           'Formname _Speichern
        TT.SetToolTip(BT_Abbruch, SPR(158))             '_Abbruch
    End Sub
End Class
