<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ZLibro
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
        Me.RTBLibro = New System.Windows.Forms.RichTextBox()
        Me.LblClose = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'RTBLibro
        '
        Me.RTBLibro.BackColor = System.Drawing.Color.White
        Me.RTBLibro.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RTBLibro.DetectUrls = False
        Me.RTBLibro.Location = New System.Drawing.Point(12, 34)
        Me.RTBLibro.Name = "RTBLibro"
        Me.RTBLibro.ReadOnly = True
        Me.RTBLibro.RightMargin = 1080
        Me.RTBLibro.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.RTBLibro.Size = New System.Drawing.Size(1115, 629)
        Me.RTBLibro.TabIndex = 0
        Me.RTBLibro.Text = ""
        '
        'LblClose
        '
        Me.LblClose.AutoSize = True
        Me.LblClose.BackColor = System.Drawing.Color.White
        Me.LblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblClose.ForeColor = System.Drawing.Color.Black
        Me.LblClose.Location = New System.Drawing.Point(1078, 11)
        Me.LblClose.Name = "LblClose"
        Me.LblClose.Size = New System.Drawing.Size(49, 20)
        Me.LblClose.TabIndex = 2
        Me.LblClose.Text = "Back"
        '
        'ZLibro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1142, 675)
        Me.ControlBox = False
        Me.Controls.Add(Me.LblClose)
        Me.Controls.Add(Me.RTBLibro)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "ZLibro"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents RTBLibro As RichTextBox
    Friend WithEvents LblClose As Label
End Class
