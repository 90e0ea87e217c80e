' Stand-in für Excel (Microsoft.Office.Interop.Excel): vorläufig nur, was der Build braucht.
Namespace Microsoft.Office.Interop.Excel

    Public Enum Constants
        xlLeft = -4131
    End Enum

    Public Class Application
        Public Property Visible As Boolean
        Public ReadOnly Property Workbooks As New Workbooks
        Public ReadOnly Property ActiveSheet As Object
        Public ReadOnly Property Selection As Object

        Public Function Range(ByVal adresse As Object) As Range
            Return New Range
        End Function

        Public Function Cells(ByVal zeile As Integer, ByVal spalte As Integer) As Range
            Return New Range
        End Function
    End Class

    Public Class Workbooks
        Public Function Add() As Workbook
            Return New Workbook
        End Function
    End Class

    Public Class Workbook
        Public Function Worksheets(ByVal index As Integer) As Worksheet
            Return New Worksheet
        End Function
    End Class

    Public Class Worksheet
    End Class

    Public Class Range
        Public Property Value As Object
        Public Property FormulaR1C1 As Object
        Public Property HorizontalAlignment As Object
        Public Property ColumnWidth As Object
        Public ReadOnly Property Font As Object

        Default Public ReadOnly Property Item(ByVal zeile As Integer, ByVal spalte As Integer) As Range
            Get
                Return New Range
            End Get
        End Property

        Public Function Range(ByVal von As Range, ByVal bis As Range) As Range
            Return New Range
        End Function

        Public Sub [Select]()
        End Sub
    End Class

End Namespace
