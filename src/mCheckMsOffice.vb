' Checks the registry for a key and reports whether it exists. Main asks CheckMSOApplication for
' the Excel.Application key under HKEY_CLASSES_ROOT and stores the result in ExcelVorhanden.
' CheckMSO does a similar test under HKEY_CURRENT_USER, opening a parent path first and then a
' child key below it.
Imports Microsoft.Win32

Module mCheckMsOffice
    Public Sub Main()
        Dim appname As String
        Dim SubKey As String
        appname = "Excel.Application"
        ExcelVorhanden = CheckMSOApplication(appname)
        appname = "Office"
        SubKey = "SOFTWARE\\Microsoft\\"
    End Sub

    ''' <summary>
    ''' Returns True only when OpenSubKey finds the key. A missing key gives Nothing, so the result
    ''' stays False. Both keys it opens are closed before it returns.
    ''' </summary>
    Private Function CheckMSOApplication(ByVal SubKey As String) As Boolean
        CheckMSOApplication = False
        Dim KeyFromClass As RegistryKey = Registry.ClassesRoot
        Dim tkey As RegistryKey
        With KeyFromClass
            tkey = .OpenSubKey(SubKey)
            If Not IsNothing(tkey) Then
                CheckMSOApplication = True
                tkey.Close()
            End If
            .Close()
        End With
        KeyFromClass = Nothing
    End Function


    Private Function CheckMSO(ByVal sk As String, ByVal skf As String) As Boolean

        CheckMSO = False
        Dim KeyFromClass As RegistryKey = Registry.CurrentUser

        ' The child key sk is opened relative to skf, not to the hive root.
        KeyFromClass = KeyFromClass.OpenSubKey(skf)
        Dim tkey As RegistryKey

        With KeyFromClass
            tkey = .OpenSubKey(sk)
            If Not IsNothing(tkey) Then
                CheckMSO = True
            End If

            .Close()
        End With


        KeyFromClass = Nothing

    End Function
End Module
