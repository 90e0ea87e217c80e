' A dialog collects a cash book's project name, password and contact data, either to create a new
' database file or to edit the current project's data. ProjektNeu clears the boxes and
' ProjektdatenBearbeiten fills them from shared module values. Both set bearb before ShowDialog,
' so Load and SpracheLaden pick the mode from it. The text-changed handlers enable the create
' button only while a name is present and both password boxes agree. Creating saves the open book,
' writes the new values to shared state and builds the file, and restores the old password and
' settings when no file was made.
Imports System.Text.RegularExpressions

Public Class fNeuesProjekt
    ''' <summary>
    ''' False means a new project and True means editing. Load, SpracheLaden and BT_Erstellen_Click
    ''' all branch on it.
    ''' </summary>
    Dim bearb As Boolean = False
    Dim DatenBankErstellen As New cDatenbankGenerieren()
    Dim ToolTip1 As New ToolTip()
    ''' <summary>
    ''' These message texts are fetched once, when the form instance is created.
    ''' </summary>
    Dim MSGkeingültigerDateiname As String = mSprache.SPR(275)
    Dim MSGDieDatenbankexistiertbereits As String = mSprache.SPR(276)
    Dim MSGFehler As String = mSprache.SPR(69)

    ''' <summary>
    ''' The confirmation box starts hidden. In edit mode the name and password stay locked and the
    ''' create button works at once.
    ''' </summary>
    Private Sub fNeuesProjekt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TB_PasswordBestätigen.Hide()
        LB_PasswordBestaetigen.Hide()
        BT_Erstellen.Enabled = True

        If bearb = False Then 'When neues Projekt
            BT_Erstellen.Enabled = False
            TB_Projektname.Enabled = True
            TB_Password.Enabled = True
        Else 'When Daten bearbeiten
            BT_Erstellen.Enabled = True
            TB_Projektname.Enabled = False
            TB_Password.Enabled = False
        End If

        SpracheLaden()
    End Sub

    Public Sub ProjektNeu()
        bearb = False
        TB_Projektname.Text = ""
        TB_Firma.Text = ""
        TB_Name.Text = ""
        TB_Vorname.Text = ""
        TB_Strasse.Text = ""
        TB_PLZ.Text = ""
        TB_Ort.Text = ""
        TB_Tel.Text = ""
        TB_Mail.Text = ""
        TB_SteuerNr.Text = ""
        TB_Password.Text = ""
        TB_PasswordBestätigen.Text = ""

        ' The call blocks until the dialog closes, and Load reads bearb as set above.
        Me.ShowDialog()
    End Sub

    Public Sub ProjektdatenBearbeiten()
        bearb = True
        TB_Password.Enabled = False
        TB_PasswordBestätigen.Enabled = False
        TB_Projektname.Enabled = False

        ' Trim strips padding from stored values, so a stored "Muster   " shows as "Muster".
        TB_Projektname.Text = Trim(Projektname)
        TB_Firma.Text = Trim(Firma)
        TB_Name.Text = Trim(mVar.Name)
        TB_Vorname.Text = Trim(Vorname)
        TB_Strasse.Text = Trim(Strasse)
        TB_PLZ.Text = Trim(PLZ)
        TB_Ort.Text = Trim(Ort)
        TB_Tel.Text = Trim(Tel)
        TB_Mail.Text = Trim(Mail)
        TB_SteuerNr.Text = Trim(SteuerNr)
        TB_Password.Text = ""

        Me.ShowDialog()
    End Sub

    Private Sub BT_Abbruch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_Abbruch.Click
        Me.Close()
    End Sub

    Private Sub BT_Erstellen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_Erstellen.Click
        If bearb = False Then 'Neues Projekt
            ' Das bisherige Kassenbuch wird mit seinen eigenen Daten gespeichert, bevor die neuen gelten.
            Form1.AllesSpeichern()
            ' The old password is kept so it can be put back if no new file gets created.
            Dim altPassword As String = Password
            ' Only a confirmation longer than one character becomes the password. An empty or
            ' one-character box stores "-1" instead.
            If TB_PasswordBestätigen.Text.Length > 1 Then
                Password = TB_PasswordBestätigen.Text
            Else
                Password = "-1"
            End If
            ' The shared project fields are overwritten before the file is created. On failure
            ' they are reloaded through fcfg.dbcfgLaden below.
            DatenUebergeben()

            dbErstellen()
            ' Ohne neue Datei (Name leer oder schon vorhanden) bleibt der Dialog offen, und das offene
            ' Kassenbuch erhält sein Passwort und seine Projektdaten zurück.
            If Dateiname <> TB_Projektname.Text Then
                ' dbErstellen sets Dateiname to the bare name only on success. For example,
                ' Dateiname "Kasse.sdf" and an existing "Kasse" make dbErstellen exit early, and
                ' "Kasse.sdf" <> "Kasse" triggers this restore.
                Password = altPassword
                fcfg.dbcfgLaden()
                Exit Sub
            End If
            ' The list of .sdf files is refreshed after the new file exists.
            Form1.Grundeinstellungen.sdfDateienSuchen()

            ' The extension is added only after the comparison above, which needed the bare name.
            Dateiname = TB_Projektname.Text + ".sdf"
            akDateiPfad = userPfad & "\Cashbook\" & Dateiname
            ' This call runs after akDateiPfad points at the new file.
            fcfg.LetzteKassenbuchDateiLaden()


            Me.Close()
        Else ' Projekt bearbeiten
            ' Edit mode only copies the boxes into shared state. No file is created and the
            ' password is untouched.
            DatenUebergeben()
            Me.Close()
        End If
    End Sub

    Private Sub dbErstellen()
        ' An empty name leaves Dateiname unchanged, which is how BT_Erstellen_Click detects the
        ' failure.
        If IsNothing(TB_Projektname.Text) Or TB_Projektname.Text.Length() < 1 Then
            MsgBox(MSGkeingültigerDateiname, MsgBoxStyle.Information, MSGFehler)
            Exit Sub
        End If

        ' An existing file is never overwritten; the user must choose another name.
        If System.IO.File.Exists(userPfad & "\Cashbook\" & TB_Projektname.Text & ".sdf") Then
            MsgBox(MSGDieDatenbankexistiertbereits, MsgBoxStyle.Information, MSGFehler)
            Exit Sub
        End If

        ' The name is stored without ".sdf", while akDateiPfad gets the full path for Create.
        Dateiname = TB_Projektname.Text
        akDateiPfad = userPfad & "\Cashbook\" & TB_Projektname.Text & ".sdf"
        DatenBankErstellen.Create()
    End Sub


    ''' <summary>
    ''' Every box is copied over the shared project variables, including empty ones.
    ''' </summary>
    Private Sub DatenUebergeben()
        Projektname = TB_Projektname.Text
        Firma = TB_Firma.Text
        mVar.Name = TB_Name.Text
        Vorname = TB_Vorname.Text
        Strasse = TB_Strasse.Text
        PLZ = TB_PLZ.Text
        Ort = TB_Ort.Text
        Tel = TB_Tel.Text
        Mail = TB_Mail.Text
        SteuerNr = TB_SteuerNr.Text
    End Sub


    Private Sub TB_Password_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TB_Password.TextChanged
        ' More than four characters reveals the confirmation box. Fewer hide it and clear it, so
        ' "abcd" against an empty confirmation leaves the button disabled.
        If TB_Password.Text.Length > 4 Then
            TB_PasswordBestätigen.Show()
            LB_PasswordBestaetigen.Show()
            TB_PasswordBestätigen.BackColor = Color.LightSalmon
            TB_PasswordBestätigen.Enabled = True
            BT_Erstellen.Enabled = False
        Else
            TB_PasswordBestätigen.Hide()
            LB_PasswordBestaetigen.Hide()
            TB_PasswordBestätigen.BackColor = Color.LightSalmon
            TB_PasswordBestätigen.Text = ""
            BT_Erstellen.Enabled = False
        End If

        ' Equality is checked again after the step above. An empty password equals the cleared
        ' confirmation, so the button enables with a name and no password.
        If TB_Password.Text = TB_PasswordBestätigen.Text Then
            TB_PasswordBestätigen.BackColor = TB_Password.BackColor
            BT_Erstellen.Enabled = True

            'ProjektName sdf
            If IsNothing(TB_Projektname.Text) Or TB_Projektname.Text.Length() < 1 Then
                BT_Erstellen.Enabled = False
            End If
        Else
            TB_PasswordBestätigen.BackColor = Color.LightSalmon
            BT_Erstellen.Enabled = False
        End If
    End Sub

    Private Sub TB_PasswordBestätigen_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TB_PasswordBestätigen.TextChanged
        ' This mirrors the check in TB_Password_TextChanged, so typing in either box updates the
        ' button.
        If TB_Password.Text = TB_PasswordBestätigen.Text Then
            TB_PasswordBestätigen.BackColor = TB_Password.BackColor
            BT_Erstellen.Enabled = True

            'ProjektName sdf
            If IsNothing(TB_Projektname.Text) Or TB_Projektname.Text.Length() < 1 Then
                BT_Erstellen.Enabled = False
            End If
        Else
            TB_PasswordBestätigen.BackColor = Color.LightSalmon
            BT_Erstellen.Enabled = False
        End If
    End Sub

    Private Sub TB_Projektname_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TB_Projektname.TextChanged
        ' Assigning Text here raises this event again, but the second pass removes nothing, so it
        ' stops. The caret is moved to the end because replacing the text resets it, e.g. typing
        ' "a/b.c" leaves "abc".
        TB_Projektname.Text = CleanFilename(TB_Projektname.Text)
        TB_Projektname.Select(TB_Projektname.Text.Length, 0)

        ' Unlike the password handlers, this check also requires a password longer than four
        ' characters.
        If TB_Projektname.Text.Length > 0 And TB_Password.Text = TB_PasswordBestätigen.Text And TB_Password.Text.Length > 4 Then
            BT_Erstellen.Enabled = True 'Freigabe
        Else
            BT_Erstellen.Enabled = False 'sperren
        End If
    End Sub

    Function CleanFilename(ByVal sFilename As String, Optional ByVal sChar As String = "") As String
        ' Backslash, slash, colon, question mark, asterisk, caret, double quote, angle brackets,
        ' pipe and dot are removed. Removing the dot stops a typed extension, since ".sdf" is
        ' appended later.
        Const sRESTRICT_FILENAME_CHARS As String = "[\\/:?*^" & ControlChars.Quote & "<>|.]"
        Return Regex.Replace(sFilename, sRESTRICT_FILENAME_CHARS, sChar)
    End Function

    ''' <summary>
    ''' Labels and tooltips come from mSprache by index. The title depends on bearb as set at load
    ''' time, and " Freeware" is appended when Pro is False.
    ''' </summary>
    Private Sub SpracheLaden()
        LB_Firma.Text = mSprache.SPR(218)
        LB_Vorname.Text = mSprache.SPR(219)
        LB_Name.Text = mSprache.SPR(220)
        LB_Strasse.Text = mSprache.SPR(221)
        LB_Plz.Text = mSprache.SPR(222)
        LB_Ort.Text = mSprache.SPR(223)
        LB_Tel.Text = mSprache.SPR(224)

        LB_Projektname.Text = mSprache.SPR(15)

        Label1.Text = mSprache.SPR(226)
        LB_PasswordBestaetigen.Text = mSprache.SPR(227)

        BT_Erstellen.Text = mSprache.SPR(229)
        BT_Abbruch.Text = mSprache.SPR(230)

        ToolTip1.SetToolTip(TB_Firma, mSprache.SPR(231))
        ToolTip1.SetToolTip(TB_Vorname, mSprache.SPR(232))
        ToolTip1.SetToolTip(TB_Name, mSprache.SPR(233))
        ToolTip1.SetToolTip(TB_Strasse, mSprache.SPR(234))
        ToolTip1.SetToolTip(TB_PLZ, mSprache.SPR(235))
        ToolTip1.SetToolTip(TB_Ort, mSprache.SPR(236))
        ToolTip1.SetToolTip(TB_Tel, mSprache.SPR(237))
        ToolTip1.SetToolTip(TB_Projektname, mSprache.SPR(238))
        ToolTip1.SetToolTip(TB_Password, mSprache.SPR(240))
        ToolTip1.SetToolTip(TB_PasswordBestätigen, mSprache.SPR(241))

        If bearb = False Then 'Neues Projekt
            If Pro = False Then
                Me.Text = mSprache.SPR(216) & " Freeware"

                ToolTip1.SetToolTip(BT_Erstellen, mSprache.SPR(244))
                ToolTip1.SetToolTip(BT_Abbruch, mSprache.SPR(245))
            Else
                Me.Text = mSprache.SPR(216)

                ToolTip1.SetToolTip(BT_Erstellen, mSprache.SPR(244))
                ToolTip1.SetToolTip(BT_Abbruch, mSprache.SPR(245))
            End If

        Else 'Projekt bearbeiten
            If Pro = False Then
                Me.Text = mSprache.SPR(217) & " Freeware"

                ToolTip1.SetToolTip(BT_Erstellen, mSprache.SPR(244))
                ToolTip1.SetToolTip(BT_Abbruch, mSprache.SPR(245))
            Else
                Me.Text = mSprache.SPR(217)

                ToolTip1.SetToolTip(BT_Erstellen, mSprache.SPR(244))
                ToolTip1.SetToolTip(BT_Abbruch, mSprache.SPR(245))
            End If

        End If
    End Sub

    Private Sub fNeuesProjekt_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

    End Sub
End Class
