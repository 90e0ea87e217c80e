<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormD
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormD))
        Me.BT_Abbruch = New System.Windows.Forms.Button()
        Me.PA_Abschluss = New System.Windows.Forms.Panel()
        Me.LB_Steuern = New System.Windows.Forms.Label()
        Me.LB_KasSteuer = New System.Windows.Forms.Label()
        Me.LB_Kas = New System.Windows.Forms.Label()
        Me.LB_SteuerBetrag = New System.Windows.Forms.Label()
        Me.LB_Ausgang = New System.Windows.Forms.Label()
        Me.LB_Test = New System.Windows.Forms.Label()
        Me.BT_vorschau = New System.Windows.Forms.Button()
        Me.LB_eingang = New System.Windows.Forms.Label()
        Me.Laden = New System.Windows.Forms.Button()
        Me.Drucken = New System.Windows.Forms.Button()
        Me.VarAnzeigen = New System.Windows.Forms.Button()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintEinstellungen = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PrintDialog2 = New System.Windows.Forms.PrintDialog()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.SuspendLayout()
        '
        'BT_Abbruch
        '
        Me.BT_Abbruch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BT_Abbruch.Location = New System.Drawing.Point(261, 524)
        Me.BT_Abbruch.Name = "BT_Abbruch"
        Me.BT_Abbruch.Size = New System.Drawing.Size(88, 23)
        Me.BT_Abbruch.TabIndex = 39
        Me.BT_Abbruch.Text = "_Abbruch"
        Me.BT_Abbruch.UseVisualStyleBackColor = True
        '
        'PA_Abschluss
        '
        Me.PA_Abschluss.BackColor = System.Drawing.SystemColors.ControlLight
        Me.PA_Abschluss.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PA_Abschluss.Location = New System.Drawing.Point(37, 424)
        Me.PA_Abschluss.Name = "PA_Abschluss"
        Me.PA_Abschluss.Size = New System.Drawing.Size(549, 51)
        Me.PA_Abschluss.TabIndex = 38
        '
        'LB_Steuern
        '
        Me.LB_Steuern.AutoSize = True
        Me.LB_Steuern.Location = New System.Drawing.Point(193, 489)
        Me.LB_Steuern.Name = "LB_Steuern"
        Me.LB_Steuern.Size = New System.Drawing.Size(44, 13)
        Me.LB_Steuern.TabIndex = 37
        Me.LB_Steuern.Text = "Steuern"
        '
        'LB_KasSteuer
        '
        Me.LB_KasSteuer.AutoSize = True
        Me.LB_KasSteuer.Location = New System.Drawing.Point(371, 489)
        Me.LB_KasSteuer.Name = "LB_KasSteuer"
        Me.LB_KasSteuer.Size = New System.Drawing.Size(56, 13)
        Me.LB_KasSteuer.TabIndex = 36
        Me.LB_KasSteuer.Text = "KasSteuer"
        '
        'LB_Kas
        '
        Me.LB_Kas.AutoSize = True
        Me.LB_Kas.Location = New System.Drawing.Point(473, 489)
        Me.LB_Kas.Name = "LB_Kas"
        Me.LB_Kas.Size = New System.Drawing.Size(25, 13)
        Me.LB_Kas.TabIndex = 35
        Me.LB_Kas.Text = "Kas"
        '
        'LB_SteuerBetrag
        '
        Me.LB_SteuerBetrag.AutoSize = True
        Me.LB_SteuerBetrag.Location = New System.Drawing.Point(256, 489)
        Me.LB_SteuerBetrag.Name = "LB_SteuerBetrag"
        Me.LB_SteuerBetrag.Size = New System.Drawing.Size(69, 13)
        Me.LB_SteuerBetrag.TabIndex = 34
        Me.LB_SteuerBetrag.Text = "SteuerBetrag"
        '
        'LB_Ausgang
        '
        Me.LB_Ausgang.AutoSize = True
        Me.LB_Ausgang.Location = New System.Drawing.Point(136, 489)
        Me.LB_Ausgang.Name = "LB_Ausgang"
        Me.LB_Ausgang.Size = New System.Drawing.Size(49, 13)
        Me.LB_Ausgang.TabIndex = 33
        Me.LB_Ausgang.Text = "Ausgang"
        '
        'LB_Test
        '
        Me.LB_Test.AutoSize = True
        Me.LB_Test.Location = New System.Drawing.Point(355, 534)
        Me.LB_Test.Name = "LB_Test"
        Me.LB_Test.Size = New System.Drawing.Size(47, 13)
        Me.LB_Test.TabIndex = 32
        Me.LB_Test.Text = "LB_Test"
        '
        'BT_vorschau
        '
        Me.BT_vorschau.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BT_vorschau.Location = New System.Drawing.Point(149, 524)
        Me.BT_vorschau.Name = "BT_vorschau"
        Me.BT_vorschau.Size = New System.Drawing.Size(88, 23)
        Me.BT_vorschau.TabIndex = 31
        Me.BT_vorschau.Text = "_Drucken"
        Me.BT_vorschau.UseVisualStyleBackColor = True
        '
        'LB_eingang
        '
        Me.LB_eingang.AutoSize = True
        Me.LB_eingang.Location = New System.Drawing.Point(52, 489)
        Me.LB_eingang.Name = "LB_eingang"
        Me.LB_eingang.Size = New System.Drawing.Size(46, 13)
        Me.LB_eingang.TabIndex = 30
        Me.LB_eingang.Text = "Eingang"
        '
        'Laden
        '
        Me.Laden.Location = New System.Drawing.Point(55, 553)
        Me.Laden.Name = "Laden"
        Me.Laden.Size = New System.Drawing.Size(88, 23)
        Me.Laden.TabIndex = 29
        Me.Laden.Text = "BT_Laden"
        Me.Laden.UseVisualStyleBackColor = True
        '
        'Drucken
        '
        Me.Drucken.Location = New System.Drawing.Point(149, 553)
        Me.Drucken.Name = "Drucken"
        Me.Drucken.Size = New System.Drawing.Size(88, 23)
        Me.Drucken.TabIndex = 28
        Me.Drucken.Text = "var Drucken"
        Me.Drucken.UseVisualStyleBackColor = True
        '
        'VarAnzeigen
        '
        Me.VarAnzeigen.Location = New System.Drawing.Point(243, 553)
        Me.VarAnzeigen.Name = "VarAnzeigen"
        Me.VarAnzeigen.Size = New System.Drawing.Size(88, 23)
        Me.VarAnzeigen.TabIndex = 27
        Me.VarAnzeigen.Text = "Var anzeigen"
        Me.VarAnzeigen.UseVisualStyleBackColor = True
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
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'PrintDialog2
        '
        Me.PrintDialog2.UseEXDialog = True
        '
        'FormD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(723, 615)
        Me.Controls.Add(Me.BT_Abbruch)
        Me.Controls.Add(Me.PA_Abschluss)
        Me.Controls.Add(Me.LB_Steuern)
        Me.Controls.Add(Me.LB_KasSteuer)
        Me.Controls.Add(Me.LB_Kas)
        Me.Controls.Add(Me.LB_SteuerBetrag)
        Me.Controls.Add(Me.LB_Ausgang)
        Me.Controls.Add(Me.LB_Test)
        Me.Controls.Add(Me.BT_vorschau)
        Me.Controls.Add(Me.LB_eingang)
        Me.Controls.Add(Me.Laden)
        Me.Controls.Add(Me.Drucken)
        Me.Controls.Add(Me.VarAnzeigen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormD"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormD"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BT_Abbruch As System.Windows.Forms.Button
    Friend WithEvents PA_Abschluss As System.Windows.Forms.Panel
    Friend WithEvents LB_Steuern As System.Windows.Forms.Label
    Friend WithEvents LB_KasSteuer As System.Windows.Forms.Label
    Friend WithEvents LB_Kas As System.Windows.Forms.Label
    Friend WithEvents LB_SteuerBetrag As System.Windows.Forms.Label
    Friend WithEvents LB_Ausgang As System.Windows.Forms.Label
    Friend WithEvents LB_Test As System.Windows.Forms.Label
    Friend WithEvents BT_vorschau As System.Windows.Forms.Button
    Friend WithEvents LB_eingang As System.Windows.Forms.Label
    Friend WithEvents Laden As System.Windows.Forms.Button
    Friend WithEvents Drucken As System.Windows.Forms.Button
    Friend WithEvents VarAnzeigen As System.Windows.Forms.Button
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintEinstellungen As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PrintDialog2 As System.Windows.Forms.PrintDialog
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
End Class
