<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_editEID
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_editEID))
        Me.fe_tb_eid = New System.Windows.Forms.TextBox()
        Me.fe_bu_OK = New System.Windows.Forms.Button()
        Me.fe_bu_cancel = New System.Windows.Forms.Button()
        Me.fe_l_eid = New System.Windows.Forms.Label()
        Me.fe_l_info = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'fe_tb_eid
        '
        Me.fe_tb_eid.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fe_tb_eid.Location = New System.Drawing.Point(105, 22)
        Me.fe_tb_eid.MaxLength = 5
        Me.fe_tb_eid.Name = "fe_tb_eid"
        Me.fe_tb_eid.Size = New System.Drawing.Size(86, 22)
        Me.fe_tb_eid.TabIndex = 0
        '
        'fe_bu_OK
        '
        Me.fe_bu_OK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fe_bu_OK.Location = New System.Drawing.Point(22, 93)
        Me.fe_bu_OK.Name = "fe_bu_OK"
        Me.fe_bu_OK.Size = New System.Drawing.Size(75, 33)
        Me.fe_bu_OK.TabIndex = 1
        Me.fe_bu_OK.Text = "OK"
        Me.fe_bu_OK.UseVisualStyleBackColor = True
        '
        'fe_bu_cancel
        '
        Me.fe_bu_cancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fe_bu_cancel.Location = New System.Drawing.Point(105, 93)
        Me.fe_bu_cancel.Name = "fe_bu_cancel"
        Me.fe_bu_cancel.Size = New System.Drawing.Size(86, 33)
        Me.fe_bu_cancel.TabIndex = 2
        Me.fe_bu_cancel.Text = "Abbrechen"
        Me.fe_bu_cancel.UseVisualStyleBackColor = True
        '
        'fe_l_eid
        '
        Me.fe_l_eid.AutoSize = True
        Me.fe_l_eid.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fe_l_eid.Location = New System.Drawing.Point(19, 25)
        Me.fe_l_eid.Name = "fe_l_eid"
        Me.fe_l_eid.Size = New System.Drawing.Size(55, 16)
        Me.fe_l_eid.TabIndex = 3
        Me.fe_l_eid.Text = "EventID"
        '
        'fe_l_info
        '
        Me.fe_l_info.AutoSize = True
        Me.fe_l_info.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fe_l_info.Location = New System.Drawing.Point(73, 57)
        Me.fe_l_info.Name = "fe_l_info"
        Me.fe_l_info.Size = New System.Drawing.Size(118, 16)
        Me.fe_l_info.TabIndex = 4
        Me.fe_l_info.Text = "min. 1 / max. 65535"
        '
        'frm_editEID
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(216, 138)
        Me.Controls.Add(Me.fe_l_info)
        Me.Controls.Add(Me.fe_l_eid)
        Me.Controls.Add(Me.fe_bu_cancel)
        Me.Controls.Add(Me.fe_bu_OK)
        Me.Controls.Add(Me.fe_tb_eid)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_editEID"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "edEIT - EventID"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fe_tb_eid As System.Windows.Forms.TextBox
    Friend WithEvents fe_bu_OK As System.Windows.Forms.Button
    Friend WithEvents fe_bu_cancel As System.Windows.Forms.Button
    Friend WithEvents fe_l_eid As System.Windows.Forms.Label
    Friend WithEvents fe_l_info As System.Windows.Forms.Label
End Class
