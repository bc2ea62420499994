<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DiagnosiT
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
        Me.LblDiagnosi = New System.Windows.Forms.Label()
        Me.LBlSize = New System.Windows.Forms.Label()
        Me.LblOK = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LblDiagnosi
        '
        Me.LblDiagnosi.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDiagnosi.Location = New System.Drawing.Point(431, 260)
        Me.LblDiagnosi.Name = "LblDiagnosi"
        Me.LblDiagnosi.Size = New System.Drawing.Size(0, 24)
        Me.LblDiagnosi.TabIndex = 0
        Me.LblDiagnosi.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LBlSize
        '
        Me.LBlSize.AutoSize = True
        Me.LBlSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBlSize.Location = New System.Drawing.Point(183, 280)
        Me.LBlSize.Name = "LBlSize"
        Me.LBlSize.Size = New System.Drawing.Size(0, 24)
        Me.LBlSize.TabIndex = 1
        '
        'LblOK
        '
        Me.LblOK.AutoSize = True
        Me.LblOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblOK.Location = New System.Drawing.Point(318, 190)
        Me.LblOK.Name = "LblOK"
        Me.LblOK.Size = New System.Drawing.Size(39, 24)
        Me.LblOK.TabIndex = 2
        Me.LblOK.Text = "OK"
        Me.LblOK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DiagnosiT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.ControlBox = False
        Me.Controls.Add(Me.LblOK)
        Me.Controls.Add(Me.LblDiagnosi)
        Me.Controls.Add(Me.LBlSize)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "DiagnosiT"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblDiagnosi As System.Windows.Forms.Label
    Friend WithEvents LBlSize As System.Windows.Forms.Label
    Friend WithEvents LblOK As System.Windows.Forms.Label
End Class
