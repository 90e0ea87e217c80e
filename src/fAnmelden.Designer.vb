<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fAnmelden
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
        Me.BT_OK = New System.Windows.Forms.Button()
        Me.BT_Anmelden = New System.Windows.Forms.Button()
        Me.BT_Abbruch = New System.Windows.Forms.Button()
        Me.BT_IchHabeCode = New System.Windows.Forms.Button()
        Me.PA_Abschluss = New System.Windows.Forms.Panel()
        Me.LB_Kassenbuch = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RT_1 = New System.Windows.Forms.RichTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PB_Portugal = New System.Windows.Forms.PictureBox()
        Me.PB_Brasil = New System.Windows.Forms.PictureBox()
        Me.PB_Turkisch = New System.Windows.Forms.PictureBox()
        Me.PB_Spanisch = New System.Windows.Forms.PictureBox()
        Me.PB_Italienisch = New System.Windows.Forms.PictureBox()
        Me.PB_Franzoesisch = New System.Windows.Forms.PictureBox()
        Me.PB_Englisch = New System.Windows.Forms.PictureBox()
        Me.PB_Deutsch = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PA_Abschluss.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PB_Portugal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Brasil, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Turkisch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Spanisch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Italienisch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Franzoesisch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Englisch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Deutsch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BT_OK
        '
        Me.BT_OK.Location = New System.Drawing.Point(360, 12)
        Me.BT_OK.Name = "BT_OK"
        Me.BT_OK.Size = New System.Drawing.Size(67, 23)
        Me.BT_OK.TabIndex = 0
        Me.BT_OK.Text = "Weiter"
        Me.BT_OK.UseVisualStyleBackColor = True
        '
        'BT_Anmelden
        '
        Me.BT_Anmelden.Location = New System.Drawing.Point(261, 187)
        Me.BT_Anmelden.Name = "BT_Anmelden"
        Me.BT_Anmelden.Size = New System.Drawing.Size(75, 23)
        Me.BT_Anmelden.TabIndex = 1
        Me.BT_Anmelden.Text = "Anmelden"
        Me.BT_Anmelden.UseVisualStyleBackColor = True
        '
        'BT_Abbruch
        '
        Me.BT_Abbruch.Location = New System.Drawing.Point(433, 12)
        Me.BT_Abbruch.Name = "BT_Abbruch"
        Me.BT_Abbruch.Size = New System.Drawing.Size(75, 23)
        Me.BT_Abbruch.TabIndex = 2
        Me.BT_Abbruch.Text = "Abbrechen"
        Me.BT_Abbruch.UseVisualStyleBackColor = True
        '
        'BT_IchHabeCode
        '
        Me.BT_IchHabeCode.Location = New System.Drawing.Point(342, 187)
        Me.BT_IchHabeCode.Name = "BT_IchHabeCode"
        Me.BT_IchHabeCode.Size = New System.Drawing.Size(164, 23)
        Me.BT_IchHabeCode.TabIndex = 3
        Me.BT_IchHabeCode.Text = "Ich habe den Freischaltecode"
        Me.BT_IchHabeCode.UseVisualStyleBackColor = True
        '
        'PA_Abschluss
        '
        Me.PA_Abschluss.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PA_Abschluss.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PA_Abschluss.Controls.Add(Me.BT_Abbruch)
        Me.PA_Abschluss.Controls.Add(Me.BT_OK)
        Me.PA_Abschluss.Location = New System.Drawing.Point(-3, 233)
        Me.PA_Abschluss.Name = "PA_Abschluss"
        Me.PA_Abschluss.Size = New System.Drawing.Size(529, 51)
        Me.PA_Abschluss.TabIndex = 96
        '
        'LB_Kassenbuch
        '
        Me.LB_Kassenbuch.AutoSize = True
        Me.LB_Kassenbuch.BackColor = System.Drawing.Color.Transparent
        Me.LB_Kassenbuch.Font = New System.Drawing.Font("Arial", 20.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB_Kassenbuch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(5, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.LB_Kassenbuch.Location = New System.Drawing.Point(12, 9)
        Me.LB_Kassenbuch.Name = "LB_Kassenbuch"
        Me.LB_Kassenbuch.Size = New System.Drawing.Size(175, 32)
        Me.LB_Kassenbuch.TabIndex = 97
        Me.LB_Kassenbuch.Text = "E-Cashbook"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.RT_1)
        Me.Panel1.Location = New System.Drawing.Point(-3, -7)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(209, 250)
        Me.Panel1.TabIndex = 97
        '
        'RT_1
        '
        Me.RT_1.BackColor = System.Drawing.SystemColors.Control
        Me.RT_1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RT_1.Location = New System.Drawing.Point(14, 65)
        Me.RT_1.Name = "RT_1"
        Me.RT_1.ReadOnly = True
        Me.RT_1.Size = New System.Drawing.Size(178, 168)
        Me.RT_1.TabIndex = 0
        Me.RT_1.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial Narrow", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Location = New System.Drawing.Point(283, 86)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(187, 57)
        Me.Label1.TabIndex = 98
        Me.Label1.Text = "freeware"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Franklin Gothic Demi", 14.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(290, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 24)
        Me.Label2.TabIndex = 99
        Me.Label2.Text = "taldalia"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(343, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 20)
        Me.Label3.TabIndex = 100
        Me.Label3.Text = "soft"
        '
        'PB_Portugal
        '
        Me.PB_Portugal.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Portugal.Image = My.Resources.Resources.Portugal
        Me.PB_Portugal.Location = New System.Drawing.Point(480, 9)
        Me.PB_Portugal.Name = "PB_Portugal"
        Me.PB_Portugal.Size = New System.Drawing.Size(31, 20)
        Me.PB_Portugal.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Portugal.TabIndex = 108
        Me.PB_Portugal.TabStop = False
        '
        'PB_Brasil
        '
        Me.PB_Brasil.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Brasil.Image = My.Resources.Resources.Brazil
        Me.PB_Brasil.Location = New System.Drawing.Point(443, 9)
        Me.PB_Brasil.Name = "PB_Brasil"
        Me.PB_Brasil.Size = New System.Drawing.Size(31, 20)
        Me.PB_Brasil.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Brasil.TabIndex = 107
        Me.PB_Brasil.TabStop = False
        '
        'PB_Turkisch
        '
        Me.PB_Turkisch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Turkisch.Image = My.Resources.Resources.Turkey
        Me.PB_Turkisch.Location = New System.Drawing.Point(404, 9)
        Me.PB_Turkisch.Name = "PB_Turkisch"
        Me.PB_Turkisch.Size = New System.Drawing.Size(31, 20)
        Me.PB_Turkisch.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Turkisch.TabIndex = 106
        Me.PB_Turkisch.TabStop = False
        '
        'PB_Spanisch
        '
        Me.PB_Spanisch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Spanisch.Image = My.Resources.Resources.Spain
        Me.PB_Spanisch.Location = New System.Drawing.Point(367, 9)
        Me.PB_Spanisch.Name = "PB_Spanisch"
        Me.PB_Spanisch.Size = New System.Drawing.Size(31, 20)
        Me.PB_Spanisch.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Spanisch.TabIndex = 105
        Me.PB_Spanisch.TabStop = False
        '
        'PB_Italienisch
        '
        Me.PB_Italienisch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Italienisch.Image = My.Resources.Resources.Italy
        Me.PB_Italienisch.Location = New System.Drawing.Point(330, 9)
        Me.PB_Italienisch.Name = "PB_Italienisch"
        Me.PB_Italienisch.Size = New System.Drawing.Size(31, 20)
        Me.PB_Italienisch.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Italienisch.TabIndex = 104
        Me.PB_Italienisch.TabStop = False
        '
        'PB_Franzoesisch
        '
        Me.PB_Franzoesisch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Franzoesisch.Image = My.Resources.Resources.France
        Me.PB_Franzoesisch.Location = New System.Drawing.Point(293, 9)
        Me.PB_Franzoesisch.Name = "PB_Franzoesisch"
        Me.PB_Franzoesisch.Size = New System.Drawing.Size(31, 20)
        Me.PB_Franzoesisch.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Franzoesisch.TabIndex = 103
        Me.PB_Franzoesisch.TabStop = False
        '
        'PB_Englisch
        '
        Me.PB_Englisch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Englisch.Image = My.Resources.Resources.United_Kingdom
        Me.PB_Englisch.Location = New System.Drawing.Point(256, 9)
        Me.PB_Englisch.Name = "PB_Englisch"
        Me.PB_Englisch.Size = New System.Drawing.Size(31, 20)
        Me.PB_Englisch.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Englisch.TabIndex = 102
        Me.PB_Englisch.TabStop = False
        '
        'PB_Deutsch
        '
        Me.PB_Deutsch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Deutsch.Image = My.Resources.Resources.Germany
        Me.PB_Deutsch.Location = New System.Drawing.Point(219, 9)
        Me.PB_Deutsch.Name = "PB_Deutsch"
        Me.PB_Deutsch.Size = New System.Drawing.Size(31, 20)
        Me.PB_Deutsch.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Deutsch.TabIndex = 101
        Me.PB_Deutsch.TabStop = False
        '
        'fAnmelden
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(522, 281)
        Me.ControlBox = False
        Me.Controls.Add(Me.PB_Portugal)
        Me.Controls.Add(Me.PB_Brasil)
        Me.Controls.Add(Me.PB_Turkisch)
        Me.Controls.Add(Me.PB_Spanisch)
        Me.Controls.Add(Me.PB_Italienisch)
        Me.Controls.Add(Me.PB_Franzoesisch)
        Me.Controls.Add(Me.PB_Englisch)
        Me.Controls.Add(Me.PB_Deutsch)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LB_Kassenbuch)
        Me.Controls.Add(Me.BT_IchHabeCode)
        Me.Controls.Add(Me.BT_Anmelden)
        Me.Controls.Add(Me.PA_Abschluss)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "fAnmelden"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TaldaliaSoft   E-Cashbook v1.2"
        Me.PA_Abschluss.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.PB_Portugal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Brasil, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Turkisch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Spanisch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Italienisch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Franzoesisch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Englisch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Deutsch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BT_OK As System.Windows.Forms.Button
    Friend WithEvents BT_Anmelden As System.Windows.Forms.Button
    Friend WithEvents BT_Abbruch As System.Windows.Forms.Button
    Friend WithEvents BT_IchHabeCode As System.Windows.Forms.Button
    Friend WithEvents PA_Abschluss As System.Windows.Forms.Panel
    Friend WithEvents LB_Kassenbuch As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RT_1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PB_Deutsch As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Englisch As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Franzoesisch As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Italienisch As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Spanisch As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Turkisch As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Brasil As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Portugal As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
