<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fFilter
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fFilter))
        Me.BT_Abbruch = New System.Windows.Forms.Button
        Me.BT_OK = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.PB_LoeschKategorie = New System.Windows.Forms.PictureBox
        Me.LB_KategorieFilter = New System.Windows.Forms.ListBox
        Me.LB_KategorieAnzeige = New System.Windows.Forms.ListBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.PB_LoeschKonto = New System.Windows.Forms.PictureBox
        Me.LB_KontoFilter = New System.Windows.Forms.ListBox
        Me.LB_KontoAnzeige = New System.Windows.Forms.ListBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PB_DatumEinAus = New System.Windows.Forms.PictureBox
        Me.BT_Alles = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.CB_Jahr = New System.Windows.Forms.ComboBox
        Me.TB_DatumBis = New System.Windows.Forms.MaskedTextBox
        Me.TB_DatumVon = New System.Windows.Forms.MaskedTextBox
        Me.LB_DatumVon = New System.Windows.Forms.Label
        Me.LB_DatumBis = New System.Windows.Forms.Label
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NeuerFilterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.FilterSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FilterLadenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MS_FilterLaden = New System.Windows.Forms.ToolStripComboBox
        Me.DToolStripMenuItem = New System.Windows.Forms.ToolStripSeparator
        Me.AbbruchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PB_TagEinAus = New System.Windows.Forms.PictureBox
        Me.PB_MonatEinAus = New System.Windows.Forms.PictureBox
        Me.PB_JahrMonatTagEinAus = New System.Windows.Forms.PictureBox
        Me.TB_Jahr = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.CB_JahrVon = New System.Windows.Forms.ComboBox
        Me.CB_JahrBis = New System.Windows.Forms.ComboBox
        Me.DGV = New System.Windows.Forms.DataGridView
        Me.TS = New System.Windows.Forms.ToolStrip
        Me.TS_Speichern = New System.Windows.Forms.ToolStripButton
        Me.TS_Loeschen = New System.Windows.Forms.ToolStripButton
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PA_Abschluss = New System.Windows.Forms.Panel
        Me.GroupBox4.SuspendLayout()
        CType(Me.PB_LoeschKategorie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PB_LoeschKonto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_DatumEinAus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_TagEinAus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_MonatEinAus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_JahrMonatTagEinAus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TS.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BT_Abbruch
        '
        Me.BT_Abbruch.Location = New System.Drawing.Point(801, 369)
        Me.BT_Abbruch.Name = "BT_Abbruch"
        Me.BT_Abbruch.Size = New System.Drawing.Size(75, 23)
        Me.BT_Abbruch.TabIndex = 21
        Me.BT_Abbruch.Text = "Abbruch"
        Me.BT_Abbruch.UseVisualStyleBackColor = True
        '
        'BT_OK
        '
        Me.BT_OK.Location = New System.Drawing.Point(720, 369)
        Me.BT_OK.Name = "BT_OK"
        Me.BT_OK.Size = New System.Drawing.Size(75, 23)
        Me.BT_OK.TabIndex = 20
        Me.BT_OK.Text = "OK"
        Me.BT_OK.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GroupBox4.Controls.Add(Me.PB_LoeschKategorie)
        Me.GroupBox4.Controls.Add(Me.LB_KategorieFilter)
        Me.GroupBox4.Controls.Add(Me.LB_KategorieAnzeige)
        Me.GroupBox4.Location = New System.Drawing.Point(473, 172)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(200, 175)
        Me.GroupBox4.TabIndex = 19
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "_Kategorie"
        '
        'PB_LoeschKategorie
        '
        Me.PB_LoeschKategorie.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_LoeschKategorie.Image = My.Resources.Resources.Delete2Hide
        Me.PB_LoeschKategorie.Location = New System.Drawing.Point(174, 142)
        Me.PB_LoeschKategorie.Name = "PB_LoeschKategorie"
        Me.PB_LoeschKategorie.Size = New System.Drawing.Size(18, 18)
        Me.PB_LoeschKategorie.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PB_LoeschKategorie.TabIndex = 42
        Me.PB_LoeschKategorie.TabStop = False
        '
        'LB_KategorieFilter
        '
        Me.LB_KategorieFilter.FormattingEnabled = True
        Me.LB_KategorieFilter.Location = New System.Drawing.Point(102, 28)
        Me.LB_KategorieFilter.Name = "LB_KategorieFilter"
        Me.LB_KategorieFilter.Size = New System.Drawing.Size(90, 108)
        Me.LB_KategorieFilter.Sorted = True
        Me.LB_KategorieFilter.TabIndex = 3
        '
        'LB_KategorieAnzeige
        '
        Me.LB_KategorieAnzeige.FormattingEnabled = True
        Me.LB_KategorieAnzeige.Location = New System.Drawing.Point(6, 28)
        Me.LB_KategorieAnzeige.Name = "LB_KategorieAnzeige"
        Me.LB_KategorieAnzeige.Size = New System.Drawing.Size(90, 134)
        Me.LB_KategorieAnzeige.Sorted = True
        Me.LB_KategorieAnzeige.TabIndex = 2
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GroupBox3.Controls.Add(Me.PB_LoeschKonto)
        Me.GroupBox3.Controls.Add(Me.LB_KontoFilter)
        Me.GroupBox3.Controls.Add(Me.LB_KontoAnzeige)
        Me.GroupBox3.Location = New System.Drawing.Point(262, 172)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(200, 175)
        Me.GroupBox3.TabIndex = 18
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "_Konto"
        '
        'PB_LoeschKonto
        '
        Me.PB_LoeschKonto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_LoeschKonto.Image = My.Resources.Resources.Delete2Hide
        Me.PB_LoeschKonto.Location = New System.Drawing.Point(174, 144)
        Me.PB_LoeschKonto.Name = "PB_LoeschKonto"
        Me.PB_LoeschKonto.Size = New System.Drawing.Size(18, 18)
        Me.PB_LoeschKonto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PB_LoeschKonto.TabIndex = 41
        Me.PB_LoeschKonto.TabStop = False
        '
        'LB_KontoFilter
        '
        Me.LB_KontoFilter.FormattingEnabled = True
        Me.LB_KontoFilter.Location = New System.Drawing.Point(102, 30)
        Me.LB_KontoFilter.Name = "LB_KontoFilter"
        Me.LB_KontoFilter.Size = New System.Drawing.Size(90, 108)
        Me.LB_KontoFilter.Sorted = True
        Me.LB_KontoFilter.TabIndex = 1
        '
        'LB_KontoAnzeige
        '
        Me.LB_KontoAnzeige.FormattingEnabled = True
        Me.LB_KontoAnzeige.Location = New System.Drawing.Point(6, 30)
        Me.LB_KontoAnzeige.Name = "LB_KontoAnzeige"
        Me.LB_KontoAnzeige.Size = New System.Drawing.Size(90, 134)
        Me.LB_KontoAnzeige.Sorted = True
        Me.LB_KontoAnzeige.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GroupBox2.Controls.Add(Me.PictureBox2)
        Me.GroupBox2.Controls.Add(Me.PB_DatumEinAus)
        Me.GroupBox2.Controls.Add(Me.BT_Alles)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.CB_Jahr)
        Me.GroupBox2.Controls.Add(Me.TB_DatumBis)
        Me.GroupBox2.Controls.Add(Me.TB_DatumVon)
        Me.GroupBox2.Controls.Add(Me.LB_DatumVon)
        Me.GroupBox2.Controls.Add(Me.LB_DatumBis)
        Me.GroupBox2.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox2.Controls.Add(Me.DateTimePicker2)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 172)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(236, 175)
        Me.GroupBox2.TabIndex = 17
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "_Datum"
        '
        'PictureBox2
        '
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox2.Image = My.Resources.Resources.Delete2Hide
        Me.PictureBox2.Location = New System.Drawing.Point(200, 17)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox2.TabIndex = 42
        Me.PictureBox2.TabStop = False
        '
        'PB_DatumEinAus
        '
        Me.PB_DatumEinAus.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_DatumEinAus.Image = My.Resources.Resources.Green_ball
        Me.PB_DatumEinAus.Location = New System.Drawing.Point(12, 20)
        Me.PB_DatumEinAus.Name = "PB_DatumEinAus"
        Me.PB_DatumEinAus.Size = New System.Drawing.Size(15, 15)
        Me.PB_DatumEinAus.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB_DatumEinAus.TabIndex = 39
        Me.PB_DatumEinAus.TabStop = False
        '
        'BT_Alles
        '
        Me.BT_Alles.Location = New System.Drawing.Point(135, 136)
        Me.BT_Alles.Name = "BT_Alles"
        Me.BT_Alles.Size = New System.Drawing.Size(64, 23)
        Me.BT_Alles.TabIndex = 31
        Me.BT_Alles.Text = "Alles"
        Me.BT_Alles.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 120)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 13)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "_Jahr"
        '
        'CB_Jahr
        '
        Me.CB_Jahr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_Jahr.FormattingEnabled = True
        Me.CB_Jahr.Location = New System.Drawing.Point(18, 136)
        Me.CB_Jahr.Name = "CB_Jahr"
        Me.CB_Jahr.Size = New System.Drawing.Size(65, 21)
        Me.CB_Jahr.Sorted = True
        Me.CB_Jahr.TabIndex = 27
        '
        'TB_DatumBis
        '
        Me.TB_DatumBis.Location = New System.Drawing.Point(135, 66)
        Me.TB_DatumBis.Name = "TB_DatumBis"
        Me.TB_DatumBis.Size = New System.Drawing.Size(64, 20)
        Me.TB_DatumBis.TabIndex = 9
        '
        'TB_DatumVon
        '
        Me.TB_DatumVon.Location = New System.Drawing.Point(18, 67)
        Me.TB_DatumVon.Name = "TB_DatumVon"
        Me.TB_DatumVon.Size = New System.Drawing.Size(64, 20)
        Me.TB_DatumVon.TabIndex = 8
        '
        'LB_DatumVon
        '
        Me.LB_DatumVon.AutoSize = True
        Me.LB_DatumVon.Location = New System.Drawing.Point(18, 48)
        Me.LB_DatumVon.Name = "LB_DatumVon"
        Me.LB_DatumVon.Size = New System.Drawing.Size(65, 13)
        Me.LB_DatumVon.TabIndex = 2
        Me.LB_DatumVon.Text = "_Datum von"
        '
        'LB_DatumBis
        '
        Me.LB_DatumBis.AutoSize = True
        Me.LB_DatumBis.Location = New System.Drawing.Point(134, 50)
        Me.LB_DatumBis.Name = "LB_DatumBis"
        Me.LB_DatumBis.Size = New System.Drawing.Size(60, 13)
        Me.LB_DatumBis.TabIndex = 7
        Me.LB_DatumBis.Text = "_Datum bis"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(83, 67)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(19, 20)
        Me.DateTimePicker1.TabIndex = 3
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(199, 66)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(19, 20)
        Me.DateTimePicker2.TabIndex = 5
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(889, 24)
        Me.MenuStrip1.TabIndex = 24
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NeuerFilterToolStripMenuItem, Me.ToolStripSeparator1, Me.FilterSpeichernToolStripMenuItem, Me.FilterLadenToolStripMenuItem, Me.DToolStripMenuItem, Me.AbbruchToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(51, 20)
        Me.DateiToolStripMenuItem.Text = "_Datei"
        '
        'NeuerFilterToolStripMenuItem
        '
        Me.NeuerFilterToolStripMenuItem.Name = "NeuerFilterToolStripMenuItem"
        Me.NeuerFilterToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.NeuerFilterToolStripMenuItem.Text = "_Neuer Filter"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(196, 6)
        '
        'FilterSpeichernToolStripMenuItem
        '
        Me.FilterSpeichernToolStripMenuItem.Name = "FilterSpeichernToolStripMenuItem"
        Me.FilterSpeichernToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.FilterSpeichernToolStripMenuItem.Text = "_Filter speichern unter..."
        '
        'FilterLadenToolStripMenuItem
        '
        Me.FilterLadenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MS_FilterLaden})
        Me.FilterLadenToolStripMenuItem.Name = "FilterLadenToolStripMenuItem"
        Me.FilterLadenToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.FilterLadenToolStripMenuItem.Text = "_Filter laden..."
        '
        'MS_FilterLaden
        '
        Me.MS_FilterLaden.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MS_FilterLaden.Name = "MS_FilterLaden"
        Me.MS_FilterLaden.Size = New System.Drawing.Size(152, 23)
        '
        'DToolStripMenuItem
        '
        Me.DToolStripMenuItem.Name = "DToolStripMenuItem"
        Me.DToolStripMenuItem.Size = New System.Drawing.Size(196, 6)
        '
        'AbbruchToolStripMenuItem
        '
        Me.AbbruchToolStripMenuItem.Name = "AbbruchToolStripMenuItem"
        Me.AbbruchToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.AbbruchToolStripMenuItem.Text = "_Abbruch"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.PB_TagEinAus)
        Me.GroupBox1.Controls.Add(Me.PB_MonatEinAus)
        Me.GroupBox1.Controls.Add(Me.PB_JahrMonatTagEinAus)
        Me.GroupBox1.Controls.Add(Me.TB_Jahr)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.CB_JahrVon)
        Me.GroupBox1.Controls.Add(Me.CB_JahrBis)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 38)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(860, 128)
        Me.GroupBox1.TabIndex = 34
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Jahr: Monat: Tag:"
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Image = My.Resources.Resources.Delete2Hide
        Me.PictureBox1.Location = New System.Drawing.Point(834, 20)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 43
        Me.PictureBox1.TabStop = False
        '
        'PB_TagEinAus
        '
        Me.PB_TagEinAus.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_TagEinAus.Image = My.Resources.Resources.Green_ball
        Me.PB_TagEinAus.Location = New System.Drawing.Point(844, 86)
        Me.PB_TagEinAus.Name = "PB_TagEinAus"
        Me.PB_TagEinAus.Size = New System.Drawing.Size(8, 21)
        Me.PB_TagEinAus.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_TagEinAus.TabIndex = 40
        Me.PB_TagEinAus.TabStop = False
        '
        'PB_MonatEinAus
        '
        Me.PB_MonatEinAus.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_MonatEinAus.Image = My.Resources.Resources.Green_ball
        Me.PB_MonatEinAus.Location = New System.Drawing.Point(844, 56)
        Me.PB_MonatEinAus.Name = "PB_MonatEinAus"
        Me.PB_MonatEinAus.Size = New System.Drawing.Size(8, 21)
        Me.PB_MonatEinAus.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_MonatEinAus.TabIndex = 39
        Me.PB_MonatEinAus.TabStop = False
        '
        'PB_JahrMonatTagEinAus
        '
        Me.PB_JahrMonatTagEinAus.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_JahrMonatTagEinAus.Image = My.Resources.Resources.Green_ball
        Me.PB_JahrMonatTagEinAus.Location = New System.Drawing.Point(12, 21)
        Me.PB_JahrMonatTagEinAus.Name = "PB_JahrMonatTagEinAus"
        Me.PB_JahrMonatTagEinAus.Size = New System.Drawing.Size(15, 15)
        Me.PB_JahrMonatTagEinAus.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB_JahrMonatTagEinAus.TabIndex = 38
        Me.PB_JahrMonatTagEinAus.TabStop = False
        '
        'TB_Jahr
        '
        Me.TB_Jahr.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TB_Jahr.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TB_Jahr.Location = New System.Drawing.Point(563, 22)
        Me.TB_Jahr.Name = "TB_Jahr"
        Me.TB_Jahr.Size = New System.Drawing.Size(100, 13)
        Me.TB_Jahr.TabIndex = 37
        Me.TB_Jahr.Text = "_Jahr"
        Me.TB_Jahr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(740, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(16, 13)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "to"
        '
        'CB_JahrVon
        '
        Me.CB_JahrVon.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_JahrVon.FormattingEnabled = True
        Me.CB_JahrVon.Location = New System.Drawing.Point(669, 19)
        Me.CB_JahrVon.Name = "CB_JahrVon"
        Me.CB_JahrVon.Size = New System.Drawing.Size(65, 21)
        Me.CB_JahrVon.Sorted = True
        Me.CB_JahrVon.TabIndex = 33
        '
        'CB_JahrBis
        '
        Me.CB_JahrBis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_JahrBis.FormattingEnabled = True
        Me.CB_JahrBis.Location = New System.Drawing.Point(762, 19)
        Me.CB_JahrBis.Name = "CB_JahrBis"
        Me.CB_JahrBis.Size = New System.Drawing.Size(65, 21)
        Me.CB_JahrBis.Sorted = True
        Me.CB_JahrBis.TabIndex = 32
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(6, 28)
        Me.DGV.Name = "DGV"
        Me.DGV.ReadOnly = True
        Me.DGV.Size = New System.Drawing.Size(185, 110)
        Me.DGV.TabIndex = 35
        '
        'TS
        '
        Me.TS.Dock = System.Windows.Forms.DockStyle.None
        Me.TS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TS_Speichern, Me.TS_Loeschen})
        Me.TS.Location = New System.Drawing.Point(6, 139)
        Me.TS.Name = "TS"
        Me.TS.Size = New System.Drawing.Size(58, 25)
        Me.TS.TabIndex = 36
        Me.TS.Text = "ToolStrip1"
        '
        'TS_Speichern
        '
        Me.TS_Speichern.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TS_Speichern.Image = My.Resources.Resources.disk_icon2
        Me.TS_Speichern.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TS_Speichern.Name = "TS_Speichern"
        Me.TS_Speichern.Size = New System.Drawing.Size(23, 22)
        Me.TS_Speichern.Text = "TS_Speichern"
        Me.TS_Speichern.ToolTipText = "_aktueller Filter sichern"
        '
        'TS_Loeschen
        '
        Me.TS_Loeschen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TS_Loeschen.Image = My.Resources.Resources.Delete2
        Me.TS_Loeschen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TS_Loeschen.Name = "TS_Loeschen"
        Me.TS_Loeschen.Size = New System.Drawing.Size(23, 22)
        Me.TS_Loeschen.Text = "ToolStripButton1"
        Me.TS_Loeschen.ToolTipText = "_Filter löschen"
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GroupBox5.Controls.Add(Me.TS)
        Me.GroupBox5.Controls.Add(Me.DGV)
        Me.GroupBox5.Location = New System.Drawing.Point(678, 172)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(198, 175)
        Me.GroupBox5.TabIndex = 35
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Filter speichern"
        '
        'PA_Abschluss
        '
        Me.PA_Abschluss.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PA_Abschluss.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PA_Abschluss.Location = New System.Drawing.Point(-5, 358)
        Me.PA_Abschluss.Name = "PA_Abschluss"
        Me.PA_Abschluss.Size = New System.Drawing.Size(898, 51)
        Me.PA_Abschluss.TabIndex = 96
        '
        'fFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(889, 400)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.BT_Abbruch)
        Me.Controls.Add(Me.BT_OK)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.PA_Abschluss)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "fFilter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "fFilter"
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.PB_LoeschKategorie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.PB_LoeschKonto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_DatumEinAus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_TagEinAus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_MonatEinAus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_JahrMonatTagEinAus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TS.ResumeLayout(False)
        Me.TS.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BT_Abbruch As System.Windows.Forms.Button
    Friend WithEvents BT_OK As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents LB_KategorieFilter As System.Windows.Forms.ListBox
    Friend WithEvents LB_KategorieAnzeige As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents LB_KontoFilter As System.Windows.Forms.ListBox
    Friend WithEvents LB_KontoAnzeige As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TB_DatumBis As System.Windows.Forms.MaskedTextBox
    Friend WithEvents TB_DatumVon As System.Windows.Forms.MaskedTextBox
    Friend WithEvents LB_DatumVon As System.Windows.Forms.Label
    Friend WithEvents LB_DatumBis As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NeuerFilterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FilterSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CB_Jahr As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BT_Alles As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CB_JahrVon As System.Windows.Forms.ComboBox
    Friend WithEvents CB_JahrBis As System.Windows.Forms.ComboBox
    Friend WithEvents DToolStripMenuItem As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AbbruchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents TS As System.Windows.Forms.ToolStrip
    Friend WithEvents TS_Speichern As System.Windows.Forms.ToolStripButton
    Friend WithEvents TS_Loeschen As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TB_Jahr As System.Windows.Forms.TextBox
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents PB_JahrMonatTagEinAus As System.Windows.Forms.PictureBox
    Friend WithEvents PB_DatumEinAus As System.Windows.Forms.PictureBox
    Friend WithEvents PB_MonatEinAus As System.Windows.Forms.PictureBox
    Friend WithEvents PB_TagEinAus As System.Windows.Forms.PictureBox
    Friend WithEvents PB_LoeschKonto As System.Windows.Forms.PictureBox
    Friend WithEvents PB_LoeschKategorie As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents FilterLadenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MS_FilterLaden As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PA_Abschluss As System.Windows.Forms.Panel
End Class
