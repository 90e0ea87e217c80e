' Manages the filter form fFilter by switching its year/month/day group and its date group on and
' off, copying values between the form's controls and the shared Filter* variables, filling the
' account and category list boxes from the database, and saving a named filter. The *InVariablen
' routines read controls into the shared variables, while TagMonatJahrAnzeigen,
' GruppeDatumAnzeigen and the two list-fill routines write those variables back into controls.
' Lists of several values are joined with Chr(255), and a saved filter joins its fields with
' Chr(254), so the field order in FilterSpeichern is the layout any reader of the stored string
' must split by. Saving appends a row to fFilter.ds1, writes it through da1 and reloads the form's
' filter list.
Option Explicit On

Imports System.Data.SqlServerCe

Module mFilter

    Dim Filtergespeichert As String = SPR(283)
    Dim MSGFehler As String = SPR(69)

    ''' <summary>
    ''' Enables the 31 day buttons (indices 0 to 30), the 12 month buttons and both year boxes, then
    ''' TagMonatJahrAnzeigen repaints whatever range the shared variables still hold.
    ''' </summary>
    Public Sub AnzeigeJahrMonatTagEin()
        fFilter.PB_JahrMonatTagEinAus.Image = My.Resources.Green_ball

        For n = 0 To 30
            fFilter.BT_Tag(n).Enabled = True
        Next

        For i = 0 To 11
            fFilter.BT_Monat(i).Enabled = True
        Next

        fFilter.CB_JahrVon.Enabled = True
        fFilter.CB_JahrBis.Enabled = True
        fFilter.PB_TagEinAus.Show()
        fFilter.PB_MonatEinAus.Show()
        fFilter.PictureBox1.Show()
        TagMonatJahrAnzeigen()
        fFilter.CB_JahrVon.Focus()

    End Sub

    ''' <summary>
    ''' Resets colours and year texts but leaves FilterTag, FilterMonat and the year variables
    ''' untouched, so switching the group back on shows the earlier selection again.
    ''' </summary>
    Public Sub AnzeigeJahrMonatTagAus()
        fFilter.PB_JahrMonatTagEinAus.Image = My.Resources.Red_ball

        For n = 0 To 30
            fFilter.BT_Tag(n).BackColor = fFilter.BackColor
            fFilter.BT_Tag(n).Enabled = False
        Next

        For i = 0 To 11
            fFilter.BT_Monat(i).BackColor = fFilter.BackColor
            fFilter.BT_Monat(i).Enabled = False
        Next


        fFilter.CB_JahrVon.Text = ""
        fFilter.CB_JahrBis.Text = ""
        fFilter.CB_JahrVon.Enabled = False
        fFilter.CB_JahrBis.Enabled = False
        fFilter.PB_TagEinAus.Hide()
        fFilter.PB_MonatEinAus.Hide()
        fFilter.PictureBox1.Hide()
        fFilter.TB_DatumVon.Focus()

    End Sub

    Public Sub AnzeigeDatumEin()
        ' DatumEinAus must be True before GruppeDatumAnzeigen, which exits early while it is False.
        DatumEinAus = True
        fFilter.PB_DatumEinAus.Image = My.Resources.Green_ball
        fFilter.TB_DatumVon.Enabled = True
        fFilter.TB_DatumBis.Enabled = True
        fFilter.CB_Jahr.Enabled = True
        fFilter.BT_Alles.Enabled = True
        fFilter.DateTimePicker1.Enabled = True
        fFilter.DateTimePicker2.Enabled = True
        fFilter.PictureBox2.Show()
        GruppeDatumAnzeigen()
        fFilter.TB_DatumVon.Focus()

    End Sub

    ''' <summary>
    ''' FilterDatumVon and FilterDatumBis keep their values, because GruppeDatumInVariablen does
    ''' nothing while DatumEinAus is False.
    ''' </summary>
    Public Sub AnzeigeDatumAus()
        DatumEinAus = False
        fFilter.PB_DatumEinAus.Image = My.Resources.Red_ball
        fFilter.TB_DatumVon.Text = ""
        fFilter.TB_DatumBis.Text = ""
        fFilter.CB_Jahr.Text = ""
        fFilter.TB_DatumVon.Enabled = False
        fFilter.TB_DatumBis.Enabled = False
        fFilter.CB_Jahr.Enabled = False
        fFilter.BT_Alles.Enabled = False
        fFilter.DateTimePicker1.Enabled = False
        fFilter.DateTimePicker2.Enabled = False

        fFilter.PictureBox2.Hide()

        fFilter.CB_JahrVon.Focus()
    End Sub

    Public Sub TagMonatJahrInVariablen()

    End Sub

    ''' <summary>
    ''' FilterTag and FilterMonat hold "from" and "to" button indices joined by Chr(255). For
    ''' example, "3" &amp; Chr(255) &amp; "7" colours BT_Tag(3) through BT_Tag(7). The bounds index
    ''' the button arrays directly, so they must lie in 0 to 30 for days and 0 to 11 for months. A
    ''' part that is not numeric makes CInt throw.
    ''' </summary>
    Public Sub TagMonatJahrAnzeigen()
        Dim Feld() As String
        Dim n As Integer
        Dim Von As Integer
        Dim Bis As Integer

        ' Clears every day colour first, so only the stored range stays highlighted.
        ButtonTagAus()

        If Not IsNothing(FilterTag) Then
            If FilterTag.Length > 1 Then
                Feld = FilterTag.Split(Chr(255))
                If Feld.Length = 2 Then
                    ' A negative bound on either side leaves all buttons uncoloured. Because And
                    ' evaluates both sides, both parts are converted even when the first is
                    ' negative.
                    If CInt(Feld(0)) > -1 And CInt(Feld(1)) > -1 Then
                        Von = CInt(Feld(0))
                        Bis = CInt(Feld(1))
                        For n = Von To Bis
                            fFilter.BT_Tag(n).BackColor = Color.GreenYellow
                        Next
                    End If
                End If
            End If
        End If
        BT_MonatAus()
        If Not IsNothing(FilterMonat) Then
            If FilterMonat.Length > 1 Then
                Feld = FilterMonat.Split(Chr(255))
                If Feld.Length = 2 Then
                    If CInt(Feld(0)) > -1 And CInt(Feld(1)) > -1 Then
                        Von = CInt(Feld(0))
                        Bis = CInt(Feld(1))
                        For n = Von To Bis
                            fFilter.BT_Monat(n).BackColor = Color.GreenYellow
                        Next
                    End If
                End If
            End If
        End If

        ' Clearing first means a Nothing variable leaves its box empty instead of showing the
        ' previous text.
        fFilter.CB_JahrVon.Text = ""
        fFilter.CB_JahrBis.Text = ""

        If Not IsNothing(FilterJahrVon) Then
            fFilter.CB_JahrVon.Text = FilterJahrVon
        End If
        If Not IsNothing(FilterJahrBis) Then
            fFilter.CB_JahrBis.Text = FilterJahrBis
        End If

    End Sub

    Private Sub ButtonTagAus()
        For Tage = 0 To 30
            fFilter.BT_Tag(Tage).BackColor = fFilter.BackColor
        Next
    End Sub

    Private Sub BT_MonatAus()
        For i = 0 To 11
            fFilter.BT_Monat(i).BackColor = fFilter.BackColor
        Next
    End Sub

    ''' <summary>
    ''' Copies only the two date boxes. CB_Jahr is shown from FilterJahr in GruppeDatumAnzeigen but
    ''' is not read back here.
    ''' </summary>
    Public Sub GruppeDatumInVariablen()
        If Not DatumEinAus Then Exit Sub

        FilterDatumVon = fFilter.TB_DatumVon.Text
        FilterDatumBis = fFilter.TB_DatumBis.Text
    End Sub

    Public Sub GruppeDatumAnzeigen()

        If Not DatumEinAus Then Exit Sub

        fFilter.TB_DatumVon.Text = FilterDatumVon
        fFilter.TB_DatumBis.Text = FilterDatumBis
        fFilter.CB_Jahr.Text = FilterJahr
    End Sub

    ''' <summary>
    ''' Joins the trimmed items with Chr(255) between them and none at the end, so "A" and "B"
    ''' become "A" &amp; Chr(255) &amp; "B". An empty list leaves FilterKonto at its previous value
    ''' instead of clearing it.
    ''' </summary>
    Public Sub KontoInVariablen()
        If fFilter.LB_KontoFilter.Items.Count > 0 Then
            FilterKonto = ""
            For n = 0 To fFilter.LB_KontoFilter.Items.Count - 1
                FilterKonto = FilterKonto & Trim(fFilter.LB_KontoFilter.Items(n).ToString())
                If fFilter.LB_KontoFilter.Items.Count - 1 > n Then
                    FilterKonto = FilterKonto & Chr(255)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Splits the Konto rows between the two list boxes. When FilterKonto is empty, every name goes
    ''' to LB_KontoAnzeige. Otherwise a name equal to a saved entry goes to LB_KontoFilter, once per
    ''' matching entry, and an unmatched name goes to LB_KontoAnzeige.
    ''' </summary>
    Public Sub LbKontoFüllen()
        Dim mycommand As New SqlCeCommand
        Dim myadapter As New SqlCeDataAdapter
        Dim mytable As New DataTable
        Dim myset As New DataSet
        Dim mybuilder As New SqlCeCommandBuilder
        Dim myconnection As New SqlCeConnection
        Dim Feld() As String


        Dim booGefunden As Boolean
        Dim n As Integer
        Dim m As Integer
        myconnection.ConnectionString = "Data Source= " & akDateiPfad & "; Password= " & Password & "; Encrypt = TRUE;"

        mycommand.CommandText = "Select * from Konto"
        mycommand.Connection = myconnection
        myadapter.SelectCommand = mycommand
        ' FillSchema loads the table's column structure and keys, and Fill then loads the rows
        ' into the same table, Tables(0).
        myadapter.FillSchema(myset, SchemaType.Source)

        myconnection.Close()
        myadapter.Fill(myset)
        mybuilder.DataAdapter = myadapter

        fFilter.LB_KontoAnzeige.Items.Clear()
        fFilter.LB_KontoFilter.Items.Clear()

        Feld = Nothing

        ' With no saved accounts, every name is offered in the display list and the routine ends.
        If FilterKonto.Length > 0 Then
            Feld = Trim(FilterKonto).Split(Chr(255))
        Else
            For n = 0 To myset.Tables(0).Rows.Count - 1
                fFilter.LB_KontoAnzeige.Items.Add(Trim(myset.Tables(0).Rows(n).Item("Konto").ToString()))
            Next
            Exit Sub
        End If


        booGefunden = False
        If myset.Tables(0).Rows.Count > 0 Then


            ' Each row is compared, trimmed on both sides, against every saved name, so the work
            ' grows with rows times saved names.
            For n = 0 To myset.Tables(0).Rows.Count - 1
                For m = 0 To Feld.Length - 1

                    If Trim(myset.Tables(0).Rows(n).Item("Konto").ToString()) = Trim(Feld(m)) Then
                        fFilter.LB_KontoFilter.Items.Add(Trim(myset.Tables(0).Rows(n).Item("Konto").ToString()))
                        ' booGefunden records whether this row matched any saved name and is reset
                        ' for the next row.
                        booGefunden = True
                    End If

                Next

                If Not booGefunden Then
                    fFilter.LB_KontoAnzeige.Items.Add(Trim(myset.Tables(0).Rows(n).Item("Konto").ToString()))
                Else
                    booGefunden = False
                End If

            Next

        End If

    End Sub

    ''' <summary>
    ''' Works the same way as LbKontoFüllen, using the Kategorie table, FilterKategorie and the two
    ''' category list boxes.
    ''' </summary>
    Public Sub LbKategorieFüllen()
        Dim mycommand As New SqlCeCommand
        Dim myadapter As New SqlCeDataAdapter
        Dim mytable As New DataTable
        Dim myset As New DataSet
        Dim mybuilder As New SqlCeCommandBuilder
        Dim myconnection As New SqlCeConnection
        Dim Feld() As String

        Dim booGefunden As Boolean
        Dim n As Integer
        Dim m As Integer

        myconnection.ConnectionString = "Data Source= " & akDateiPfad & "; Password= " & Password & "; Encrypt = TRUE;"

        mycommand.CommandText = "Select * from Kategorie"
        mycommand.Connection = myconnection
        myadapter.SelectCommand = mycommand
        myadapter.FillSchema(myset, SchemaType.Source)

        myconnection.Close()
        myadapter.Fill(myset)
        mybuilder.DataAdapter = myadapter

        fFilter.LB_KategorieAnzeige.Items.Clear()
        fFilter.LB_KategorieFilter.Items.Clear()

        Feld = Nothing

        If FilterKategorie.Length > 0 Then
            Feld = Trim(FilterKategorie).Split(Chr(255))
        Else
            For n = 0 To myset.Tables(0).Rows.Count - 1
                fFilter.LB_KategorieAnzeige.Items.Add(Trim(myset.Tables(0).Rows(n).Item("Kategorie").ToString()))
            Next
            Exit Sub
        End If


        booGefunden = False
        If myset.Tables(0).Rows.Count > 0 Then


            For n = 0 To myset.Tables(0).Rows.Count - 1
                For m = 0 To Feld.Length - 1

                    If Trim(myset.Tables(0).Rows(n).Item("Kategorie").ToString()) = Trim(Feld(m)) Then
                        fFilter.LB_KategorieFilter.Items.Add(Trim(myset.Tables(0).Rows(n).Item("Kategorie").ToString()))
                        booGefunden = True
                    End If

                Next

                If Not booGefunden Then
                    fFilter.LB_KategorieAnzeige.Items.Add(Trim(myset.Tables(0).Rows(n).Item("Kategorie").ToString()))
                Else
                    booGefunden = False
                End If

            Next

        End If
    End Sub

    ''' <summary>
    ''' Builds FilterKategorie in the same Chr(255) format as KontoInVariablen, and likewise keeps
    ''' the old value when the list is empty.
    ''' </summary>
    Public Sub KategorieInVariablen()

        If fFilter.LB_KategorieFilter.Items.Count > 0 Then
            FilterKategorie = ""
            For n = 0 To fFilter.LB_KategorieFilter.Items.Count - 1
                FilterKategorie = FilterKategorie & Trim(fFilter.LB_KategorieFilter.Items(n).ToString())
                If fFilter.LB_KategorieFilter.Items.Count - 1 > n Then
                    FilterKategorie = FilterKategorie & Chr(255)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Reads only the shared variables, so the *InVariablen routines must run before this one, or
    ''' stale values are stored. The string holds twelve fields separated by eleven Chr(254) marks,
    ''' in the order written below.
    ''' </summary>
    Public Sub FilterSpeichern(ByVal strFiltername As String)
        Dim n As Integer
        Dim strFilter As String

        strFilter = FilterDatumBis & Chr(254)
        strFilter &= FilterDatumVon & Chr(254)
        strFilter &= FilterJahrVon & Chr(254)
        strFilter &= FilterJahrBis & Chr(254)
        strFilter &= FilterJahr & Chr(254)
        strFilter &= FilterKategorie & Chr(254)
        strFilter &= FilterKonto & Chr(254)
        strFilter &= FilterMonat & Chr(254)
        strFilter &= FilterTag & Chr(254)
        strFilter &= FilterTag & Chr(254)
        strFilter &= JahrMonatTagEinAus & Chr(254)
        strFilter &= DatumEinAus

        ' Rows.Add() appends an empty row, which is then filled through the last index, Count - 1.
        fFilter.ds1.Tables(0).Rows.Add()
        fFilter.ds1.Tables(0).Rows(fFilter.ds1.Tables(0).Rows.Count - 1)("FilterName") = Trim(strFiltername)
        fFilter.ds1.Tables(0).Rows(fFilter.ds1.Tables(0).Rows.Count - 1)("Filter") = strFilter

        ' Positions the binding source on the new row before it is written out.
        fFilter.BindingSource1.MoveLast()
        FilterDateiSpeichern()
        ' Neu aus der Datei laden: unter Mono zeigte das Raster nach dem Hinzufügen leere Zeilen, und
        ' das Menü "Filter laden" und die Auswahl in Form1 kennen den neuen Namen erst so. Der neue
        ' Name ist nun der aktuelle Filter, den die Auswahl danach zeigt.
        mVar.FilterName = Trim(strFiltername)
        fFilter.dbFilterLaden()

        ' Restores a fixed row height of 18 after the reload has rebuilt the grid rows.
        For n = 0 To fFilter.DGV.Rows.Count - 1
            fFilter.DGV.Rows(n).Height = 18
        Next


    End Sub

    ''' <summary>
    ''' The order matters here: Validate commits the edit of the focused control, EndEdit pushes
    ''' pending binding-source changes into ds1, and only then does da1.Update write added and
    ''' changed rows. Without EndEdit, a pending edit would not be sent. n receives the number of
    ''' rows the update affected.
    ''' </summary>
    Public Sub FilterDateiSpeichern()
        Dim n As Integer

        n = 0

        fFilter.Validate()
        fFilter.BindingSource1.EndEdit()
        n = fFilter.da1.Update(fFilter.ds1)

    End Sub


End Module
