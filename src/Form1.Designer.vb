<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.DGV_1 = New System.Windows.Forms.DataGridView
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NachExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TXTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.ExtrasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FilterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ProjektdatenBearbeitenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OptionenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BindingNavigator1 = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorCountItem = New System.Windows.Forms.ToolStripLabel
        Me.BindingNavigatorDeleteItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorMoveFirstItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorMovePreviousItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.BindingNavigatorPositionItem = New System.Windows.Forms.ToolStripTextBox
        Me.BindingNavigatorSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.BindingNavigatorMoveNextItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorMoveLastItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton
        Me.TB_Eingang = New System.Windows.Forms.TextBox
        Me.TB_Ausgang = New System.Windows.Forms.TextBox
        Me.TB_Kasse = New System.Windows.Forms.TextBox
        Me.TB_KasseSteuern = New System.Windows.Forms.TextBox
        Me.TB_Steuern = New System.Windows.Forms.TextBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.LB_Firma = New System.Windows.Forms.Label
        Me.LB_Name = New System.Windows.Forms.Label
        Me.LB_Strasse = New System.Windows.Forms.Label
        Me.LB_Ort = New System.Windows.Forms.Label
        Me.LB_Tel = New System.Windows.Forms.Label
        Me.LB_Kassenbuch = New System.Windows.Forms.Label
        Me.LB_Projektname = New System.Windows.Forms.Label
        Me.LB_Periode = New System.Windows.Forms.Label
        Me.TS_Filter = New System.Windows.Forms.ToolStrip
        Me.TS_NeueDatei = New System.Windows.Forms.ToolStripButton
        Me.TS_DateiOeffnen = New System.Windows.Forms.ToolStripButton
        Me.TS_Speichern = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripSeparator
        Me.TS_Drucken = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton14 = New System.Windows.Forms.ToolStripSeparator
        Me.TS_FilterBearbeiten = New System.Windows.Forms.ToolStripButton
        Me.TS_FlterAuswahl = New System.Windows.Forms.ToolStripComboBox
        Me.TS_FilterEinAus = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.TS_ExcelExport = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton
        Me.BT_Temp_ListeExport = New System.Windows.Forms.Button
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.BindingSource2 = New System.Windows.Forms.BindingSource(Me.components)
        Me.PA_Abschluss = New System.Windows.Forms.Panel
        Me.BT_Beenden = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LB_Spaltenbreiten = New System.Windows.Forms.Label
        Me.BT_Freeware = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        CType(Me.DGV_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.BindingNavigator1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BindingNavigator1.SuspendLayout()
        Me.TS_Filter.SuspendLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGV_1
        '
        Me.DGV_1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV_1.Location = New System.Drawing.Point(12, 158)
        Me.DGV_1.MultiSelect = False
        Me.DGV_1.Name = "DGV_1"
        Me.DGV_1.ReadOnly = True
        Me.DGV_1.Size = New System.Drawing.Size(781, 228)
        Me.DGV_1.TabIndex = 0
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ExtrasToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1107, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3, Me.ToolStripSeparator3, Me.ToolStripMenuItem4, Me.ToolStripSeparator5, Me.ExportToolStripMenuItem, Me.ToolStripSeparator4, Me.DruckenToolStripMenuItem, Me.ToolStripSeparator1, Me.ToolStripMenuItem5})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(51, 20)
        Me.ToolStripMenuItem1.Text = "_Datei"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(234, 22)
        Me.ToolStripMenuItem3.Text = "_Neues Kassenbuch erstellen..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(231, 6)
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(234, 22)
        Me.ToolStripMenuItem4.Text = "_Kassenbuch öffnen..."
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(231, 6)
        '
        'ExportToolStripMenuItem
        '
        Me.ExportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NachExcelToolStripMenuItem, Me.TXTToolStripMenuItem})
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
        Me.ExportToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.ExportToolStripMenuItem.Text = "_Export..."
        '
        'NachExcelToolStripMenuItem
        '
        Me.NachExcelToolStripMenuItem.Name = "NachExcelToolStripMenuItem"
        Me.NachExcelToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.NachExcelToolStripMenuItem.Text = "_nach Excel..."
        '
        'TXTToolStripMenuItem
        '
        Me.TXTToolStripMenuItem.Name = "TXTToolStripMenuItem"
        Me.TXTToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.TXTToolStripMenuItem.Text = "_TXT..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(231, 6)
        '
        'DruckenToolStripMenuItem
        '
        Me.DruckenToolStripMenuItem.Name = "DruckenToolStripMenuItem"
        Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.DruckenToolStripMenuItem.Text = "_Drucken..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(231, 6)
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(234, 22)
        Me.ToolStripMenuItem5.Text = "_Beenden"
        '
        'ExtrasToolStripMenuItem
        '
        Me.ExtrasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FilterToolStripMenuItem, Me.ProjektdatenBearbeitenToolStripMenuItem, Me.OptionenToolStripMenuItem})
        Me.ExtrasToolStripMenuItem.Name = "ExtrasToolStripMenuItem"
        Me.ExtrasToolStripMenuItem.Size = New System.Drawing.Size(54, 20)
        Me.ExtrasToolStripMenuItem.Text = "_Extras"
        '
        'FilterToolStripMenuItem
        '
        Me.FilterToolStripMenuItem.Name = "FilterToolStripMenuItem"
        Me.FilterToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.FilterToolStripMenuItem.Text = "_Filter..."
        '
        'ProjektdatenBearbeitenToolStripMenuItem
        '
        Me.ProjektdatenBearbeitenToolStripMenuItem.Name = "ProjektdatenBearbeitenToolStripMenuItem"
        Me.ProjektdatenBearbeitenToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.ProjektdatenBearbeitenToolStripMenuItem.Text = "_Projektdaten bearbeiten..."
        '
        'OptionenToolStripMenuItem
        '
        Me.OptionenToolStripMenuItem.Name = "OptionenToolStripMenuItem"
        Me.OptionenToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.OptionenToolStripMenuItem.Text = "_Optionen..."
        '
        'BindingNavigator1
        '
        Me.BindingNavigator1.AddNewItem = Nothing
        Me.BindingNavigator1.CountItem = Me.BindingNavigatorCountItem
        Me.BindingNavigator1.CountItemFormat = "> {0}"
        Me.BindingNavigator1.DeleteItem = Me.BindingNavigatorDeleteItem
        Me.BindingNavigator1.Dock = System.Windows.Forms.DockStyle.None
        Me.BindingNavigator1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorMoveFirstItem, Me.BindingNavigatorMovePreviousItem, Me.BindingNavigatorSeparator, Me.BindingNavigatorPositionItem, Me.BindingNavigatorCountItem, Me.BindingNavigatorSeparator1, Me.BindingNavigatorMoveNextItem, Me.BindingNavigatorMoveLastItem, Me.BindingNavigatorSeparator2, Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripButton4, Me.BindingNavigatorDeleteItem})
        Me.BindingNavigator1.Location = New System.Drawing.Point(10, 389)
        Me.BindingNavigator1.MoveFirstItem = Me.BindingNavigatorMoveFirstItem
        Me.BindingNavigator1.MoveLastItem = Me.BindingNavigatorMoveLastItem
        Me.BindingNavigator1.MoveNextItem = Me.BindingNavigatorMoveNextItem
        Me.BindingNavigator1.MovePreviousItem = Me.BindingNavigatorMovePreviousItem
        Me.BindingNavigator1.Name = "BindingNavigator1"
        Me.BindingNavigator1.PositionItem = Me.BindingNavigatorPositionItem
        Me.BindingNavigator1.Size = New System.Drawing.Size(298, 25)
        Me.BindingNavigator1.TabIndex = 6
        Me.BindingNavigator1.Text = "BindingNavigator1"
        '
        'BindingNavigatorCountItem
        '
        Me.BindingNavigatorCountItem.Name = "BindingNavigatorCountItem"
        Me.BindingNavigatorCountItem.Size = New System.Drawing.Size(32, 22)
        Me.BindingNavigatorCountItem.Text = "> {0}"
        Me.BindingNavigatorCountItem.ToolTipText = "Die Gesamtanzahl der Elemente."
        '
        'BindingNavigatorDeleteItem
        '
        Me.BindingNavigatorDeleteItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorDeleteItem.Image = CType(resources.GetObject("BindingNavigatorDeleteItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorDeleteItem.Name = "BindingNavigatorDeleteItem"
        Me.BindingNavigatorDeleteItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorDeleteItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorDeleteItem.Text = "Löschen"
        '
        'BindingNavigatorMoveFirstItem
        '
        Me.BindingNavigatorMoveFirstItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveFirstItem.Image = CType(resources.GetObject("BindingNavigatorMoveFirstItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveFirstItem.Name = "BindingNavigatorMoveFirstItem"
        Me.BindingNavigatorMoveFirstItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveFirstItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveFirstItem.Text = "Erste verschieben"
        '
        'BindingNavigatorMovePreviousItem
        '
        Me.BindingNavigatorMovePreviousItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMovePreviousItem.Image = CType(resources.GetObject("BindingNavigatorMovePreviousItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMovePreviousItem.Name = "BindingNavigatorMovePreviousItem"
        Me.BindingNavigatorMovePreviousItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMovePreviousItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMovePreviousItem.Text = "Vorherige verschieben"
        '
        'BindingNavigatorSeparator
        '
        Me.BindingNavigatorSeparator.Name = "BindingNavigatorSeparator"
        Me.BindingNavigatorSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'BindingNavigatorPositionItem
        '
        Me.BindingNavigatorPositionItem.AccessibleName = "Position"
        Me.BindingNavigatorPositionItem.AutoSize = False
        Me.BindingNavigatorPositionItem.Name = "BindingNavigatorPositionItem"
        Me.BindingNavigatorPositionItem.Size = New System.Drawing.Size(50, 23)
        Me.BindingNavigatorPositionItem.Text = "0"
        Me.BindingNavigatorPositionItem.ToolTipText = "Aktuelle Position"
        '
        'BindingNavigatorSeparator1
        '
        Me.BindingNavigatorSeparator1.Name = "BindingNavigatorSeparator1"
        Me.BindingNavigatorSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'BindingNavigatorMoveNextItem
        '
        Me.BindingNavigatorMoveNextItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveNextItem.Image = CType(resources.GetObject("BindingNavigatorMoveNextItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveNextItem.Name = "BindingNavigatorMoveNextItem"
        Me.BindingNavigatorMoveNextItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveNextItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveNextItem.Text = "Nächste verschieben"
        '
        'BindingNavigatorMoveLastItem
        '
        Me.BindingNavigatorMoveLastItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveLastItem.Image = CType(resources.GetObject("BindingNavigatorMoveLastItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveLastItem.Name = "BindingNavigatorMoveLastItem"
        Me.BindingNavigatorMoveLastItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveLastItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveLastItem.Text = "Letzte verschieben"
        '
        'BindingNavigatorSeparator2
        '
        Me.BindingNavigatorSeparator2.Name = "BindingNavigatorSeparator2"
        Me.BindingNavigatorSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = My.Resources.Resources.Add
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = My.Resources.Resources.Copy_v4
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton2.Text = "ToolStripButton2"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = My.Resources.Resources.Pencil3_2
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton4.Text = "ToolStripButton4"
        '
        'TB_Eingang
        '
        Me.TB_Eingang.BackColor = System.Drawing.SystemColors.Control
        Me.TB_Eingang.Location = New System.Drawing.Point(455, 392)
        Me.TB_Eingang.Name = "TB_Eingang"
        Me.TB_Eingang.ReadOnly = True
        Me.TB_Eingang.Size = New System.Drawing.Size(100, 20)
        Me.TB_Eingang.TabIndex = 21
        Me.TB_Eingang.TabStop = False
        '
        'TB_Ausgang
        '
        Me.TB_Ausgang.BackColor = System.Drawing.SystemColors.Control
        Me.TB_Ausgang.Location = New System.Drawing.Point(561, 392)
        Me.TB_Ausgang.Name = "TB_Ausgang"
        Me.TB_Ausgang.ReadOnly = True
        Me.TB_Ausgang.Size = New System.Drawing.Size(100, 20)
        Me.TB_Ausgang.TabIndex = 24
        Me.TB_Ausgang.TabStop = False
        '
        'TB_Kasse
        '
        Me.TB_Kasse.BackColor = System.Drawing.SystemColors.Control
        Me.TB_Kasse.Location = New System.Drawing.Point(875, 392)
        Me.TB_Kasse.Name = "TB_Kasse"
        Me.TB_Kasse.ReadOnly = True
        Me.TB_Kasse.Size = New System.Drawing.Size(100, 20)
        Me.TB_Kasse.TabIndex = 26
        Me.TB_Kasse.TabStop = False
        '
        'TB_KasseSteuern
        '
        Me.TB_KasseSteuern.BackColor = System.Drawing.SystemColors.Control
        Me.TB_KasseSteuern.Location = New System.Drawing.Point(773, 392)
        Me.TB_KasseSteuern.Name = "TB_KasseSteuern"
        Me.TB_KasseSteuern.ReadOnly = True
        Me.TB_KasseSteuern.Size = New System.Drawing.Size(100, 20)
        Me.TB_KasseSteuern.TabIndex = 25
        Me.TB_KasseSteuern.TabStop = False
        '
        'TB_Steuern
        '
        Me.TB_Steuern.BackColor = System.Drawing.SystemColors.Control
        Me.TB_Steuern.Location = New System.Drawing.Point(667, 392)
        Me.TB_Steuern.Name = "TB_Steuern"
        Me.TB_Steuern.ReadOnly = True
        Me.TB_Steuern.Size = New System.Drawing.Size(100, 20)
        Me.TB_Steuern.TabIndex = 27
        Me.TB_Steuern.TabStop = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'LB_Firma
        '
        Me.LB_Firma.AutoSize = True
        Me.LB_Firma.Location = New System.Drawing.Point(334, 63)
        Me.LB_Firma.Name = "LB_Firma"
        Me.LB_Firma.Size = New System.Drawing.Size(32, 13)
        Me.LB_Firma.TabIndex = 39
        Me.LB_Firma.Text = "Firma"
        '
        'LB_Name
        '
        Me.LB_Name.AutoSize = True
        Me.LB_Name.Location = New System.Drawing.Point(334, 79)
        Me.LB_Name.Name = "LB_Name"
        Me.LB_Name.Size = New System.Drawing.Size(35, 13)
        Me.LB_Name.TabIndex = 40
        Me.LB_Name.Text = "Name"
        '
        'LB_Strasse
        '
        Me.LB_Strasse.AutoSize = True
        Me.LB_Strasse.Location = New System.Drawing.Point(334, 95)
        Me.LB_Strasse.Name = "LB_Strasse"
        Me.LB_Strasse.Size = New System.Drawing.Size(42, 13)
        Me.LB_Strasse.TabIndex = 41
        Me.LB_Strasse.Text = "Strasse"
        '
        'LB_Ort
        '
        Me.LB_Ort.AutoSize = True
        Me.LB_Ort.Location = New System.Drawing.Point(334, 111)
        Me.LB_Ort.Name = "LB_Ort"
        Me.LB_Ort.Size = New System.Drawing.Size(21, 13)
        Me.LB_Ort.TabIndex = 42
        Me.LB_Ort.Text = "Ort"
        '
        'LB_Tel
        '
        Me.LB_Tel.AutoSize = True
        Me.LB_Tel.Location = New System.Drawing.Point(334, 130)
        Me.LB_Tel.Name = "LB_Tel"
        Me.LB_Tel.Size = New System.Drawing.Size(22, 13)
        Me.LB_Tel.TabIndex = 43
        Me.LB_Tel.Text = "Tel"
        '
        'LB_Kassenbuch
        '
        Me.LB_Kassenbuch.AutoSize = True
        Me.LB_Kassenbuch.Font = New System.Drawing.Font("Arial Narrow", 20.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB_Kassenbuch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(5, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.LB_Kassenbuch.Location = New System.Drawing.Point(9, 57)
        Me.LB_Kassenbuch.Name = "LB_Kassenbuch"
        Me.LB_Kassenbuch.Size = New System.Drawing.Size(198, 31)
        Me.LB_Kassenbuch.TabIndex = 78
        Me.LB_Kassenbuch.Text = "E-Cashbook v1.2 "
        '
        'LB_Projektname
        '
        Me.LB_Projektname.AutoSize = True
        Me.LB_Projektname.Location = New System.Drawing.Point(13, 106)
        Me.LB_Projektname.Name = "LB_Projektname"
        Me.LB_Projektname.Size = New System.Drawing.Size(66, 13)
        Me.LB_Projektname.TabIndex = 86
        Me.LB_Projektname.Text = "Projektname"
        '
        'LB_Periode
        '
        Me.LB_Periode.AutoSize = True
        Me.LB_Periode.Location = New System.Drawing.Point(13, 128)
        Me.LB_Periode.Name = "LB_Periode"
        Me.LB_Periode.Size = New System.Drawing.Size(43, 13)
        Me.LB_Periode.TabIndex = 85
        Me.LB_Periode.Text = "Periode"
        '
        'TS_Filter
        '
        Me.TS_Filter.Dock = System.Windows.Forms.DockStyle.None
        Me.TS_Filter.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TS_NeueDatei, Me.TS_DateiOeffnen, Me.TS_Speichern, Me.ToolStripButton3, Me.TS_Drucken, Me.ToolStripButton14, Me.TS_FilterBearbeiten, Me.TS_FlterAuswahl, Me.TS_FilterEinAus, Me.ToolStripSeparator2, Me.TS_ExcelExport, Me.ToolStripButton6})
        Me.TS_Filter.Location = New System.Drawing.Point(9, 29)
        Me.TS_Filter.Name = "TS_Filter"
        Me.TS_Filter.Size = New System.Drawing.Size(316, 25)
        Me.TS_Filter.TabIndex = 90
        Me.TS_Filter.Text = "ToolStrip1"
        '
        'TS_NeueDatei
        '
        Me.TS_NeueDatei.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TS_NeueDatei.Image = My.Resources.Resources.report_add_icon2
        Me.TS_NeueDatei.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TS_NeueDatei.Name = "TS_NeueDatei"
        Me.TS_NeueDatei.Size = New System.Drawing.Size(23, 22)
        Me.TS_NeueDatei.Text = "ToolStripButton1"
        '
        'TS_DateiOeffnen
        '
        Me.TS_DateiOeffnen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TS_DateiOeffnen.Image = CType(resources.GetObject("TS_DateiOeffnen.Image"), System.Drawing.Image)
        Me.TS_DateiOeffnen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TS_DateiOeffnen.Name = "TS_DateiOeffnen"
        Me.TS_DateiOeffnen.Size = New System.Drawing.Size(23, 22)
        Me.TS_DateiOeffnen.Text = "ToolStripButton2"
        '
        'TS_Speichern
        '
        Me.TS_Speichern.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TS_Speichern.Image = My.Resources.Resources.disk_icon2
        Me.TS_Speichern.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TS_Speichern.Name = "TS_Speichern"
        Me.TS_Speichern.Size = New System.Drawing.Size(23, 22)
        Me.TS_Speichern.Text = "ToolStripButton1"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(6, 25)
        '
        'TS_Drucken
        '
        Me.TS_Drucken.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TS_Drucken.Image = My.Resources.Resources.printer_icon2
        Me.TS_Drucken.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TS_Drucken.Name = "TS_Drucken"
        Me.TS_Drucken.Size = New System.Drawing.Size(23, 22)
        Me.TS_Drucken.Text = "ToolStripButton5"
        '
        'ToolStripButton14
        '
        Me.ToolStripButton14.Name = "ToolStripButton14"
        Me.ToolStripButton14.Size = New System.Drawing.Size(6, 25)
        '
        'TS_FilterBearbeiten
        '
        Me.TS_FilterBearbeiten.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TS_FilterBearbeiten.Image = CType(resources.GetObject("TS_FilterBearbeiten.Image"), System.Drawing.Image)
        Me.TS_FilterBearbeiten.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TS_FilterBearbeiten.Name = "TS_FilterBearbeiten"
        Me.TS_FilterBearbeiten.Size = New System.Drawing.Size(23, 22)
        Me.TS_FilterBearbeiten.Text = "ToolStripButton4"
        '
        'TS_FlterAuswahl
        '
        Me.TS_FlterAuswahl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TS_FlterAuswahl.Name = "TS_FlterAuswahl"
        Me.TS_FlterAuswahl.Size = New System.Drawing.Size(100, 25)
        '
        'TS_FilterEinAus
        '
        Me.TS_FilterEinAus.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TS_FilterEinAus.Image = My.Resources.Resources.FilterAus
        Me.TS_FilterEinAus.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TS_FilterEinAus.Name = "TS_FilterEinAus"
        Me.TS_FilterEinAus.Size = New System.Drawing.Size(23, 22)
        Me.TS_FilterEinAus.Text = "ToolStripButton2"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'TS_ExcelExport
        '
        Me.TS_ExcelExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TS_ExcelExport.Enabled = False
        Me.TS_ExcelExport.Image = My.Resources.Resources.page_excel_icon2
        Me.TS_ExcelExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TS_ExcelExport.Name = "TS_ExcelExport"
        Me.TS_ExcelExport.Size = New System.Drawing.Size(23, 22)
        Me.TS_ExcelExport.Text = "ToolStripButton5"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton6.Image = My.Resources.Resources.TXT
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton6.Text = "ToolStripButton6"
        '
        'BT_Temp_ListeExport
        '
        Me.BT_Temp_ListeExport.Location = New System.Drawing.Point(667, 36)
        Me.BT_Temp_ListeExport.Name = "BT_Temp_ListeExport"
        Me.BT_Temp_ListeExport.Size = New System.Drawing.Size(75, 23)
        Me.BT_Temp_ListeExport.TabIndex = 94
        Me.BT_Temp_ListeExport.Text = "ListeExport"
        Me.BT_Temp_ListeExport.UseVisualStyleBackColor = True
        '
        'PA_Abschluss
        '
        Me.PA_Abschluss.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PA_Abschluss.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PA_Abschluss.Location = New System.Drawing.Point(30, 472)
        Me.PA_Abschluss.Name = "PA_Abschluss"
        Me.PA_Abschluss.Size = New System.Drawing.Size(549, 51)
        Me.PA_Abschluss.TabIndex = 95
        '
        'BT_Beenden
        '
        Me.BT_Beenden.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BT_Beenden.Location = New System.Drawing.Point(585, 472)
        Me.BT_Beenden.Name = "BT_Beenden"
        Me.BT_Beenden.Size = New System.Drawing.Size(88, 23)
        Me.BT_Beenden.TabIndex = 96
        Me.BT_Beenden.TabStop = False
        Me.BT_Beenden.Text = "Beenden"
        Me.BT_Beenden.UseVisualStyleBackColor = True
        '
        'LB_Spaltenbreiten
        '
        Me.LB_Spaltenbreiten.AutoSize = True
        Me.LB_Spaltenbreiten.Location = New System.Drawing.Point(480, 36)
        Me.LB_Spaltenbreiten.Name = "LB_Spaltenbreiten"
        Me.LB_Spaltenbreiten.Size = New System.Drawing.Size(75, 13)
        Me.LB_Spaltenbreiten.TabIndex = 99
        Me.LB_Spaltenbreiten.Text = "Spaltenbreiten"
        Me.LB_Spaltenbreiten.Visible = False
        '
        'BT_Freeware
        '
        Me.BT_Freeware.Location = New System.Drawing.Point(667, 66)
        Me.BT_Freeware.Name = "BT_Freeware"
        Me.BT_Freeware.Size = New System.Drawing.Size(75, 23)
        Me.BT_Freeware.TabIndex = 100
        Me.BT_Freeware.Text = "Freeware"
        Me.BT_Freeware.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(667, 90)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 101
        Me.Button1.Text = "Pro"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1107, 549)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.BT_Freeware)
        Me.Controls.Add(Me.LB_Spaltenbreiten)
        Me.Controls.Add(Me.BT_Beenden)
        Me.Controls.Add(Me.PA_Abschluss)
        Me.Controls.Add(Me.BT_Temp_ListeExport)
        Me.Controls.Add(Me.TS_Filter)
        Me.Controls.Add(Me.LB_Projektname)
        Me.Controls.Add(Me.LB_Periode)
        Me.Controls.Add(Me.LB_Kassenbuch)
        Me.Controls.Add(Me.LB_Tel)
        Me.Controls.Add(Me.LB_Ort)
        Me.Controls.Add(Me.LB_Strasse)
        Me.Controls.Add(Me.LB_Name)
        Me.Controls.Add(Me.LB_Firma)
        Me.Controls.Add(Me.TB_Steuern)
        Me.Controls.Add(Me.TB_Kasse)
        Me.Controls.Add(Me.TB_KasseSteuern)
        Me.Controls.Add(Me.TB_Ausgang)
        Me.Controls.Add(Me.TB_Eingang)
        Me.Controls.Add(Me.BindingNavigator1)
        Me.Controls.Add(Me.DGV_1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(950, 450)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BrireVel  E-Cashbook: "
        CType(Me.DGV_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.BindingNavigator1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BindingNavigator1.ResumeLayout(False)
        Me.BindingNavigator1.PerformLayout()
        Me.TS_Filter.ResumeLayout(False)
        Me.TS_Filter.PerformLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DGV_1 As System.Windows.Forms.DataGridView
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents BindingNavigator1 As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorCountItem As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BindingNavigatorDeleteItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMoveFirstItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMovePreviousItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorPositionItem As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents BindingNavigatorSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorMoveNextItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMoveLastItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents TB_Eingang As System.Windows.Forms.TextBox
    Friend WithEvents TB_Ausgang As System.Windows.Forms.TextBox
    Friend WithEvents TB_Kasse As System.Windows.Forms.TextBox
    Friend WithEvents TB_KasseSteuern As System.Windows.Forms.TextBox
    Friend WithEvents ExtrasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FilterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProjektdatenBearbeitenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TB_Steuern As System.Windows.Forms.TextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents BindingSource2 As System.Windows.Forms.BindingSource
    Friend WithEvents LB_Firma As System.Windows.Forms.Label
    Friend WithEvents LB_Name As System.Windows.Forms.Label
    Friend WithEvents LB_Strasse As System.Windows.Forms.Label
    Friend WithEvents LB_Ort As System.Windows.Forms.Label
    Friend WithEvents LB_Tel As System.Windows.Forms.Label
    Friend WithEvents LB_Kassenbuch As System.Windows.Forms.Label
    Friend WithEvents LB_Projektname As System.Windows.Forms.Label
    Friend WithEvents LB_Periode As System.Windows.Forms.Label
    Friend WithEvents TS_Filter As System.Windows.Forms.ToolStrip
    Friend WithEvents TS_NeueDatei As System.Windows.Forms.ToolStripButton
    Friend WithEvents TS_DateiOeffnen As System.Windows.Forms.ToolStripButton
    Friend WithEvents TS_Speichern As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TS_FilterEinAus As System.Windows.Forms.ToolStripButton
    Friend WithEvents TS_FilterBearbeiten As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TS_FlterAuswahl As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NachExcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TXTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TS_ExcelExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TS_Drucken As System.Windows.Forms.ToolStripButton
    Friend WithEvents BT_Temp_ListeExport As System.Windows.Forms.Button
    Friend WithEvents PA_Abschluss As System.Windows.Forms.Panel
    Friend WithEvents BT_Beenden As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents LB_Spaltenbreiten As System.Windows.Forms.Label
    Friend WithEvents BT_Freeware As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button

End Class
