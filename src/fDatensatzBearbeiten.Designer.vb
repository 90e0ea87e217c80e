<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fDatensatzBearbeiten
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
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.TB_Anmerkung = New System.Windows.Forms.TextBox
        Me.TB_Datum = New System.Windows.Forms.TextBox
        Me.CB_Konto = New System.Windows.Forms.ComboBox
        Me.CB_Steuer = New System.Windows.Forms.ComboBox
        Me.LB_Kategorie = New System.Windows.Forms.Label
        Me.CB_Kategorie = New System.Windows.Forms.ComboBox
        Me.LB_Datum = New System.Windows.Forms.Label
        Me.LB_Anmerkung = New System.Windows.Forms.Label
        Me.LB_Eingang = New System.Windows.Forms.Label
        Me.LB_Steuer = New System.Windows.Forms.Label
        Me.LB_Konto = New System.Windows.Forms.Label
        Me.TB_Eingang = New System.Windows.Forms.TextBox
        Me.TB_Ausgang = New System.Windows.Forms.TextBox
        Me.TB_Beleg = New System.Windows.Forms.TextBox
        Me.LB_Ausgang = New System.Windows.Forms.Label
        Me.LB_Beleg = New System.Windows.Forms.Label
        Me.BT_OK = New System.Windows.Forms.Button
        Me.BT_Abbruch = New System.Windows.Forms.Button
        Me.PA_Abschluss = New System.Windows.Forms.Panel
        Me.BT_KontoBearbeiten = New System.Windows.Forms.Button
        Me.BT_KategorieBearbeiten = New System.Windows.Forms.Button
        Me.BT_SteuerBearbeiten = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(71, 27)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(19, 20)
        Me.DateTimePicker1.TabIndex = 141
        '
        'TB_Anmerkung
        '
        Me.TB_Anmerkung.Location = New System.Drawing.Point(10, 149)
        Me.TB_Anmerkung.Name = "TB_Anmerkung"
        Me.TB_Anmerkung.Size = New System.Drawing.Size(330, 20)
        Me.TB_Anmerkung.TabIndex = 8
        '
        'TB_Datum
        '
        Me.TB_Datum.Location = New System.Drawing.Point(10, 27)
        Me.TB_Datum.Name = "TB_Datum"
        Me.TB_Datum.Size = New System.Drawing.Size(60, 20)
        Me.TB_Datum.TabIndex = 1
        '
        'CB_Konto
        '
        Me.CB_Konto.FormattingEnabled = True
        Me.CB_Konto.Location = New System.Drawing.Point(107, 65)
        Me.CB_Konto.Name = "CB_Konto"
        Me.CB_Konto.Size = New System.Drawing.Size(82, 21)
        Me.CB_Konto.Sorted = True
        Me.CB_Konto.TabIndex = 3
        '
        'CB_Steuer
        '
        Me.CB_Steuer.DropDownWidth = 60
        Me.CB_Steuer.FormattingEnabled = True
        Me.CB_Steuer.Location = New System.Drawing.Point(232, 106)
        Me.CB_Steuer.Name = "CB_Steuer"
        Me.CB_Steuer.Size = New System.Drawing.Size(55, 21)
        Me.CB_Steuer.Sorted = True
        Me.CB_Steuer.TabIndex = 7
        '
        'LB_Kategorie
        '
        Me.LB_Kategorie.AutoSize = True
        Me.LB_Kategorie.Location = New System.Drawing.Point(229, 49)
        Me.LB_Kategorie.Name = "LB_Kategorie"
        Me.LB_Kategorie.Size = New System.Drawing.Size(58, 13)
        Me.LB_Kategorie.TabIndex = 132
        Me.LB_Kategorie.Text = "Kategorie_"
        '
        'CB_Kategorie
        '
        Me.CB_Kategorie.FormattingEnabled = True
        Me.CB_Kategorie.Location = New System.Drawing.Point(232, 65)
        Me.CB_Kategorie.Name = "CB_Kategorie"
        Me.CB_Kategorie.Size = New System.Drawing.Size(88, 21)
        Me.CB_Kategorie.Sorted = True
        Me.CB_Kategorie.TabIndex = 4
        '
        'LB_Datum
        '
        Me.LB_Datum.AutoSize = True
        Me.LB_Datum.Location = New System.Drawing.Point(7, 11)
        Me.LB_Datum.Name = "LB_Datum"
        Me.LB_Datum.Size = New System.Drawing.Size(44, 13)
        Me.LB_Datum.TabIndex = 125
        Me.LB_Datum.Text = "Datum_"
        '
        'LB_Anmerkung
        '
        Me.LB_Anmerkung.AutoSize = True
        Me.LB_Anmerkung.Location = New System.Drawing.Point(7, 133)
        Me.LB_Anmerkung.Name = "LB_Anmerkung"
        Me.LB_Anmerkung.Size = New System.Drawing.Size(67, 13)
        Me.LB_Anmerkung.TabIndex = 130
        Me.LB_Anmerkung.Text = "Anmerkung_"
        '
        'LB_Eingang
        '
        Me.LB_Eingang.AutoSize = True
        Me.LB_Eingang.Location = New System.Drawing.Point(7, 91)
        Me.LB_Eingang.Name = "LB_Eingang"
        Me.LB_Eingang.Size = New System.Drawing.Size(52, 13)
        Me.LB_Eingang.TabIndex = 135
        Me.LB_Eingang.Text = "Eingang_"
        '
        'LB_Steuer
        '
        Me.LB_Steuer.AutoSize = True
        Me.LB_Steuer.Location = New System.Drawing.Point(227, 92)
        Me.LB_Steuer.Name = "LB_Steuer"
        Me.LB_Steuer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LB_Steuer.Size = New System.Drawing.Size(44, 13)
        Me.LB_Steuer.TabIndex = 139
        Me.LB_Steuer.Text = "Steuer_"
        '
        'LB_Konto
        '
        Me.LB_Konto.AutoSize = True
        Me.LB_Konto.Location = New System.Drawing.Point(102, 50)
        Me.LB_Konto.Name = "LB_Konto"
        Me.LB_Konto.Size = New System.Drawing.Size(41, 13)
        Me.LB_Konto.TabIndex = 129
        Me.LB_Konto.Text = "Konto_"
        '
        'TB_Eingang
        '
        Me.TB_Eingang.Location = New System.Drawing.Point(10, 107)
        Me.TB_Eingang.Name = "TB_Eingang"
        Me.TB_Eingang.Size = New System.Drawing.Size(70, 20)
        Me.TB_Eingang.TabIndex = 5
        '
        'TB_Ausgang
        '
        Me.TB_Ausgang.Location = New System.Drawing.Point(109, 107)
        Me.TB_Ausgang.Name = "TB_Ausgang"
        Me.TB_Ausgang.Size = New System.Drawing.Size(70, 20)
        Me.TB_Ausgang.TabIndex = 6
        '
        'TB_Beleg
        '
        Me.TB_Beleg.Location = New System.Drawing.Point(10, 66)
        Me.TB_Beleg.Name = "TB_Beleg"
        Me.TB_Beleg.Size = New System.Drawing.Size(70, 20)
        Me.TB_Beleg.TabIndex = 2
        '
        'LB_Ausgang
        '
        Me.LB_Ausgang.AutoSize = True
        Me.LB_Ausgang.Location = New System.Drawing.Point(106, 91)
        Me.LB_Ausgang.Name = "LB_Ausgang"
        Me.LB_Ausgang.Size = New System.Drawing.Size(55, 13)
        Me.LB_Ausgang.TabIndex = 137
        Me.LB_Ausgang.Text = "Ausgang_"
        '
        'LB_Beleg
        '
        Me.LB_Beleg.AutoSize = True
        Me.LB_Beleg.Location = New System.Drawing.Point(7, 50)
        Me.LB_Beleg.Name = "LB_Beleg"
        Me.LB_Beleg.Size = New System.Drawing.Size(40, 13)
        Me.LB_Beleg.TabIndex = 127
        Me.LB_Beleg.Text = "Beleg_"
        '
        'BT_OK
        '
        Me.BT_OK.Location = New System.Drawing.Point(192, 204)
        Me.BT_OK.Name = "BT_OK"
        Me.BT_OK.Size = New System.Drawing.Size(71, 23)
        Me.BT_OK.TabIndex = 145
        Me.BT_OK.TabStop = False
        Me.BT_OK.Text = "OK"
        Me.BT_OK.UseVisualStyleBackColor = True
        '
        'BT_Abbruch
        '
        Me.BT_Abbruch.Location = New System.Drawing.Point(269, 204)
        Me.BT_Abbruch.Name = "BT_Abbruch"
        Me.BT_Abbruch.Size = New System.Drawing.Size(71, 23)
        Me.BT_Abbruch.TabIndex = 146
        Me.BT_Abbruch.TabStop = False
        Me.BT_Abbruch.Text = "Abbruch_"
        Me.BT_Abbruch.UseVisualStyleBackColor = True
        '
        'PA_Abschluss
        '
        Me.PA_Abschluss.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PA_Abschluss.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PA_Abschluss.Location = New System.Drawing.Point(-3, 186)
        Me.PA_Abschluss.Name = "PA_Abschluss"
        Me.PA_Abschluss.Size = New System.Drawing.Size(361, 92)
        Me.PA_Abschluss.TabIndex = 148
        '
        'BT_KontoBearbeiten
        '
        Me.BT_KontoBearbeiten.Image = My.Resources.Resources.Pencil3_1
        Me.BT_KontoBearbeiten.Location = New System.Drawing.Point(190, 65)
        Me.BT_KontoBearbeiten.Name = "BT_KontoBearbeiten"
        Me.BT_KontoBearbeiten.Size = New System.Drawing.Size(21, 21)
        Me.BT_KontoBearbeiten.TabIndex = 142
        Me.BT_KontoBearbeiten.TabStop = False
        Me.BT_KontoBearbeiten.UseVisualStyleBackColor = True
        '
        'BT_KategorieBearbeiten
        '
        Me.BT_KategorieBearbeiten.Image = My.Resources.Resources.Pencil3_1
        Me.BT_KategorieBearbeiten.Location = New System.Drawing.Point(321, 65)
        Me.BT_KategorieBearbeiten.Name = "BT_KategorieBearbeiten"
        Me.BT_KategorieBearbeiten.Size = New System.Drawing.Size(21, 21)
        Me.BT_KategorieBearbeiten.TabIndex = 143
        Me.BT_KategorieBearbeiten.TabStop = False
        Me.BT_KategorieBearbeiten.UseVisualStyleBackColor = True
        '
        'BT_SteuerBearbeiten
        '
        Me.BT_SteuerBearbeiten.Image = My.Resources.Resources.Pencil3_1
        Me.BT_SteuerBearbeiten.Location = New System.Drawing.Point(288, 106)
        Me.BT_SteuerBearbeiten.Name = "BT_SteuerBearbeiten"
        Me.BT_SteuerBearbeiten.Size = New System.Drawing.Size(21, 21)
        Me.BT_SteuerBearbeiten.TabIndex = 144
        Me.BT_SteuerBearbeiten.TabStop = False
        Me.BT_SteuerBearbeiten.UseVisualStyleBackColor = True
        '
        'fDatensatzBearbeiten
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(351, 239)
        Me.Controls.Add(Me.BT_OK)
        Me.Controls.Add(Me.BT_Abbruch)
        Me.Controls.Add(Me.BT_KontoBearbeiten)
        Me.Controls.Add(Me.BT_KategorieBearbeiten)
        Me.Controls.Add(Me.BT_SteuerBearbeiten)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.TB_Anmerkung)
        Me.Controls.Add(Me.TB_Datum)
        Me.Controls.Add(Me.CB_Konto)
        Me.Controls.Add(Me.CB_Steuer)
        Me.Controls.Add(Me.LB_Kategorie)
        Me.Controls.Add(Me.CB_Kategorie)
        Me.Controls.Add(Me.LB_Datum)
        Me.Controls.Add(Me.LB_Anmerkung)
        Me.Controls.Add(Me.LB_Eingang)
        Me.Controls.Add(Me.LB_Steuer)
        Me.Controls.Add(Me.LB_Konto)
        Me.Controls.Add(Me.TB_Eingang)
        Me.Controls.Add(Me.TB_Ausgang)
        Me.Controls.Add(Me.TB_Beleg)
        Me.Controls.Add(Me.LB_Ausgang)
        Me.Controls.Add(Me.LB_Beleg)
        Me.Controls.Add(Me.PA_Abschluss)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "fDatensatzBearbeiten"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "fDatensatzBearbeiten"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents TB_Anmerkung As System.Windows.Forms.TextBox
    Friend WithEvents TB_Datum As System.Windows.Forms.TextBox
    Friend WithEvents CB_Konto As System.Windows.Forms.ComboBox
    Friend WithEvents CB_Steuer As System.Windows.Forms.ComboBox
    Friend WithEvents LB_Kategorie As System.Windows.Forms.Label
    Friend WithEvents CB_Kategorie As System.Windows.Forms.ComboBox
    Friend WithEvents LB_Datum As System.Windows.Forms.Label
    Friend WithEvents LB_Anmerkung As System.Windows.Forms.Label
    Friend WithEvents LB_Eingang As System.Windows.Forms.Label
    Friend WithEvents LB_Steuer As System.Windows.Forms.Label
    Friend WithEvents LB_Konto As System.Windows.Forms.Label
    Friend WithEvents TB_Eingang As System.Windows.Forms.TextBox
    Friend WithEvents TB_Ausgang As System.Windows.Forms.TextBox
    Friend WithEvents TB_Beleg As System.Windows.Forms.TextBox
    Friend WithEvents LB_Ausgang As System.Windows.Forms.Label
    Friend WithEvents LB_Beleg As System.Windows.Forms.Label
    Friend WithEvents BT_OK As System.Windows.Forms.Button
    Friend WithEvents BT_Abbruch As System.Windows.Forms.Button
    Friend WithEvents PA_Abschluss As System.Windows.Forms.Panel
    Friend WithEvents BT_KontoBearbeiten As System.Windows.Forms.Button
    Friend WithEvents BT_KategorieBearbeiten As System.Windows.Forms.Button
    Friend WithEvents BT_SteuerBearbeiten As System.Windows.Forms.Button
End Class
