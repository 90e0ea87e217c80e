<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fPassword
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
        Me.PA_Abschluss = New System.Windows.Forms.Panel()
        Me.BT_Abbruch = New System.Windows.Forms.Button()
        Me.BT_Weiter = New System.Windows.Forms.Button()
        Me.TB_Password = New System.Windows.Forms.TextBox()
        Me.LB_Password = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PA_Abschluss.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PA_Abschluss
        '
        Me.PA_Abschluss.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PA_Abschluss.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PA_Abschluss.Controls.Add(Me.BT_Abbruch)
        Me.PA_Abschluss.Controls.Add(Me.BT_Weiter)
        Me.PA_Abschluss.Location = New System.Drawing.Point(-3, 169)
        Me.PA_Abschluss.Name = "PA_Abschluss"
        Me.PA_Abschluss.Size = New System.Drawing.Size(395, 51)
        Me.PA_Abschluss.TabIndex = 96
        '
        'BT_Abbruch
        '
        Me.BT_Abbruch.Location = New System.Drawing.Point(284, 13)
        Me.BT_Abbruch.Name = "BT_Abbruch"
        Me.BT_Abbruch.Size = New System.Drawing.Size(75, 23)
        Me.BT_Abbruch.TabIndex = 98
        Me.BT_Abbruch.Text = "Abbruch"
        Me.BT_Abbruch.UseVisualStyleBackColor = True
        '
        'BT_Weiter
        '
        Me.BT_Weiter.Location = New System.Drawing.Point(211, 13)
        Me.BT_Weiter.Name = "BT_Weiter"
        Me.BT_Weiter.Size = New System.Drawing.Size(67, 23)
        Me.BT_Weiter.TabIndex = 97
        Me.BT_Weiter.Text = "Weiter"
        Me.BT_Weiter.UseVisualStyleBackColor = True
        '
        'TB_Password
        '
        Me.TB_Password.Location = New System.Drawing.Point(150, 131)
        Me.TB_Password.Name = "TB_Password"
        Me.TB_Password.Size = New System.Drawing.Size(209, 20)
        Me.TB_Password.TabIndex = 98
        Me.TB_Password.UseSystemPasswordChar = True
        '
        'LB_Password
        '
        Me.LB_Password.AutoSize = True
        Me.LB_Password.Location = New System.Drawing.Point(150, 112)
        Me.LB_Password.Name = "LB_Password"
        Me.LB_Password.Size = New System.Drawing.Size(56, 13)
        Me.LB_Password.TabIndex = 99
        Me.LB_Password.Text = "Password:"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.k1
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(-1, -1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(133, 175)
        Me.PictureBox1.TabIndex = 97
        Me.PictureBox1.TabStop = False
        '
        'fPassword
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(371, 218)
        Me.ControlBox = False
        Me.Controls.Add(Me.LB_Password)
        Me.Controls.Add(Me.TB_Password)
        Me.Controls.Add(Me.PA_Abschluss)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "fPassword"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.PA_Abschluss.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PA_Abschluss As System.Windows.Forms.Panel
    Friend WithEvents BT_Abbruch As System.Windows.Forms.Button
    Friend WithEvents BT_Weiter As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TB_Password As System.Windows.Forms.TextBox
    Friend WithEvents LB_Password As System.Windows.Forms.Label
End Class
