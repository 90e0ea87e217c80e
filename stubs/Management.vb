' Stand-in für WMI (System.Management), das Mono nicht hat. Die Abfrage nach win32_printer gibt
' ein Objekt je installiertem Drucker mit seinem "Name"; SetDefaultPrinter macht ihn mit
' "lpoptions -d" zum Standarddrucker von CUPS. Andere WMI-Klassen geben eine leere Sammlung.
Imports System.Collections
Imports System.Diagnostics
Imports System.Drawing.Printing

Namespace System.Management

    Public Class ManagementException
        Inherits SystemException

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class ManagementObjectSearcher

        Private ReadOnly abfrage As String

        Public Sub New(ByVal queryString As String)
            abfrage = queryString
        End Sub

        ''' <summary>
        ''' The scope argument is ignored in this stub, unlike WMI, which runs the query in the
        ''' given namespace.
        ''' </summary>
        Public Sub New(ByVal scope As String, ByVal queryString As String)
            abfrage = queryString
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            Dim objekte As New List(Of ManagementObject)
            If abfrage.ToLowerInvariant().Contains("win32_printer") Then
                For Each drucker As String In PrinterSettings.InstalledPrinters
                    objekte.Add(New ManagementObject(drucker))
                Next
            End If
            Return New ManagementObjectCollection(objekte)
        End Function
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable

        Private ReadOnly objekte As List(Of ManagementObject)

        Friend Sub New(ByVal liste As List(Of ManagementObject))
            objekte = liste
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return objekte.GetEnumerator()
        End Function
    End Class

    Public Class ManagementObject

        Private ReadOnly druckername As String

        Friend Sub New(ByVal name As String)
            druckername = name
        End Sub

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                If propertyName = "Name" Then Return druckername
                Throw New ManagementException("Not found: " & propertyName)
            End Get
        End Property

        Public Function InvokeMethod(ByVal methodName As String, ByVal args As Object()) As Object
            ' Every method but SetDefaultPrinter throws in this stub, while a WMI printer object
            ' also offers others such as PrintTestPage.
            If methodName <> "SetDefaultPrinter" Then Throw New ManagementException("Invalid method: " & methodName)
            Using p As Process = Process.Start(New ProcessStartInfo("lpoptions", "-d """ & druckername & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                p.StandardOutput.ReadToEnd()
                p.WaitForExit()
                Return p.ExitCode
            End Using
        End Function
    End Class

End Namespace
