Imports System.Data.Common
Imports System.Data.SqlServerCe
Imports System.IO ' S.17
Imports System.Windows.Forms

Public Class cfg

    Dim da As DbDataAdapter
    Dim ds As DataSet
    Dim cmb As DbCommandBuilder = New SqlCeCommandBuilder
    Dim cfgDateiVerschlüsselt As String
    Dim cfgDatei As String
    Dim MSGcfgDateinichtgefunden As String
    Dim MSGDatei As String
    Dim MSGexistiertnicht As String
    Dim MSGFehler As String

    Private Function Vorhanden() As Boolean
        Dim VorhandenB As New Boolean
        VorhandenB = False

        If File.Exists(Application.StartupPath & "\Cashbook.cfg") = True Then
            VorhandenB = True
        End If
        Return VorhandenB
    End Function

	Public Sub Laden()
		' Message texts are fetched first because the missing-file branches below show them before
		' terminating.
		MSGcfgDateinichtgefunden = SPR(272)
		MSGDatei = SPR(273)
		MSGexistiertnicht = SPR(274)
		MSGFehler = SPR(69)

		Dim Datei As String = Application.StartupPath & "\Cashbook.cfg"
		If Vorhanden() = False Then
			MsgBox(MSGcfgDateinichtgefunden, MsgBoxStyle.Information, MSGFehler)
			End
		End If
		Dim sr As StreamReader = File.OpenText(Datei)

		cfgDateiVerschlüsselt = sr.ReadLine()
		sr.Close()
		cfgDatei = Crypto.Decrypt(cfgDateiVerschlüsselt, "PSword")         ' Make this the same password as used previously.

		'Versionsnummer und Sprache vorhanden
		VariablenFuellen()																				' S.12
		' Relies on akDateiPfad, which VariablenFuellen sets, so these two calls must stay in this
		' order.
		LetzteKassenbuchDateiLaden()
	End Sub

    Private Sub VariablenFuellen()
        '        Erläuterung
        '  0... Version
        '  1... Ausführung
        '  2... SDF-Datei Pfad ["C:\....sdf"]
        '  3... Startkonto ["x"]
        '  4... x Pos Formular
        '  5... y Pos Formular
        '  6... x Breite Formular
        '  7... y Höhe Formular
        '  8... Sprache
        '  9... Dateiname


        Dim cfgArray1() As String
        Dim cfgArray2() As String
        Dim ZS As String = ""   ' Zwischenspeicher

        ' Ordner werden ermittelt
		apPfad = Path.GetDirectoryName(Application.ExecutablePath) & "\"
		userPfad = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
		akDateiPfad = apPfad

        ' Einzelwerte aus cfgDatei holen und bereitstellen
        cfgArray1 = (cfgDatei.Split(Chr(255)))     ' teilt Array1 in 2Teile
        cfgArray2 = (cfgArray1(0).Split(Chr(254)))      ' teilt Array2 in x Teile
        ' Field 3 holds a number one lower than prStart, so a stored 2 gives prStart 3; a
        ' non-numeric value makes CInt throw.
        prStart = (CInt(cfgArray2(3)) + 1)

        Version = cfgArray2(0)
        Ausführung = cfgArray2(1)
        akDateiPfad = cfgArray2(2)
        Sprache = cfgArray2(8)


        cfgArray2 = (cfgArray1(1).Split(Chr(254)))      ' teilt Array2 in x Teile
        ' Set to this fixed name whatever field 9 contains.
        Dateiname = "Temp.sdf"

	End Sub

	Sub Speichern()
		' The field order must match the indexes read in VariablenFuellen: 0 Version, 1
		' Ausführung, 2 path, 3 prStart, 8 Sprache.
		cfgDatei = Version & Chr(254)
		cfgDatei = cfgDatei & Ausführung & Chr(254)
		cfgDatei = cfgDatei & akDateiPfad & Chr(254)
		cfgDatei = cfgDatei & prStart & Chr(254)
		cfgDatei = cfgDatei & Form1.Left & Chr(254)
		cfgDatei = cfgDatei & Form1.Top & Chr(254)
		cfgDatei = cfgDatei & Form1.Width & Chr(254)
		cfgDatei = cfgDatei & Form1.Height & Chr(254)
		cfgDatei = cfgDatei & Sprache & Chr(254)
		cfgDatei = cfgDatei & Dateiname & Chr(254)
		cfgDatei = cfgDatei & "Zeile9" & Chr(254)
		cfgDatei = cfgDatei & "Zeile10" & Chr(254)
		' Chr(255) closes the first segment; the fields after it form the second segment.
		cfgDatei = cfgDatei & "Zeile11" & Chr(255)
		cfgDatei = cfgDatei & "0" & Chr(254)
		cfgDatei = cfgDatei & "0" & Chr(254)
		cfgDatei = cfgDatei & "0   " & Chr(254)
		cfgDatei = cfgDatei & "65" & Chr(254)
		cfgDatei = cfgDatei & "60" & Chr(254)
		cfgDatei = cfgDatei & "40" & Chr(254)
		cfgDatei = cfgDatei & "60" & Chr(254)
		cfgDatei = cfgDatei & "55" & Chr(254)
		cfgDatei = cfgDatei & "50" & Chr(254)
		cfgDatei = cfgDatei & "55" & Chr(254)
		cfgDatei = cfgDatei & "55" & Chr(254)
		cfgDatei = cfgDatei & "55" & Chr(254)
		cfgDatei = cfgDatei & "55" & Chr(254)
		cfgDatei = cfgDatei & False & Chr(254)
		cfgDatei = cfgDatei & False & Chr(254)
		cfgDatei = cfgDatei & False & Chr(254)
		cfgDatei = cfgDatei & False & Chr(254)
		cfgDatei = cfgDatei & False & Chr(254)
		cfgDatei = cfgDatei & False & Chr(254)
		cfgDatei = cfgDatei & False & Chr(254)
		cfgDatei = cfgDatei & False & Chr(254)
		cfgDatei = cfgDatei & False & Chr(255)


		cfgDateiVerschlüsselt = Crypto.Encrypt(cfgDatei, "PSword")

		Dim Datei As String = Application.StartupPath & "\Cashbook.cfg"
		' CreateText replaces any existing file, so every save rewrites the whole configuration.
		Dim outstream As StreamWriter = File.CreateText(Datei)
		outstream.WriteLine(cfgDateiVerschlüsselt)
		outstream.Close()

	End Sub

	Private Sub LetzteKassenbuchDateiLaden()
		Dim nix As Boolean = False
		' Checks the path from field 2; if the file is missing, the program ends after the
		' message, so DatenbankLaden runs only for an existing file.
		If File.Exists(akDateiPfad) Then										' Datei, AP existiert?
		Else
			MsgBox(MSGDatei & " " & akDateiPfad & " " & MSGexistiertnicht)
			End
		End If
		Form1.DGV.DatenbankLaden()
	End Sub


End Class
