<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScreenNumberForm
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
        Me.LabScreenNum = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LabScreenNum
        '
        Me.LabScreenNum.AutoSize = True
        Me.LabScreenNum.BackColor = System.Drawing.Color.White
        Me.LabScreenNum.Font = New System.Drawing.Font("Calibri Light", 100.0!)
        Me.LabScreenNum.ForeColor = System.Drawing.Color.Black
        Me.LabScreenNum.Location = New System.Drawing.Point(0, 0)
        Me.LabScreenNum.Name = "LabScreenNum"
        Me.LabScreenNum.Size = New System.Drawing.Size(325, 164)
        Me.LabScreenNum.TabIndex = 0
        Me.LabScreenNum.Text = "TEST"
        '
        'ScreenNumberForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(840, 337)
        Me.Controls.Add(Me.LabScreenNum)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "ScreenNumberForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "ScreenNumberForm"
        Me.TopMost = True
        Me.TransparencyKey = System.Drawing.Color.White
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabScreenNum As System.Windows.Forms.Label
End Class
