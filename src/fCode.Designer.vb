<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fCode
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
        Me.BT_Abbruch = New System.Windows.Forms.Button()
        Me.BT_OK = New System.Windows.Forms.Button()
        Me.PA_Abschluss = New System.Windows.Forms.Panel()
        Me.TB_Name = New System.Windows.Forms.TextBox()
        Me.LB_Name = New System.Windows.Forms.Label()
        Me.LB_Vorname = New System.Windows.Forms.Label()
        Me.TB_Vorname = New System.Windows.Forms.TextBox()
        Me.LB_Ort = New System.Windows.Forms.Label()
        Me.TB_Ort = New System.Windows.Forms.TextBox()
        Me.LB_Land = New System.Windows.Forms.Label()
        Me.TB_Land = New System.Windows.Forms.TextBox()
        Me.TB_Co1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TB_Co2 = New System.Windows.Forms.TextBox()
        Me.TB_Co3 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TB_Co4 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TB_Co5 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TB_strPosGanz = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TB_nr = New System.Windows.Forms.Label()
        Me.TB_strPos = New System.Windows.Forms.TextBox()
        Me.TB_TBnr = New System.Windows.Forms.TextBox()
        Me.RT_1 = New System.Windows.Forms.RichTextBox()
        Me.LB_Sprache = New System.Windows.Forms.Label()
        Me.CB_Sprache = New System.Windows.Forms.ComboBox()
        Me.TB_KeyString = New System.Windows.Forms.TextBox()
        Me.PA_Abschluss.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BT_Abbruch
        '
        Me.BT_Abbruch.Location = New System.Drawing.Point(343, 13)
        Me.BT_Abbruch.Name = "BT_Abbruch"
        Me.BT_Abbruch.Size = New System.Drawing.Size(75, 23)
        Me.BT_Abbruch.TabIndex = 2
        Me.BT_Abbruch.Text = "Abbruch"
        Me.BT_Abbruch.UseVisualStyleBackColor = True
        '
        'BT_OK
        '
        Me.BT_OK.Location = New System.Drawing.Point(270, 13)
        Me.BT_OK.Name = "BT_OK"
        Me.BT_OK.Size = New System.Drawing.Size(67, 23)
        Me.BT_OK.TabIndex = 0
        Me.BT_OK.Text = "OK"
        Me.BT_OK.UseVisualStyleBackColor = True
        '
        'PA_Abschluss
        '
        Me.PA_Abschluss.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PA_Abschluss.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PA_Abschluss.Controls.Add(Me.BT_Abbruch)
        Me.PA_Abschluss.Controls.Add(Me.BT_OK)
        Me.PA_Abschluss.Location = New System.Drawing.Point(-3, 330)
        Me.PA_Abschluss.Name = "PA_Abschluss"
        Me.PA_Abschluss.Size = New System.Drawing.Size(461, 51)
        Me.PA_Abschluss.TabIndex = 97
        '
        'TB_Name
        '
        Me.TB_Name.Location = New System.Drawing.Point(15, 178)
        Me.TB_Name.Name = "TB_Name"
        Me.TB_Name.Size = New System.Drawing.Size(121, 20)
        Me.TB_Name.TabIndex = 98
        '
        'LB_Name
        '
        Me.LB_Name.AutoSize = True
        Me.LB_Name.Location = New System.Drawing.Point(12, 162)
        Me.LB_Name.Name = "LB_Name"
        Me.LB_Name.Size = New System.Drawing.Size(38, 13)
        Me.LB_Name.TabIndex = 99
        Me.LB_Name.Text = "Name:"
        '
        'LB_Vorname
        '
        Me.LB_Vorname.AutoSize = True
        Me.LB_Vorname.Location = New System.Drawing.Point(143, 162)
        Me.LB_Vorname.Name = "LB_Vorname"
        Me.LB_Vorname.Size = New System.Drawing.Size(52, 13)
        Me.LB_Vorname.TabIndex = 101
        Me.LB_Vorname.Text = "Vorname:"
        '
        'TB_Vorname
        '
        Me.TB_Vorname.Location = New System.Drawing.Point(142, 178)
        Me.TB_Vorname.Name = "TB_Vorname"
        Me.TB_Vorname.Size = New System.Drawing.Size(121, 20)
        Me.TB_Vorname.TabIndex = 100
        '
        'LB_Ort
        '
        Me.LB_Ort.AutoSize = True
        Me.LB_Ort.Location = New System.Drawing.Point(16, 214)
        Me.LB_Ort.Name = "LB_Ort"
        Me.LB_Ort.Size = New System.Drawing.Size(24, 13)
        Me.LB_Ort.TabIndex = 103
        Me.LB_Ort.Text = "Ort:"
        '
        'TB_Ort
        '
        Me.TB_Ort.Location = New System.Drawing.Point(15, 230)
        Me.TB_Ort.Name = "TB_Ort"
        Me.TB_Ort.Size = New System.Drawing.Size(121, 20)
        Me.TB_Ort.TabIndex = 102
        '
        'LB_Land
        '
        Me.LB_Land.AutoSize = True
        Me.LB_Land.Location = New System.Drawing.Point(144, 72)
        Me.LB_Land.Name = "LB_Land"
        Me.LB_Land.Size = New System.Drawing.Size(34, 13)
        Me.LB_Land.TabIndex = 105
        Me.LB_Land.Text = "Land:"
        '
        'TB_Land
        '
        Me.TB_Land.Location = New System.Drawing.Point(143, 88)
        Me.TB_Land.Name = "TB_Land"
        Me.TB_Land.Size = New System.Drawing.Size(121, 20)
        Me.TB_Land.TabIndex = 104
        '
        'TB_Co1
        '
        Me.TB_Co1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TB_Co1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TB_Co1.Location = New System.Drawing.Point(15, 293)
        Me.TB_Co1.MaxLength = 100
        Me.TB_Co1.Name = "TB_Co1"
        Me.TB_Co1.Size = New System.Drawing.Size(60, 22)
        Me.TB_Co1.TabIndex = 106
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(75, 293)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(14, 20)
        Me.Label1.TabIndex = 108
        Me.Label1.Text = "-"
        '
        'TB_Co2
        '
        Me.TB_Co2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TB_Co2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TB_Co2.Location = New System.Drawing.Point(88, 293)
        Me.TB_Co2.MaxLength = 100
        Me.TB_Co2.Name = "TB_Co2"
        Me.TB_Co2.Size = New System.Drawing.Size(60, 22)
        Me.TB_Co2.TabIndex = 113
        '
        'TB_Co3
        '
        Me.TB_Co3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TB_Co3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TB_Co3.Location = New System.Drawing.Point(162, 293)
        Me.TB_Co3.MaxLength = 100
        Me.TB_Co3.Name = "TB_Co3"
        Me.TB_Co3.Size = New System.Drawing.Size(60, 22)
        Me.TB_Co3.TabIndex = 115
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(149, 294)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(14, 20)
        Me.Label2.TabIndex = 114
        Me.Label2.Text = "-"
        '
        'TB_Co4
        '
        Me.TB_Co4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TB_Co4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TB_Co4.Location = New System.Drawing.Point(236, 294)
        Me.TB_Co4.MaxLength = 100
        Me.TB_Co4.Name = "TB_Co4"
        Me.TB_Co4.Size = New System.Drawing.Size(60, 22)
        Me.TB_Co4.TabIndex = 117
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(223, 294)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(14, 20)
        Me.Label3.TabIndex = 116
        Me.Label3.Text = "-"
        '
        'TB_Co5
        '
        Me.TB_Co5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TB_Co5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TB_Co5.Location = New System.Drawing.Point(310, 294)
        Me.TB_Co5.MaxLength = 100
        Me.TB_Co5.Name = "TB_Co5"
        Me.TB_Co5.Size = New System.Drawing.Size(60, 22)
        Me.TB_Co5.TabIndex = 119
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(297, 294)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(14, 20)
        Me.Label4.TabIndex = 118
        Me.Label4.Text = "-"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(68, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 20)
        Me.Label5.TabIndex = 121
        Me.Label5.Text = "soft"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Franklin Gothic Demi", 14.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Location = New System.Drawing.Point(15, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 24)
        Me.Label6.TabIndex = 120
        Me.Label6.Text = "taldalia"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.TB_strPosGanz)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.TB_nr)
        Me.Panel1.Controls.Add(Me.TB_strPos)
        Me.Panel1.Controls.Add(Me.TB_TBnr)
        Me.Panel1.Controls.Add(Me.TB_Land)
        Me.Panel1.Controls.Add(Me.LB_Land)
        Me.Panel1.Location = New System.Drawing.Point(-2, 141)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(429, 129)
        Me.Panel1.TabIndex = 98
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(324, 91)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(36, 13)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "strPos"
        Me.Label8.Visible = False
        '
        'TB_strPosGanz
        '
        Me.TB_strPosGanz.Location = New System.Drawing.Point(366, 88)
        Me.TB_strPosGanz.Name = "TB_strPosGanz"
        Me.TB_strPosGanz.Size = New System.Drawing.Size(51, 20)
        Me.TB_strPosGanz.TabIndex = 4
        Me.TB_strPosGanz.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(328, 65)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(36, 13)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "strPos"
        Me.Label7.Visible = False
        '
        'TB_nr
        '
        Me.TB_nr.AutoSize = True
        Me.TB_nr.Location = New System.Drawing.Point(327, 36)
        Me.TB_nr.Name = "TB_nr"
        Me.TB_nr.Size = New System.Drawing.Size(30, 13)
        Me.TB_nr.TabIndex = 2
        Me.TB_nr.Text = "TBnr"
        Me.TB_nr.Visible = False
        '
        'TB_strPos
        '
        Me.TB_strPos.Location = New System.Drawing.Point(366, 62)
        Me.TB_strPos.Name = "TB_strPos"
        Me.TB_strPos.Size = New System.Drawing.Size(51, 20)
        Me.TB_strPos.TabIndex = 1
        Me.TB_strPos.Visible = False
        '
        'TB_TBnr
        '
        Me.TB_TBnr.Location = New System.Drawing.Point(366, 36)
        Me.TB_TBnr.Name = "TB_TBnr"
        Me.TB_TBnr.Size = New System.Drawing.Size(51, 20)
        Me.TB_TBnr.TabIndex = 0
        Me.TB_TBnr.Visible = False
        '
        'RT_1
        '
        Me.RT_1.BackColor = System.Drawing.SystemColors.Control
        Me.RT_1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RT_1.Location = New System.Drawing.Point(15, 58)
        Me.RT_1.Name = "RT_1"
        Me.RT_1.ReadOnly = True
        Me.RT_1.Size = New System.Drawing.Size(401, 77)
        Me.RT_1.TabIndex = 122
        Me.RT_1.Text = ""
        '
        'LB_Sprache
        '
        Me.LB_Sprache.AutoSize = True
        Me.LB_Sprache.Location = New System.Drawing.Point(295, 5)
        Me.LB_Sprache.Name = "LB_Sprache"
        Me.LB_Sprache.Size = New System.Drawing.Size(53, 13)
        Me.LB_Sprache.TabIndex = 124
        Me.LB_Sprache.Text = "_Sprache"
        '
        'CB_Sprache
        '
        Me.CB_Sprache.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_Sprache.FormattingEnabled = True
        Me.CB_Sprache.Location = New System.Drawing.Point(298, 22)
        Me.CB_Sprache.Name = "CB_Sprache"
        Me.CB_Sprache.Size = New System.Drawing.Size(118, 21)
        Me.CB_Sprache.TabIndex = 123
        '
        'TB_KeyString
        '
        Me.TB_KeyString.Location = New System.Drawing.Point(15, 275)
        Me.TB_KeyString.Name = "TB_KeyString"
        Me.TB_KeyString.Size = New System.Drawing.Size(355, 20)
        Me.TB_KeyString.TabIndex = 125
        '
        'fCode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(424, 379)
        Me.ControlBox = False
        Me.Controls.Add(Me.TB_KeyString)
        Me.Controls.Add(Me.LB_Sprache)
        Me.Controls.Add(Me.CB_Sprache)
        Me.Controls.Add(Me.RT_1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TB_Co5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TB_Co4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TB_Co3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TB_Co2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TB_Co1)
        Me.Controls.Add(Me.LB_Ort)
        Me.Controls.Add(Me.TB_Ort)
        Me.Controls.Add(Me.LB_Vorname)
        Me.Controls.Add(Me.TB_Vorname)
        Me.Controls.Add(Me.LB_Name)
        Me.Controls.Add(Me.TB_Name)
        Me.Controls.Add(Me.PA_Abschluss)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "fCode"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "fCode"
        Me.PA_Abschluss.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BT_Abbruch As System.Windows.Forms.Button
    Friend WithEvents BT_OK As System.Windows.Forms.Button
    Friend WithEvents PA_Abschluss As System.Windows.Forms.Panel
    Friend WithEvents TB_Name As System.Windows.Forms.TextBox
    Friend WithEvents LB_Name As System.Windows.Forms.Label
    Friend WithEvents LB_Vorname As System.Windows.Forms.Label
    Friend WithEvents TB_Vorname As System.Windows.Forms.TextBox
    Friend WithEvents LB_Ort As System.Windows.Forms.Label
    Friend WithEvents TB_Ort As System.Windows.Forms.TextBox
    Friend WithEvents LB_Land As System.Windows.Forms.Label
    Friend WithEvents TB_Land As System.Windows.Forms.TextBox
    Friend WithEvents TB_Co1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TB_Co2 As System.Windows.Forms.TextBox
    Friend WithEvents TB_Co3 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TB_Co4 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TB_Co5 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RT_1 As System.Windows.Forms.RichTextBox
    Friend WithEvents LB_Sprache As System.Windows.Forms.Label
    Friend WithEvents CB_Sprache As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TB_nr As System.Windows.Forms.Label
    Friend WithEvents TB_strPos As System.Windows.Forms.TextBox
    Friend WithEvents TB_TBnr As System.Windows.Forms.TextBox
    Friend WithEvents TB_KeyString As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TB_strPosGanz As System.Windows.Forms.TextBox
End Class
