' Stand-in für Excel (Microsoft.Office.Interop.Excel): Excel ist ein Wirtsprogramm und hier nicht zu
' haben. Nur die Mitglieder, die mNachExcel aufruft: früh gebunden Application, Workbooks, Workbook,
' Worksheet, Range und Constants; spät gebunden (über App.ActiveSheet und App.Selection, zur Laufzeit
' beim Namen gesucht) Shapes, Shape mit ShapeRange, Linie, Füllung und Textrahmen, Font, Interior,
' Borders und PageSetup. Ein Blatt hält seine Zellen nach (Zeile, Spalte) mit Wert oder Formel (wie
' geschrieben: es wird nichts berechnet) und die Texte seiner Textfelder; Formate werden nur
' angenommen. Wird Application.Visible True, wo Excel das Blatt zeigen würde, schreibt es das
' Blatt als tab-getrennte Textdatei in den Temp-Ordner (Zeile n der Datei = Blattzeile n, eine Formel
' statt ihres Werts, danach die Textfelder) und gibt ihren Pfad auf der Konsole aus.
Imports System.IO
Imports System.Text

Namespace Microsoft.Office.Interop.Excel

    Public Enum Constants
        xlLeft = -4131
    End Enum

    Public Class Application

        Private _Visible As Boolean

        ''' <summary>Pfad der zuletzt geschriebenen Blattdatei.</summary>
        Public Shared Property LetzteDatei As String

        Public ReadOnly Property Workbooks As Workbooks
        Public Property ActiveSheet As Object
        Public Property Selection As Object

        Public Sub New()
            Workbooks = New Workbooks(Me)
        End Sub

        Public Property Visible As Boolean
            Get
                Return _Visible
            End Get
            Set(ByVal value As Boolean)
                ' Wo Excel das aktive Blatt zeigen würde, wird es als Textdatei geschrieben.
                If value AndAlso Not _Visible AndAlso ActiveSheet IsNot Nothing Then
                    LetzteDatei = CType(ActiveSheet, Worksheet).Schreiben()
                    Console.WriteLine("Excel (Stand-in): Blatt geschrieben nach " & LetzteDatei)
                End If
                _Visible = value
            End Set
        End Property

        Public Function Range(ByVal adresse As Object) As Range
            Return CType(ActiveSheet, Worksheet).Range(CStr(adresse))
        End Function

        Public Function Cells(ByVal zeile As Integer, ByVal spalte As Integer) As Range
            Return New Range(CType(ActiveSheet, Worksheet), zeile, spalte, zeile, spalte)
        End Function

        ''' <summary>Beendet Excel; der Stand-in hält nichts offen.</summary>
        Public Sub Quit()
        End Sub
    End Class

    Public Class Workbooks

        Private ReadOnly anwendung As Application

        Friend Sub New(ByVal anwendung As Application)
            Me.anwendung = anwendung
        End Sub

        ''' <summary>Eine neue Mappe mit einem Blatt, das zum aktiven Blatt wird.</summary>
        Public Function Add() As Workbook
            Dim mappe As New Workbook(anwendung)
            anwendung.ActiveSheet = mappe.Worksheets(1)
            Return mappe
        End Function
    End Class

    Public Class Workbook

        Private ReadOnly blaetter As New List(Of Worksheet)

        Friend Sub New(ByVal anwendung As Application)
            blaetter.Add(New Worksheet(anwendung))
        End Sub

        Public Function Worksheets(ByVal index As Integer) As Worksheet
            Return blaetter(index - 1)
        End Function
    End Class

    ''' <summary>Eine Zelle des Blatts: Wert oder Formel.</summary>
    Friend Class Zelle
        Public Wert As Object
        Public Formel As Object
    End Class

    Public Class Worksheet

        Friend ReadOnly Anwendung As Application
        Friend ReadOnly Zellen As New Dictionary(Of Tuple(Of Integer, Integer), Zelle)

        Public ReadOnly Property Shapes As Shapes
        Public ReadOnly Property PageSetup As New PageSetup

        Friend Sub New(ByVal anwendung As Application)
            Me.Anwendung = anwendung
            Shapes = New Shapes(anwendung)
        End Sub

        Friend Function Zelle(ByVal zeile As Integer, ByVal spalte As Integer) As Zelle
            Dim schluessel As Tuple(Of Integer, Integer) = Tuple.Create(zeile, spalte)
            If Not Zellen.ContainsKey(schluessel) Then Zellen(schluessel) = New Zelle
            Return Zellen(schluessel)
        End Function

        ''' <summary>Eine Zelle nach ihrer Adresse, z.B. "A6" (Spaltenbuchstaben, dann Zeilennummer).</summary>
        Friend Function Range(ByVal adresse As String) As Range
            Dim spalte As Integer = 0
            Dim i As Integer = 0
            While Char.IsLetter(adresse(i))
                spalte = spalte * 26 + (Asc(Char.ToUpperInvariant(adresse(i))) - Asc("A"c) + 1)
                i += 1
            End While
            Dim zeile As Integer = CInt(adresse.Substring(i))
            Return New Range(Me, zeile, spalte, zeile, spalte)
        End Function

        ''' <summary>Schreibt das Blatt als tab-getrennte Textdatei in den Temp-Ordner und gibt ihren Pfad.</summary>
        Friend Function Schreiben() As String
            Dim belegt As List(Of Tuple(Of Integer, Integer)) = Zellen.Where(Function(p) p.Value.Wert IsNot Nothing OrElse p.Value.Formel IsNot Nothing).Select(Function(p) p.Key).ToList()
            Dim zeilen As Integer = If(belegt.Count = 0, 0, belegt.Max(Function(k) k.Item1))
            Dim spalten As Integer = If(belegt.Count = 0, 0, belegt.Max(Function(k) k.Item2))
            Dim text As New StringBuilder
            For z As Integer = 1 To zeilen
                Dim felder(spalten - 1) As String
                For s As Integer = 1 To spalten
                    Dim zelle As Zelle = Nothing
                    If Zellen.TryGetValue(Tuple.Create(z, s), zelle) Then
                        felder(s - 1) = If(zelle.Formel IsNot Nothing, CStr(zelle.Formel), Convert.ToString(zelle.Wert))
                    End If
                Next
                text.AppendLine(String.Join(vbTab, felder))
            Next
            For Each feld As Shape In Shapes.Felder
                text.AppendLine()
                text.AppendLine("[" & feld.Name & "]")
                text.AppendLine(feld.TextFrame2.TextRange.Text)
            Next
            Dim pfad As String = Path.Combine(Path.GetTempPath(), "Excel-Mappe-" & Date.Now.ToString("yyyyMMdd-HHmmss-fff") & ".txt")
            File.WriteAllText(pfad, text.ToString())
            Return pfad
        End Function
    End Class

    ''' <summary>
    ''' Ein Rechteck von Zellen eines Blatts; seine erste Zelle ist der Anker, von dem aus Item und
    ''' Range zählen. Formate gehen beim Setzen an alle Zellen, gelesen wird die erste.
    ''' </summary>
    Public Class Range

        Private ReadOnly blatt As Worksheet
        Private ReadOnly vonZeile As Integer
        Private ReadOnly vonSpalte As Integer
        Private ReadOnly bisZeile As Integer
        Private ReadOnly bisSpalte As Integer

        Friend Sub New(ByVal blatt As Worksheet, ByVal vonZeile As Integer, ByVal vonSpalte As Integer, ByVal bisZeile As Integer, ByVal bisSpalte As Integer)
            Me.blatt = blatt
            Me.vonZeile = vonZeile
            Me.vonSpalte = vonSpalte
            Me.bisZeile = bisZeile
            Me.bisSpalte = bisSpalte
        End Sub

        Private Function Zellen() As List(Of Zelle)
            Dim liste As New List(Of Zelle)
            For z As Integer = vonZeile To bisZeile
                For s As Integer = vonSpalte To bisSpalte
                    liste.Add(blatt.Zelle(z, s))
                Next
            Next
            Return liste
        End Function

        ''' <summary>Die Zelle in Zeile und Spalte, ab dem Anker gezählt (Item(1, 1) ist der Anker).</summary>
        Default Public ReadOnly Property Item(ByVal zeile As Integer, ByVal spalte As Integer) As Range
            Get
                Return New Range(blatt, vonZeile + zeile - 1, vonSpalte + spalte - 1, vonZeile + zeile - 1, vonSpalte + spalte - 1)
            End Get
        End Property

        ''' <summary>Das Rechteck zwischen zwei Bereichen, deren Lage wie bei Item ab dem Anker zählt.</summary>
        Public Function Range(ByVal von As Range, ByVal bis As Range) As Range
            Return New Range(blatt, vonZeile + Math.Min(von.vonZeile, bis.vonZeile) - 1, vonSpalte + Math.Min(von.vonSpalte, bis.vonSpalte) - 1,
                             vonZeile + Math.Max(von.bisZeile, bis.bisZeile) - 1, vonSpalte + Math.Max(von.bisSpalte, bis.bisSpalte) - 1)
        End Function

        Public Sub [Select]()
            blatt.Anwendung.Selection = Me
        End Sub

        Public Property Value As Object
            Get
                Return Zellen()(0).Wert
            End Get
            Set(ByVal value As Object)
                For Each z As Zelle In Zellen()
                    z.Wert = value
                    z.Formel = Nothing
                Next
            End Set
        End Property

        Public Property FormulaR1C1 As Object
            Get
                Return Zellen()(0).Formel
            End Get
            Set(ByVal value As Object)
                For Each z As Zelle In Zellen()
                    z.Formel = value
                    z.Wert = Nothing
                Next
            End Set
        End Property

        ' Formate werden angenommen, aber nicht gehalten.
        Public Property HorizontalAlignment As Object
        Public Property NumberFormat As Object
        Public Property Locked As Object
        Public Property FormulaHidden As Object
        Public Property ColumnWidth As Object
        Public ReadOnly Property Font As New Font
        Public ReadOnly Property Interior As New Interior

        ''' <summary>Eine Rahmenlinie des Bereichs (7 bis 10 die Außenkanten, 11 und 12 innen).</summary>
        Public Function Borders(ByVal index As Integer) As Border
            Return New Border
        End Function
    End Class

    Public Class Font
        Public Property Name As Object
        Public Property FontStyle As Object
        Public Property Size As Object
        Public Property Bold As Object
    End Class

    Public Class Interior
        Public Property Color As Object
    End Class

    Public Class Border
        Public Property LineStyle As Object
        Public Property Weight As Object
        Public Property ThemeColor As Object
        Public Property TintAndShade As Object
    End Class

    Public Class PageSetup
        Public Property LeftFooter As Object
        Public Property RightFooter As Object
    End Class

    Public Class Shapes

        Private ReadOnly anwendung As Application
        Friend ReadOnly Felder As New List(Of Shape)

        Friend Sub New(ByVal anwendung As Application)
            Me.anwendung = anwendung
        End Sub

        Public Function AddTextbox(ByVal orientation As Integer, ByVal left As Single, ByVal top As Single, ByVal width As Single, ByVal height As Single) As Shape
            Dim feld As New Shape(anwendung)
            Felder.Add(feld)
            Return feld
        End Function
    End Class

    ''' <summary>Ein Textfeld. Ausgewählt steht es für seine eigene ShapeRange (es ist ihr einziges Element).</summary>
    Public Class Shape

        Private ReadOnly anwendung As Application

        Friend Sub New(ByVal anwendung As Application)
            Me.anwendung = anwendung
        End Sub

        Public Property Name As String
        Public ReadOnly Property Line As New LineFormat
        Public ReadOnly Property Fill As New FillFormat
        Public ReadOnly Property TextFrame2 As New TextFrame2

        Public ReadOnly Property ShapeRange(Optional ByVal index As Integer = 1) As Shape
            Get
                Return Me
            End Get
        End Property

        Public Sub [Select]()
            anwendung.Selection = Me
        End Sub
    End Class

    Public Class ColorFormat
        Public Property RGB As Object
        Public Property TintAndShade As Object
        Public Property Brightness As Object
    End Class

    Public Class LineFormat
        Public Property Visible As Object
        Public Property Transparency As Object
        Public ReadOnly Property ForeColor As New ColorFormat
    End Class

    Public Class FillFormat
        Public Property Visible As Object
        Public Property Transparency As Object
        Public ReadOnly Property ForeColor As New ColorFormat

        Public Sub Solid()
        End Sub
    End Class

    Public Class TextFrame2
        Public ReadOnly Property TextRange As New TextRange2
    End Class

    Public Class TextRange2

        Public Property Text As String
        Public ReadOnly Property Font As New Font2

        ''' <summary>Ohne Angaben alle Zeichen des Texts, also dieser Textbereich selbst.</summary>
        Public ReadOnly Property Characters As TextRange2
            Get
                Return Me
            End Get
        End Property
    End Class

    Public Class Font2
        Public Property Name As Object
        Public Property NameComplexScript As Object
        Public Property NameFarEast As Object
        Public Property Size As Object
        Public Property Bold As Object
        Public Property UnderlineStyle As Object
        Public ReadOnly Property Fill As New FillFormat
    End Class

End Namespace
