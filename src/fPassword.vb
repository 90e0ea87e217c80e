' Checks that the encrypted SQL Server Compact file at mVar.akDateiPfad can be opened before it is
' used. Eingabe first tries the password already in mVar.Password, then the built-in default, and
' only then shows this form in a loop. The buttons write either the typed text or the cancel
' marker "-1" into mVar.Password, and Pruefen reads that value on the next try.
Imports System.Data.Common
Imports System.Data.SqlServerCe

Public Class fPassword

    Private da As DbDataAdapter
    ''' <summary>
    ''' Each check replaces this, so after a successful Eingabe it holds the schema of table Daten
    ''' from the check that passed.
    ''' </summary>
    Public ds As DataSet

    Private Sub fPassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        BT_Weiter.Enabled = False
        TB_Password.Text = ""
        Me.Text = "Login: " & " " & mVar.Dateiname
        TB_Password.Focus()

        LB_Password.Text = mSprache.SPR(226)
        BT_Abbruch.Text = mSprache.SPR(128)
        BT_Weiter.Text = "OK"

    End Sub


    ''' <summary>
    ''' Returns True as soon as a check succeeds, and False only after the user cancels.
    ''' </summary>
    Public Function Eingabe() As Boolean
        Dim Ergbnis As Boolean = False

        If Pruefen() Then
            Return True
        End If


        If PruefenStandartPassword() Then
            ' Later connections read mVar.Password, so they will use the default password too.
            mVar.Password = "<default-db-password>"
            Return True
        End If


        Do

            ' Only cancel sets "-1". A Pruefen with that password fails and sends control back
            ' here, so Eingabe returns False instead of showing the dialog again.
            If mVar.Password = "-1" Then
                Return False
            End If

            Ergbnis = True

            ShowDialog()

        Loop Until Pruefen()

        Return Ergbnis

    End Function

    Private Function Pruefen() As Boolean

        Dim Dbconn As DbConnection = New SqlCeConnection
        Dbconn.ConnectionString = "Data Source = " & mVar.akDateiPfad & _
                                  "; Password= " & mVar.Password & "; Encrypt = TRUE;"

        Dim Dbcomm As DbCommand = New SqlCeCommand
        Dbcomm.CommandText = "Select * from Daten"
        Dbcomm.Connection = Dbconn

        ds = New DataSet
        da = New SqlCeDataAdapter
        da.SelectCommand = Dbcomm

        Try
            ' FillSchema opens and closes the connection itself. Success needs a valid file, the
            ' right password and a table Daten. Only SqlCeException counts as failure; any other
            ' exception reaches the caller.
            da.FillSchema(ds, SchemaType.Source)

            Return True

        Catch ex As SqlCeException

            Return False

        End Try

    End Function
    Private Function PruefenStandartPassword() As Boolean

        Dim Dbconn As DbConnection = New SqlCeConnection
        Dbconn.ConnectionString = "Data Source = " & mVar.akDateiPfad & _
                                  "; Password= " & "<default-db-password>" & "; Encrypt = TRUE;"

        Dim Dbcomm As DbCommand = New SqlCeCommand
        Dbcomm.CommandText = "Select * from Daten"
        Dbcomm.Connection = Dbconn

        ds = New DataSet
        da = New SqlCeDataAdapter
        da.SelectCommand = Dbcomm

        Try
            da.FillSchema(ds, SchemaType.Source)

            Return True

        Catch ex As SqlCeException

            Return False

        End Try

    End Function

    Private Sub BT_Abbruch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Abbruch.Click

        mVar.Password = "-1"
        Me.Close()

    End Sub

    Private Sub BT_Weiter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Weiter.Click

        mVar.Password = TB_Password.Text
        Me.Close()

    End Sub

    Private Sub TB_Password_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_Password.TextChanged

        ' OK becomes usable from five characters on.
        If TB_Password.Text.Length > 4 Then
            BT_Weiter.Enabled = True
        Else
            BT_Weiter.Enabled = False
        End If


    End Sub
End Class
