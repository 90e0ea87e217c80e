' Reads hardware identifiers through WMI queries: the processor ID, and the signature of a disk
' chosen by its index. Either function returns an empty string when nothing is found.
Imports System.Management 'Class benötigt

Public Class cRechnerDaten


	Function Prozessor() As String
		Dim ProzID As String = ""
		Try
			Dim query As New ManagementObjectSearcher("root\CIMV2", "SELECT * FROM Win32_Processor")
			' With several processors the loop keeps only the last one's ID.
			For Each info As ManagementObject In query.Get()
                ProzID = CStr(info("ProcessorId"))
            Next
		Catch ex As ManagementException
			ProzID = ""
		End Try
		Return ProzID
	End Function

	Function GetHDDSerial(ByVal HDD_idx As Integer) As String
		Dim moSearcher As New ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive")
		Dim moTemp As ManagementObject
		For Each moTemp In moSearcher.Get
			If moTemp.Item("Index") = HDD_idx Then
				Return moTemp.Item("Signature").ToString
			End If
		Next
		Return ""
	End Function

End Class
