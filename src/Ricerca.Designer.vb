<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Ricerca
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DGVLista = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGVSelezionati = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGVCefalee = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LblMigraine = New System.Windows.Forms.Label()
        Me.BA = New System.Windows.Forms.Button()
        Me.BB = New System.Windows.Forms.Button()
        Me.BD = New System.Windows.Forms.Button()
        Me.BC = New System.Windows.Forms.Button()
        Me.BH = New System.Windows.Forms.Button()
        Me.BG = New System.Windows.Forms.Button()
        Me.BF = New System.Windows.Forms.Button()
        Me.BE = New System.Windows.Forms.Button()
        Me.BP = New System.Windows.Forms.Button()
        Me.BO = New System.Windows.Forms.Button()
        Me.BN = New System.Windows.Forms.Button()
        Me.BM = New System.Windows.Forms.Button()
        Me.BL = New System.Windows.Forms.Button()
        Me.BK = New System.Windows.Forms.Button()
        Me.BJ = New System.Windows.Forms.Button()
        Me.BI = New System.Windows.Forms.Button()
        Me.BZ = New System.Windows.Forms.Button()
        Me.BY = New System.Windows.Forms.Button()
        Me.BX = New System.Windows.Forms.Button()
        Me.BW = New System.Windows.Forms.Button()
        Me.BV = New System.Windows.Forms.Button()
        Me.BU = New System.Windows.Forms.Button()
        Me.BT = New System.Windows.Forms.Button()
        Me.BS = New System.Windows.Forms.Button()
        Me.BR = New System.Windows.Forms.Button()
        Me.BQ = New System.Windows.Forms.Button()
        Me.BMenu = New System.Windows.Forms.Button()
        Me.BReset = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.BHide = New System.Windows.Forms.Button()
        Me.BNota = New System.Windows.Forms.Button()
        Me.DGVSEgreti = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGVS = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DGVLista, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVSelezionati, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVCefalee, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVSEgreti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGVLista
        '
        Me.DGVLista.AllowUserToAddRows = False
        Me.DGVLista.AllowUserToDeleteRows = False
        Me.DGVLista.AllowUserToResizeColumns = False
        Me.DGVLista.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightCyan
        Me.DGVLista.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Firebrick
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVLista.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGVLista.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVLista.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column6})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVLista.DefaultCellStyle = DataGridViewCellStyle3
        Me.DGVLista.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGVLista.Location = New System.Drawing.Point(91, 202)
        Me.DGVLista.Name = "DGVLista"
        Me.DGVLista.RowHeadersVisible = False
        Me.DGVLista.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DGVLista.Size = New System.Drawing.Size(438, 804)
        Me.DGVLista.TabIndex = 0
        '
        'Column1
        '
        Me.Column1.HeaderText = "Elenco"
        Me.Column1.Name = "Column1"
        Me.Column1.Width = 370
        '
        'Column6
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Column6.DefaultCellStyle = DataGridViewCellStyle4
        Me.Column6.HeaderText = ""
        Me.Column6.Name = "Column6"
        Me.Column6.Width = 40
        '
        'DGVSelezionati
        '
        Me.DGVSelezionati.AllowUserToAddRows = False
        Me.DGVSelezionati.AllowUserToDeleteRows = False
        Me.DGVSelezionati.AllowUserToResizeColumns = False
        Me.DGVSelezionati.AllowUserToResizeRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.LightCyan
        Me.DGVSelezionati.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Firebrick
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVSelezionati.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.DGVSelezionati.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVSelezionati.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.Column3})
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVSelezionati.DefaultCellStyle = DataGridViewCellStyle7
        Me.DGVSelezionati.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGVSelezionati.Location = New System.Drawing.Point(535, 202)
        Me.DGVSelezionati.Name = "DGVSelezionati"
        Me.DGVSelezionati.RowHeadersVisible = False
        Me.DGVSelezionati.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DGVSelezionati.Size = New System.Drawing.Size(520, 804)
        Me.DGVSelezionati.TabIndex = 1
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Selezionati"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 470
        '
        'Column3
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Wingdings", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle8
        Me.Column3.HeaderText = ""
        Me.Column3.Name = "Column3"
        Me.Column3.Width = 50
        '
        'DGVCefalee
        '
        Me.DGVCefalee.AllowUserToAddRows = False
        Me.DGVCefalee.AllowUserToDeleteRows = False
        Me.DGVCefalee.AllowUserToResizeColumns = False
        Me.DGVCefalee.AllowUserToResizeRows = False
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.LightCyan
        Me.DGVCefalee.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle9
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Firebrick
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVCefalee.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.DGVCefalee.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVCefalee.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.Column2, Me.Column4, Me.Column5})
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVCefalee.DefaultCellStyle = DataGridViewCellStyle11
        Me.DGVCefalee.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGVCefalee.Location = New System.Drawing.Point(979, 202)
        Me.DGVCefalee.Name = "DGVCefalee"
        Me.DGVCefalee.RowHeadersVisible = False
        Me.DGVCefalee.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DGVCefalee.Size = New System.Drawing.Size(823, 804)
        Me.DGVCefalee.TabIndex = 2
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Cefalea"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 700
        '
        'Column2
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle12
        Me.Column2.HeaderText = ""
        Me.Column2.Name = "Column2"
        Me.Column2.Width = 55
        '
        'Column4
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Wingdings", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle13
        Me.Column4.HeaderText = ""
        Me.Column4.Name = "Column4"
        Me.Column4.Width = 45
        '
        'Column5
        '
        Me.Column5.HeaderText = "Column5"
        Me.Column5.Name = "Column5"
        Me.Column5.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(490, 461)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(1101, 39)
        Me.Label2.TabIndex = 191
        Me.Label2.Text = "The International Classification of Headache Disorders, 3rd edition"
        '
        'LblMigraine
        '
        Me.LblMigraine.AutoSize = True
        Me.LblMigraine.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMigraine.ForeColor = System.Drawing.Color.Firebrick
        Me.LblMigraine.Location = New System.Drawing.Point(580, 584)
        Me.LblMigraine.Name = "LblMigraine"
        Me.LblMigraine.Size = New System.Drawing.Size(966, 39)
        Me.LblMigraine.TabIndex = 192
        Me.LblMigraine.Text = "Appendix - 12. Headache attributed to psychiatric disorder"
        '
        'BA
        '
        Me.BA.BackColor = System.Drawing.Color.Silver
        Me.BA.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BA.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BA.ForeColor = System.Drawing.Color.Black
        Me.BA.Location = New System.Drawing.Point(91, 143)
        Me.BA.Name = "BA"
        Me.BA.Size = New System.Drawing.Size(65, 40)
        Me.BA.TabIndex = 193
        Me.BA.Text = "A"
        Me.BA.UseVisualStyleBackColor = False
        '
        'BB
        '
        Me.BB.BackColor = System.Drawing.Color.Silver
        Me.BB.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BB.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BB.ForeColor = System.Drawing.Color.Black
        Me.BB.Location = New System.Drawing.Point(162, 143)
        Me.BB.Name = "BB"
        Me.BB.Size = New System.Drawing.Size(65, 40)
        Me.BB.TabIndex = 194
        Me.BB.Text = "B"
        Me.BB.UseVisualStyleBackColor = False
        '
        'BD
        '
        Me.BD.BackColor = System.Drawing.Color.Silver
        Me.BD.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BD.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BD.ForeColor = System.Drawing.Color.Black
        Me.BD.Location = New System.Drawing.Point(319, 143)
        Me.BD.Name = "BD"
        Me.BD.Size = New System.Drawing.Size(65, 40)
        Me.BD.TabIndex = 196
        Me.BD.Text = "D"
        Me.BD.UseVisualStyleBackColor = False
        '
        'BC
        '
        Me.BC.BackColor = System.Drawing.Color.Silver
        Me.BC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BC.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BC.ForeColor = System.Drawing.Color.Black
        Me.BC.Location = New System.Drawing.Point(248, 143)
        Me.BC.Name = "BC"
        Me.BC.Size = New System.Drawing.Size(65, 40)
        Me.BC.TabIndex = 195
        Me.BC.Text = "C"
        Me.BC.UseVisualStyleBackColor = False
        '
        'BH
        '
        Me.BH.BackColor = System.Drawing.Color.Silver
        Me.BH.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BH.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BH.ForeColor = System.Drawing.Color.Black
        Me.BH.Location = New System.Drawing.Point(637, 143)
        Me.BH.Name = "BH"
        Me.BH.Size = New System.Drawing.Size(65, 40)
        Me.BH.TabIndex = 200
        Me.BH.Text = "H"
        Me.BH.UseVisualStyleBackColor = False
        '
        'BG
        '
        Me.BG.BackColor = System.Drawing.Color.Silver
        Me.BG.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BG.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BG.ForeColor = System.Drawing.Color.Black
        Me.BG.Location = New System.Drawing.Point(566, 143)
        Me.BG.Name = "BG"
        Me.BG.Size = New System.Drawing.Size(65, 40)
        Me.BG.TabIndex = 199
        Me.BG.Text = "G"
        Me.BG.UseVisualStyleBackColor = False
        '
        'BF
        '
        Me.BF.BackColor = System.Drawing.Color.Silver
        Me.BF.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BF.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BF.ForeColor = System.Drawing.Color.Black
        Me.BF.Location = New System.Drawing.Point(480, 143)
        Me.BF.Name = "BF"
        Me.BF.Size = New System.Drawing.Size(65, 40)
        Me.BF.TabIndex = 198
        Me.BF.Text = "F"
        Me.BF.UseVisualStyleBackColor = False
        '
        'BE
        '
        Me.BE.BackColor = System.Drawing.Color.Silver
        Me.BE.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BE.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BE.ForeColor = System.Drawing.Color.Black
        Me.BE.Location = New System.Drawing.Point(409, 143)
        Me.BE.Name = "BE"
        Me.BE.Size = New System.Drawing.Size(65, 40)
        Me.BE.TabIndex = 197
        Me.BE.Text = "E"
        Me.BE.UseVisualStyleBackColor = False
        '
        'BP
        '
        Me.BP.BackColor = System.Drawing.Color.Silver
        Me.BP.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BP.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BP.ForeColor = System.Drawing.Color.Black
        Me.BP.Location = New System.Drawing.Point(1271, 143)
        Me.BP.Name = "BP"
        Me.BP.Size = New System.Drawing.Size(65, 40)
        Me.BP.TabIndex = 208
        Me.BP.Text = "P"
        Me.BP.UseVisualStyleBackColor = False
        '
        'BO
        '
        Me.BO.BackColor = System.Drawing.Color.Silver
        Me.BO.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BO.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BO.ForeColor = System.Drawing.Color.Black
        Me.BO.Location = New System.Drawing.Point(1200, 143)
        Me.BO.Name = "BO"
        Me.BO.Size = New System.Drawing.Size(65, 40)
        Me.BO.TabIndex = 207
        Me.BO.Text = "O"
        Me.BO.UseVisualStyleBackColor = False
        '
        'BN
        '
        Me.BN.BackColor = System.Drawing.Color.Silver
        Me.BN.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BN.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BN.ForeColor = System.Drawing.Color.Black
        Me.BN.Location = New System.Drawing.Point(1114, 143)
        Me.BN.Name = "BN"
        Me.BN.Size = New System.Drawing.Size(65, 40)
        Me.BN.TabIndex = 206
        Me.BN.Text = "N"
        Me.BN.UseVisualStyleBackColor = False
        '
        'BM
        '
        Me.BM.BackColor = System.Drawing.Color.Silver
        Me.BM.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BM.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BM.ForeColor = System.Drawing.Color.Black
        Me.BM.Location = New System.Drawing.Point(1043, 143)
        Me.BM.Name = "BM"
        Me.BM.Size = New System.Drawing.Size(65, 40)
        Me.BM.TabIndex = 205
        Me.BM.Text = "M"
        Me.BM.UseVisualStyleBackColor = False
        '
        'BL
        '
        Me.BL.BackColor = System.Drawing.Color.Silver
        Me.BL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BL.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BL.ForeColor = System.Drawing.Color.Black
        Me.BL.Location = New System.Drawing.Point(953, 143)
        Me.BL.Name = "BL"
        Me.BL.Size = New System.Drawing.Size(65, 40)
        Me.BL.TabIndex = 204
        Me.BL.Text = "L"
        Me.BL.UseVisualStyleBackColor = False
        '
        'BK
        '
        Me.BK.BackColor = System.Drawing.Color.Silver
        Me.BK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BK.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BK.ForeColor = System.Drawing.Color.Black
        Me.BK.Location = New System.Drawing.Point(882, 143)
        Me.BK.Name = "BK"
        Me.BK.Size = New System.Drawing.Size(65, 40)
        Me.BK.TabIndex = 203
        Me.BK.Text = "K"
        Me.BK.UseVisualStyleBackColor = False
        '
        'BJ
        '
        Me.BJ.BackColor = System.Drawing.Color.Silver
        Me.BJ.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BJ.ForeColor = System.Drawing.Color.Black
        Me.BJ.Location = New System.Drawing.Point(796, 143)
        Me.BJ.Name = "BJ"
        Me.BJ.Size = New System.Drawing.Size(65, 40)
        Me.BJ.TabIndex = 202
        Me.BJ.Text = "J"
        Me.BJ.UseVisualStyleBackColor = False
        '
        'BI
        '
        Me.BI.BackColor = System.Drawing.Color.Silver
        Me.BI.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BI.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BI.ForeColor = System.Drawing.Color.Black
        Me.BI.Location = New System.Drawing.Point(725, 143)
        Me.BI.Name = "BI"
        Me.BI.Size = New System.Drawing.Size(65, 40)
        Me.BI.TabIndex = 201
        Me.BI.Text = "I"
        Me.BI.UseVisualStyleBackColor = False
        '
        'BZ
        '
        Me.BZ.BackColor = System.Drawing.Color.Silver
        Me.BZ.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BZ.ForeColor = System.Drawing.Color.Black
        Me.BZ.Location = New System.Drawing.Point(1685, 143)
        Me.BZ.Name = "BZ"
        Me.BZ.Size = New System.Drawing.Size(65, 40)
        Me.BZ.TabIndex = 218
        Me.BZ.Text = "Z"
        Me.BZ.UseVisualStyleBackColor = False
        '
        'BY
        '
        Me.BY.BackColor = System.Drawing.Color.Silver
        Me.BY.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BY.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BY.ForeColor = System.Drawing.Color.Black
        Me.BY.Location = New System.Drawing.Point(1614, 143)
        Me.BY.Name = "BY"
        Me.BY.Size = New System.Drawing.Size(65, 40)
        Me.BY.TabIndex = 217
        Me.BY.Text = "Y"
        Me.BY.UseVisualStyleBackColor = False
        '
        'BX
        '
        Me.BX.BackColor = System.Drawing.Color.Silver
        Me.BX.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BX.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BX.ForeColor = System.Drawing.Color.Black
        Me.BX.Location = New System.Drawing.Point(1526, 143)
        Me.BX.Name = "BX"
        Me.BX.Size = New System.Drawing.Size(65, 40)
        Me.BX.TabIndex = 216
        Me.BX.Text = "X"
        Me.BX.UseVisualStyleBackColor = False
        '
        'BW
        '
        Me.BW.BackColor = System.Drawing.Color.Silver
        Me.BW.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BW.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BW.ForeColor = System.Drawing.Color.Black
        Me.BW.Location = New System.Drawing.Point(1455, 143)
        Me.BW.Name = "BW"
        Me.BW.Size = New System.Drawing.Size(65, 40)
        Me.BW.TabIndex = 215
        Me.BW.Text = "W"
        Me.BW.UseVisualStyleBackColor = False
        '
        'BV
        '
        Me.BV.BackColor = System.Drawing.Color.Silver
        Me.BV.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BV.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BV.ForeColor = System.Drawing.Color.Black
        Me.BV.Location = New System.Drawing.Point(1369, 143)
        Me.BV.Name = "BV"
        Me.BV.Size = New System.Drawing.Size(65, 40)
        Me.BV.TabIndex = 214
        Me.BV.Text = "V"
        Me.BV.UseVisualStyleBackColor = False
        '
        'BU
        '
        Me.BU.BackColor = System.Drawing.Color.Silver
        Me.BU.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BU.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BU.ForeColor = System.Drawing.Color.Black
        Me.BU.Location = New System.Drawing.Point(1298, 143)
        Me.BU.Name = "BU"
        Me.BU.Size = New System.Drawing.Size(65, 40)
        Me.BU.TabIndex = 213
        Me.BU.Text = "U"
        Me.BU.UseVisualStyleBackColor = False
        '
        'BT
        '
        Me.BT.BackColor = System.Drawing.Color.Silver
        Me.BT.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BT.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BT.ForeColor = System.Drawing.Color.Black
        Me.BT.Location = New System.Drawing.Point(1208, 143)
        Me.BT.Name = "BT"
        Me.BT.Size = New System.Drawing.Size(65, 40)
        Me.BT.TabIndex = 212
        Me.BT.Text = "T"
        Me.BT.UseVisualStyleBackColor = False
        '
        'BS
        '
        Me.BS.BackColor = System.Drawing.Color.Silver
        Me.BS.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BS.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BS.ForeColor = System.Drawing.Color.Black
        Me.BS.Location = New System.Drawing.Point(1137, 143)
        Me.BS.Name = "BS"
        Me.BS.Size = New System.Drawing.Size(65, 40)
        Me.BS.TabIndex = 211
        Me.BS.Text = "S"
        Me.BS.UseVisualStyleBackColor = False
        '
        'BR
        '
        Me.BR.BackColor = System.Drawing.Color.Silver
        Me.BR.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BR.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BR.ForeColor = System.Drawing.Color.Black
        Me.BR.Location = New System.Drawing.Point(1051, 143)
        Me.BR.Name = "BR"
        Me.BR.Size = New System.Drawing.Size(65, 40)
        Me.BR.TabIndex = 210
        Me.BR.Text = "R"
        Me.BR.UseVisualStyleBackColor = False
        '
        'BQ
        '
        Me.BQ.BackColor = System.Drawing.Color.Silver
        Me.BQ.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BQ.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BQ.ForeColor = System.Drawing.Color.Black
        Me.BQ.Location = New System.Drawing.Point(980, 143)
        Me.BQ.Name = "BQ"
        Me.BQ.Size = New System.Drawing.Size(65, 40)
        Me.BQ.TabIndex = 209
        Me.BQ.Text = "Q"
        Me.BQ.UseVisualStyleBackColor = False
        '
        'BMenu
        '
        Me.BMenu.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BMenu.Location = New System.Drawing.Point(762, 1022)
        Me.BMenu.Name = "BMenu"
        Me.BMenu.Size = New System.Drawing.Size(212, 33)
        Me.BMenu.TabIndex = 219
        Me.BMenu.Text = "Main menu"
        Me.BMenu.UseVisualStyleBackColor = True
        '
        'BReset
        '
        Me.BReset.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BReset.Location = New System.Drawing.Point(1061, 1022)
        Me.BReset.Name = "BReset"
        Me.BReset.Size = New System.Drawing.Size(127, 33)
        Me.BReset.TabIndex = 220
        Me.BReset.Text = "Reset"
        Me.BReset.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(1288, 1026)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(185, 33)
        Me.Button1.TabIndex = 221
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'BHide
        '
        Me.BHide.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BHide.Location = New System.Drawing.Point(820, 666)
        Me.BHide.Name = "BHide"
        Me.BHide.Size = New System.Drawing.Size(127, 33)
        Me.BHide.TabIndex = 222
        Me.BHide.Text = "Hide"
        Me.BHide.UseVisualStyleBackColor = True
        '
        'BNota
        '
        Me.BNota.Font = New System.Drawing.Font("Webdings", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.BNota.Location = New System.Drawing.Point(1053, 846)
        Me.BNota.Name = "BNota"
        Me.BNota.Size = New System.Drawing.Size(80, 33)
        Me.BNota.TabIndex = 223
        Me.BNota.Text = "Main menu"
        Me.BNota.UseVisualStyleBackColor = True
        '
        'DGVSEgreti
        '
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.LightCyan
        Me.DGVSEgreti.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle14
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.Color.Firebrick
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVSEgreti.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.DGVSEgreti.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVSEgreti.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3})
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVSEgreti.DefaultCellStyle = DataGridViewCellStyle16
        Me.DGVSEgreti.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGVSEgreti.Location = New System.Drawing.Point(1298, 158)
        Me.DGVSEgreti.Name = "DGVSEgreti"
        Me.DGVSEgreti.RowHeadersVisible = False
        Me.DGVSEgreti.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DGVSEgreti.Size = New System.Drawing.Size(438, 804)
        Me.DGVSEgreti.TabIndex = 224
        Me.DGVSEgreti.Visible = False
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Elenco"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 435
        '
        'DGVS
        '
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.LightCyan
        Me.DGVS.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle17
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.Color.Firebrick
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVS.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.DGVS.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVS.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn4})
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVS.DefaultCellStyle = DataGridViewCellStyle19
        Me.DGVS.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGVS.Location = New System.Drawing.Point(740, 137)
        Me.DGVS.Name = "DGVS"
        Me.DGVS.RowHeadersVisible = False
        Me.DGVS.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DGVS.Size = New System.Drawing.Size(438, 804)
        Me.DGVS.TabIndex = 225
        Me.DGVS.Visible = False
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Elenco"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 435
        '
        'Ricerca
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1918, 1078)
        Me.ControlBox = False
        Me.Controls.Add(Me.DGVSEgreti)
        Me.Controls.Add(Me.BNota)
        Me.Controls.Add(Me.BHide)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.BReset)
        Me.Controls.Add(Me.BMenu)
        Me.Controls.Add(Me.BZ)
        Me.Controls.Add(Me.BY)
        Me.Controls.Add(Me.BX)
        Me.Controls.Add(Me.BW)
        Me.Controls.Add(Me.BV)
        Me.Controls.Add(Me.BU)
        Me.Controls.Add(Me.BT)
        Me.Controls.Add(Me.BS)
        Me.Controls.Add(Me.BR)
        Me.Controls.Add(Me.BQ)
        Me.Controls.Add(Me.BP)
        Me.Controls.Add(Me.BO)
        Me.Controls.Add(Me.BN)
        Me.Controls.Add(Me.BM)
        Me.Controls.Add(Me.BL)
        Me.Controls.Add(Me.BK)
        Me.Controls.Add(Me.BJ)
        Me.Controls.Add(Me.BI)
        Me.Controls.Add(Me.BH)
        Me.Controls.Add(Me.BG)
        Me.Controls.Add(Me.BF)
        Me.Controls.Add(Me.BE)
        Me.Controls.Add(Me.BD)
        Me.Controls.Add(Me.BC)
        Me.Controls.Add(Me.BB)
        Me.Controls.Add(Me.BA)
        Me.Controls.Add(Me.LblMigraine)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DGVCefalee)
        Me.Controls.Add(Me.DGVSelezionati)
        Me.Controls.Add(Me.DGVLista)
        Me.Controls.Add(Me.DGVS)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "Ricerca"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.DGVLista, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVSelezionati, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVCefalee, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVSEgreti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DGVLista As DataGridView
    Friend WithEvents DGVSelezionati As DataGridView
    Friend WithEvents DGVCefalee As DataGridView
    Friend WithEvents Label2 As Label
    Friend WithEvents LblMigraine As Label
    Friend WithEvents BA As Button
    Friend WithEvents BB As Button
    Friend WithEvents BD As Button
    Friend WithEvents BC As Button
    Friend WithEvents BH As Button
    Friend WithEvents BG As Button
    Friend WithEvents BF As Button
    Friend WithEvents BE As Button
    Friend WithEvents BP As Button
    Friend WithEvents BO As Button
    Friend WithEvents BN As Button
    Friend WithEvents BM As Button
    Friend WithEvents BL As Button
    Friend WithEvents BK As Button
    Friend WithEvents BJ As Button
    Friend WithEvents BI As Button
    Friend WithEvents BZ As Button
    Friend WithEvents BY As Button
    Friend WithEvents BX As Button
    Friend WithEvents BW As Button
    Friend WithEvents BV As Button
    Friend WithEvents BU As Button
    Friend WithEvents BT As Button
    Friend WithEvents BS As Button
    Friend WithEvents BR As Button
    Friend WithEvents BQ As Button
    Friend WithEvents BMenu As Button
    Friend WithEvents BReset As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents BHide As Button
    Friend WithEvents BNota As Button
    Friend WithEvents DGVSEgreti As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DGVS As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents Column4 As DataGridViewTextBoxColumn
    Friend WithEvents Column5 As DataGridViewTextBoxColumn
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column6 As DataGridViewTextBoxColumn
End Class
