<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ftxtExport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ftxtExport))
        Me.BT_Abbruch = New System.Windows.Forms.Button()
        Me.BT_Speichern = New System.Windows.Forms.Button()
        Me.TB_Tennzeichen = New System.Windows.Forms.Label()
        Me.CB_Trennzeichen = New System.Windows.Forms.ComboBox()
        Me.LB_TempAnzeige = New System.Windows.Forms.ListBox()
        Me.LB_Formnahme = New System.Windows.Forms.Label()
        Me.GB_CheckBoxen = New System.Windows.Forms.GroupBox()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.PA_Abschluss = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'BT_Abbruch
        '
        Me.BT_Abbruch.Location = New System.Drawing.Point(807, 336)
        Me.BT_Abbruch.Name = "BT_Abbruch"
        Me.BT_Abbruch.Size = New System.Drawing.Size(75, 23)
        Me.BT_Abbruch.TabIndex = 9
        Me.BT_Abbruch.Text = "_Abbruch"
        Me.BT_Abbruch.UseVisualStyleBackColor = True
        '
        'BT_Speichern
        '
        Me.BT_Speichern.Location = New System.Drawing.Point(726, 336)
        Me.BT_Speichern.Name = "BT_Speichern"
        Me.BT_Speichern.Size = New System.Drawing.Size(75, 23)
        Me.BT_Speichern.TabIndex = 8
        Me.BT_Speichern.Text = "_Speichern"
        Me.BT_Speichern.UseVisualStyleBackColor = True
        '
        'TB_Tennzeichen
        '
        Me.TB_Tennzeichen.AutoSize = True
        Me.TB_Tennzeichen.Location = New System.Drawing.Point(54, 65)
        Me.TB_Tennzeichen.Name = "TB_Tennzeichen"
        Me.TB_Tennzeichen.Size = New System.Drawing.Size(72, 13)
        Me.TB_Tennzeichen.TabIndex = 15
        Me.TB_Tennzeichen.Text = "Trennzeichen"
        '
        'CB_Trennzeichen
        '
        Me.CB_Trennzeichen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_Trennzeichen.FormattingEnabled = True
        Me.CB_Trennzeichen.Location = New System.Drawing.Point(13, 62)
        Me.CB_Trennzeichen.Name = "CB_Trennzeichen"
        Me.CB_Trennzeichen.Size = New System.Drawing.Size(35, 21)
        Me.CB_Trennzeichen.TabIndex = 14
        '
        'LB_TempAnzeige
        '
        Me.LB_TempAnzeige.FormattingEnabled = True
        Me.LB_TempAnzeige.Location = New System.Drawing.Point(13, 201)
        Me.LB_TempAnzeige.Name = "LB_TempAnzeige"
        Me.LB_TempAnzeige.Size = New System.Drawing.Size(869, 108)
        Me.LB_TempAnzeige.TabIndex = 13
        '
        'LB_Formnahme
        '
        Me.LB_Formnahme.AutoSize = True
        Me.LB_Formnahme.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB_Formnahme.Location = New System.Drawing.Point(6, 12)
        Me.LB_Formnahme.Name = "LB_Formnahme"
        Me.LB_Formnahme.Size = New System.Drawing.Size(187, 37)
        Me.LB_Formnahme.TabIndex = 12
        Me.LB_Formnahme.Text = "txt - Export"
        '
        'GB_CheckBoxen
        '
        Me.GB_CheckBoxen.Location = New System.Drawing.Point(12, 89)
        Me.GB_CheckBoxen.Name = "GB_CheckBoxen"
        Me.GB_CheckBoxen.Size = New System.Drawing.Size(870, 106)
        Me.GB_CheckBoxen.TabIndex = 11
        Me.GB_CheckBoxen.TabStop = False
        Me.GB_CheckBoxen.Text = "Spaltenauswahl"
        '
        'PA_Abschluss
        '
        Me.PA_Abschluss.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PA_Abschluss.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PA_Abschluss.Location = New System.Drawing.Point(-2, 322)
        Me.PA_Abschluss.Name = "PA_Abschluss"
        Me.PA_Abschluss.Size = New System.Drawing.Size(902, 52)
        Me.PA_Abschluss.TabIndex = 98
        '
        'ftxtExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(894, 369)
        Me.Controls.Add(Me.TB_Tennzeichen)
        Me.Controls.Add(Me.CB_Trennzeichen)
        Me.Controls.Add(Me.LB_TempAnzeige)
        Me.Controls.Add(Me.LB_Formnahme)
        Me.Controls.Add(Me.GB_CheckBoxen)
        Me.Controls.Add(Me.BT_Abbruch)
        Me.Controls.Add(Me.BT_Speichern)
        Me.Controls.Add(Me.PA_Abschluss)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ftxtExport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ftxtExport"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BT_Abbruch As System.Windows.Forms.Button
    Friend WithEvents BT_Speichern As System.Windows.Forms.Button
    Friend WithEvents TB_Tennzeichen As System.Windows.Forms.Label
    Friend WithEvents CB_Trennzeichen As System.Windows.Forms.ComboBox
    Friend WithEvents LB_TempAnzeige As System.Windows.Forms.ListBox
    Friend WithEvents LB_Formnahme As System.Windows.Forms.Label
    Friend WithEvents GB_CheckBoxen As System.Windows.Forms.GroupBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents PA_Abschluss As System.Windows.Forms.Panel
End Class
