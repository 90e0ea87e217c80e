<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fDrucken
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fDrucken))
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.btnDrucken = New System.Windows.Forms.Button
        Me.btnSeiteEinrichten = New System.Windows.Forms.Button
        Me.btnPreview = New System.Windows.Forms.Button
        Me.TB_1 = New System.Windows.Forms.TextBox
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.BT_Drucken1 = New System.Windows.Forms.Button
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument
        Me.DGV = New System.Windows.Forms.DataGridView
        Me.CB_Schriftgrösse = New System.Windows.Forms.ComboBox
        Me.TB_Test1 = New System.Windows.Forms.TextBox
        Me.LB_Test = New System.Windows.Forms.Label
        Me.LB_1 = New System.Windows.Forms.ListBox
        Me.GB_Schrift = New System.Windows.Forms.GroupBox
        Me.PB_SeitenAusrichtung = New System.Windows.Forms.PictureBox
        Me.CB_Schrift = New System.Windows.Forms.ComboBox
        Me.BT_Druckerrand = New System.Windows.Forms.Button
        Me.CB_Drucker = New System.Windows.Forms.ComboBox
        Me.CB_Papierformat = New System.Windows.Forms.ComboBox
        Me.GB_Rand = New System.Windows.Forms.GroupBox
        Me.TB_Oben = New System.Windows.Forms.TextBox
        Me.TB_Rechts = New System.Windows.Forms.TextBox
        Me.TB_Unten = New System.Windows.Forms.TextBox
        Me.TB_Links = New System.Windows.Forms.TextBox
        Me.LB_Unten = New System.Windows.Forms.Label
        Me.LB_Oben = New System.Windows.Forms.Label
        Me.LB_Rechts = New System.Windows.Forms.Label
        Me.LB_Links = New System.Windows.Forms.Label
        Me.PrintDocument3 = New System.Drawing.Printing.PrintDocument
        Me.Button2 = New System.Windows.Forms.Button
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GB_Schrift.SuspendLayout()
        CType(Me.PB_SeitenAusrichtung, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GB_Rand.SuspendLayout()
        Me.SuspendLayout()
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'btnDrucken
        '
        Me.btnDrucken.Location = New System.Drawing.Point(784, 648)
        Me.btnDrucken.Name = "btnDrucken"
        Me.btnDrucken.Size = New System.Drawing.Size(75, 23)
        Me.btnDrucken.TabIndex = 0
        Me.btnDrucken.Text = "Drucken"
        Me.btnDrucken.UseVisualStyleBackColor = True
        '
        'btnSeiteEinrichten
        '
        Me.btnSeiteEinrichten.Location = New System.Drawing.Point(341, 655)
        Me.btnSeiteEinrichten.Name = "btnSeiteEinrichten"
        Me.btnSeiteEinrichten.Size = New System.Drawing.Size(91, 23)
        Me.btnSeiteEinrichten.TabIndex = 1
        Me.btnSeiteEinrichten.Text = "SeiteEinrichten"
        Me.btnSeiteEinrichten.UseVisualStyleBackColor = True
        '
        'btnPreview
        '
        Me.btnPreview.Location = New System.Drawing.Point(784, 622)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(75, 23)
        Me.btnPreview.TabIndex = 2
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'TB_1
        '
        Me.TB_1.Location = New System.Drawing.Point(12, 416)
        Me.TB_1.Multiline = True
        Me.TB_1.Name = "TB_1"
        Me.TB_1.Size = New System.Drawing.Size(337, 199)
        Me.TB_1.TabIndex = 3
        '
        'BT_Drucken1
        '
        Me.BT_Drucken1.Location = New System.Drawing.Point(19, 621)
        Me.BT_Drucken1.Name = "BT_Drucken1"
        Me.BT_Drucken1.Size = New System.Drawing.Size(75, 23)
        Me.BT_Drucken1.TabIndex = 4
        Me.BT_Drucken1.Text = "Drucken1"
        Me.BT_Drucken1.UseVisualStyleBackColor = True
        '
        'PrintDocument2
        '
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(12, 185)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(847, 225)
        Me.DGV.TabIndex = 5
        '
        'CB_Schriftgrösse
        '
        Me.CB_Schriftgrösse.FormattingEnabled = True
        Me.CB_Schriftgrösse.Location = New System.Drawing.Point(156, 23)
        Me.CB_Schriftgrösse.Name = "CB_Schriftgrösse"
        Me.CB_Schriftgrösse.Size = New System.Drawing.Size(34, 21)
        Me.CB_Schriftgrösse.TabIndex = 7
        '
        'TB_Test1
        '
        Me.TB_Test1.Location = New System.Drawing.Point(142, 624)
        Me.TB_Test1.Name = "TB_Test1"
        Me.TB_Test1.Size = New System.Drawing.Size(100, 20)
        Me.TB_Test1.TabIndex = 9
        '
        'LB_Test
        '
        Me.LB_Test.AutoSize = True
        Me.LB_Test.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LB_Test.Location = New System.Drawing.Point(831, 9)
        Me.LB_Test.Name = "LB_Test"
        Me.LB_Test.Size = New System.Drawing.Size(41, 15)
        Me.LB_Test.TabIndex = 11
        Me.LB_Test.Text = "Label1"
        '
        'LB_1
        '
        Me.LB_1.FormattingEnabled = True
        Me.LB_1.Location = New System.Drawing.Point(355, 416)
        Me.LB_1.Name = "LB_1"
        Me.LB_1.Size = New System.Drawing.Size(504, 199)
        Me.LB_1.TabIndex = 12
        '
        'GB_Schrift
        '
        Me.GB_Schrift.Controls.Add(Me.PB_SeitenAusrichtung)
        Me.GB_Schrift.Controls.Add(Me.CB_Schrift)
        Me.GB_Schrift.Controls.Add(Me.CB_Schriftgrösse)
        Me.GB_Schrift.Location = New System.Drawing.Point(12, 12)
        Me.GB_Schrift.Name = "GB_Schrift"
        Me.GB_Schrift.Size = New System.Drawing.Size(240, 71)
        Me.GB_Schrift.TabIndex = 13
        Me.GB_Schrift.TabStop = False
        Me.GB_Schrift.Text = "_Schrift"
        '
        'PB_SeitenAusrichtung
        '
        Me.PB_SeitenAusrichtung.Image = My.Resources.Resources.Hochformat
        Me.PB_SeitenAusrichtung.Location = New System.Drawing.Point(201, 19)
        Me.PB_SeitenAusrichtung.Name = "PB_SeitenAusrichtung"
        Me.PB_SeitenAusrichtung.Size = New System.Drawing.Size(29, 29)
        Me.PB_SeitenAusrichtung.TabIndex = 14
        Me.PB_SeitenAusrichtung.TabStop = False
        '
        'CB_Schrift
        '
        Me.CB_Schrift.FormattingEnabled = True
        Me.CB_Schrift.Location = New System.Drawing.Point(15, 23)
        Me.CB_Schrift.Name = "CB_Schrift"
        Me.CB_Schrift.Size = New System.Drawing.Size(135, 21)
        Me.CB_Schrift.TabIndex = 8
        '
        'BT_Druckerrand
        '
        Me.BT_Druckerrand.Location = New System.Drawing.Point(260, 655)
        Me.BT_Druckerrand.Name = "BT_Druckerrand"
        Me.BT_Druckerrand.Size = New System.Drawing.Size(75, 23)
        Me.BT_Druckerrand.TabIndex = 14
        Me.BT_Druckerrand.Text = "Papierrand"
        Me.BT_Druckerrand.UseVisualStyleBackColor = True
        '
        'CB_Drucker
        '
        Me.CB_Drucker.FormattingEnabled = True
        Me.CB_Drucker.Location = New System.Drawing.Point(280, 27)
        Me.CB_Drucker.Name = "CB_Drucker"
        Me.CB_Drucker.Size = New System.Drawing.Size(190, 21)
        Me.CB_Drucker.TabIndex = 15
        '
        'CB_Papierformat
        '
        Me.CB_Papierformat.FormattingEnabled = True
        Me.CB_Papierformat.Location = New System.Drawing.Point(280, 50)
        Me.CB_Papierformat.Name = "CB_Papierformat"
        Me.CB_Papierformat.Size = New System.Drawing.Size(190, 21)
        Me.CB_Papierformat.TabIndex = 16
        '
        'GB_Rand
        '
        Me.GB_Rand.Controls.Add(Me.TB_Oben)
        Me.GB_Rand.Controls.Add(Me.TB_Rechts)
        Me.GB_Rand.Controls.Add(Me.TB_Unten)
        Me.GB_Rand.Controls.Add(Me.TB_Links)
        Me.GB_Rand.Controls.Add(Me.LB_Unten)
        Me.GB_Rand.Controls.Add(Me.LB_Oben)
        Me.GB_Rand.Controls.Add(Me.LB_Rechts)
        Me.GB_Rand.Controls.Add(Me.LB_Links)
        Me.GB_Rand.Location = New System.Drawing.Point(581, 12)
        Me.GB_Rand.Name = "GB_Rand"
        Me.GB_Rand.Size = New System.Drawing.Size(200, 71)
        Me.GB_Rand.TabIndex = 17
        Me.GB_Rand.TabStop = False
        Me.GB_Rand.Text = "Rand"
        '
        'TB_Oben
        '
        Me.TB_Oben.Location = New System.Drawing.Point(50, 42)
        Me.TB_Oben.Name = "TB_Oben"
        Me.TB_Oben.Size = New System.Drawing.Size(28, 20)
        Me.TB_Oben.TabIndex = 7
        '
        'TB_Rechts
        '
        Me.TB_Rechts.Location = New System.Drawing.Point(153, 16)
        Me.TB_Rechts.Name = "TB_Rechts"
        Me.TB_Rechts.Size = New System.Drawing.Size(28, 20)
        Me.TB_Rechts.TabIndex = 6
        '
        'TB_Unten
        '
        Me.TB_Unten.Location = New System.Drawing.Point(153, 42)
        Me.TB_Unten.Name = "TB_Unten"
        Me.TB_Unten.Size = New System.Drawing.Size(28, 20)
        Me.TB_Unten.TabIndex = 5
        '
        'TB_Links
        '
        Me.TB_Links.Location = New System.Drawing.Point(50, 16)
        Me.TB_Links.Name = "TB_Links"
        Me.TB_Links.Size = New System.Drawing.Size(28, 20)
        Me.TB_Links.TabIndex = 4
        '
        'LB_Unten
        '
        Me.LB_Unten.AutoSize = True
        Me.LB_Unten.Location = New System.Drawing.Point(105, 44)
        Me.LB_Unten.Name = "LB_Unten"
        Me.LB_Unten.Size = New System.Drawing.Size(42, 13)
        Me.LB_Unten.TabIndex = 3
        Me.LB_Unten.Text = "_Unten"
        '
        'LB_Oben
        '
        Me.LB_Oben.AutoSize = True
        Me.LB_Oben.Location = New System.Drawing.Point(5, 45)
        Me.LB_Oben.Name = "LB_Oben"
        Me.LB_Oben.Size = New System.Drawing.Size(39, 13)
        Me.LB_Oben.TabIndex = 2
        Me.LB_Oben.Text = "_Oben"
        '
        'LB_Rechts
        '
        Me.LB_Rechts.AutoSize = True
        Me.LB_Rechts.Location = New System.Drawing.Point(100, 19)
        Me.LB_Rechts.Name = "LB_Rechts"
        Me.LB_Rechts.Size = New System.Drawing.Size(47, 13)
        Me.LB_Rechts.TabIndex = 1
        Me.LB_Rechts.Text = "_Rechts"
        '
        'LB_Links
        '
        Me.LB_Links.AutoSize = True
        Me.LB_Links.Location = New System.Drawing.Point(6, 19)
        Me.LB_Links.Name = "LB_Links"
        Me.LB_Links.Size = New System.Drawing.Size(38, 13)
        Me.LB_Links.TabIndex = 0
        Me.LB_Links.Text = "_Links"
        '
        'PrintDocument3
        '
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(703, 621)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 19
        Me.Button2.Text = "Preview"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'fDrucken
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(888, 683)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.GB_Rand)
        Me.Controls.Add(Me.CB_Papierformat)
        Me.Controls.Add(Me.CB_Drucker)
        Me.Controls.Add(Me.BT_Druckerrand)
        Me.Controls.Add(Me.GB_Schrift)
        Me.Controls.Add(Me.LB_1)
        Me.Controls.Add(Me.LB_Test)
        Me.Controls.Add(Me.TB_Test1)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.BT_Drucken1)
        Me.Controls.Add(Me.TB_1)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.btnSeiteEinrichten)
        Me.Controls.Add(Me.btnDrucken)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "fDrucken"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "fDrucken"
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GB_Schrift.ResumeLayout(False)
        CType(Me.PB_SeitenAusrichtung, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GB_Rand.ResumeLayout(False)
        Me.GB_Rand.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents btnDrucken As System.Windows.Forms.Button
    Friend WithEvents btnSeiteEinrichten As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents TB_1 As System.Windows.Forms.TextBox
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents BT_Drucken1 As System.Windows.Forms.Button
    Friend WithEvents PrintDocument2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents CB_Schriftgrösse As System.Windows.Forms.ComboBox
    Friend WithEvents TB_Test1 As System.Windows.Forms.TextBox
    Friend WithEvents LB_Test As System.Windows.Forms.Label
    Friend WithEvents LB_1 As System.Windows.Forms.ListBox
    Friend WithEvents GB_Schrift As System.Windows.Forms.GroupBox
    Friend WithEvents CB_Schrift As System.Windows.Forms.ComboBox
    Friend WithEvents PB_SeitenAusrichtung As System.Windows.Forms.PictureBox
    Friend WithEvents BT_Druckerrand As System.Windows.Forms.Button
    Friend WithEvents CB_Drucker As System.Windows.Forms.ComboBox
    Friend WithEvents CB_Papierformat As System.Windows.Forms.ComboBox
    Friend WithEvents GB_Rand As System.Windows.Forms.GroupBox
    Friend WithEvents LB_Unten As System.Windows.Forms.Label
    Friend WithEvents LB_Oben As System.Windows.Forms.Label
    Friend WithEvents LB_Rechts As System.Windows.Forms.Label
    Friend WithEvents LB_Links As System.Windows.Forms.Label
    Friend WithEvents TB_Oben As System.Windows.Forms.TextBox
    Friend WithEvents TB_Rechts As System.Windows.Forms.TextBox
    Friend WithEvents TB_Unten As System.Windows.Forms.TextBox
    Friend WithEvents TB_Links As System.Windows.Forms.TextBox
    Friend WithEvents PrintDocument3 As System.Drawing.Printing.PrintDocument
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
