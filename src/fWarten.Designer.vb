<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fWarten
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
        Me.PB_1 = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'PB_1
        '
        Me.PB_1.Location = New System.Drawing.Point(12, 12)
        Me.PB_1.Name = "PB_1"
        Me.PB_1.Size = New System.Drawing.Size(522, 13)
        Me.PB_1.TabIndex = 0
        '
        'fWarten
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.ClientSize = New System.Drawing.Size(547, 35)
        Me.Controls.Add(Me.PB_1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "fWarten"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "fWarten"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PB_1 As System.Windows.Forms.ProgressBar
End Class
