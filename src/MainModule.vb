''' <summary>
''' Shares form and connection objects across the project; only the fields declared with New exist
''' before other code assigns them.
''' </summary>
Module MainModule
    Public FrmDruck As New fDrucken
    Public FrmKassenbuch As Form1
    Public ctlDatepickerButton As New Control

    Public DataFormular As fDatensatzBearbeiten
    Public FrmFilter As fFilter
    Public FrmStart2 As fStart2
    Public FrmAnmelden As fAnmelden

    Public FrmKassenbuchOeffnen As fKassenbuchOeffnen

    Public oTempConnection As New ConnectionDB

End Module
