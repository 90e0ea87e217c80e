<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fSteuersatz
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
        Me.BT_Abbruch = New System.Windows.Forms.Button()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.TS_1 = New System.Windows.Forms.ToolStrip()
        Me.TS_OK = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TS_Löschen = New System.Windows.Forms.ToolStripButton()
        Me.PA_Abschluss = New System.Windows.Forms.Panel()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TS_1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BT_OK
        '
        Me.BT_OK.Location = New System.Drawing.Point(10, 257)
        Me.BT_OK.Name = "BT_OK"
        Me.BT_OK.Size = New System.Drawing.Size(40, 23)
        Me.BT_OK.TabIndex = 7
        Me.BT_OK.Text = "OK"
        Me.BT_OK.UseVisualStyleBackColor = True
        '
        'BT_Abbruch
        '
        Me.BT_Abbruch.Location = New System.Drawing.Point(56, 257)
        Me.BT_Abbruch.Name = "BT_Abbruch"
        Me.BT_Abbruch.Size = New System.Drawing.Size(75, 23)
        Me.BT_Abbruch.TabIndex = 6
        Me.BT_Abbruch.Text = "_Abbruch"
        Me.BT_Abbruch.UseVisualStyleBackColor = True
        '
        'DGV
        '
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV.Location = New System.Drawing.Point(12, 12)
        Me.DGV.MultiSelect = False
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(118, 189)
        Me.DGV.TabIndex = 5
        '
        'TS_1
        '
        Me.TS_1.Dock = System.Windows.Forms.DockStyle.None
        Me.TS_1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TS_1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TS_OK, Me.ToolStripSeparator1, Me.TS_Löschen})
        Me.TS_1.Location = New System.Drawing.Point(9, 204)
        Me.TS_1.Name = "TS_1"
        Me.TS_1.Size = New System.Drawing.Size(86, 25)
        Me.TS_1.TabIndex = 12
        Me.TS_1.Text = "ToolStrip1"
        '
        'TS_OK
        '
        Me.TS_OK.BackgroundImage = My.Resources.Resources.Add
        Me.TS_OK.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TS_OK.Image = My.Resources.Resources.Add
        Me.TS_OK.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TS_OK.Name = "TS_OK"
        Me.TS_OK.Size = New System.Drawing.Size(23, 22)
        Me.TS_OK.Text = "ToolStripButton2"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'TS_Löschen
        '
        Me.TS_Löschen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TS_Löschen.Image = My.Resources.Resources.Delete
        Me.TS_Löschen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TS_Löschen.Name = "TS_Löschen"
        Me.TS_Löschen.Size = New System.Drawing.Size(23, 22)
        Me.TS_Löschen.Text = "ToolStripButton3"
        '
        'PA_Abschluss
        '
        Me.PA_Abschluss.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PA_Abschluss.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PA_Abschluss.Location = New System.Drawing.Point(-4, 238)
        Me.PA_Abschluss.Name = "PA_Abschluss"
        Me.PA_Abschluss.Size = New System.Drawing.Size(152, 58)
        Me.PA_Abschluss.TabIndex = 98
        '
        'fSteuersatz
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(141, 295)
        Me.Controls.Add(Me.TS_1)
        Me.Controls.Add(Me.BT_OK)
        Me.Controls.Add(Me.BT_Abbruch)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.PA_Abschluss)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "fSteuersatz"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Steuersatz"
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TS_1.ResumeLayout(False)
        Me.TS_1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BT_OK As System.Windows.Forms.Button
    Friend WithEvents BT_Abbruch As System.Windows.Forms.Button
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents TS_1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TS_OK As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TS_Löschen As System.Windows.Forms.ToolStripButton
    Friend WithEvents PA_Abschluss As System.Windows.Forms.Panel
End Class
