<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_critical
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
        Me.fc_ll1 = New System.Windows.Forms.LinkLabel()
        Me.fc_ll2 = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        '
        'fc_ll1
        '
        Me.fc_ll1.AutoSize = True
        Me.fc_ll1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fc_ll1.Location = New System.Drawing.Point(20, 20)
        Me.fc_ll1.Name = "fc_ll1"
        Me.fc_ll1.Size = New System.Drawing.Size(60, 16)
        Me.fc_ll1.TabIndex = 0
        Me.fc_ll1.TabStop = True
        Me.fc_ll1.Text = "Forum 1"
        '
        'fc_ll2
        '
        Me.fc_ll2.AutoSize = True
        Me.fc_ll2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fc_ll2.Location = New System.Drawing.Point(20, 50)
        Me.fc_ll2.Name = "fc_ll2"
        Me.fc_ll2.Size = New System.Drawing.Size(60, 16)
        Me.fc_ll2.TabIndex = 1
        Me.fc_ll2.TabStop = True
        Me.fc_ll2.Text = "Forum 2"
        '
        'frm_critical
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(280, 90)
        Me.Controls.Add(Me.fc_ll2)
        Me.Controls.Add(Me.fc_ll1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frm_critical"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "edEIT"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fc_ll1 As System.Windows.Forms.LinkLabel
    Friend WithEvents fc_ll2 As System.Windows.Forms.LinkLabel
End Class
