Partial Class EitEditorForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents tmPM_cpim_append As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tb_content As System.Windows.Forms.TextBox
    Friend WithEvents tmPM_charset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmPM_charset_ISO_8859_9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmPM_charset_UTF_8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmPM_charset_none As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmPM_lang_es As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmPM_lang_cs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmEM_ExportXML As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmTC As System.Windows.Forms.TabControl
    Friend WithEvents tmTPeit As System.Windows.Forms.TabPage
    Friend WithEvents tmTPmeta As System.Windows.Forms.TabPage
    Friend WithEvents tb_m_svcref As System.Windows.Forms.TextBox
    Friend WithEvents l_m_svcref As System.Windows.Forms.Label
    Friend WithEvents tb_m_filesize As System.Windows.Forms.TextBox
    Friend WithEvents l_m_filesize As System.Windows.Forms.Label
    Friend WithEvents l_m_len As System.Windows.Forms.Label
    Friend WithEvents tb_m_tags As System.Windows.Forms.TextBox
    Friend WithEvents l_m_tags As System.Windows.Forms.Label
    Friend WithEvents l_m_rectime As System.Windows.Forms.Label
    Friend WithEvents tb_m_desc As System.Windows.Forms.TextBox
    Friend WithEvents l_m_desc As System.Windows.Forms.Label
    Friend WithEvents tb_m_name As System.Windows.Forms.TextBox
    Friend WithEvents l_m_name As System.Windows.Forms.Label
    Friend WithEvents cb_m_scrambled As System.Windows.Forms.CheckBox
    Friend WithEvents l_m_scrambled As System.Windows.Forms.Label
    Friend WithEvents tb_m_packetsize As System.Windows.Forms.TextBox
    Friend WithEvents l_m_packetsize As System.Windows.Forms.Label
    Friend WithEvents tb_m_svcdata As System.Windows.Forms.TextBox
    Friend WithEvents l_m_servicedata As System.Windows.Forms.Label
    Friend WithEvents dt_m_rectime As System.Windows.Forms.DateTimePicker
    Friend WithEvents bu_m_rectime As System.Windows.Forms.Button
    Friend WithEvents bu_m_desc As System.Windows.Forms.Button
    Friend WithEvents bu_m_name As System.Windows.Forms.Button
    Friend WithEvents tb_m_len As System.Windows.Forms.TextBox
    Friend WithEvents l_m_len2 As System.Windows.Forms.Label
    Friend WithEvents dt_m_len As System.Windows.Forms.DateTimePicker
    Friend WithEvents bu_m_len As System.Windows.Forms.Button
    Friend WithEvents tmPM_cpim_setecdpath As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmEM_Meta2EIT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bu_m_len2 As System.Windows.Forms.Button
    Friend WithEvents bu_m_rectime2 As System.Windows.Forms.Button
    Friend WithEvents bu_m_desc2 As System.Windows.Forms.Button
    Friend WithEvents bu_m_name2 As System.Windows.Forms.Button
    Friend WithEvents bu_m_fsize As System.Windows.Forms.Button
    Friend WithEvents tmPM_metaUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmPM_mupd_auto As System.Windows.Forms.ToolStripMenuItem

End Class
