<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fcfg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fcfg))
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.BT_Speichern = New System.Windows.Forms.Button()
        Me.BT_OK = New System.Windows.Forms.Button()
        Me.TB_Variable = New System.Windows.Forms.TextBox()
        Me.TB_NR = New System.Windows.Forms.TextBox()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(12, 24)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(676, 258)
        Me.DGV.TabIndex = 0
        '
        'BT_Speichern
        '
        Me.BT_Speichern.Location = New System.Drawing.Point(540, 329)
        Me.BT_Speichern.Name = "BT_Speichern"
        Me.BT_Speichern.Size = New System.Drawing.Size(75, 23)
        Me.BT_Speichern.TabIndex = 2
        Me.BT_Speichern.Text = "Speichern"
        Me.BT_Speichern.UseVisualStyleBackColor = True
        '
        'BT_OK
        '
        Me.BT_OK.Location = New System.Drawing.Point(449, 368)
        Me.BT_OK.Name = "BT_OK"
        Me.BT_OK.Size = New System.Drawing.Size(30, 23)
        Me.BT_OK.TabIndex = 3
        Me.BT_OK.Text = "OK"
        Me.BT_OK.UseVisualStyleBackColor = True
        '
        'TB_Variable
        '
        Me.TB_Variable.Location = New System.Drawing.Point(302, 370)
        Me.TB_Variable.Name = "TB_Variable"
        Me.TB_Variable.Size = New System.Drawing.Size(141, 20)
        Me.TB_Variable.TabIndex = 4
        '
        'TB_NR
        '
        Me.TB_NR.Location = New System.Drawing.Point(255, 370)
        Me.TB_NR.Name = "TB_NR"
        Me.TB_NR.Size = New System.Drawing.Size(41, 20)
        Me.TB_NR.TabIndex = 5
        '
        'fcfg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 423)
        Me.Controls.Add(Me.TB_NR)
        Me.Controls.Add(Me.TB_Variable)
        Me.Controls.Add(Me.BT_OK)
        Me.Controls.Add(Me.BT_Speichern)
        Me.Controls.Add(Me.DGV)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "fcfg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "fcfg"
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents BT_Speichern As System.Windows.Forms.Button
    Friend WithEvents BT_OK As System.Windows.Forms.Button
    Friend WithEvents TB_Variable As System.Windows.Forms.TextBox
    Friend WithEvents TB_NR As System.Windows.Forms.TextBox
End Class
