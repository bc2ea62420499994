<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Nervi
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.LblHelp = New System.Windows.Forms.Label()
        Me.BHide = New System.Windows.Forms.Button()
        Me.BHelp0 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.DGVsintomi = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.LblSelect = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.LblMigraine = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LblSfondo = New System.Windows.Forms.Label()
        Me.BDeseleziona = New System.Windows.Forms.Button()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.Look = New System.Windows.Forms.Button()
        CType(Me.DGVsintomi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblHelp
        '
        Me.LblHelp.AutoSize = True
        Me.LblHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHelp.ForeColor = System.Drawing.Color.ForestGreen
        Me.LblHelp.Location = New System.Drawing.Point(900, 522)
        Me.LblHelp.Name = "LblHelp"
        Me.LblHelp.Size = New System.Drawing.Size(57, 20)
        Me.LblHelp.TabIndex = 127
        Me.LblHelp.Text = "Label3"
        Me.LblHelp.Visible = False
        '
        'BHide
        '
        Me.BHide.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BHide.Location = New System.Drawing.Point(873, 524)
        Me.BHide.Name = "BHide"
        Me.BHide.Size = New System.Drawing.Size(127, 33)
        Me.BHide.TabIndex = 126
        Me.BHide.Text = "Hide"
        Me.BHide.UseVisualStyleBackColor = True
        '
        'BHelp0
        '
        Me.BHelp0.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BHelp0.Location = New System.Drawing.Point(865, 516)
        Me.BHelp0.Name = "BHelp0"
        Me.BHelp0.Size = New System.Drawing.Size(127, 33)
        Me.BHelp0.TabIndex = 125
        Me.BHelp0.Text = "?"
        Me.BHelp0.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(458, 516)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(940, 33)
        Me.Label2.TabIndex = 124
        Me.Label2.Text = "The International Classification of Headache Disorders, 3rd edition"
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Location = New System.Drawing.Point(692, 1028)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(212, 33)
        Me.Button5.TabIndex = 123
        Me.Button5.Text = "Main menu"
        Me.Button5.UseVisualStyleBackColor = True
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
        Me.DGVsintomi.Location = New System.Drawing.Point(-11, 128)
        Me.DGVsintomi.Name = "DGVsintomi"
        Me.DGVsintomi.RowHeadersVisible = False
        Me.DGVsintomi.Size = New System.Drawing.Size(1880, 862)
        Me.DGVsintomi.TabIndex = 113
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
        Me.Button4.Location = New System.Drawing.Point(559, 1028)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(127, 33)
        Me.Button4.TabIndex = 122
        Me.Button4.Text = "Bibliography"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'LblSelect
        '
        Me.LblSelect.AutoSize = True
        Me.LblSelect.BackColor = System.Drawing.Color.LightCoral
        Me.LblSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSelect.Location = New System.Drawing.Point(840, 511)
        Me.LblSelect.Name = "LblSelect"
        Me.LblSelect.Size = New System.Drawing.Size(63, 20)
        Me.LblSelect.TabIndex = 121
        Me.LblSelect.Text = "Label2"
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(395, 1028)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(158, 33)
        Me.Button3.TabIndex = 120
        Me.Button3.Text = "Working groups"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'LblMigraine
        '
        Me.LblMigraine.AutoSize = True
        Me.LblMigraine.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMigraine.ForeColor = System.Drawing.Color.Firebrick
        Me.LblMigraine.Location = New System.Drawing.Point(1092, 18)
        Me.LblMigraine.Name = "LblMigraine"
        Me.LblMigraine.Size = New System.Drawing.Size(749, 31)
        Me.LblMigraine.TabIndex = 119
        Me.LblMigraine.Text = "Painful lesions of the cranial nerves and other facial pain"
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(262, 1028)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(127, 33)
        Me.Button2.TabIndex = 118
        Me.Button2.Text = "Co-chairmen"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(-11, 1028)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(127, 33)
        Me.Button1.TabIndex = 116
        Me.Button1.Text = "Diagnosis"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(965, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 16)
        Me.Label1.TabIndex = 115
        Me.Label1.Text = "Label1"
        Me.Label1.Visible = False
        '
        'LblSfondo
        '
        Me.LblSfondo.BackColor = System.Drawing.Color.LightCoral
        Me.LblSfondo.Location = New System.Drawing.Point(515, 297)
        Me.LblSfondo.Name = "LblSfondo"
        Me.LblSfondo.Size = New System.Drawing.Size(128, 61)
        Me.LblSfondo.TabIndex = 114
        '
        'BDeseleziona
        '
        Me.BDeseleziona.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BDeseleziona.Location = New System.Drawing.Point(122, 1028)
        Me.BDeseleziona.Name = "BDeseleziona"
        Me.BDeseleziona.Size = New System.Drawing.Size(127, 33)
        Me.BDeseleziona.TabIndex = 117
        Me.BDeseleziona.Text = "Clear"
        Me.BDeseleziona.UseVisualStyleBackColor = True
        '
        'Look
        '
        Me.Look.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Look.Location = New System.Drawing.Point(924, 1028)
        Me.Look.Name = "Look"
        Me.Look.Size = New System.Drawing.Size(212, 33)
        Me.Look.TabIndex = 129
        Me.Look.Text = "Look for diagnosis"
        Me.Look.UseVisualStyleBackColor = True
        '
        'Nervi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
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
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LblSfondo)
        Me.Controls.Add(Me.BDeseleziona)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "Nervi"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.DGVsintomi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblHelp As System.Windows.Forms.Label
    Friend WithEvents BHide As System.Windows.Forms.Button
    Friend WithEvents BHelp0 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents DGVsintomi As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents LblSelect As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents LblMigraine As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LblSfondo As System.Windows.Forms.Label
    Friend WithEvents BDeseleziona As System.Windows.Forms.Button
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents Look As System.Windows.Forms.Button
End Class
