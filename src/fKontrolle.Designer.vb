<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fKontrolle
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TB_Tag = New System.Windows.Forms.TextBox()
        Me.TB_Monat = New System.Windows.Forms.TextBox()
        Me.TB_DatumVonBisJahr = New System.Windows.Forms.TextBox()
        Me.TB_Jahr = New System.Windows.Forms.TextBox()
        Me.TB_DatumVon = New System.Windows.Forms.TextBox()
        Me.TB_DatumBis = New System.Windows.Forms.TextBox()
        Me.TB_Konto = New System.Windows.Forms.TextBox()
        Me.TB_Kategorie = New System.Windows.Forms.TextBox()
        Me.TB_Filtersatz = New System.Windows.Forms.TextBox()
        Me.TB_Filter = New System.Windows.Forms.TextBox()
        Me.TB_Konfig = New System.Windows.Forms.TextBox()
        Me.TB_AnzDatensätze = New System.Windows.Forms.TextBox()
        Me.TB_IDBreite = New System.Windows.Forms.TextBox()
        Me.TB_IDsecBreite = New System.Windows.Forms.TextBox()
        Me.TB_erstellDatumBreite = New System.Windows.Forms.TextBox()
        Me.TB_DatumBreite = New System.Windows.Forms.TextBox()
        Me.TB_BelegBreite = New System.Windows.Forms.TextBox()
        Me.TB_KontoBreite = New System.Windows.Forms.TextBox()
        Me.TB_KategorieBreite = New System.Windows.Forms.TextBox()
        Me.TB_AnmerkungBreite = New System.Windows.Forms.TextBox()
        Me.TB_EingangBreite = New System.Windows.Forms.TextBox()
        Me.TB_SteuerBreite = New System.Windows.Forms.TextBox()
        Me.TB_AusgangBreite = New System.Windows.Forms.TextBox()
        Me.TB_SteuerBetragBreite = New System.Windows.Forms.TextBox()
        Me.TB_KasseSteuernBreite = New System.Windows.Forms.TextBox()
        Me.TB_KasseBreite = New System.Windows.Forms.TextBox()
        Me.PB_1 = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'TB_Tag
        '
        Me.TB_Tag.Location = New System.Drawing.Point(12, 12)
        Me.TB_Tag.Name = "TB_Tag"
        Me.TB_Tag.Size = New System.Drawing.Size(250, 20)
        Me.TB_Tag.TabIndex = 0
        '
        'TB_Monat
        '
        Me.TB_Monat.Location = New System.Drawing.Point(12, 38)
        Me.TB_Monat.Name = "TB_Monat"
        Me.TB_Monat.Size = New System.Drawing.Size(250, 20)
        Me.TB_Monat.TabIndex = 1
        '
        'TB_DatumVonBisJahr
        '
        Me.TB_DatumVonBisJahr.Location = New System.Drawing.Point(12, 64)
        Me.TB_DatumVonBisJahr.Name = "TB_DatumVonBisJahr"
        Me.TB_DatumVonBisJahr.Size = New System.Drawing.Size(250, 20)
        Me.TB_DatumVonBisJahr.TabIndex = 2
        '
        'TB_Jahr
        '
        Me.TB_Jahr.Location = New System.Drawing.Point(12, 90)
        Me.TB_Jahr.Name = "TB_Jahr"
        Me.TB_Jahr.Size = New System.Drawing.Size(250, 20)
        Me.TB_Jahr.TabIndex = 3
        '
        'TB_DatumVon
        '
        Me.TB_DatumVon.Location = New System.Drawing.Point(12, 116)
        Me.TB_DatumVon.Name = "TB_DatumVon"
        Me.TB_DatumVon.Size = New System.Drawing.Size(250, 20)
        Me.TB_DatumVon.TabIndex = 4
        '
        'TB_DatumBis
        '
        Me.TB_DatumBis.Location = New System.Drawing.Point(12, 142)
        Me.TB_DatumBis.Name = "TB_DatumBis"
        Me.TB_DatumBis.Size = New System.Drawing.Size(250, 20)
        Me.TB_DatumBis.TabIndex = 5
        '
        'TB_Konto
        '
        Me.TB_Konto.Location = New System.Drawing.Point(12, 168)
        Me.TB_Konto.Name = "TB_Konto"
        Me.TB_Konto.Size = New System.Drawing.Size(250, 20)
        Me.TB_Konto.TabIndex = 6
        '
        'TB_Kategorie
        '
        Me.TB_Kategorie.Location = New System.Drawing.Point(12, 194)
        Me.TB_Kategorie.Name = "TB_Kategorie"
        Me.TB_Kategorie.Size = New System.Drawing.Size(250, 20)
        Me.TB_Kategorie.TabIndex = 7
        '
        'TB_Filtersatz
        '
        Me.TB_Filtersatz.Location = New System.Drawing.Point(12, 220)
        Me.TB_Filtersatz.Name = "TB_Filtersatz"
        Me.TB_Filtersatz.Size = New System.Drawing.Size(250, 20)
        Me.TB_Filtersatz.TabIndex = 8
        '
        'TB_Filter
        '
        Me.TB_Filter.Location = New System.Drawing.Point(12, 246)
        Me.TB_Filter.Name = "TB_Filter"
        Me.TB_Filter.Size = New System.Drawing.Size(250, 20)
        Me.TB_Filter.TabIndex = 9
        '
        'TB_Konfig
        '
        Me.TB_Konfig.Location = New System.Drawing.Point(12, 272)
        Me.TB_Konfig.Name = "TB_Konfig"
        Me.TB_Konfig.Size = New System.Drawing.Size(250, 20)
        Me.TB_Konfig.TabIndex = 10
        '
        'TB_AnzDatensätze
        '
        Me.TB_AnzDatensätze.Location = New System.Drawing.Point(12, 298)
        Me.TB_AnzDatensätze.Name = "TB_AnzDatensätze"
        Me.TB_AnzDatensätze.Size = New System.Drawing.Size(250, 20)
        Me.TB_AnzDatensätze.TabIndex = 11
        '
        'TB_IDBreite
        '
        Me.TB_IDBreite.Location = New System.Drawing.Point(12, 324)
        Me.TB_IDBreite.Name = "TB_IDBreite"
        Me.TB_IDBreite.Size = New System.Drawing.Size(250, 20)
        Me.TB_IDBreite.TabIndex = 12
        '
        'TB_IDsecBreite
        '
        Me.TB_IDsecBreite.Location = New System.Drawing.Point(272, 12)
        Me.TB_IDsecBreite.Name = "TB_IDsecBreite"
        Me.TB_IDsecBreite.Size = New System.Drawing.Size(250, 20)
        Me.TB_IDsecBreite.TabIndex = 13
        '
        'TB_erstellDatumBreite
        '
        Me.TB_erstellDatumBreite.Location = New System.Drawing.Point(272, 38)
        Me.TB_erstellDatumBreite.Name = "TB_erstellDatumBreite"
        Me.TB_erstellDatumBreite.Size = New System.Drawing.Size(250, 20)
        Me.TB_erstellDatumBreite.TabIndex = 14
        '
        'TB_DatumBreite
        '
        Me.TB_DatumBreite.Location = New System.Drawing.Point(272, 64)
        Me.TB_DatumBreite.Name = "TB_DatumBreite"
        Me.TB_DatumBreite.Size = New System.Drawing.Size(250, 20)
        Me.TB_DatumBreite.TabIndex = 15
        '
        'TB_BelegBreite
        '
        Me.TB_BelegBreite.Location = New System.Drawing.Point(272, 90)
        Me.TB_BelegBreite.Name = "TB_BelegBreite"
        Me.TB_BelegBreite.Size = New System.Drawing.Size(250, 20)
        Me.TB_BelegBreite.TabIndex = 16
        '
        'TB_KontoBreite
        '
        Me.TB_KontoBreite.Location = New System.Drawing.Point(272, 116)
        Me.TB_KontoBreite.Name = "TB_KontoBreite"
        Me.TB_KontoBreite.Size = New System.Drawing.Size(250, 20)
        Me.TB_KontoBreite.TabIndex = 17
        '
        'TB_KategorieBreite
        '
        Me.TB_KategorieBreite.Location = New System.Drawing.Point(272, 142)
        Me.TB_KategorieBreite.Name = "TB_KategorieBreite"
        Me.TB_KategorieBreite.Size = New System.Drawing.Size(250, 20)
        Me.TB_KategorieBreite.TabIndex = 18
        '
        'TB_AnmerkungBreite
        '
        Me.TB_AnmerkungBreite.Location = New System.Drawing.Point(272, 168)
        Me.TB_AnmerkungBreite.Name = "TB_AnmerkungBreite"
        Me.TB_AnmerkungBreite.Size = New System.Drawing.Size(250, 20)
        Me.TB_AnmerkungBreite.TabIndex = 19
        '
        'TB_EingangBreite
        '
        Me.TB_EingangBreite.Location = New System.Drawing.Point(272, 194)
        Me.TB_EingangBreite.Name = "TB_EingangBreite"
        Me.TB_EingangBreite.Size = New System.Drawing.Size(250, 20)
        Me.TB_EingangBreite.TabIndex = 20
        '
        'TB_SteuerBreite
        '
        Me.TB_SteuerBreite.Location = New System.Drawing.Point(272, 220)
        Me.TB_SteuerBreite.Name = "TB_SteuerBreite"
        Me.TB_SteuerBreite.Size = New System.Drawing.Size(250, 20)
        Me.TB_SteuerBreite.TabIndex = 21
        '
        'TB_AusgangBreite
        '
        Me.TB_AusgangBreite.Location = New System.Drawing.Point(272, 246)
        Me.TB_AusgangBreite.Name = "TB_AusgangBreite"
        Me.TB_AusgangBreite.Size = New System.Drawing.Size(250, 20)
        Me.TB_AusgangBreite.TabIndex = 22
        '
        'TB_SteuerBetragBreite
        '
        Me.TB_SteuerBetragBreite.Location = New System.Drawing.Point(272, 272)
        Me.TB_SteuerBetragBreite.Name = "TB_SteuerBetragBreite"
        Me.TB_SteuerBetragBreite.Size = New System.Drawing.Size(250, 20)
        Me.TB_SteuerBetragBreite.TabIndex = 23
        '
        'TB_KasseSteuernBreite
        '
        Me.TB_KasseSteuernBreite.Location = New System.Drawing.Point(272, 298)
        Me.TB_KasseSteuernBreite.Name = "TB_KasseSteuernBreite"
        Me.TB_KasseSteuernBreite.Size = New System.Drawing.Size(250, 20)
        Me.TB_KasseSteuernBreite.TabIndex = 24
        '
        'TB_KasseBreite
        '
        Me.TB_KasseBreite.Location = New System.Drawing.Point(272, 324)
        Me.TB_KasseBreite.Name = "TB_KasseBreite"
        Me.TB_KasseBreite.Size = New System.Drawing.Size(250, 20)
        Me.TB_KasseBreite.TabIndex = 25
        '
        'PB_1
        '
        Me.PB_1.Location = New System.Drawing.Point(12, 352)
        Me.PB_1.Name = "PB_1"
        Me.PB_1.Size = New System.Drawing.Size(510, 13)
        Me.PB_1.TabIndex = 26
        '
        'fKontrolle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(534, 377)
        Me.Controls.Add(Me.TB_Tag)
        Me.Controls.Add(Me.TB_Monat)
        Me.Controls.Add(Me.TB_DatumVonBisJahr)
        Me.Controls.Add(Me.TB_Jahr)
        Me.Controls.Add(Me.TB_DatumVon)
        Me.Controls.Add(Me.TB_DatumBis)
        Me.Controls.Add(Me.TB_Konto)
        Me.Controls.Add(Me.TB_Kategorie)
        Me.Controls.Add(Me.TB_Filtersatz)
        Me.Controls.Add(Me.TB_Filter)
        Me.Controls.Add(Me.TB_Konfig)
        Me.Controls.Add(Me.TB_AnzDatensätze)
        Me.Controls.Add(Me.TB_IDBreite)
        Me.Controls.Add(Me.TB_IDsecBreite)
        Me.Controls.Add(Me.TB_erstellDatumBreite)
        Me.Controls.Add(Me.TB_DatumBreite)
        Me.Controls.Add(Me.TB_BelegBreite)
        Me.Controls.Add(Me.TB_KontoBreite)
        Me.Controls.Add(Me.TB_KategorieBreite)
        Me.Controls.Add(Me.TB_AnmerkungBreite)
        Me.Controls.Add(Me.TB_EingangBreite)
        Me.Controls.Add(Me.TB_SteuerBreite)
        Me.Controls.Add(Me.TB_AusgangBreite)
        Me.Controls.Add(Me.TB_SteuerBetragBreite)
        Me.Controls.Add(Me.TB_KasseSteuernBreite)
        Me.Controls.Add(Me.TB_KasseBreite)
        Me.Controls.Add(Me.PB_1)
        Me.Name = "fKontrolle"
        Me.Text = "fKontrolle"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TB_Tag As System.Windows.Forms.TextBox
    Friend WithEvents TB_Monat As System.Windows.Forms.TextBox
    Friend WithEvents TB_DatumVonBisJahr As System.Windows.Forms.TextBox
    Friend WithEvents TB_Jahr As System.Windows.Forms.TextBox
    Friend WithEvents TB_DatumVon As System.Windows.Forms.TextBox
    Friend WithEvents TB_DatumBis As System.Windows.Forms.TextBox
    Friend WithEvents TB_Konto As System.Windows.Forms.TextBox
    Friend WithEvents TB_Kategorie As System.Windows.Forms.TextBox
    Friend WithEvents TB_Filtersatz As System.Windows.Forms.TextBox
    Friend WithEvents TB_Filter As System.Windows.Forms.TextBox
    Friend WithEvents TB_Konfig As System.Windows.Forms.TextBox
    Friend WithEvents TB_AnzDatensätze As System.Windows.Forms.TextBox
    Friend WithEvents TB_IDBreite As System.Windows.Forms.TextBox
    Friend WithEvents TB_IDsecBreite As System.Windows.Forms.TextBox
    Friend WithEvents TB_erstellDatumBreite As System.Windows.Forms.TextBox
    Friend WithEvents TB_DatumBreite As System.Windows.Forms.TextBox
    Friend WithEvents TB_BelegBreite As System.Windows.Forms.TextBox
    Friend WithEvents TB_KontoBreite As System.Windows.Forms.TextBox
    Friend WithEvents TB_KategorieBreite As System.Windows.Forms.TextBox
    Friend WithEvents TB_AnmerkungBreite As System.Windows.Forms.TextBox
    Friend WithEvents TB_EingangBreite As System.Windows.Forms.TextBox
    Friend WithEvents TB_SteuerBreite As System.Windows.Forms.TextBox
    Friend WithEvents TB_AusgangBreite As System.Windows.Forms.TextBox
    Friend WithEvents TB_SteuerBetragBreite As System.Windows.Forms.TextBox
    Friend WithEvents TB_KasseSteuernBreite As System.Windows.Forms.TextBox
    Friend WithEvents TB_KasseBreite As System.Windows.Forms.TextBox
    Friend WithEvents PB_1 As System.Windows.Forms.ProgressBar
End Class
