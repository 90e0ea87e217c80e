' Builds the print-settings panel on FormD at runtime and keeps it in step with the print state
' held in FormD.var, FormD.pd and the grid FormD.DGV. ComponentenErstellen creates group boxes,
' comboboxes, margin text boxes, arrow picture boxes, a small paper preview and orientation radio
' buttons, then wires each kind to one shared handler that tells the controls apart by Name.
' Choosing a printer makes it the Windows default, recomputes the printer's minimum margins and
' refills the paper list. Choosing a paper, font or size updates FormD.var and asks the grid to
' lay itself out again. Margin edits, typed or clicked, go through FormD.var and are then redrawn
' by PapierrandGrafisch; the language strings must be loaded before any control text is set.
Imports System.Drawing.Printing
Imports System.Management

Public Class cEinstellungen

    ''' <summary>
    ''' The group boxes are only visual frames: every other control is parented to FormD itself,
    ''' placed at an offset from a box's Left and Top, and brought to front so it draws above the
    ''' frame.
    ''' </summary>
    Private Box(4) As GroupBox
    ''' <summary>
    ''' Public so code outside this class can read the selections; index 0 is the printer, 1 the
    ''' paper format, 2 the font and 3 the font size.
    ''' </summary>
    Public ComBox(4) As ComboBox
    Private TB(4) As TextBox
    Private PB(8) As PictureBox
    Private RB(2) As RadioButton
    Private RE(2) As Rectangle
    Private PBB(2) As PictureBox
    Public strSprache As String     'Format des Datums 
    ''' <summary>
    ''' Filled by splitting the language text at Chr(255); entries 0 to 10 and 12 to 14 are read in
    ''' this class, so the source text must split into at least 15 parts.
    ''' </summary>
    Public arSprache() As String

    ''' <summary>
    ''' Delays are in milliseconds: a tip appears after 1 s, stays 5 s, and reappears 0.5 s after
    ''' moving to another control.
    ''' </summary>
    Private toolTip1 As New ToolTip()

    ''' <summary>
    ''' Handlers are attached before the default values are set, so setting the printer text,
    ''' RB(0).Checked and the font and size texts fires those handlers and pushes the first values
    ''' into FormD.var and the grid.
    ''' </summary>
    Sub ComponentenErstellen()
        toolTip1.AutoPopDelay = 5000
        toolTip1.InitialDelay = 1000
        toolTip1.ReshowDelay = 500
        toolTip1.ShowAlways = True

        ' Must come first, because every group box title and tooltip below reads arSprache.
        SprachvariablenErstellen()

        Dim strDrucker As String
        ' Placeholder text, size and position; each box gets its real title, place and size just
        ' below.
        For i As Integer = 0 To 3       'Box0 bis Box3
            Box(i) = New GroupBox()
            With Box(i)
                .Text = "Leer"
                .Name = "Box" & i.ToString
                .Size = New System.Drawing.Size(30, 30)
                .Location = New System.Drawing.Point(50 + i * 20, 50 + i * 20)
                .Visible = True
                .Parent = FormD
                .Parent.Controls.Add(Box(i))
                .BackColor = Color.Transparent
            End With
        Next i


        With Box(0)
            .Text = arSprache(0)
            .Location = New Point(12, 12)
            .Size = New Size(210, 99)
        End With
        toolTip1.SetToolTip(Box(0), arSprache(4))

        With Box(1)
            .Text = arSprache(1)
            .Location = New Point(228, 12)
            .Size = New System.Drawing.Size(174, 175)
            .TabIndex = 0
        End With
        toolTip1.SetToolTip(Box(1), arSprache(5))

        With Box(2)
            .Text = arSprache(2)
            .Location = New Point(408, 12)
            .Size = New System.Drawing.Size(210, 91)
        End With
        toolTip1.SetToolTip(Box(2), arSprache(6))

        With Box(3)
            .Text = arSprache(3)
            .Location = New Point(12, 117)
            .Size = New System.Drawing.Size(210, 70)
        End With
        toolTip1.SetToolTip(Box(3), arSprache(7))

        'ComboBox erstellen - unter Box Drucker
        For i As Integer = 0 To 3       'ComBox0 bis ComBox3
            ComBox(i) = New ComboBox()
            With ComBox(i)
                .Text = ""
                .Name = "ComBox" & i.ToString
                .Size = New System.Drawing.Size(174, 21)
                .Location = New System.Drawing.Point(20, 30)
                .Visible = True
                .Parent = FormD
                .Parent.Controls.Add(ComBox(i))
            End With
            ' One handler serves all four comboboxes and branches on the Name set above, so a
            ' renamed box would no longer be handled.
            AddHandler ComBox(i).SelectedIndexChanged, AddressOf ComBox__SelectedIndexChanged
        Next i
        'Komboboxen
        With ComBox(0)
            .Size = New Size(174, 21)
            .Location = New Point(Box(0).Left + 20, Box(0).Top + 30)
            .BringToFront()
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With
        ComBox(0).Items.Clear()
        ' Lists every printer installed on the machine.
        For Each strDrucker In PrinterSettings.InstalledPrinters
            ComBox(0).Items.Add(strDrucker)
        Next
        ' With a matching item this selects it, which fires the ComBox0 branch of the handler: the
        ' printer becomes the default, minimum margins are computed and the paper list is filled.
        ComBox(0).Text = FormD.pd.PrinterSettings.PrinterName

        With ComBox(1)
            .Size = New Size(174, 21)
            .Location = New Point(Box(0).Left + 20, Box(0).Top + 57)
            .BringToFront()
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With

        With ComBox(2)
            .Size = New Size(174, 21)
            .Location = New Point(Box(2).Left + 17, Box(2).Top + 25)
            .BringToFront()
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With
        With ComBox(3)
            .Size = New Size(174, 21)
            .Location = New Point(Box(2).Left + 17, Box(2).Top + 52)
            .BringToFront()
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With

        'Textboxen erstellen
        For i As Integer = 0 To 3       'TB0 bis TB3
            TB(i) = New TextBox
            With TB(i)
                .Text = "15"
                .Name = "TB" & i.ToString
                .Size = New System.Drawing.Size(36, 20)
                .Location = New System.Drawing.Point(50, 50)
                .Visible = True
                .Parent = FormD
                .Parent.Controls.Add(TB(i))
                .TextAlign = HorizontalAlignment.Center
                .BorderStyle = BorderStyle.FixedSingle
                .BringToFront()
            End With
            ' The digits-only filter is shared, but each box gets its own Validated handler
            ' because each writes a different margin.
            AddHandler TB(i).KeyPress, AddressOf TB_KeyPress
            If i = 0 Then
                AddHandler TB(i).Validated, AddressOf TB_Validated0
            ElseIf i = 1 Then
                AddHandler TB(i).Validated, AddressOf TB_Validated1
            ElseIf i = 2 Then
                AddHandler TB(i).Validated, AddressOf TB_Validated2
            Else
                AddHandler TB(i).Validated, AddressOf TB_Validated3
            End If
        Next i

        ' Defaults are 15 for top, right and bottom and 20 for left; box text and FormD.var are
        ' set side by side so both start equal.
        With TB(0)
            .Location = New Point(Box(1).Left + 69, Box(1).Top + 26) 'ok 
            .Text = "15"
            .BringToFront()
            FormD.var.RandOben = 15  'Standartwert
        End With

        With TB(1)
            .Location = New Point(Box(1).Left + 122, Box(1).Top + 79) 'ok
            .Text = "15"
            .BringToFront()
            FormD.var.RandRechts = 15
        End With

        With TB(2)
            .Location = New Point(Box(1).Left + 69, Box(1).Top + 133) 'ok
            .Text = "15"
            .BringToFront()
            FormD.var.RandUnten = 15
        End With

        With TB(3)
            .Location = New Point(Box(1).Left + 17, Box(1).Top + 79)
            .Text = "20"
            .BringToFront()
            FormD.var.RandLinks = 20
        End With

        ' ************* Pulbboxen für die Randeinstellung erstellen *****************************   
        For i As Integer = 0 To 7       'PB0 bis PB7
            PB(i) = New PictureBox
            With PB(i)
                .Text = "15"
                .Name = "PB" & i.ToString
                .Size = New System.Drawing.Size(16, 16)
                .Location = New System.Drawing.Point(50, 50)
                .Visible = True
                .Parent = FormD
                .Parent.Controls.Add(PB(i))
                .BringToFront()
            End With
            ' All eight arrows share the press and release handlers, which branch on Name; PB0 and
            ' PB1 sit on the top edge, PB2 and PB3 on the right, PB4 and PB5 at the bottom, PB6
            ' and PB7 on the left, one of each pair lowering and one raising that margin.
            AddHandler PB(i).MouseDown, AddressOf PB_MouseDown
            AddHandler PB(i).MouseUp, AddressOf PB_MouseUp
        Next i

        With PB(0)      'PB obere linie - nach oben
            .Location = New Point(Box(1).Left + 53, Box(1).Top + 28) 'ok
            .Image = My.Resources.ResourceManager.GetObject("Play1")
            .BringToFront()
        End With

        With PB(1)
            .Location = New Point(Box(1).Left + 105, Box(1).Top + 28) 'ok
            .Image = My.Resources.ResourceManager.GetObject("Play2")
            .BringToFront()
        End With

        With PB(2)
            .Location = New Point(Box(1).Left + 133, Box(1).Top + 62) 'ok
            .Image = My.Resources.ResourceManager.GetObject("Play4")
            .BringToFront()
        End With
        With PB(3)     'play 3
            .Location = New Point(Box(1).Left + 133, Box(1).Top + 100) 'ok
            .Image = My.Resources.ResourceManager.GetObject("Play3")
            .BringToFront()
        End With

        With PB(4)
            .Location = New Point(Box(1).Left + 53, Box(1).Top + 135) 'ok
            .Image = My.Resources.ResourceManager.GetObject("Play1")
            .BringToFront()
        End With
        With PB(5)
            .Location = New Point(Box(1).Left + 105, Box(1).Top + 135) 'ok
            .Image = My.Resources.ResourceManager.GetObject("Play2")
            .BringToFront()
        End With

        With PB(6)
            .Location = New Point(Box(1).Left + 27, Box(1).Top + 63) 'ok
            .Image = My.Resources.ResourceManager.GetObject("Play4")
            .BringToFront()
        End With
        With PB(7)
            .Location = New Point(Box(1).Left + 27, Box(1).Top + 99) 'ok
            .Image = My.Resources.ResourceManager.GetObject("Play3")
            .BringToFront()
        End With


        ' ************* Pulbboxen für die Papierbreite und Papierhöhe erstellen *****************************
        For i As Integer = 0 To 1     'PBB0 bis PBB1
            PBB(i) = New PictureBox
            With PBB(i)
                .Name = "PBB" & i.ToString
                .Size = New System.Drawing.Size(16, 16)
                .Location = New System.Drawing.Point(50, 50)
                .Visible = True
                .Parent = FormD
                .Parent.Controls.Add(PBB(i))
                .BringToFront()
            End With
        Next i

        ' PBB(0) is the sheet outline of 60 by 78 pixels and PBB(1) the grey printable area inside
        ' it; PapierrandGrafisch moves and resizes PBB(1) to match the margins.
        With PBB(0)
            .Location = New Point(Box(1).Left + 57, Box(1).Top + 50) 'ok
            .Size = New Size(60, 78)
            .BackColor = Color.AliceBlue
            .BorderStyle = BorderStyle.FixedSingle
            .BringToFront()
        End With

        With PBB(1)
            .Location = New Point(PBB(0).Left + 3, PBB(0).Top + 5) 'ok
            .Size = New Size(53, 64)
            .BackColor = Color.LightGray
            .BringToFront()
        End With
        ' Draws the preview once with the default margins just set.
        PapierrandGrafisch()


        'Raio erstellen
        For i As Integer = 0 To 1     'RB0 bis RB1
            RB(i) = New System.Windows.Forms.RadioButton
            With RB(i)
                .Name = "RB" & i.ToString
                .Visible = True
                .Parent = FormD
                .Parent.Controls.Add(PBB(i))
                .BringToFront()
            End With
            AddHandler RB(i).CheckedChanged, AddressOf RB_CheckedChanged

        Next i
        With RB(0)
            .Text = arSprache(8) '"Hochformat"
            .Location = New Point(Box(3).Left + 10, Box(3).Top + 31)
            ' Checking portrait here fires RB_CheckedChanged for the first time, which its static
            ' counter treats as setup.
            .Checked = True
        End With
        With RB(1)
            .Text = arSprache(9) '"Querformat" 
            .Location = New Point(Box(3).Left + 104, Box(3).Top + 31)
        End With


        Dim schriftNr, groesse As Integer
        ' ComboBox mit Schriftnamen befüllen
        Dim ofonts As ComboBox.ObjectCollection = ComBox(2).Items
        ' Adds the name of every installed font family.
        For Each fscript As FontFamily In Drawing.FontFamily.Families
            ofonts.Add(fscript.Name)
        Next

        ' A text shorter than two characters means no font is chosen yet; the preferred font is
        ' found by exact name, and setting Text selects it and fires the font branch of the
        ' handler.
        If ComBox(2).Text.Length < 2 Then
            For schriftNr = 0 To (ComBox(2).Items.Count - 1)
                If ComBox(2).Items(schriftNr).ToString = "Microsoft Sans Serif" Then
                    FormD.var.Schrift = ComBox(2).Items(schriftNr).ToString
                    ComBox(2).Text = FormD.var.Schrift
                    Exit For
                End If
            Next
        End If

        ' Tried only when the first font was not found; if neither exists, the font box stays
        ' empty and FormD.var.Schrift is not set here.
        If ComBox(2).Text.Length < 2 Then
            For schriftNr = 0 To (ComBox(2).Items.Count - 1)
                If ComBox(2).Items(schriftNr).ToString = "Arial" Then
                    FormD.var.Schrift = ComBox(2).Items(schriftNr).ToString
                    ComBox(2).Text = FormD.var.Schrift
                    Exit For
                End If
            Next
        End If

        ' Sizes 5 through 15 in steps of one, with 8 as the default written to both FormD.var and
        ' the box.
        For groesse = 5 To 15
            ComBox(3).Items.Add(groesse.ToString)
        Next
        FormD.var.SchriftGroesse = 8
        ComBox(3).Text = FormD.var.SchriftGroesse.ToString

        ' Runs last so that every control it may disable already exists.
        BT_EinAus()

    End Sub


    ''' <summary>
    ''' Each branch compares the sender's Name, so exactly one branch runs per event.
    ''' </summary>
    Private Sub ComBox__SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim kombo As ComboBox = CType(sender, ComboBox)

        If kombo.Name = "ComBox0" Then
            Dim enablePrinters(1) As Object   ' To store the parameter to be passed to method

            ' The dialog only supplies a printer name to fall back to in the Catch block.
            Dim prtD As PrintDialog   'erstellen des eigenen Drucker anstatt zu verwenden des windows standart dialogs
            prtD = New PrintDialog

            Dim printerName As String = prtD.PrinterSettings.PrinterName

            Try
                ' WMI query over all printers; the first one whose Name equals the selected text
                ' is made the Windows default through the Win32_Printer method SetDefaultPrinter.
                Dim searcher As New ManagementObjectSearcher("select * from win32_printer")
                Dim printers As ManagementObjectCollection = searcher.Get()
                For Each printer As ManagementObject In printers
                    If printer("Name").ToString() = ComBox(0).Text Then
                        printer.InvokeMethod("SetDefaultPrinter", enablePrinters) 'ausgewählten drucker als Standard-Windows-drucker einstellen
                        Exit For
                    End If
                Next

                ' PageSettings measures in hundredths of an inch and 0.254 turns that into
                ' millimetres, with 1 added as headroom. Example: HardMarginX 25 gives 6.35, CInt
                ' gives 6, plus 1 gives 7.
                FormD.var.minDruckerLinks = CInt(FormD.pd.DefaultPageSettings.HardMarginX * 0.254) + 1
                FormD.var.minDruckerOben = CInt(FormD.pd.DefaultPageSettings.HardMarginY * 0.254) + 1
                ' The right minimum is the paper width less the left hard margin less the
                ' printable width. Example: width 827, margin 25, printable 777 leaves 25, which
                ' gives 6.35, then 6, then 7.
                FormD.var.minDruckerRechts = CInt(((FormD.pd.DefaultPageSettings.PaperSize.Width - FormD.pd.DefaultPageSettings.HardMarginX) - FormD.pd.DefaultPageSettings.PrintableArea.Width) * 0.254) + 1
                FormD.var.minDruckerUnten = CInt(((FormD.pd.DefaultPageSettings.PaperSize.Height - FormD.pd.DefaultPageSettings.HardMarginY) - FormD.pd.DefaultPageSettings.PrintableArea.Height) * 0.254) + 1
                ' Mono gibt keine druckbare Fläche (0 x 0): rechts und unten gelten dann dieselben
                ' harten Ränder wie links und oben.
                If FormD.pd.DefaultPageSettings.PrintableArea.IsEmpty Then FormD.var.minDruckerRechts = FormD.var.minDruckerLinks : FormD.var.minDruckerUnten = FormD.var.minDruckerOben


                ' Refills the paper list for the current printer and selects an A4 entry.
                PapirFormate()     'Befüllen der kombobox ComBox(1) mit Pappierformaten

            Catch ex As Exception
                ' On any exception the box is set back to the fallback printer name and the
                ' message is shown; values already assigned before the failing step stay as they
                ' are.
                ComBox(0).Text = printerName
                prtD.PrinterSettings.PrinterName = printerName
                MsgBox(ex.Message)
            End Try
        End If

        If kombo.Name = "ComBox1" Then   'PapierFormat
            ' SelectedIndex is used directly as an index into PaperSizes, so the list must hold
            ' the names in PaperSizes order, as PapirFormate adds them, and an entry must be
            ' selected.
            FormD.ps = FormD.pd.PrinterSettings.PaperSizes.Item(ComBox(1).SelectedIndex)
            FormD.pd.DefaultPageSettings.PaperSize = FormD.pd.PrinterSettings.PaperSizes.Item(ComBox(1).SelectedIndex)
            ' Bounds are in hundredths of an inch; A4 at 827 by 1169 gives 210 by 297 mm.
            FormD.var.PapierWeite = CInt(FormD.pd.DefaultPageSettings.Bounds.Width * 0.254)
            FormD.var.PapierHoehe = CInt(FormD.pd.DefaultPageSettings.Bounds.Height * 0.254)

            FormD.var.RandLinks = FormD.var.RandLinks  '        'line bewirkt die Randkontrolle, damit Rand nicht negativ wird.
            FormD.var.RandRechts = FormD.var.RandRechts      'line bewirkt die Randkontrolle, damit Rand nicht negativ wird.

            ' The grid recomputes its print width for the new paper and then lays out as for a
            ' font change.
            FormD.DGV.DGVBreite()
            FormD.DGV.schriftGeaendert()
        End If
        If kombo.Name = "ComBox2" Then  'Schriftart
            FormD.var.Schrift = ComBox(2).Text
            FormD.DGV.schriftGeaendert()
        End If
        If kombo.Name = "ComBox3" Then   'Schriftgröße
            ' The list holds only the whole numbers 5 to 15, so a selected entry converts with
            ' CInt.
            FormD.var.SchriftGroesse = CInt(ComBox(3).Text)
            FormD.DGV.schriftGeaendert()
        End If
    End Sub

    ''' <summary>
    ''' Fills the paper list from the printer's sizes and preselects the first name that contains
    ''' "A4".
    ''' </summary>
    Private Sub PapirFormate()
        Dim i As Integer
        Dim _PapierNamen() As String
        Dim _PapierFormat As String = "A4"   'OS Deutsch
        Dim _Textgetrennt As String = ""
        Dim _IndexPapierFormat As Integer = 0      'index des Papierform
        ComBox(1).Items.Clear()   'kombobox leeren
        For Each paper As PaperSize In FormD.pd.PrinterSettings.PaperSizes
            ComBox(1).Items.Add(paper.PaperName)
        Next
        ' Joining with Chr(255) and splitting again gives the same names as an array plus one
        ' trailing empty entry, which the index loop below never reaches.
        For i = 0 To ComBox(1).Items.Count - 1
            _Textgetrennt = _Textgetrennt & ComBox(1).Items(i).ToString & Chr(255)
        Next
        _PapierNamen = _Textgetrennt.Split(Chr(255))  'Nur mit chr(255) getrennter Text (Texte aus Papierformat)
        ' Contains is a substring test, so any name containing "A4" matches and the first in list
        ' order wins; if none matches, nothing is selected. Setting Text selects the item and
        ' fires the ComBox1 branch of the handler.
        For i = 0 To ComBox(1).Items.Count - 1
            If _PapierNamen(i).Contains(_PapierFormat) = True Then
                ComBox(1).Text = ComBox(1).Items(i).ToString
                _IndexPapierFormat = i
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Lets through only digits (codes 48 to 57) and Backspace (8); every other key is swallowed,
    ''' so no minus sign or decimal point can be typed. Pasted text is not filtered here, and Val
    ''' then reads only the leading digits, e.g. "12ab" gives 12.
    ''' </summary>
    Private Sub TB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Select Case Asc(e.KeyChar)
            Case 48 To 57, 8
            Case Else
                e.Handled = True
        End Select
    End Sub
    Private Sub TB_Validated0(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Writing the stored value back into the box shows the value that var actually holds after
        ' the assignment. An empty box gives 0, which var raises to the printer minimum.
        FormD.var.RandOben = Val(TB(0).Text)
        TB(0).Text = FormD.var.RandOben.ToString
        PapierrandGrafisch()
    End Sub
    Private Sub TB_Validated1(ByVal sender As Object, ByVal e As System.EventArgs)
        FormD.var.RandRechts = Val(TB(1).Text)
        TB(1).Text = FormD.var.RandRechts.ToString
        PapierrandGrafisch()
    End Sub
    Private Sub TB_Validated2(ByVal sender As Object, ByVal e As System.EventArgs)
        FormD.var.RandUnten = Val(TB(2).Text)
        TB(2).Text = FormD.var.RandUnten.ToString
        PapierrandGrafisch()
    End Sub
    Private Sub TB_Validated3(ByVal sender As Object, ByVal e As System.EventArgs)
        FormD.var.RandLinks = Val(TB(3).Text)
        TB(3).Text = FormD.var.RandLinks.ToString
        PapierrandGrafisch()
    End Sub

    ''' <summary>
    ''' The preview draws one pixel for every three margin units. Example: left 20 and right 15 on
    ''' the 60-pixel sheet give an offset of 20/3 = 6.67, rounded to 7, and a width of 60 - 6.67 - 5
    ''' = 48.33, rounded to 48; top and bottom 15 on 78 pixels give a height of 68.
    ''' </summary>
    Private Sub PapierrandGrafisch()
        PBB(1).Left = CInt(PBB(0).Left + FormD.var.RandLinks / 3)
        PBB(1).Top = CInt(PBB(0).Top + FormD.var.RandOben / 3)
        PBB(1).Width = CInt((PBB(0).Width - FormD.var.RandLinks / 3) - FormD.var.RandRechts / 3)
        PBB(1).Height = CInt((PBB(0).Height - FormD.var.RandOben / 3) - FormD.var.RandUnten / 3)
        ' Outer first, then inner, so the grey area stays drawn above the outline.
        PBB(0).BringToFront()
        PBB(1).BringToFront()
        ' Runs on every margin change, including each validated text edit and each arrow press.
        FormD.DGV.DGVBreite() 'Breite des Druckbereiches neu zeichnen
    End Sub
    ''' <summary>
    ''' Each press moves one margin by one; the text box then shows the value FormD.var holds after
    ''' the step, and column widths and preview are refreshed. Holding the button down gives a
    ''' single step, because only MouseDown changes the value.
    ''' </summary>
    Private Sub PB_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim pb1 As PictureBox = CType(sender, PictureBox)

        Select Case pb1.Name
            Case "PB0"  'Rand oben kleiner
                pb1.Image = My.Resources.ResourceManager.GetObject("Play1_gedrueckt")
                FormD.var.RandOben -= 1
                TB(0).Text = FormD.var.RandOben.ToString
            Case "PB1" 'Rand oben größer
                pb1.Image = My.Resources.ResourceManager.GetObject("Play2_gedrueckt")
                FormD.var.RandOben += 1
                TB(0).Text = FormD.var.RandOben.ToString
            Case "PB2" 'Rand rechts größer
                pb1.Image = My.Resources.ResourceManager.GetObject("Play4_gedrueckt")
                FormD.var.RandRechts += 1
                TB(1).Text = FormD.var.RandRechts.ToString
            Case "PB3" 'Rand rechts kleiner
                pb1.Image = My.Resources.ResourceManager.GetObject("Play3_gedrueckt")
                FormD.var.RandRechts -= 1
                TB(1).Text = FormD.var.RandRechts.ToString
            Case "PB4" 'Rand unten kleiner
                pb1.Image = My.Resources.ResourceManager.GetObject("Play1_gedrueckt")
                FormD.var.RandUnten -= 1
                TB(2).Text = FormD.var.RandUnten.ToString
            Case "PB5" 'Rand unten größer
                pb1.Image = My.Resources.ResourceManager.GetObject("Play2_gedrueckt")
                FormD.var.RandUnten += 1
                TB(2).Text = FormD.var.RandUnten.ToString
            Case "PB6" 'Rand links größer
                pb1.Image = My.Resources.ResourceManager.GetObject("Play4_gedrueckt")
                FormD.var.RandLinks += 1
                TB(3).Text = FormD.var.RandLinks.ToString
            Case "PB7" 'Rand links kleiner
                pb1.Image = My.Resources.ResourceManager.GetObject("Play3_gedrueckt")
                FormD.var.RandLinks -= 1
                TB(3).Text = FormD.var.RandLinks.ToString
        End Select

        FormD.DGV.SpaltenBreitenEinstellen()
        PapierrandGrafisch()
    End Sub

    ''' <summary>
    ''' Puts back the normal image; each name maps to the same image it was given at setup.
    ''' </summary>
    Private Sub PB_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim pb1 As PictureBox = CType(sender, PictureBox)
        Select Case pb1.Name
            Case "PB0"  'Play1
                pb1.Image = My.Resources.ResourceManager.GetObject("Play1")
            Case "PB1"  'Play2
                pb1.Image = My.Resources.ResourceManager.GetObject("Play2")
            Case "PB2"  'Play4
                pb1.Image = My.Resources.ResourceManager.GetObject("Play4")
            Case "PB3"  'Play3
                pb1.Image = My.Resources.ResourceManager.GetObject("Play3")
            Case "PB4"  'Play1
                pb1.Image = My.Resources.ResourceManager.GetObject("Play1")
            Case "PB5"  'Play2
                pb1.Image = My.Resources.ResourceManager.GetObject("Play2")
            Case "PB6"  'Play4
                pb1.Image = My.Resources.ResourceManager.GetObject("Play4")
            Case "PB7"  'Play3
                pb1.Image = My.Resources.ResourceManager.GetObject("Play3")
        End Select
    End Sub
    ''' <summary>
    ''' One handler for both buttons; it decides by the state of RB(0), not by the sender.
    ''' </summary>
    Private Sub RB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) 'Querformat oder Hochformat
        ' Static, so the count survives between calls: the first portrait event, from setup, only
        ' sets Querdruck and skips the column and landscape updates, while later portrait choices
        ' apply them. The landscape branch has no such guard.
        Static mal As Integer = 0
        If Me.RB(0).Checked Then
            FormD.var.Querdruck = False
            If mal > 0 Then
                FormD.DGV.SpaltenBreitenEinstellen()
                FormD.PrintDocument1.DefaultPageSettings.Landscape = False
            End If
            mal = 1
        Else
            FormD.var.Querdruck = True
            FormD.DGV.SpaltenBreitenEinstellen()
            FormD.PrintDocument1.DefaultPageSettings.Landscape = True
        End If
        FormD.var.RandLinks = FormD.var.RandLinks  'line bewirkt die Randkontrolle, damit Rand nicht negativ wird.
        PapierrandGrafisch()
    End Sub
    ''' <summary>
    ''' Entries 10, 12, 13 and 14 label the form's buttons and header; the close button text comes
    ''' from mSprache.SPR(333) instead.
    ''' </summary>
    Private Sub SprachvariablenErstellen()
        arSprache = Form1.DruckenFormSprache.Split(Chr(255))  'Texte aus der Datei nach chr(255) teilen
        FormD.BT_vorschau.Text = arSprache(10)  '"Neuladen" oder "vorschau" 
        toolTip1.SetToolTip(FormD.BT_vorschau, arSprache(12))
        toolTip1.SetToolTip(FormD.BT_Abbruch, arSprache(13))

        FormD.FormKopfText = arSprache(14)     '"Einstellungen - Druck"
        FormD.BT_Abbruch.Text = mSprache.SPR(333)  'Schließen
    End Sub

    Private Sub BT_EinAus()
        ' When mVar.Pro is False, everything except the printer choice is locked: paper, font,
        ' size, margin boxes, arrows and orientation keep the defaults set above.
        If mVar.Pro = False Then
            ComBox(1).Enabled = False
            ComBox(2).Enabled = False
            ComBox(3).Enabled = False

            TB(0).Enabled = False
            TB(1).Enabled = False
            TB(2).Enabled = False
            TB(3).Enabled = False

            PB(0).Enabled = False
            PB(1).Enabled = False
            PB(2).Enabled = False
            PB(3).Enabled = False
            PB(4).Enabled = False
            PB(5).Enabled = False
            PB(6).Enabled = False
            PB(7).Enabled = False

            RB(0).Enabled = False
            RB(1).Enabled = False
        End If
    End Sub


End Class
