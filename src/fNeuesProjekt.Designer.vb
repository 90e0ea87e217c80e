<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fNeuesProjekt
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fNeuesProjekt))
        Me.BT_Abbruch = New System.Windows.Forms.Button()
        Me.BT_Erstellen = New System.Windows.Forms.Button()
        Me.TB_Projektname = New System.Windows.Forms.TextBox()
        Me.LB_Projektname = New System.Windows.Forms.Label()
        Me.TB_Password = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TB_Tel = New System.Windows.Forms.TextBox()
        Me.LB_Tel = New System.Windows.Forms.Label()
        Me.TB_Firma = New System.Windows.Forms.TextBox()
        Me.LB_Firma = New System.Windows.Forms.Label()
        Me.TB_Ort = New System.Windows.Forms.TextBox()
        Me.TB_PLZ = New System.Windows.Forms.TextBox()
        Me.TB_Strasse = New System.Windows.Forms.TextBox()
        Me.TB_Name = New System.Windows.Forms.TextBox()
        Me.TB_Vorname = New System.Windows.Forms.TextBox()
        Me.LB_Ort = New System.Windows.Forms.Label()
        Me.LB_Plz = New System.Windows.Forms.Label()
        Me.LB_Strasse = New System.Windows.Forms.Label()
        Me.LB_Name = New System.Windows.Forms.Label()
        Me.LB_Vorname = New System.Windows.Forms.Label()
        Me.TB_PasswordBestätigen = New System.Windows.Forms.TextBox()
        Me.LB_PasswordBestaetigen = New System.Windows.Forms.Label()
        Me.PA_Abschluss = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TB_Mail = New System.Windows.Forms.TextBox()
        Me.LB_Mail = New System.Windows.Forms.Label()
        Me.TB_SteuerNr = New System.Windows.Forms.TextBox()
        Me.LB_SteuerNr = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'BT_Abbruch
        '
        Me.BT_Abbruch.Location = New System.Drawing.Point(370, 298)
        Me.BT_Abbruch.Name = "BT_Abbruch"
        Me.BT_Abbruch.Size = New System.Drawing.Size(75, 23)
        Me.BT_Abbruch.TabIndex = 0
        Me.BT_Abbruch.Text = "_Abbruch"
        Me.BT_Abbruch.UseVisualStyleBackColor = True
        '
        'BT_Erstellen
        '
        Me.BT_Erstellen.Enabled = False
        Me.BT_Erstellen.Location = New System.Drawing.Point(289, 298)
        Me.BT_Erstellen.Name = "BT_Erstellen"
        Me.BT_Erstellen.Size = New System.Drawing.Size(75, 23)
        Me.BT_Erstellen.TabIndex = 1
        Me.BT_Erstellen.Text = "OK"
        Me.BT_Erstellen.UseVisualStyleBackColor = True
        '
        'TB_Projektname
        '
        Me.TB_Projektname.Location = New System.Drawing.Point(22, 44)
        Me.TB_Projektname.Name = "TB_Projektname"
        Me.TB_Projektname.Size = New System.Drawing.Size(100, 20)
        Me.TB_Projektname.TabIndex = 2
        '
        'LB_Projektname
        '
        Me.LB_Projektname.AutoSize = True
        Me.LB_Projektname.Location = New System.Drawing.Point(22, 28)
        Me.LB_Projektname.Name = "LB_Projektname"
        Me.LB_Projektname.Size = New System.Drawing.Size(75, 13)
        Me.LB_Projektname.TabIndex = 3
        Me.LB_Projektname.Text = "_Projektname:"
        '
        'TB_Password
        '
        Me.TB_Password.Location = New System.Drawing.Point(286, 200)
        Me.TB_Password.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TB_Password.Name = "TB_Password"
        Me.TB_Password.Size = New System.Drawing.Size(108, 20)
        Me.TB_Password.TabIndex = 19
        Me.TB_Password.UseSystemPasswordChar = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(286, 184)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 13)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "_Password"
        '
        'TB_Tel
        '
        Me.TB_Tel.Location = New System.Drawing.Point(11, 213)
        Me.TB_Tel.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TB_Tel.Name = "TB_Tel"
        Me.TB_Tel.Size = New System.Drawing.Size(100, 20)
        Me.TB_Tel.TabIndex = 35
        '
        'LB_Tel
        '
        Me.LB_Tel.AutoSize = True
        Me.LB_Tel.Location = New System.Drawing.Point(8, 197)
        Me.LB_Tel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LB_Tel.Name = "LB_Tel"
        Me.LB_Tel.Size = New System.Drawing.Size(49, 13)
        Me.LB_Tel.TabIndex = 34
        Me.LB_Tel.Text = "_Telefon"
        '
        'TB_Firma
        '
        Me.TB_Firma.Location = New System.Drawing.Point(11, 42)
        Me.TB_Firma.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TB_Firma.Name = "TB_Firma"
        Me.TB_Firma.Size = New System.Drawing.Size(100, 20)
        Me.TB_Firma.TabIndex = 33
        '
        'LB_Firma
        '
        Me.LB_Firma.AutoSize = True
        Me.LB_Firma.Location = New System.Drawing.Point(8, 26)
        Me.LB_Firma.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LB_Firma.Name = "LB_Firma"
        Me.LB_Firma.Size = New System.Drawing.Size(38, 13)
        Me.LB_Firma.TabIndex = 32
        Me.LB_Firma.Text = "_Firma"
        '
        'TB_Ort
        '
        Me.TB_Ort.Location = New System.Drawing.Point(77, 171)
        Me.TB_Ort.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TB_Ort.Name = "TB_Ort"
        Me.TB_Ort.Size = New System.Drawing.Size(154, 20)
        Me.TB_Ort.TabIndex = 31
        '
        'TB_PLZ
        '
        Me.TB_PLZ.Location = New System.Drawing.Point(11, 171)
        Me.TB_PLZ.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TB_PLZ.Name = "TB_PLZ"
        Me.TB_PLZ.Size = New System.Drawing.Size(62, 20)
        Me.TB_PLZ.TabIndex = 30
        '
        'TB_Strasse
        '
        Me.TB_Strasse.Location = New System.Drawing.Point(11, 127)
        Me.TB_Strasse.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TB_Strasse.Name = "TB_Strasse"
        Me.TB_Strasse.Size = New System.Drawing.Size(220, 20)
        Me.TB_Strasse.TabIndex = 29
        '
        'TB_Name
        '
        Me.TB_Name.Location = New System.Drawing.Point(115, 84)
        Me.TB_Name.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TB_Name.Name = "TB_Name"
        Me.TB_Name.Size = New System.Drawing.Size(116, 20)
        Me.TB_Name.TabIndex = 28
        '
        'TB_Vorname
        '
        Me.TB_Vorname.Location = New System.Drawing.Point(11, 84)
        Me.TB_Vorname.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TB_Vorname.Name = "TB_Vorname"
        Me.TB_Vorname.Size = New System.Drawing.Size(100, 20)
        Me.TB_Vorname.TabIndex = 27
        '
        'LB_Ort
        '
        Me.LB_Ort.AutoSize = True
        Me.LB_Ort.Location = New System.Drawing.Point(74, 155)
        Me.LB_Ort.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LB_Ort.Name = "LB_Ort"
        Me.LB_Ort.Size = New System.Drawing.Size(27, 13)
        Me.LB_Ort.TabIndex = 26
        Me.LB_Ort.Text = "_Ort"
        '
        'LB_Plz
        '
        Me.LB_Plz.AutoSize = True
        Me.LB_Plz.Location = New System.Drawing.Point(8, 155)
        Me.LB_Plz.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LB_Plz.Name = "LB_Plz"
        Me.LB_Plz.Size = New System.Drawing.Size(33, 13)
        Me.LB_Plz.TabIndex = 25
        Me.LB_Plz.Text = "_PLZ"
        '
        'LB_Strasse
        '
        Me.LB_Strasse.AutoSize = True
        Me.LB_Strasse.Location = New System.Drawing.Point(8, 111)
        Me.LB_Strasse.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LB_Strasse.Name = "LB_Strasse"
        Me.LB_Strasse.Size = New System.Drawing.Size(48, 13)
        Me.LB_Strasse.TabIndex = 24
        Me.LB_Strasse.Text = "_Strasse"
        '
        'LB_Name
        '
        Me.LB_Name.AutoSize = True
        Me.LB_Name.Location = New System.Drawing.Point(114, 68)
        Me.LB_Name.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LB_Name.Name = "LB_Name"
        Me.LB_Name.Size = New System.Drawing.Size(41, 13)
        Me.LB_Name.TabIndex = 23
        Me.LB_Name.Text = "_Name"
        '
        'LB_Vorname
        '
        Me.LB_Vorname.AutoSize = True
        Me.LB_Vorname.Location = New System.Drawing.Point(8, 68)
        Me.LB_Vorname.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LB_Vorname.Name = "LB_Vorname"
        Me.LB_Vorname.Size = New System.Drawing.Size(55, 13)
        Me.LB_Vorname.TabIndex = 22
        Me.LB_Vorname.Text = "_Vorname"
        '
        'TB_PasswordBestätigen
        '
        Me.TB_PasswordBestätigen.Location = New System.Drawing.Point(286, 244)
        Me.TB_PasswordBestätigen.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TB_PasswordBestätigen.Name = "TB_PasswordBestätigen"
        Me.TB_PasswordBestätigen.Size = New System.Drawing.Size(108, 20)
        Me.TB_PasswordBestätigen.TabIndex = 36
        Me.TB_PasswordBestätigen.UseSystemPasswordChar = True
        '
        'LB_PasswordBestaetigen
        '
        Me.LB_PasswordBestaetigen.AutoSize = True
        Me.LB_PasswordBestaetigen.Location = New System.Drawing.Point(286, 228)
        Me.LB_PasswordBestaetigen.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LB_PasswordBestaetigen.Name = "LB_PasswordBestaetigen"
        Me.LB_PasswordBestaetigen.Size = New System.Drawing.Size(111, 13)
        Me.LB_PasswordBestaetigen.TabIndex = 37
        Me.LB_PasswordBestaetigen.Text = "_Password bestätigen"
        '
        'PA_Abschluss
        '
        Me.PA_Abschluss.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PA_Abschluss.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PA_Abschluss.Location = New System.Drawing.Point(266, 284)
        Me.PA_Abschluss.Name = "PA_Abschluss"
        Me.PA_Abschluss.Size = New System.Drawing.Size(212, 50)
        Me.PA_Abschluss.TabIndex = 98
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Location = New System.Drawing.Point(266, 111)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(208, 174)
        Me.Panel1.TabIndex = 99
        '
        'TB_Mail
        '
        Me.TB_Mail.Location = New System.Drawing.Point(11, 255)
        Me.TB_Mail.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TB_Mail.Name = "TB_Mail"
        Me.TB_Mail.Size = New System.Drawing.Size(144, 20)
        Me.TB_Mail.TabIndex = 101
        '
        'LB_Mail
        '
        Me.LB_Mail.AutoSize = True
        Me.LB_Mail.Location = New System.Drawing.Point(8, 239)
        Me.LB_Mail.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LB_Mail.Name = "LB_Mail"
        Me.LB_Mail.Size = New System.Drawing.Size(32, 13)
        Me.LB_Mail.TabIndex = 100
        Me.LB_Mail.Text = "_Mail"
        '
        'TB_SteuerNr
        '
        Me.TB_SteuerNr.Location = New System.Drawing.Point(11, 297)
        Me.TB_SteuerNr.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TB_SteuerNr.Name = "TB_SteuerNr"
        Me.TB_SteuerNr.Size = New System.Drawing.Size(144, 20)
        Me.TB_SteuerNr.TabIndex = 103
        '
        'LB_SteuerNr
        '
        Me.LB_SteuerNr.AutoSize = True
        Me.LB_SteuerNr.Location = New System.Drawing.Point(8, 281)
        Me.LB_SteuerNr.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LB_SteuerNr.Name = "LB_SteuerNr"
        Me.LB_SteuerNr.Size = New System.Drawing.Size(55, 13)
        Me.LB_SteuerNr.TabIndex = 102
        Me.LB_SteuerNr.Text = "_SteuerNr"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Location = New System.Drawing.Point(-1, 43)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(208, 130)
        Me.Panel2.TabIndex = 100
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.LB_Projektname)
        Me.Panel3.Controls.Add(Me.TB_Projektname)
        Me.Panel3.Location = New System.Drawing.Point(266, -3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(208, 174)
        Me.Panel3.TabIndex = 101
        '
        'fNeuesProjekt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(463, 332)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.TB_SteuerNr)
        Me.Controls.Add(Me.LB_SteuerNr)
        Me.Controls.Add(Me.TB_Mail)
        Me.Controls.Add(Me.LB_Mail)
        Me.Controls.Add(Me.LB_PasswordBestaetigen)
        Me.Controls.Add(Me.TB_PasswordBestätigen)
        Me.Controls.Add(Me.TB_Tel)
        Me.Controls.Add(Me.LB_Tel)
        Me.Controls.Add(Me.TB_Firma)
        Me.Controls.Add(Me.LB_Firma)
        Me.Controls.Add(Me.TB_Ort)
        Me.Controls.Add(Me.TB_PLZ)
        Me.Controls.Add(Me.TB_Strasse)
        Me.Controls.Add(Me.TB_Name)
        Me.Controls.Add(Me.TB_Vorname)
        Me.Controls.Add(Me.LB_Ort)
        Me.Controls.Add(Me.LB_Plz)
        Me.Controls.Add(Me.LB_Strasse)
        Me.Controls.Add(Me.LB_Name)
        Me.Controls.Add(Me.LB_Vorname)
        Me.Controls.Add(Me.TB_Password)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BT_Erstellen)
        Me.Controls.Add(Me.BT_Abbruch)
        Me.Controls.Add(Me.PA_Abschluss)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "fNeuesProjekt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "_Neues Projekt anlegen"
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BT_Abbruch As System.Windows.Forms.Button
    Friend WithEvents BT_Erstellen As System.Windows.Forms.Button
    Friend WithEvents TB_Projektname As System.Windows.Forms.TextBox
    Friend WithEvents LB_Projektname As System.Windows.Forms.Label
    Friend WithEvents TB_Password As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TB_Tel As System.Windows.Forms.TextBox
    Friend WithEvents LB_Tel As System.Windows.Forms.Label
    Friend WithEvents TB_Firma As System.Windows.Forms.TextBox
    Friend WithEvents LB_Firma As System.Windows.Forms.Label
    Friend WithEvents TB_Ort As System.Windows.Forms.TextBox
    Friend WithEvents TB_PLZ As System.Windows.Forms.TextBox
    Friend WithEvents TB_Strasse As System.Windows.Forms.TextBox
    Friend WithEvents TB_Name As System.Windows.Forms.TextBox
    Friend WithEvents TB_Vorname As System.Windows.Forms.TextBox
    Friend WithEvents LB_Ort As System.Windows.Forms.Label
    Friend WithEvents LB_Plz As System.Windows.Forms.Label
    Friend WithEvents LB_Strasse As System.Windows.Forms.Label
    Friend WithEvents LB_Name As System.Windows.Forms.Label
    Friend WithEvents LB_Vorname As System.Windows.Forms.Label
    Friend WithEvents TB_PasswordBestätigen As System.Windows.Forms.TextBox
    Friend WithEvents LB_PasswordBestaetigen As System.Windows.Forms.Label
    Friend WithEvents PA_Abschluss As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TB_Mail As System.Windows.Forms.TextBox
    Friend WithEvents LB_Mail As System.Windows.Forms.Label
    Friend WithEvents TB_SteuerNr As System.Windows.Forms.TextBox
    Friend WithEvents LB_SteuerNr As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
End Class
