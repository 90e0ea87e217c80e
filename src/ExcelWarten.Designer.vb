<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExcelWarten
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
        Me.PB_1 = New System.Windows.Forms.ProgressBar()
        Me.LB_ExcelTabele = New System.Windows.Forms.Label()
        Me.LB_Kassenbuch = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'PB_1
        '
        Me.PB_1.Location = New System.Drawing.Point(30, 112)
        Me.PB_1.Name = "PB_1"
        Me.PB_1.Size = New System.Drawing.Size(387, 13)
        Me.PB_1.TabIndex = 0
        '
        'LB_ExcelTabele
        '
        Me.LB_ExcelTabele.AutoSize = True
        Me.LB_ExcelTabele.Location = New System.Drawing.Point(32, 88)
        Me.LB_ExcelTabele.Name = "LB_ExcelTabele"
        Me.LB_ExcelTabele.Size = New System.Drawing.Size(169, 13)
        Me.LB_ExcelTabele.TabIndex = 1
        Me.LB_ExcelTabele.Text = "Bitte Warten erstelle Excel-Tabelle"
        '
        'LB_Kassenbuch
        '
        Me.LB_Kassenbuch.AutoSize = True
        Me.LB_Kassenbuch.Font = New System.Drawing.Font("Arial Narrow", 26.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB_Kassenbuch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(5, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.LB_Kassenbuch.Location = New System.Drawing.Point(28, 38)
        Me.LB_Kassenbuch.Name = "LB_Kassenbuch"
        Me.LB_Kassenbuch.Size = New System.Drawing.Size(296, 42)
        Me.LB_Kassenbuch.TabIndex = 79
        Me.LB_Kassenbuch.Text = "E-Cashbook > Excel"
        '
        'ExcelWarten
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(442, 150)
        Me.Controls.Add(Me.LB_Kassenbuch)
        Me.Controls.Add(Me.LB_ExcelTabele)
        Me.Controls.Add(Me.PB_1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ExcelWarten"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ExcelWarten"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PB_1 As System.Windows.Forms.ProgressBar
    Friend WithEvents LB_ExcelTabele As System.Windows.Forms.Label
    Friend WithEvents LB_Kassenbuch As System.Windows.Forms.Label
End Class
