<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fOptionen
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
        Me.components = New System.ComponentModel.Container()
        Me.CB_Sprache = New System.Windows.Forms.ComboBox()
        Me.LB_Sprache = New System.Windows.Forms.Label()
        Me.CB_Steuer = New System.Windows.Forms.CheckBox()
        Me.CB_Kategorie = New System.Windows.Forms.CheckBox()
        Me.CB_Konto = New System.Windows.Forms.CheckBox()
        Me.CB_Beleg = New System.Windows.Forms.CheckBox()
        Me.BT_Abbruch = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PA_Abschluss = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CB_Brutto = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CB_Sprache
        '
        Me.CB_Sprache.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_Sprache.FormattingEnabled = True
        Me.CB_Sprache.Location = New System.Drawing.Point(151, 30)
        Me.CB_Sprache.Name = "CB_Sprache"
        Me.CB_Sprache.Size = New System.Drawing.Size(118, 21)
        Me.CB_Sprache.TabIndex = 0
        '
        'LB_Sprache
        '
        Me.LB_Sprache.AutoSize = True
        Me.LB_Sprache.Location = New System.Drawing.Point(148, 13)
        Me.LB_Sprache.Name = "LB_Sprache"
        Me.LB_Sprache.Size = New System.Drawing.Size(53, 13)
        Me.LB_Sprache.TabIndex = 1
        Me.LB_Sprache.Text = "_Sprache"
        '
        'CB_Steuer
        '
        Me.CB_Steuer.AutoSize = True
        Me.CB_Steuer.Location = New System.Drawing.Point(12, 99)
        Me.CB_Steuer.Name = "CB_Steuer"
        Me.CB_Steuer.Size = New System.Drawing.Size(57, 17)
        Me.CB_Steuer.TabIndex = 12
        Me.CB_Steuer.Text = "Steuer"
        Me.CB_Steuer.UseVisualStyleBackColor = True
        '
        'CB_Kategorie
        '
        Me.CB_Kategorie.AutoSize = True
        Me.CB_Kategorie.Location = New System.Drawing.Point(12, 76)
        Me.CB_Kategorie.Name = "CB_Kategorie"
        Me.CB_Kategorie.Size = New System.Drawing.Size(71, 17)
        Me.CB_Kategorie.TabIndex = 11
        Me.CB_Kategorie.Text = "Kategorie"
        Me.CB_Kategorie.UseVisualStyleBackColor = True
        '
        'CB_Konto
        '
        Me.CB_Konto.AutoSize = True
        Me.CB_Konto.Location = New System.Drawing.Point(12, 53)
        Me.CB_Konto.Name = "CB_Konto"
        Me.CB_Konto.Size = New System.Drawing.Size(54, 17)
        Me.CB_Konto.TabIndex = 10
        Me.CB_Konto.Text = "Konto"
        Me.CB_Konto.UseVisualStyleBackColor = True
        '
        'CB_Beleg
        '
        Me.CB_Beleg.AutoSize = True
        Me.CB_Beleg.Location = New System.Drawing.Point(12, 30)
        Me.CB_Beleg.Name = "CB_Beleg"
        Me.CB_Beleg.Size = New System.Drawing.Size(53, 17)
        Me.CB_Beleg.TabIndex = 9
        Me.CB_Beleg.Text = "Beleg"
        Me.CB_Beleg.UseVisualStyleBackColor = True
        '
        'BT_Abbruch
        '
        Me.BT_Abbruch.Location = New System.Drawing.Point(119, 144)
        Me.BT_Abbruch.Name = "BT_Abbruch"
        Me.BT_Abbruch.Size = New System.Drawing.Size(75, 23)
        Me.BT_Abbruch.TabIndex = 13
        Me.BT_Abbruch.Text = "Abbruch"
        Me.BT_Abbruch.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(200, 144)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 14
        Me.Button2.Text = "OK"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'PA_Abschluss
        '
        Me.PA_Abschluss.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PA_Abschluss.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PA_Abschluss.Location = New System.Drawing.Point(-2, 133)
        Me.PA_Abschluss.Name = "PA_Abschluss"
        Me.PA_Abschluss.Size = New System.Drawing.Size(290, 51)
        Me.PA_Abschluss.TabIndex = 96
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Location = New System.Drawing.Point(122, -3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(169, 73)
        Me.Panel2.TabIndex = 101
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.CB_Brutto)
        Me.Panel1.Location = New System.Drawing.Point(122, 69)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(169, 69)
        Me.Panel1.TabIndex = 102
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(26, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 103
        Me.Label1.Text = "B x (S+1)"
        '
        'CB_Brutto
        '
        Me.CB_Brutto.AutoSize = True
        Me.CB_Brutto.Location = New System.Drawing.Point(29, 29)
        Me.CB_Brutto.Name = "CB_Brutto"
        Me.CB_Brutto.Size = New System.Drawing.Size(57, 17)
        Me.CB_Brutto.TabIndex = 103
        Me.CB_Brutto.Text = "Steuer"
        Me.CB_Brutto.UseVisualStyleBackColor = True
        '
        'fOptionen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(287, 179)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.BT_Abbruch)
        Me.Controls.Add(Me.CB_Steuer)
        Me.Controls.Add(Me.CB_Kategorie)
        Me.Controls.Add(Me.CB_Konto)
        Me.Controls.Add(Me.CB_Beleg)
        Me.Controls.Add(Me.LB_Sprache)
        Me.Controls.Add(Me.CB_Sprache)
        Me.Controls.Add(Me.PA_Abschluss)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "fOptionen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "_Optionen"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CB_Sprache As System.Windows.Forms.ComboBox
    Friend WithEvents LB_Sprache As System.Windows.Forms.Label
    Friend WithEvents CB_Steuer As System.Windows.Forms.CheckBox
    Friend WithEvents CB_Kategorie As System.Windows.Forms.CheckBox
    Friend WithEvents CB_Konto As System.Windows.Forms.CheckBox
    Friend WithEvents CB_Beleg As System.Windows.Forms.CheckBox
    Friend WithEvents BT_Abbruch As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PA_Abschluss As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CB_Brutto As System.Windows.Forms.CheckBox
End Class
