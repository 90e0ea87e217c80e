' Makes sure a Cashbook folder exists under userPfad, then fills the cashbook list box with the
' names of its .sdf files. userPfad is set in cfg.VariablenFuellen, so that must run first.
Imports System.Data.Common
Imports System.Data.SqlServerCe
Imports System.IO ' S.17
Imports System.Windows.Forms

Public Class cGrundeinstellungen

    Public Sub sdfDateienSuchen()
        Dim di As New IO.DirectoryInfo(userPfad & "\Cashbook")
        If Not IO.Directory.Exists(userPfad & "\Cashbook") Then
            Try
                Directory.CreateDirectory(userPfad & "\Cashbook")
            Catch ex As Exception

            End Try

        End If


        Dim aryFi As IO.FileInfo() = di.GetFiles("*.sdf")
        Dim fi As IO.FileInfo

        ' The list is cleared first, so repeated calls do not add duplicate names.
        fKassenbuchOeffnen.LB_KassenBucher.Items.Clear()

        For Each fi In aryFi
            fKassenbuchOeffnen.LB_KassenBucher.Items.Add(fi.Name)
        Next
    End Sub

End Class
