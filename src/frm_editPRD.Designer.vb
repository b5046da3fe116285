<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_editPRD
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_editPRD))
        Me.fp_lfsk = New System.Windows.Forms.Label()
        Me.fp_tb_fsk = New System.Windows.Forms.TextBox()
        Me.fp_tb_lcode = New System.Windows.Forms.TextBox()
        Me.fp_lcode = New System.Windows.Forms.Label()
        Me.fp_bu_ok = New System.Windows.Forms.Button()
        Me.fp_bu_cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'fp_lfsk
        '
        Me.fp_lfsk.AutoSize = True
        Me.fp_lfsk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fp_lfsk.Location = New System.Drawing.Point(34, 61)
        Me.fp_lfsk.Name = "fp_lfsk"
        Me.fp_lfsk.Size = New System.Drawing.Size(33, 16)
        Me.fp_lfsk.TabIndex = 6
        Me.fp_lfsk.Text = "FSK"
        '
        'fp_tb_fsk
        '
        Me.fp_tb_fsk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fp_tb_fsk.Location = New System.Drawing.Point(130, 58)
        Me.fp_tb_fsk.MaxLength = 3
        Me.fp_tb_fsk.Name = "fp_tb_fsk"
        Me.fp_tb_fsk.Size = New System.Drawing.Size(40, 22)
        Me.fp_tb_fsk.TabIndex = 2
        '
        'fp_tb_lcode
        '
        Me.fp_tb_lcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fp_tb_lcode.Location = New System.Drawing.Point(130, 30)
        Me.fp_tb_lcode.MaxLength = 3
        Me.fp_tb_lcode.Name = "fp_tb_lcode"
        Me.fp_tb_lcode.Size = New System.Drawing.Size(52, 22)
        Me.fp_tb_lcode.TabIndex = 1
        '
        'fp_lcode
        '
        Me.fp_lcode.AutoSize = True
        Me.fp_lcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fp_lcode.Location = New System.Drawing.Point(34, 33)
        Me.fp_lcode.Name = "fp_lcode"
        Me.fp_lcode.Size = New System.Drawing.Size(81, 16)
        Me.fp_lcode.TabIndex = 10
        Me.fp_lcode.Text = "Ländercode"
        '
        'fp_bu_ok
        '
        Me.fp_bu_ok.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fp_bu_ok.Location = New System.Drawing.Point(34, 101)
        Me.fp_bu_ok.Name = "fp_bu_ok"
        Me.fp_bu_ok.Size = New System.Drawing.Size(100, 34)
        Me.fp_bu_ok.TabIndex = 3
        Me.fp_bu_ok.Text = "OK"
        Me.fp_bu_ok.UseVisualStyleBackColor = True
        '
        'fp_bu_cancel
        '
        Me.fp_bu_cancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fp_bu_cancel.Location = New System.Drawing.Point(146, 101)
        Me.fp_bu_cancel.Name = "fp_bu_cancel"
        Me.fp_bu_cancel.Size = New System.Drawing.Size(100, 34)
        Me.fp_bu_cancel.TabIndex = 4
        Me.fp_bu_cancel.Text = "Abbrechen"
        Me.fp_bu_cancel.UseVisualStyleBackColor = True
        '
        'frm_editPRD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(280, 168)
        Me.Controls.Add(Me.fp_bu_cancel)
        Me.Controls.Add(Me.fp_bu_ok)
        Me.Controls.Add(Me.fp_tb_lcode)
        Me.Controls.Add(Me.fp_lcode)
        Me.Controls.Add(Me.fp_tb_fsk)
        Me.Controls.Add(Me.fp_lfsk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_editPRD"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fp_lfsk As System.Windows.Forms.Label
    Friend WithEvents fp_tb_fsk As System.Windows.Forms.TextBox
    Friend WithEvents fp_tb_lcode As System.Windows.Forms.TextBox
    Friend WithEvents fp_lcode As System.Windows.Forms.Label
    Friend WithEvents fp_bu_ok As System.Windows.Forms.Button
    Friend WithEvents fp_bu_cancel As System.Windows.Forms.Button
End Class
