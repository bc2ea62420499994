<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AppendixElevenForm
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.LblHelp = New System.Windows.Forms.Label()
        Me.BHide = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.LblSelect = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.LblMigraine = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.LblSfondo = New System.Windows.Forms.Label()
        Me.BDeseleziona = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGVsintomi = New System.Windows.Forms.DataGridView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Look = New System.Windows.Forms.Button()
        CType(Me.DGVsintomi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblHelp
        '
        Me.LblHelp.AutoSize = True
        Me.LblHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHelp.ForeColor = System.Drawing.Color.ForestGreen
        Me.LblHelp.Location = New System.Drawing.Point(773, 403)
        Me.LblHelp.Name = "LblHelp"
        Me.LblHelp.Size = New System.Drawing.Size(57, 20)
        Me.LblHelp.TabIndex = 185
        Me.LblHelp.Text = "Label3"
        Me.LblHelp.Visible = False
        '
        'BHide
        '
        Me.BHide.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BHide.Location = New System.Drawing.Point(742, 693)
        Me.BHide.Name = "BHide"
        Me.BHide.Size = New System.Drawing.Size(127, 33)
        Me.BHide.TabIndex = 184
        Me.BHide.Text = "Hide"
        Me.BHide.UseVisualStyleBackColor = True
        '
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Location = New System.Drawing.Point(566, 1020)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(212, 33)
        Me.Button5.TabIndex = 182
        Me.Button5.Text = "Main menu"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'LblSelect
        '
        Me.LblSelect.AutoSize = True
        Me.LblSelect.BackColor = System.Drawing.Color.Moccasin
        Me.LblSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSelect.Location = New System.Drawing.Point(767, 518)
        Me.LblSelect.Name = "LblSelect"
        Me.LblSelect.Size = New System.Drawing.Size(63, 20)
        Me.LblSelect.TabIndex = 180
        Me.LblSelect.Text = "Label2"
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(257, 1020)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(158, 33)
        Me.Button3.TabIndex = 179
        Me.Button3.Text = "Working groups"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'LblMigraine
        '
        Me.LblMigraine.AutoSize = True
        Me.LblMigraine.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMigraine.ForeColor = System.Drawing.Color.Firebrick
        Me.LblMigraine.Location = New System.Drawing.Point(1019, 25)
        Me.LblMigraine.Name = "LblMigraine"
        Me.LblMigraine.Size = New System.Drawing.Size(860, 31)
        Me.LblMigraine.TabIndex = 178
        Me.LblMigraine.Text = "Appendix - A11. Headache or facial pain attributed to disorder of the cranium, neck, eyes, ears, nose, sinuses, teeth, mouth or other facial or cervical structure"
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(124, 1020)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(127, 33)
        Me.Button2.TabIndex = 177
        Me.Button2.Text = "Chairman"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(-142, 1020)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(127, 33)
        Me.Button1.TabIndex = 175
        Me.Button1.Text = "Diagnosis"
        Me.Button1.UseVisualStyleBackColor = True
        '
        '
        'LblSfondo
        '
        Me.LblSfondo.BackColor = System.Drawing.Color.Moccasin
        Me.LblSfondo.Location = New System.Drawing.Point(442, 304)
        Me.LblSfondo.Name = "LblSfondo"
        Me.LblSfondo.Size = New System.Drawing.Size(128, 61)
        Me.LblSfondo.TabIndex = 173
        '
        'BDeseleziona
        '
        Me.BDeseleziona.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BDeseleziona.Location = New System.Drawing.Point(-9, 1020)
        Me.BDeseleziona.Name = "BDeseleziona"
        Me.BDeseleziona.Size = New System.Drawing.Size(127, 33)
        Me.BDeseleziona.TabIndex = 176
        Me.BDeseleziona.Text = "Clear"
        Me.BDeseleziona.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(421, 1020)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(127, 33)
        Me.Button4.TabIndex = 181
        Me.Button4.Text = "Bibliography"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Column1
        '
        Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle2
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        Me.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Column3
        '
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        Me.Column3.Visible = False
        '
        'Column2
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Wingdings", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle3
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        Me.Column2.Visible = False
        Me.Column2.Width = 60
        '
        'DGVsintomi
        '
        Me.DGVsintomi.AllowUserToAddRows = False
        Me.DGVsintomi.AllowUserToDeleteRows = False
        Me.DGVsintomi.AllowUserToResizeColumns = False
        Me.DGVsintomi.AllowUserToResizeRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.White
        Me.DGVsintomi.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.DGVsintomi.BackgroundColor = System.Drawing.Color.Gray
        Me.DGVsintomi.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVsintomi.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVsintomi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVsintomi.ColumnHeadersVisible = False
        Me.DGVsintomi.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVsintomi.DefaultCellStyle = DataGridViewCellStyle4
        Me.DGVsintomi.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGVsintomi.Location = New System.Drawing.Point(-145, 122)
        Me.DGVsintomi.Name = "DGVsintomi"
        Me.DGVsintomi.RowHeadersVisible = False
        Me.DGVsintomi.Size = New System.Drawing.Size(1880, 862)
        Me.DGVsintomi.TabIndex = 172
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(478, 437)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(940, 33)
        Me.Label2.TabIndex = 187
        Me.Label2.Text = "The International Classification of Headache Disorders, 3rd edition"
        '
        'Look
        '
        Me.Look.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Look.Location = New System.Drawing.Point(875, 615)
        Me.Look.Name = "Look"
        Me.Look.Size = New System.Drawing.Size(212, 33)
        Me.Look.TabIndex = 188
        Me.Look.Text = "Look for diagnosis"
        Me.Look.UseVisualStyleBackColor = True
        '
        'AppendixElevenForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1918, 1078)
        Me.ControlBox = False
        Me.Controls.Add(Me.DGVsintomi)
        Me.Controls.Add(Me.Look)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LblHelp)
        Me.Controls.Add(Me.BHide)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.LblSelect)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.LblMigraine)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.LblSfondo)
        Me.Controls.Add(Me.BDeseleziona)
        Me.Controls.Add(Me.Button4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "AppendixElevenForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.DGVsintomi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblHelp As Label
    Friend WithEvents BHide As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents LblSelect As Label
    Friend WithEvents Button3 As Button
    Friend WithEvents LblMigraine As Label
    Friend WithEvents Button2 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents LblSfondo As Label
    Friend WithEvents BDeseleziona As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents DGVsintomi As DataGridView
    Friend WithEvents Label2 As Label
    Friend WithEvents Look As Button
End Class
