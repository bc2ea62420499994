<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Indice
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LblMigraine = New System.Windows.Forms.Label()
        Me.LblEsci = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(478, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "The International Classification of Headache Disorders, 3rd edition"
        '
        'LblMigraine
        '
        Me.LblMigraine.AutoSize = True
        Me.LblMigraine.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMigraine.ForeColor = System.Drawing.Color.Firebrick
        Me.LblMigraine.Location = New System.Drawing.Point(800, 50)
        Me.LblMigraine.Name = "LblMigraine"
        Me.LblMigraine.Text = "ICHD-3 classification"
        '
        'LblEsci
        '
        Me.LblEsci.AutoSize = True
        Me.LblEsci.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblEsci.Location = New System.Drawing.Point(60, 1020)
        Me.LblEsci.Name = "LblEsci"
        Me.LblEsci.Text = "Exit"
        '
        'Indice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1918, 1078)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LblMigraine)
        Me.Controls.Add(Me.LblEsci)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "Indice"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As Label
    Friend WithEvents LblMigraine As Label
    Friend WithEvents LblEsci As Label
End Class
