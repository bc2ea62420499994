<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Hide
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.LblVisible = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LblVisible
        '
        Me.LblVisible.AutoSize = True
        Me.LblVisible.BackColor = System.Drawing.Color.Black
        Me.LblVisible.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblVisible.ForeColor = System.Drawing.Color.White
        Me.LblVisible.Location = New System.Drawing.Point(12, 9)
        Me.LblVisible.Name = "LblVisible"
        Me.LblVisible.Size = New System.Drawing.Size(423, 33)
        Me.LblVisible.TabIndex = 0
        Me.LblVisible.Text = "Back to headache classification"
        '
        'Hide
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(323, 57)
        Me.ControlBox = False
        Me.Controls.Add(Me.LblVisible)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "Hide"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LblVisible As Label
End Class
