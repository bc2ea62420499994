<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Trigemino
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DGVsintomi = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.LblSelect = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.LblMigraine = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.BDeseleziona = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LblSfondo = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BHelp0 = New System.Windows.Forms.Button()
        Me.BHide = New System.Windows.Forms.Button()
        Me.LblHelp = New System.Windows.Forms.Label()
        Me.Look = New System.Windows.Forms.Button()
        CType(Me.DGVsintomi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGVsintomi
        '
        Me.DGVsintomi.AllowUserToAddRows = False
        Me.DGVsintomi.AllowUserToDeleteRows = False
        Me.DGVsintomi.AllowUserToResizeColumns = False
        Me.DGVsintomi.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        Me.DGVsintomi.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVsintomi.BackgroundColor = System.Drawing.Color.White
        Me.DGVsintomi.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGVsintomi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVsintomi.ColumnHeadersVisible = False
        Me.DGVsintomi.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3})
        Me.DGVsintomi.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGVsintomi.Location = New System.Drawing.Point(6, 137)
        Me.DGVsintomi.Name = "DGVsintomi"
        Me.DGVsintomi.RowHeadersVisible = False
        Me.DGVsintomi.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DGVsintomi.Size = New System.Drawing.Size(1880, 862)
        Me.DGVsintomi.TabIndex = 18
        '
        'Column1
        '
        Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle2
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        Me.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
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
        'Column3
        '
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        Me.Column3.Visible = False
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(572, 1035)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(127, 33)
        Me.Button4.TabIndex = 28
        Me.Button4.Text = "Bibliography"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'LblSelect
        '
        Me.LblSelect.AutoSize = True
        Me.LblSelect.BackColor = System.Drawing.Color.LightSkyBlue
        Me.LblSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSelect.Location = New System.Drawing.Point(918, 533)
        Me.LblSelect.Name = "LblSelect"
        Me.LblSelect.Size = New System.Drawing.Size(63, 20)
        Me.LblSelect.TabIndex = 26
        Me.LblSelect.Text = "Label2"
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(408, 1035)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(158, 33)
        Me.Button3.TabIndex = 25
        Me.Button3.Text = "Working groups"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'LblMigraine
        '
        Me.LblMigraine.AutoSize = True
        Me.LblMigraine.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMigraine.ForeColor = System.Drawing.Color.Firebrick
        Me.LblMigraine.Location = New System.Drawing.Point(1170, 40)
        Me.LblMigraine.Name = "LblMigraine"
        Me.LblMigraine.Size = New System.Drawing.Size(894, 31)
        Me.LblMigraine.TabIndex = 24
        Me.LblMigraine.Text = "The Primary Headaches: Trigeminal autonomic cephalalgias (TACs)"
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(275, 1035)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(127, 33)
        Me.Button2.TabIndex = 23
        Me.Button2.Text = "Chairman"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'BDeseleziona
        '
        Me.BDeseleziona.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BDeseleziona.Location = New System.Drawing.Point(142, 1035)
        Me.BDeseleziona.Name = "BDeseleziona"
        Me.BDeseleziona.Size = New System.Drawing.Size(127, 33)
        Me.BDeseleziona.TabIndex = 22
        Me.BDeseleziona.Text = "Clear"
        Me.BDeseleziona.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(9, 1035)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(127, 33)
        Me.Button1.TabIndex = 21
        Me.Button1.Text = "Diagnosis"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(1043, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 16)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Label1"
        Me.Label1.Visible = False
        '
        'LblSfondo
        '
        Me.LblSfondo.BackColor = System.Drawing.Color.LightSkyBlue
        Me.LblSfondo.Location = New System.Drawing.Point(593, 319)
        Me.LblSfondo.Name = "LblSfondo"
        Me.LblSfondo.Size = New System.Drawing.Size(128, 61)
        Me.LblSfondo.TabIndex = 19
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Location = New System.Drawing.Point(726, 1035)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(212, 33)
        Me.Button5.TabIndex = 67
        Me.Button5.Text = "Main menu"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(489, 523)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(940, 33)
        Me.Label2.TabIndex = 79
        Me.Label2.Text = "The International Classification of Headache Disorders, 3rd edition"
        '
        'BHelp0
        '
        Me.BHelp0.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BHelp0.Location = New System.Drawing.Point(896, 523)
        Me.BHelp0.Name = "BHelp0"
        Me.BHelp0.Size = New System.Drawing.Size(127, 33)
        Me.BHelp0.TabIndex = 80
        Me.BHelp0.Text = "?"
        Me.BHelp0.UseVisualStyleBackColor = True
        '
        'BHide
        '
        Me.BHide.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BHide.Location = New System.Drawing.Point(904, 464)
        Me.BHide.Name = "BHide"
        Me.BHide.Size = New System.Drawing.Size(127, 33)
        Me.BHide.TabIndex = 96
        Me.BHide.Text = "Hide"
        Me.BHide.UseVisualStyleBackColor = True
        '
        'LblHelp
        '
        Me.LblHelp.AutoSize = True
        Me.LblHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHelp.ForeColor = System.Drawing.Color.ForestGreen
        Me.LblHelp.Location = New System.Drawing.Point(974, 636)
        Me.LblHelp.Name = "LblHelp"
        Me.LblHelp.Size = New System.Drawing.Size(57, 20)
        Me.LblHelp.TabIndex = 112
        Me.LblHelp.Text = "Label3"
        Me.LblHelp.Visible = False
        '
        'Look
        '
        Me.Look.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Look.Location = New System.Drawing.Point(853, 523)
        Me.Look.Name = "Look"
        Me.Look.Size = New System.Drawing.Size(212, 33)
        Me.Look.TabIndex = 116
        Me.Look.Text = "Look for diagnosis"
        Me.Look.UseVisualStyleBackColor = True
        '
        'Trigemino
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1918, 1078)
        Me.ControlBox = False
        Me.Controls.Add(Me.Look)
        Me.Controls.Add(Me.LblHelp)
        Me.Controls.Add(Me.BHide)
        Me.Controls.Add(Me.BHelp0)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.DGVsintomi)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.LblSelect)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.LblMigraine)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.BDeseleziona)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LblSfondo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "Trigemino"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.DGVsintomi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DGVsintomi As System.Windows.Forms.DataGridView
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents LblSelect As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents LblMigraine As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents BDeseleziona As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LblSfondo As System.Windows.Forms.Label
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BHelp0 As System.Windows.Forms.Button
    Friend WithEvents BHide As System.Windows.Forms.Button
    Friend WithEvents LblHelp As System.Windows.Forms.Label
    Friend WithEvents Look As System.Windows.Forms.Button
End Class
