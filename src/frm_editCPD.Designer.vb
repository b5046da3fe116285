<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_editCPD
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_editCPD))
        Me.l_str_desc = New System.Windows.Forms.Label()
        Me.l_stream = New System.Windows.Forms.Label()
        Me.fc_cb_str = New System.Windows.Forms.ComboBox()
        Me.l_type = New System.Windows.Forms.Label()
        Me.fc_cb_code = New System.Windows.Forms.ComboBox()
        Me.fc_cb_typ = New System.Windows.Forms.ComboBox()
        Me.l_no = New System.Windows.Forms.Label()
        Me.fc_tb_tag = New System.Windows.Forms.TextBox()
        Me.l_text = New System.Windows.Forms.Label()
        Me.fc_tb_text = New System.Windows.Forms.TextBox()
        Me.l_lang = New System.Windows.Forms.Label()
        Me.fc_tb_lang = New System.Windows.Forms.TextBox()
        Me.l_cs = New System.Windows.Forms.Label()
        Me.fc_tb_cs = New System.Windows.Forms.TextBox()
        Me.fc_bu_ok = New System.Windows.Forms.Button()
        Me.fc_bu_cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'l_str_desc
        '
        Me.l_str_desc.AutoSize = True
        Me.l_str_desc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_str_desc.Location = New System.Drawing.Point(20, 15)
        Me.l_str_desc.Name = "l_str_desc"
        Me.l_str_desc.Size = New System.Drawing.Size(360, 16)
        Me.l_str_desc.TabIndex = 20
        Me.l_str_desc.Text = "1, 5 = Video   /   2, 3, 4, 6, 7 = Audio/UT"
        '
        'l_stream
        '
        Me.l_stream.AutoSize = True
        Me.l_stream.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_stream.Location = New System.Drawing.Point(20, 45)
        Me.l_stream.Name = "l_stream"
        Me.l_stream.Size = New System.Drawing.Size(60, 16)
        Me.l_stream.TabIndex = 21
        Me.l_stream.Text = "Stream"
        '
        'fc_cb_str
        '
        Me.fc_cb_str.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fc_cb_str.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7"})
        Me.fc_cb_str.Location = New System.Drawing.Point(110, 42)
        Me.fc_cb_str.Name = "fc_cb_str"
        Me.fc_cb_str.Size = New System.Drawing.Size(50, 24)
        Me.fc_cb_str.TabIndex = 0
        '
        'l_type
        '
        Me.l_type.AutoSize = True
        Me.l_type.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_type.Location = New System.Drawing.Point(20, 75)
        Me.l_type.Name = "l_type"
        Me.l_type.Size = New System.Drawing.Size(60, 16)
        Me.l_type.TabIndex = 22
        Me.l_type.Text = "Typ"
        '
        'fc_cb_code
        '
        Me.fc_cb_code.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fc_cb_code.Location = New System.Drawing.Point(110, 72)
        Me.fc_cb_code.MaxLength = 2
        Me.fc_cb_code.Name = "fc_cb_code"
        Me.fc_cb_code.Size = New System.Drawing.Size(50, 24)
        Me.fc_cb_code.TabIndex = 1
        '
        'fc_cb_typ
        '
        Me.fc_cb_typ.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fc_cb_typ.Location = New System.Drawing.Point(170, 72)
        Me.fc_cb_typ.Name = "fc_cb_typ"
        Me.fc_cb_typ.Size = New System.Drawing.Size(260, 24)
        Me.fc_cb_typ.TabIndex = 2
        '
        'l_no
        '
        Me.l_no.AutoSize = True
        Me.l_no.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_no.Location = New System.Drawing.Point(20, 105)
        Me.l_no.Name = "l_no"
        Me.l_no.Size = New System.Drawing.Size(60, 16)
        Me.l_no.TabIndex = 23
        Me.l_no.Text = "Nr."
        '
        'fc_tb_tag
        '
        Me.fc_tb_tag.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fc_tb_tag.Location = New System.Drawing.Point(110, 102)
        Me.fc_tb_tag.MaxLength = 3
        Me.fc_tb_tag.Name = "fc_tb_tag"
        Me.fc_tb_tag.Size = New System.Drawing.Size(50, 22)
        Me.fc_tb_tag.TabIndex = 3
        '
        'l_text
        '
        Me.l_text.AutoSize = True
        Me.l_text.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_text.Location = New System.Drawing.Point(20, 135)
        Me.l_text.Name = "l_text"
        Me.l_text.Size = New System.Drawing.Size(60, 16)
        Me.l_text.TabIndex = 24
        Me.l_text.Text = "Text"
        '
        'fc_tb_text
        '
        Me.fc_tb_text.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fc_tb_text.Location = New System.Drawing.Point(110, 132)
        Me.fc_tb_text.Name = "fc_tb_text"
        Me.fc_tb_text.Size = New System.Drawing.Size(320, 22)
        Me.fc_tb_text.TabIndex = 4
        '
        'l_lang
        '
        Me.l_lang.AutoSize = True
        Me.l_lang.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_lang.Location = New System.Drawing.Point(20, 165)
        Me.l_lang.Name = "l_lang"
        Me.l_lang.Size = New System.Drawing.Size(60, 16)
        Me.l_lang.TabIndex = 25
        Me.l_lang.Text = "Sprache"
        '
        'fc_tb_lang
        '
        Me.fc_tb_lang.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fc_tb_lang.Location = New System.Drawing.Point(110, 162)
        Me.fc_tb_lang.MaxLength = 3
        Me.fc_tb_lang.Name = "fc_tb_lang"
        Me.fc_tb_lang.Size = New System.Drawing.Size(50, 22)
        Me.fc_tb_lang.TabIndex = 5
        '
        'l_cs
        '
        Me.l_cs.AutoSize = True
        Me.l_cs.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_cs.Location = New System.Drawing.Point(190, 165)
        Me.l_cs.Name = "l_cs"
        Me.l_cs.Size = New System.Drawing.Size(60, 16)
        Me.l_cs.TabIndex = 26
        Me.l_cs.Text = "Charset"
        '
        'fc_tb_cs
        '
        Me.fc_tb_cs.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fc_tb_cs.Location = New System.Drawing.Point(270, 162)
        Me.fc_tb_cs.Name = "fc_tb_cs"
        Me.fc_tb_cs.ReadOnly = True
        Me.fc_tb_cs.Size = New System.Drawing.Size(160, 22)
        Me.fc_tb_cs.TabIndex = 27
        Me.fc_tb_cs.TabStop = False
        '
        'fc_bu_ok
        '
        Me.fc_bu_ok.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fc_bu_ok.Location = New System.Drawing.Point(110, 205)
        Me.fc_bu_ok.Name = "fc_bu_ok"
        Me.fc_bu_ok.Size = New System.Drawing.Size(100, 34)
        Me.fc_bu_ok.TabIndex = 6
        Me.fc_bu_ok.Text = "OK"
        Me.fc_bu_ok.UseVisualStyleBackColor = True
        '
        'fc_bu_cancel
        '
        Me.fc_bu_cancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fc_bu_cancel.Location = New System.Drawing.Point(222, 205)
        Me.fc_bu_cancel.Name = "fc_bu_cancel"
        Me.fc_bu_cancel.Size = New System.Drawing.Size(100, 34)
        Me.fc_bu_cancel.TabIndex = 7
        Me.fc_bu_cancel.Text = "Abbrechen"
        Me.fc_bu_cancel.UseVisualStyleBackColor = True
        '
        'frm_editCPD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(450, 258)
        Me.Controls.Add(Me.fc_bu_cancel)
        Me.Controls.Add(Me.fc_bu_ok)
        Me.Controls.Add(Me.fc_tb_cs)
        Me.Controls.Add(Me.l_cs)
        Me.Controls.Add(Me.fc_tb_lang)
        Me.Controls.Add(Me.l_lang)
        Me.Controls.Add(Me.fc_tb_text)
        Me.Controls.Add(Me.l_text)
        Me.Controls.Add(Me.fc_tb_tag)
        Me.Controls.Add(Me.l_no)
        Me.Controls.Add(Me.fc_cb_typ)
        Me.Controls.Add(Me.fc_cb_code)
        Me.Controls.Add(Me.l_type)
        Me.Controls.Add(Me.fc_cb_str)
        Me.Controls.Add(Me.l_stream)
        Me.Controls.Add(Me.l_str_desc)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_editCPD"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents l_str_desc As System.Windows.Forms.Label
    Friend WithEvents l_stream As System.Windows.Forms.Label
    Friend WithEvents fc_cb_str As System.Windows.Forms.ComboBox
    Friend WithEvents l_type As System.Windows.Forms.Label
    Friend WithEvents fc_cb_code As System.Windows.Forms.ComboBox
    Friend WithEvents fc_cb_typ As System.Windows.Forms.ComboBox
    Friend WithEvents l_no As System.Windows.Forms.Label
    Friend WithEvents fc_tb_tag As System.Windows.Forms.TextBox
    Friend WithEvents l_text As System.Windows.Forms.Label
    Friend WithEvents fc_tb_text As System.Windows.Forms.TextBox
    Friend WithEvents l_lang As System.Windows.Forms.Label
    Friend WithEvents fc_tb_lang As System.Windows.Forms.TextBox
    Friend WithEvents l_cs As System.Windows.Forms.Label
    Friend WithEvents fc_tb_cs As System.Windows.Forms.TextBox
    Friend WithEvents fc_bu_ok As System.Windows.Forms.Button
    Friend WithEvents fc_bu_cancel As System.Windows.Forms.Button
End Class
