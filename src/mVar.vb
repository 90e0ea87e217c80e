''' <summary>
''' Holds the program's shared state in one module: paths, file name, language and start values,
''' version text, project contact data, filter criteria, settings flags and feature switches. Most
''' properties only store a value. The project-data setters call mProjektDatenAnzeigen.main() after
''' each change. The filter setters copy the new value into a text box on fKontrolle and then call
''' mFilterAuswahl.FilterstringErstellen() to rebuild the filter. The Filter and ExcelVorhanden
''' setters also enable or disable toolbar buttons on fFilter and Form1, so assigning them changes
''' those forms.
''' </summary>
Module mVar
    Private _apPfad As String
    Private _Dateiname As String
    Private _Sprache As Integer = 0
    Private _PrStart As Integer = 0
    ''' <summary>
    ''' Starts as the current user's Documents folder path, so userPfad has a usable value before
    ''' any setter runs, while apPfad, Dateiname and akDateiPfad start as Nothing.
    ''' </summary>
    Private _userPfad As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)

    Public Property apPfad As String
        Get
            Return _apPfad
        End Get
        Set(value As String)
            _apPfad = value
        End Set
    End Property
    Public Property Dateiname As String
        Get
            Return _Dateiname
        End Get
        Set(value As String)
            _Dateiname = value
        End Set
    End Property
    Public Property userPfad As String
        Get
            Return _userPfad
        End Get
        Set(value As String)
            _userPfad = value
        End Set
    End Property

    Private _akDateiPfad As String
    Public Property akDateiPfad As String
        Get
            Return _akDateiPfad
        End Get
        Set(value As String)
            _akDateiPfad = value
        End Set
    End Property

    Public Property Sprache As Integer
        Get
            Return _Sprache
        End Get
        Set(value As Integer)
            _Sprache = value
        End Set
    End Property

    Public Property prStart As Integer
        Get
            Return _PrStart
        End Get
        Set(value As Integer)
            _PrStart = value
        End Set
    End Property

    Private _Version As String
    Private _Ausführung As String
    Public Property Version As String
        Get
            Return _Version
        End Get
        Set(value As String)
            _Version = value
        End Set
    End Property
    Public Property Ausführung As String
        Get
            Return _Ausführung
        End Get
        Set(value As String)
            _Ausführung = value
        End Set
    End Property

    ''' <summary>
    ''' The grid position starts at 0 and is stored as given, with no bounds check here.
    ''' </summary>
    Private _akDGVpos As Integer = 0
    Public Property akDGVpos As Integer
        Get
            Return _akDGVpos
        End Get
        Set(value As Integer)
            _akDGVpos = value
        End Set
    End Property


    Private _Password As String
    Private _Projektname As String
    Private _Firma As String
    Private _Name As String
    Private _Vorname As String
    Private _Strasse As String
    Private _PLZ As String
    Private _Ort As String
    Private _Tel As String
    Private _Mail As String
    Private _SteuerNr As String

    ''' <summary>
    ''' The password is stored exactly as assigned, with no processing or side effects.
    ''' </summary>
    Public Property Password As String
        Get
            Return _Password
        End Get
        Set(value As String)
            _Password = value
        End Set
    End Property

    Public Property Projektname As String
        Get
            Return _Projektname
        End Get
        Set(value As String)
            ' Leading and trailing spaces are removed before storing, so "  Haus  " is kept as
            ' "Haus" while inner spaces stay. Unlike the contact fields below, this setter does
            ' not refresh the project display.
            _Projektname = Trim(value)

        End Set
    End Property

    'Get/Set Property Projektdaten
    Public Property Firma As String
        Get
            Return _Firma
        End Get
        Set(value As String)
            _Firma = value

            ' Each project-data setter stores the value first and then calls
            ' mProjektDatenAnzeigen.main(), so main sees the new value. Assigning all nine contact
            ' fields in a row runs main nine times.
            mProjektDatenAnzeigen.main()
        End Set
    End Property

    Public Property Name As String
        Get
            Return _Name
        End Get
        Set(value As String)
            _Name = value

            mProjektDatenAnzeigen.main()
        End Set
    End Property

    Public Property Vorname As String
        Get
            Return _Vorname
        End Get
        Set(value As String)
            _Vorname = value

            mProjektDatenAnzeigen.main()
        End Set
    End Property

    Public Property Strasse As String
        Get
            Return _Strasse
        End Get
        Set(value As String)
            _Strasse = value

            mProjektDatenAnzeigen.main()
        End Set
    End Property

    Public Property PLZ As String
        Get
            Return _PLZ
        End Get
        Set(value As String)
            _PLZ = value

            mProjektDatenAnzeigen.main()
        End Set
    End Property

    Public Property Ort As String
        Get
            Return _Ort
        End Get
        Set(value As String)
            _Ort = value

            mProjektDatenAnzeigen.main()
        End Set
    End Property

    Public Property Tel As String
        Get
            Return _Tel
        End Get
        Set(value As String)
            _Tel = value

            mProjektDatenAnzeigen.main()
        End Set
    End Property

    Public Property Mail As String
        Get
            Return _Mail
        End Get
        Set(value As String)
            _Mail = value

            mProjektDatenAnzeigen.main()
        End Set
    End Property

    Public Property SteuerNr As String
        Get
            Return _SteuerNr
        End Get
        Set(value As String)
            _SteuerNr = value

            mProjektDatenAnzeigen.main()
        End Set
    End Property

    'Get/Set Property Filterauswahl
    Private _FilterTag As String
    Public Property FilterTag As String
        Get
            Return _FilterTag
        End Get
        Set(value As String)
            _FilterTag = value
            ' The text box is updated before the filter string is rebuilt. The month, year, date,
            ' account and category setters follow the same order.
            fKontrolle.TB_Tag.Text = _FilterTag
            mFilterAuswahl.FilterstringErstellen()

        End Set
    End Property

    Private _FilterMonat As String
    Public Property FilterMonat As String
        Get
            Return _FilterMonat
        End Get
        Set(value As String)
            _FilterMonat = value
            fKontrolle.TB_Monat.Text = _FilterMonat
            mFilterAuswahl.FilterstringErstellen()
        End Set
    End Property

    Private _FilterJahr As String
    Public Property FilterJahr As String
        Get
            Return _FilterJahr
        End Get
        Set(value As String)
            _FilterJahr = value
            ' The single year is mirrored into TB_DatumVonBisJahr, whereas the year range below is
            ' shown in TB_Jahr.
            fKontrolle.TB_DatumVonBisJahr.Text = _FilterJahr

            mFilterAuswahl.FilterstringErstellen()
        End Set
    End Property

    Private _FilterJahrVon As String
    Public Property FilterJahrVon As String
        Get
            Return _FilterJahrVon
        End Get
        Set(value As String)
            _FilterJahrVon = value
            ' Here the filter is rebuilt before the text box changes, the reverse of the
            ' single-value setters.
            mFilterAuswahl.FilterstringErstellen()
            ' Both bounds are joined with " - ", so "2019" and "2021" show "2019 - 2021". While
            ' FilterJahrBis is still Nothing, the & operator treats it as empty and the box shows
            ' "2019 - ".
            fKontrolle.TB_Jahr.Text = FilterJahrVon & " - " & FilterJahrBis
        End Set
    End Property
    Private _FilterJahrBis As String
    Public Property FilterJahrBis As String
        Get
            Return _FilterJahrBis
        End Get
        Set(value As String)
            _FilterJahrBis = value
            mFilterAuswahl.FilterstringErstellen()
            ' Repeats the display from FilterJahrVon, so whichever bound is set last, the box
            ' shows both current bounds.
            fKontrolle.TB_Jahr.Text = FilterJahrVon & " - " & FilterJahrBis
        End Set
    End Property

    Private _FilterDatumVon As String
    Public Property FilterDatumVon As String
        Get
            Return _FilterDatumVon
        End Get
        Set(value As String)
            _FilterDatumVon = value
            fKontrolle.TB_DatumVon.Text = FilterDatumVon

            mFilterAuswahl.FilterstringErstellen()
        End Set
    End Property
    Private _FilterDatumBis As String
    Public Property FilterDatumBis As String
        Get
            Return _FilterDatumBis
        End Get
        Set(value As String)
            _FilterDatumBis = value
            fKontrolle.TB_DatumBis.Text = _FilterDatumBis

            mFilterAuswahl.FilterstringErstellen()

        End Set
    End Property

    Private _FilterKonto As String
    Public Property FilterKonto As String
        Get
            Return _FilterKonto
        End Get
        Set(value As String)
            _FilterKonto = value
            fKontrolle.TB_Konto.Text = _FilterKonto
            mFilterAuswahl.FilterstringErstellen()
        End Set
    End Property

    Private _FilterKategorie As String
    Public Property FilterKategorie As String
        Get
            Return _FilterKategorie
        End Get
        Set(value As String)
            _FilterKategorie = value
            fKontrolle.TB_Kategorie.Text = _FilterKategorie
            mFilterAuswahl.FilterstringErstellen()
        End Set
    End Property

    'Get/Set Property Filterformulierung
    Private _FilterString As String
    Public Property FilterString As String
        Get
            Return _FilterString
        End Get
        Set(value As String)
            ' Only stores and displays the finished text; unlike the criteria setters, it does not
            ' call FilterstringErstellen.
            _FilterString = value

            fKontrolle.TB_Filtersatz.Text = FilterString
        End Set
    End Property

    Private _Filter As String
    Public Property Filter As String
        Get
            Return _Filter
        End Get
        Set(value As String)
            _Filter = value
            fKontrolle.TB_Filter.Text = Filter

            ' Filter must not be Nothing, because its Length is read here. A value longer than
            ' five characters counts as a real filter: "Datum1" (6) goes on to the Pro check,
            ' while "Datum" (5) takes the Else branch.
            If Filter.Length > 5 Then

                ' Save and delete are enabled only if Pro is already True when Filter is assigned.
                ' Changing Pro afterwards leaves the buttons as they are until Filter is set
                ' again.
                If Pro = True Then
                    fFilter.TS_Speichern.Enabled = True
                    fFilter.TS_Loeschen.Enabled = True
                Else
                    fFilter.TS_Speichern.Enabled = False
                    fFilter.TS_Loeschen.Enabled = False
                End If
            Else

                ' Only save is disabled for a short filter; TS_Loeschen keeps whatever Enabled
                ' state it had before.
                fFilter.TS_Speichern.Enabled = False

            End If


        End Set
    End Property


    'Get/Set Einstellungen
    Private _JahrMonatTagEinAus As Boolean
    ''' <summary>
    ''' JahrMonatTagEinAus and DatumEinAus are plain stored flags whose setters touch no form.
    ''' </summary>
    Public Property JahrMonatTagEinAus As Boolean
        Get
            Return _JahrMonatTagEinAus
        End Get
        Set(value As Boolean)
            _JahrMonatTagEinAus = value
        End Set
    End Property

    Private _DatumEinAus As Boolean
    Public Property DatumEinAus As Boolean
        Get
            Return _DatumEinAus
        End Get
        Set(value As Boolean)
            _DatumEinAus = value
        End Set
    End Property

    Private _FilterName As String
    Public Property FilterName As String
        Get
            Return _FilterName
        End Get
        Set(value As String)
            _FilterName = value

        End Set
    End Property


    Private _ExcelVorhanden As Boolean = False
    Public Property ExcelVorhanden As Boolean
        Get
            Return _ExcelVorhanden
        End Get
        Set(value As Boolean)
            _ExcelVorhanden = value
            ' The export button follows every assignment, so setting False disables TS_ExcelExport
            ' on Form1 and setting True enables it.
            Form1.TS_ExcelExport.Enabled = ExcelVorhanden
        End Set
    End Property

    Private _Pro As Boolean = False
    Public Property Pro As Boolean
        Get
            Return _Pro
        End Get
        Set(value As Boolean)
            ' Pro starts False and its setter updates no buttons; its value only takes effect when
            ' the Filter setter reads it.
            _Pro = value
        End Set
    End Property

End Module
