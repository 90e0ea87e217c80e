' Keeps a fixed table of column-header records and measures how large a string renders in a given
' font. DatenArrayLöschen resets every record to empty text and -1 numbers. The two measuring
' functions return a SizeF, either from GDI+ measurement or from the size of the fDrucken.LB_Test
' label.
Imports System.Drawing.Printing
Imports System.Windows.Forms


Module mDrucken
    '
    ' Public Methods
    '
    Public Sub DatenArrayLöschen()
        ' KopfArray(25) has indices 0 to 25, so this loop resets all 26 entries.
        For i As Integer = 0 To KopfArray.Length - 1
            With KopfArray(i)
                .DGV_1Nr = -1
                .DGVNr = -1
                .KName = ""
                .KText = ""
                .LString = ""
                .strWeite = -1
                .strHöhe = -1
            End With
        Next
    End Sub

    Public Function GetStringLengthAsPixel(ByVal temp As String, ByVal font2use As Font) As SizeF
        Dim bitmap As New Drawing.Bitmap(100, 100)

        Dim g1 As Drawing.Graphics = Drawing.Graphics.FromImage(bitmap)
        ' GenericTypographic leaves out the padding that the default StringFormat adds around
        ' text.
        GetStringLengthAsPixel = g1.MeasureString(temp, font2use, 0, Drawing.StringFormat.GenericTypographic)
        g1.Dispose()
        bitmap.Dispose()
    End Function

    Public Function GetStringLengthAsPixel2(ByVal temp As String, ByVal font2use As Font) As SizeF
        Dim MyLabel As New Label
        Dim MyFont As New Font("Arial", 5)
        MyFont.Dispose()


        ' The result is the label's Width and Height after its font and text are set, so it
        ' depends on how that label sizes itself.
        With fDrucken.LB_Test
            .Font = font2use
            .Text = temp
            .Top = 0
            .Left = 0
            .Visible = False
        End With

        GetStringLengthAsPixel2 = New SizeF(fDrucken.LB_Test.Width, fDrucken.LB_Test.Height)
    End Function

    Public Structure DGVkopf
        Public DGV_1Nr As Integer
        Public DGVNr As Integer
        Public KName As String
        Public KText As String
        Public LString As String
        Public strWeite As Double
        Public strHöhe As Double
    End Structure
    Public KopfArray(25) As DGVkopf

End Module
