Partial Public Class EitEditorForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EitEditorForm))
        Me.tmMenu = New System.Windows.Forms.MenuStrip()
        Me.tmFileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmFM_new = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmFM_open = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmFM_save = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmFM_saveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmFM_close = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmFM_Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmFM_quit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmPreferencesMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmPM_language = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmPM_lang_de = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmPM_lang_en = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmPM_lang_es = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmPM_lang_cs = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmPM_charset = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmPM_charset_none = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmPM_charset_ISO_8859_9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmPM_charset_UTF_8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmPM_cpimport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmPM_cpim_override = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmPM_cpim_append = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmPM_cpim_setecdpath = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmPM_metaUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmPM_mupd_manual = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmPM_mupd_auto = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmExtrasMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmEM_Meta2EIT = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmEM_ExportXML = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmEM_ExportCPD = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmEM_ImportCPD = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmHelpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmHM_about = New System.Windows.Forms.ToolStripMenuItem()
        Me.tb_eventid = New System.Windows.Forms.TextBox()
        Me.l_eventid = New System.Windows.Forms.Label()
        Me.dt_starttime = New System.Windows.Forms.DateTimePicker()
        Me.l_starttime = New System.Windows.Forms.Label()
        Me.l_duration = New System.Windows.Forms.Label()
        Me.l_title = New System.Windows.Forms.Label()
        Me.tb_ued_title = New System.Windows.Forms.TextBox()
        Me.l_desc = New System.Windows.Forms.Label()
        Me.tb_ued_desc = New System.Windows.Forms.TextBox()
        Me.cb_ca = New System.Windows.Forms.CheckBox()
        Me.tb_ued_lang = New System.Windows.Forms.TextBox()
        Me.l_lang = New System.Windows.Forms.Label()
        Me.tb_content_lang = New System.Windows.Forms.TextBox()
        Me.gb_header = New System.Windows.Forms.GroupBox()
        Me.dt_duration = New System.Windows.Forms.DateTimePicker()
        Me.gb_shortevent = New System.Windows.Forms.GroupBox()
        Me.tb_ued_cs_desc = New System.Windows.Forms.TextBox()
        Me.tb_ued_cs_title = New System.Windows.Forms.TextBox()
        Me.l_cs_desc = New System.Windows.Forms.Label()
        Me.l_cs_title = New System.Windows.Forms.Label()
        Me.gb_extendevent = New System.Windows.Forms.GroupBox()
        Me.tmTC_eed = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.tb_content = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.dgv_op = New System.Windows.Forms.DataGridView()
        Me.opName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.opWert = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tb_cs_content = New System.Windows.Forms.TextBox()
        Me.l_c_cs = New System.Windows.Forms.Label()
        Me.l_clang = New System.Windows.Forms.Label()
        Me.gb_components = New System.Windows.Forms.GroupBox()
        Me.bu_delcpd = New System.Windows.Forms.Button()
        Me.bu_addcpd = New System.Windows.Forms.Button()
        Me.dgv_cp = New System.Windows.Forms.DataGridView()
        Me.id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.styp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Code = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Typ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Nr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Beschreibung = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Sprache = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Charset = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tmTS = New System.Windows.Forms.ToolStrip()
        Me.gb_EIT = New System.Windows.Forms.GroupBox()
        Me.rtb_eit_len = New System.Windows.Forms.RichTextBox()
        Me.l_eit_len_bytes = New System.Windows.Forms.Label()
        Me.l_eit_len = New System.Windows.Forms.Label()
        Me.tmTC = New System.Windows.Forms.TabControl()
        Me.tmTPeit = New System.Windows.Forms.TabPage()
        Me.gb_jpg = New System.Windows.Forms.GroupBox()
        Me.pb_picon = New System.Windows.Forms.PictureBox()
        Me.gb_parentalevent = New System.Windows.Forms.GroupBox()
        Me.bu_delpd = New System.Windows.Forms.Button()
        Me.bu_addpd = New System.Windows.Forms.Button()
        Me.dgv_pd = New System.Windows.Forms.DataGridView()
        Me.pid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.p_lcode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.p_fsk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gb_contentevent = New System.Windows.Forms.GroupBox()
        Me.l_cd_user = New System.Windows.Forms.Label()
        Me.tb_cd_user = New System.Windows.Forms.TextBox()
        Me.cb_cd_genre = New System.Windows.Forms.ComboBox()
        Me.cb_cd_kat = New System.Windows.Forms.ComboBox()
        Me.l_ckat = New System.Windows.Forms.Label()
        Me.l_cgenre = New System.Windows.Forms.Label()
        Me.tmTPmeta = New System.Windows.Forms.TabPage()
        Me.bu_m_fsize = New System.Windows.Forms.Button()
        Me.bu_m_len2 = New System.Windows.Forms.Button()
        Me.bu_m_rectime2 = New System.Windows.Forms.Button()
        Me.bu_m_desc2 = New System.Windows.Forms.Button()
        Me.bu_m_name2 = New System.Windows.Forms.Button()
        Me.l_m_len2 = New System.Windows.Forms.Label()
        Me.dt_m_len = New System.Windows.Forms.DateTimePicker()
        Me.bu_m_len = New System.Windows.Forms.Button()
        Me.tb_m_len = New System.Windows.Forms.TextBox()
        Me.bu_m_rectime = New System.Windows.Forms.Button()
        Me.bu_m_desc = New System.Windows.Forms.Button()
        Me.bu_m_name = New System.Windows.Forms.Button()
        Me.dt_m_rectime = New System.Windows.Forms.DateTimePicker()
        Me.cb_m_scrambled = New System.Windows.Forms.CheckBox()
        Me.l_m_scrambled = New System.Windows.Forms.Label()
        Me.tb_m_packetsize = New System.Windows.Forms.TextBox()
        Me.l_m_packetsize = New System.Windows.Forms.Label()
        Me.tb_m_svcdata = New System.Windows.Forms.TextBox()
        Me.l_m_servicedata = New System.Windows.Forms.Label()
        Me.tb_m_filesize = New System.Windows.Forms.TextBox()
        Me.l_m_filesize = New System.Windows.Forms.Label()
        Me.l_m_len = New System.Windows.Forms.Label()
        Me.tb_m_tags = New System.Windows.Forms.TextBox()
        Me.l_m_tags = New System.Windows.Forms.Label()
        Me.l_m_rectime = New System.Windows.Forms.Label()
        Me.tb_m_desc = New System.Windows.Forms.TextBox()
        Me.l_m_desc = New System.Windows.Forms.Label()
        Me.tb_m_name = New System.Windows.Forms.TextBox()
        Me.l_m_name = New System.Windows.Forms.Label()
        Me.tb_m_svcref = New System.Windows.Forms.TextBox()
        Me.l_m_svcref = New System.Windows.Forms.Label()
        Me.tmMenu.SuspendLayout()
        Me.gb_header.SuspendLayout()
        Me.gb_shortevent.SuspendLayout()
        Me.gb_extendevent.SuspendLayout()
        Me.tmTC_eed.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.dgv_op, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_components.SuspendLayout()
        CType(Me.dgv_cp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_EIT.SuspendLayout()
        Me.tmTC.SuspendLayout()
        Me.tmTPeit.SuspendLayout()
        Me.gb_jpg.SuspendLayout()
        CType(Me.pb_picon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_parentalevent.SuspendLayout()
        CType(Me.dgv_pd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_contentevent.SuspendLayout()
        Me.tmTPmeta.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmMenu
        '
        Me.tmMenu.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tmMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmFileMenu, Me.tmPreferencesMenu, Me.tmExtrasMenu, Me.tmHelpMenu})
        Me.tmMenu.Location = New System.Drawing.Point(0, 0)
        Me.tmMenu.Name = "tmMenu"
        Me.tmMenu.Size = New System.Drawing.Size(919, 25)
        Me.tmMenu.TabIndex = 0
        Me.tmMenu.Text = "tmMenu"
        '
        'tmFileMenu
        '
        Me.tmFileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmFM_new, Me.tmFM_open, Me.tmFM_save, Me.tmFM_saveAs, Me.tmFM_close, Me.tmFM_Separator1, Me.tmFM_quit})
        Me.tmFileMenu.Name = "tmFileMenu"
        Me.tmFileMenu.Size = New System.Drawing.Size(50, 21)
        Me.tmFileMenu.Text = "Datei"
        '
        'tmFM_new
        '
        Me.tmFM_new.Name = "tmFM_new"
        Me.tmFM_new.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.tmFM_new.Size = New System.Drawing.Size(183, 22)
        Me.tmFM_new.Text = "Neu"
        '
        'tmFM_open
        '
        Me.tmFM_open.Name = "tmFM_open"
        Me.tmFM_open.ShortcutKeyDisplayString = ""
        Me.tmFM_open.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.tmFM_open.Size = New System.Drawing.Size(183, 22)
        Me.tmFM_open.Text = "Öffnen..."
        '
        'tmFM_save
        '
        Me.tmFM_save.Name = "tmFM_save"
        Me.tmFM_save.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.tmFM_save.Size = New System.Drawing.Size(183, 22)
        Me.tmFM_save.Text = "Speichern"
        '
        'tmFM_saveAs
        '
        Me.tmFM_saveAs.Name = "tmFM_saveAs"
        Me.tmFM_saveAs.Size = New System.Drawing.Size(183, 22)
        Me.tmFM_saveAs.Text = "Speichern unter..."
        '
        'tmFM_close
        '
        Me.tmFM_close.Name = "tmFM_close"
        Me.tmFM_close.ShortcutKeyDisplayString = ""
        Me.tmFM_close.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.tmFM_close.Size = New System.Drawing.Size(183, 22)
        Me.tmFM_close.Text = "Schließen"
        '
        'tmFM_Separator1
        '
        Me.tmFM_Separator1.Name = "tmFM_Separator1"
        Me.tmFM_Separator1.Size = New System.Drawing.Size(180, 6)
        '
        'tmFM_quit
        '
        Me.tmFM_quit.Name = "tmFM_quit"
        Me.tmFM_quit.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.tmFM_quit.Size = New System.Drawing.Size(183, 22)
        Me.tmFM_quit.Text = "Quit"
        '
        'tmPreferencesMenu
        '
        Me.tmPreferencesMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmPM_language, Me.tmPM_charset, Me.tmPM_cpimport, Me.tmPM_metaUpdate})
        Me.tmPreferencesMenu.Name = "tmPreferencesMenu"
        Me.tmPreferencesMenu.Size = New System.Drawing.Size(96, 21)
        Me.tmPreferencesMenu.Text = "Einstellungen"
        '
        'tmPM_language
        '
        Me.tmPM_language.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmPM_lang_de, Me.tmPM_lang_en, Me.tmPM_lang_es, Me.tmPM_lang_cs})
        Me.tmPM_language.Name = "tmPM_language"
        Me.tmPM_language.Size = New System.Drawing.Size(168, 22)
        Me.tmPM_language.Text = "Sprache"
        '
        'tmPM_lang_de
        '
        Me.tmPM_lang_de.Name = "tmPM_lang_de"
        Me.tmPM_lang_de.Size = New System.Drawing.Size(144, 22)
        Me.tmPM_lang_de.Text = "Deutsch"
        '
        'tmPM_lang_en
        '
        Me.tmPM_lang_en.Name = "tmPM_lang_en"
        Me.tmPM_lang_en.Size = New System.Drawing.Size(144, 22)
        Me.tmPM_lang_en.Text = "Englisch"
        '
        'tmPM_lang_es
        '
        Me.tmPM_lang_es.Name = "tmPM_lang_es"
        Me.tmPM_lang_es.Size = New System.Drawing.Size(144, 22)
        Me.tmPM_lang_es.Text = "Spanisch"
        '
        'tmPM_lang_cs
        '
        Me.tmPM_lang_cs.Name = "tmPM_lang_cs"
        Me.tmPM_lang_cs.Size = New System.Drawing.Size(144, 22)
        Me.tmPM_lang_cs.Text = "Tschechisch"
        '
        'tmPM_charset
        '
        Me.tmPM_charset.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmPM_charset_none, Me.tmPM_charset_ISO_8859_9, Me.tmPM_charset_UTF_8})
        Me.tmPM_charset.Name = "tmPM_charset"
        Me.tmPM_charset.Size = New System.Drawing.Size(168, 22)
        Me.tmPM_charset.Text = "Charset"
        '
        'tmPM_charset_none
        '
        Me.tmPM_charset_none.Name = "tmPM_charset_none"
        Me.tmPM_charset_none.Size = New System.Drawing.Size(155, 22)
        Me.tmPM_charset_none.Text = "keine Angabe"
        '
        'tmPM_charset_ISO_8859_9
        '
        Me.tmPM_charset_ISO_8859_9.Name = "tmPM_charset_ISO_8859_9"
        Me.tmPM_charset_ISO_8859_9.Size = New System.Drawing.Size(155, 22)
        Me.tmPM_charset_ISO_8859_9.Text = "ISO-8559-9"
        '
        'tmPM_charset_UTF_8
        '
        Me.tmPM_charset_UTF_8.Name = "tmPM_charset_UTF_8"
        Me.tmPM_charset_UTF_8.Size = New System.Drawing.Size(155, 22)
        Me.tmPM_charset_UTF_8.Text = "UTF-8"
        '
        'tmPM_cpimport
        '
        Me.tmPM_cpimport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmPM_cpim_override, Me.tmPM_cpim_append, Me.tmPM_cpim_setecdpath})
        Me.tmPM_cpimport.Name = "tmPM_cpimport"
        Me.tmPM_cpimport.Size = New System.Drawing.Size(168, 22)
        Me.tmPM_cpimport.Text = "CPD Import"
        '
        'tmPM_cpim_override
        '
        Me.tmPM_cpim_override.Name = "tmPM_cpim_override"
        Me.tmPM_cpim_override.Size = New System.Drawing.Size(179, 22)
        Me.tmPM_cpim_override.Text = "Überschreiben"
        '
        'tmPM_cpim_append
        '
        Me.tmPM_cpim_append.Name = "tmPM_cpim_append"
        Me.tmPM_cpim_append.Size = New System.Drawing.Size(179, 22)
        Me.tmPM_cpim_append.Text = "Anhängen"
        '
        'tmPM_cpim_setecdpath
        '
        Me.tmPM_cpim_setecdpath.Name = "tmPM_cpim_setecdpath"
        Me.tmPM_cpim_setecdpath.Size = New System.Drawing.Size(179, 22)
        Me.tmPM_cpim_setecdpath.Text = "Pfad voreinstellen"
        '
        'tmPM_metaUpdate
        '
        Me.tmPM_metaUpdate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmPM_mupd_manual, Me.tmPM_mupd_auto})
        Me.tmPM_metaUpdate.Name = "tmPM_metaUpdate"
        Me.tmPM_metaUpdate.Size = New System.Drawing.Size(168, 22)
        Me.tmPM_metaUpdate.Text = ".ts.meta Update"
        '
        'tmPM_mupd_manual
        '
        Me.tmPM_mupd_manual.Name = "tmPM_mupd_manual"
        Me.tmPM_mupd_manual.Size = New System.Drawing.Size(146, 22)
        Me.tmPM_mupd_manual.Text = "manuell"
        '
        'tmPM_mupd_auto
        '
        Me.tmPM_mupd_auto.Name = "tmPM_mupd_auto"
        Me.tmPM_mupd_auto.Size = New System.Drawing.Size(146, 22)
        Me.tmPM_mupd_auto.Text = "automatisch"
        '
        'tmExtrasMenu
        '
        Me.tmExtrasMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmEM_Meta2EIT, Me.tmEM_ExportXML, Me.tmEM_ExportCPD, Me.tmEM_ImportCPD})
        Me.tmExtrasMenu.Name = "tmExtrasMenu"
        Me.tmExtrasMenu.Size = New System.Drawing.Size(55, 21)
        Me.tmExtrasMenu.Text = "Extras"
        '
        'tmEM_Meta2EIT
        '
        Me.tmEM_Meta2EIT.Name = "tmEM_Meta2EIT"
        Me.tmEM_Meta2EIT.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.tmEM_Meta2EIT.Size = New System.Drawing.Size(219, 22)
        Me.tmEM_Meta2EIT.Text = "EIT aus .ts.meta"
        '
        'tmEM_ExportXML
        '
        Me.tmEM_ExportXML.Name = "tmEM_ExportXML"
        Me.tmEM_ExportXML.Size = New System.Drawing.Size(219, 22)
        Me.tmEM_ExportXML.Text = "Export XML"
        '
        'tmEM_ExportCPD
        '
        Me.tmEM_ExportCPD.Name = "tmEM_ExportCPD"
        Me.tmEM_ExportCPD.Size = New System.Drawing.Size(219, 22)
        Me.tmEM_ExportCPD.Text = "Export CPD"
        '
        'tmEM_ImportCPD
        '
        Me.tmEM_ImportCPD.Name = "tmEM_ImportCPD"
        Me.tmEM_ImportCPD.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.tmEM_ImportCPD.Size = New System.Drawing.Size(219, 22)
        Me.tmEM_ImportCPD.Text = "Import CPD"
        '
        'tmHelpMenu
        '
        Me.tmHelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmHM_about})
        Me.tmHelpMenu.Name = "tmHelpMenu"
        Me.tmHelpMenu.Size = New System.Drawing.Size(26, 21)
        Me.tmHelpMenu.Text = "?"
        '
        'tmHM_about
        '
        Me.tmHM_about.Name = "tmHM_about"
        Me.tmHM_about.Size = New System.Drawing.Size(114, 22)
        Me.tmHM_about.Text = "Über..."
        '
        'tb_eventid
        '
        Me.tb_eventid.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_eventid.Location = New System.Drawing.Point(70, 19)
        Me.tb_eventid.Name = "tb_eventid"
        Me.tb_eventid.ReadOnly = True
        Me.tb_eventid.Size = New System.Drawing.Size(56, 22)
        Me.tb_eventid.TabIndex = 1
        Me.tb_eventid.TabStop = False
        '
        'l_eventid
        '
        Me.l_eventid.AutoSize = True
        Me.l_eventid.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_eventid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.l_eventid.Location = New System.Drawing.Point(6, 22)
        Me.l_eventid.Name = "l_eventid"
        Me.l_eventid.Size = New System.Drawing.Size(58, 16)
        Me.l_eventid.TabIndex = 2
        Me.l_eventid.Text = "Event ID"
        '
        'dt_starttime
        '
        Me.dt_starttime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dt_starttime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dt_starttime.Location = New System.Drawing.Point(220, 19)
        Me.dt_starttime.MaxDate = New Date(2100, 2, 28, 0, 0, 0, 0)
        Me.dt_starttime.MinDate = New Date(1900, 3, 1, 0, 0, 0, 0)
        Me.dt_starttime.Name = "dt_starttime"
        Me.dt_starttime.Size = New System.Drawing.Size(220, 22)
        Me.dt_starttime.TabIndex = 2
        '
        'l_starttime
        '
        Me.l_starttime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_starttime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.l_starttime.Location = New System.Drawing.Point(154, 22)
        Me.l_starttime.Name = "l_starttime"
        Me.l_starttime.Size = New System.Drawing.Size(60, 16)
        Me.l_starttime.TabIndex = 4
        Me.l_starttime.Text = "Startzeit"
        Me.l_starttime.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'l_duration
        '
        Me.l_duration.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_duration.ForeColor = System.Drawing.SystemColors.WindowText
        Me.l_duration.Location = New System.Drawing.Point(447, 22)
        Me.l_duration.Name = "l_duration"
        Me.l_duration.Size = New System.Drawing.Size(65, 16)
        Me.l_duration.TabIndex = 6
        Me.l_duration.Text = "Dauer"
        Me.l_duration.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'l_title
        '
        Me.l_title.AutoSize = True
        Me.l_title.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_title.ForeColor = System.Drawing.SystemColors.WindowText
        Me.l_title.Location = New System.Drawing.Point(6, 48)
        Me.l_title.Name = "l_title"
        Me.l_title.Size = New System.Drawing.Size(34, 16)
        Me.l_title.TabIndex = 9
        Me.l_title.Text = "Titel"
        '
        'tb_ued_title
        '
        Me.tb_ued_title.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_ued_title.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tb_ued_title.Location = New System.Drawing.Point(98, 45)
        Me.tb_ued_title.MaxLength = 255
        Me.tb_ued_title.Name = "tb_ued_title"
        Me.tb_ued_title.Size = New System.Drawing.Size(588, 22)
        Me.tb_ued_title.TabIndex = 6
        '
        'l_desc
        '
        Me.l_desc.AutoSize = True
        Me.l_desc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_desc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.l_desc.Location = New System.Drawing.Point(6, 76)
        Me.l_desc.Name = "l_desc"
        Me.l_desc.Size = New System.Drawing.Size(91, 16)
        Me.l_desc.TabIndex = 11
        Me.l_desc.Text = "Beschreibung"
        '
        'tb_ued_desc
        '
        Me.tb_ued_desc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_ued_desc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tb_ued_desc.Location = New System.Drawing.Point(98, 73)
        Me.tb_ued_desc.MaxLength = 255
        Me.tb_ued_desc.Name = "tb_ued_desc"
        Me.tb_ued_desc.Size = New System.Drawing.Size(588, 22)
        Me.tb_ued_desc.TabIndex = 8
        '
        'cb_ca
        '
        Me.cb_ca.AutoSize = True
        Me.cb_ca.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_ca.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cb_ca.Location = New System.Drawing.Point(624, 21)
        Me.cb_ca.Name = "cb_ca"
        Me.cb_ca.Size = New System.Drawing.Size(45, 20)
        Me.cb_ca.TabIndex = 4
        Me.cb_ca.Text = "CA"
        Me.cb_ca.UseVisualStyleBackColor = True
        '
        'tb_ued_lang
        '
        Me.tb_ued_lang.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_ued_lang.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tb_ued_lang.Location = New System.Drawing.Point(98, 17)
        Me.tb_ued_lang.MaxLength = 3
        Me.tb_ued_lang.Name = "tb_ued_lang"
        Me.tb_ued_lang.Size = New System.Drawing.Size(60, 22)
        Me.tb_ued_lang.TabIndex = 5
        '
        'l_lang
        '
        Me.l_lang.AutoSize = True
        Me.l_lang.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_lang.ForeColor = System.Drawing.SystemColors.WindowText
        Me.l_lang.Location = New System.Drawing.Point(6, 20)
        Me.l_lang.Name = "l_lang"
        Me.l_lang.Size = New System.Drawing.Size(59, 16)
        Me.l_lang.TabIndex = 19
        Me.l_lang.Text = "Sprache"
        '
        'tb_content_lang
        '
        Me.tb_content_lang.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_content_lang.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tb_content_lang.Location = New System.Drawing.Point(372, 12)
        Me.tb_content_lang.MaxLength = 3
        Me.tb_content_lang.Name = "tb_content_lang"
        Me.tb_content_lang.Size = New System.Drawing.Size(68, 22)
        Me.tb_content_lang.TabIndex = 10
        '
        'gb_header
        '
        Me.gb_header.Controls.Add(Me.dt_duration)
        Me.gb_header.Controls.Add(Me.l_eventid)
        Me.gb_header.Controls.Add(Me.tb_eventid)
        Me.gb_header.Controls.Add(Me.dt_starttime)
        Me.gb_header.Controls.Add(Me.l_starttime)
        Me.gb_header.Controls.Add(Me.l_duration)
        Me.gb_header.Controls.Add(Me.cb_ca)
        Me.gb_header.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_header.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.gb_header.Location = New System.Drawing.Point(11, 10)
        Me.gb_header.Name = "gb_header"
        Me.gb_header.Size = New System.Drawing.Size(696, 56)
        Me.gb_header.TabIndex = 24
        Me.gb_header.TabStop = False
        Me.gb_header.Text = "header"
        '
        'dt_duration
        '
        Me.dt_duration.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dt_duration.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dt_duration.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dt_duration.Location = New System.Drawing.Point(518, 19)
        Me.dt_duration.Name = "dt_duration"
        Me.dt_duration.ShowUpDown = True
        Me.dt_duration.Size = New System.Drawing.Size(74, 22)
        Me.dt_duration.TabIndex = 7
        '
        'gb_shortevent
        '
        Me.gb_shortevent.Controls.Add(Me.tb_ued_cs_desc)
        Me.gb_shortevent.Controls.Add(Me.tb_ued_cs_title)
        Me.gb_shortevent.Controls.Add(Me.l_cs_desc)
        Me.gb_shortevent.Controls.Add(Me.l_cs_title)
        Me.gb_shortevent.Controls.Add(Me.tb_ued_title)
        Me.gb_shortevent.Controls.Add(Me.l_title)
        Me.gb_shortevent.Controls.Add(Me.l_lang)
        Me.gb_shortevent.Controls.Add(Me.tb_ued_desc)
        Me.gb_shortevent.Controls.Add(Me.tb_ued_lang)
        Me.gb_shortevent.Controls.Add(Me.l_desc)
        Me.gb_shortevent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_shortevent.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.gb_shortevent.Location = New System.Drawing.Point(11, 72)
        Me.gb_shortevent.Name = "gb_shortevent"
        Me.gb_shortevent.Size = New System.Drawing.Size(893, 108)
        Me.gb_shortevent.TabIndex = 25
        Me.gb_shortevent.TabStop = False
        Me.gb_shortevent.Text = "short event descriptor"
        '
        'tb_ued_cs_desc
        '
        Me.tb_ued_cs_desc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_ued_cs_desc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tb_ued_cs_desc.Location = New System.Drawing.Point(783, 73)
        Me.tb_ued_cs_desc.Name = "tb_ued_cs_desc"
        Me.tb_ued_cs_desc.ReadOnly = True
        Me.tb_ued_cs_desc.Size = New System.Drawing.Size(102, 22)
        Me.tb_ued_cs_desc.TabIndex = 9
        Me.tb_ued_cs_desc.TabStop = False
        '
        'tb_ued_cs_title
        '
        Me.tb_ued_cs_title.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_ued_cs_title.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tb_ued_cs_title.Location = New System.Drawing.Point(783, 45)
        Me.tb_ued_cs_title.Name = "tb_ued_cs_title"
        Me.tb_ued_cs_title.ReadOnly = True
        Me.tb_ued_cs_title.Size = New System.Drawing.Size(102, 22)
        Me.tb_ued_cs_title.TabIndex = 7
        Me.tb_ued_cs_title.TabStop = False
        '
        'l_cs_desc
        '
        Me.l_cs_desc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_cs_desc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.l_cs_desc.Location = New System.Drawing.Point(723, 76)
        Me.l_cs_desc.Name = "l_cs_desc"
        Me.l_cs_desc.Size = New System.Drawing.Size(54, 16)
        Me.l_cs_desc.TabIndex = 28
        Me.l_cs_desc.Text = "Charset"
        Me.l_cs_desc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'l_cs_title
        '
        Me.l_cs_title.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_cs_title.ForeColor = System.Drawing.SystemColors.WindowText
        Me.l_cs_title.Location = New System.Drawing.Point(723, 48)
        Me.l_cs_title.Name = "l_cs_title"
        Me.l_cs_title.Size = New System.Drawing.Size(54, 16)
        Me.l_cs_title.TabIndex = 27
        Me.l_cs_title.Text = "Charset"
        Me.l_cs_title.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'gb_extendevent
        '
        Me.gb_extendevent.Controls.Add(Me.tmTC_eed)
        Me.gb_extendevent.Controls.Add(Me.tb_cs_content)
        Me.gb_extendevent.Controls.Add(Me.l_c_cs)
        Me.gb_extendevent.Controls.Add(Me.l_clang)
        Me.gb_extendevent.Controls.Add(Me.tb_content_lang)
        Me.gb_extendevent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_extendevent.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.gb_extendevent.Location = New System.Drawing.Point(11, 186)
        Me.gb_extendevent.Name = "gb_extendevent"
        Me.gb_extendevent.Size = New System.Drawing.Size(696, 204)
        Me.gb_extendevent.TabIndex = 26
        Me.gb_extendevent.TabStop = False
        Me.gb_extendevent.Text = "extend event descriptor"
        '
        'tmTC_eed
        '
        Me.tmTC_eed.Controls.Add(Me.TabPage1)
        Me.tmTC_eed.Controls.Add(Me.TabPage2)
        Me.tmTC_eed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tmTC_eed.Location = New System.Drawing.Point(9, 34)
        Me.tmTC_eed.Name = "tmTC_eed"
        Me.tmTC_eed.SelectedIndex = 0
        Me.tmTC_eed.Size = New System.Drawing.Size(687, 164)
        Me.tmTC_eed.TabIndex = 10
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.tb_content)
        Me.TabPage1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(679, 138)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Inhalt"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'tb_content
        '
        Me.tb_content.AcceptsReturn = True
        Me.tb_content.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_content.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tb_content.Location = New System.Drawing.Point(0, 0)
        Me.tb_content.MaxLength = 3720
        Me.tb_content.Multiline = True
        Me.tb_content.Name = "tb_content"
        Me.tb_content.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tb_content.Size = New System.Drawing.Size(679, 135)
        Me.tb_content.TabIndex = 11
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage2.Controls.Add(Me.dgv_op)
        Me.TabPage2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(679, 135)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Opt.Attribute"
        '
        'dgv_op
        '
        Me.dgv_op.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv_op.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgv_op.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_op.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.opName, Me.opWert})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlDark
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv_op.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgv_op.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgv_op.Location = New System.Drawing.Point(3, 3)
        Me.dgv_op.MultiSelect = False
        Me.dgv_op.Name = "dgv_op"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv_op.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgv_op.RowHeadersVisible = False
        Me.dgv_op.RowTemplate.Height = 18
        Me.dgv_op.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv_op.Size = New System.Drawing.Size(673, 129)
        Me.dgv_op.TabIndex = 0
        '
        'opName
        '
        Me.opName.HeaderText = "Name"
        Me.opName.Name = "opName"
        Me.opName.Width = 150
        '
        'opWert
        '
        Me.opWert.HeaderText = "Wert"
        Me.opWert.Name = "opWert"
        Me.opWert.Width = 490
        '
        'tb_cs_content
        '
        Me.tb_cs_content.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_cs_content.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tb_cs_content.Location = New System.Drawing.Point(584, 12)
        Me.tb_cs_content.Name = "tb_cs_content"
        Me.tb_cs_content.ReadOnly = True
        Me.tb_cs_content.Size = New System.Drawing.Size(102, 22)
        Me.tb_cs_content.TabIndex = 99
        Me.tb_cs_content.TabStop = False
        '
        'l_c_cs
        '
        Me.l_c_cs.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_c_cs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.l_c_cs.Location = New System.Drawing.Point(524, 15)
        Me.l_c_cs.Name = "l_c_cs"
        Me.l_c_cs.Size = New System.Drawing.Size(54, 16)
        Me.l_c_cs.TabIndex = 30
        Me.l_c_cs.Text = "Charset"
        Me.l_c_cs.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'l_clang
        '
        Me.l_clang.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_clang.ForeColor = System.Drawing.SystemColors.WindowText
        Me.l_clang.Location = New System.Drawing.Point(296, 15)
        Me.l_clang.Name = "l_clang"
        Me.l_clang.Size = New System.Drawing.Size(70, 16)
        Me.l_clang.TabIndex = 29
        Me.l_clang.Text = "Sprache"
        Me.l_clang.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'gb_components
        '
        Me.gb_components.Controls.Add(Me.bu_delcpd)
        Me.gb_components.Controls.Add(Me.bu_addcpd)
        Me.gb_components.Controls.Add(Me.dgv_cp)
        Me.gb_components.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_components.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.gb_components.Location = New System.Drawing.Point(11, 482)
        Me.gb_components.Name = "gb_components"
        Me.gb_components.Size = New System.Drawing.Size(893, 188)
        Me.gb_components.TabIndex = 27
        Me.gb_components.TabStop = False
        Me.gb_components.Text = "component descriptor"
        '
        'bu_delcpd
        '
        Me.bu_delcpd.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_delcpd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.bu_delcpd.Location = New System.Drawing.Point(851, 101)
        Me.bu_delcpd.Name = "bu_delcpd"
        Me.bu_delcpd.Size = New System.Drawing.Size(34, 75)
        Me.bu_delcpd.TabIndex = 16
        Me.bu_delcpd.Text = "-"
        Me.bu_delcpd.UseVisualStyleBackColor = True
        '
        'bu_addcpd
        '
        Me.bu_addcpd.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_addcpd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.bu_addcpd.Location = New System.Drawing.Point(851, 19)
        Me.bu_addcpd.Name = "bu_addcpd"
        Me.bu_addcpd.Size = New System.Drawing.Size(34, 75)
        Me.bu_addcpd.TabIndex = 15
        Me.bu_addcpd.Text = "+"
        Me.bu_addcpd.UseVisualStyleBackColor = True
        '
        'dgv_cp
        '
        Me.dgv_cp.AllowUserToAddRows = False
        Me.dgv_cp.AllowUserToDeleteRows = False
        Me.dgv_cp.AllowUserToResizeRows = False
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv_cp.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgv_cp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_cp.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.id, Me.styp, Me.Code, Me.Typ, Me.Nr, Me.Beschreibung, Me.Sprache, Me.Charset})
        Me.dgv_cp.Location = New System.Drawing.Point(9, 19)
        Me.dgv_cp.MultiSelect = False
        Me.dgv_cp.Name = "dgv_cp"
        Me.dgv_cp.ReadOnly = True
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv_cp.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dgv_cp.RowHeadersVisible = False
        Me.dgv_cp.RowTemplate.Height = 20
        Me.dgv_cp.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgv_cp.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv_cp.Size = New System.Drawing.Size(834, 157)
        Me.dgv_cp.TabIndex = 18
        '
        'id
        '
        Me.id.HeaderText = "id"
        Me.id.Name = "id"
        Me.id.ReadOnly = True
        Me.id.Visible = False
        '
        'styp
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.styp.DefaultCellStyle = DataGridViewCellStyle6
        Me.styp.HeaderText = "Stream"
        Me.styp.Name = "styp"
        Me.styp.ReadOnly = True
        Me.styp.Width = 45
        '
        'Code
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Code.DefaultCellStyle = DataGridViewCellStyle7
        Me.Code.HeaderText = "Code"
        Me.Code.Name = "Code"
        Me.Code.ReadOnly = True
        Me.Code.Width = 45
        '
        'Typ
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Typ.DefaultCellStyle = DataGridViewCellStyle8
        Me.Typ.HeaderText = "Typ"
        Me.Typ.Name = "Typ"
        Me.Typ.ReadOnly = True
        Me.Typ.Width = 300
        '
        'Nr
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Nr.DefaultCellStyle = DataGridViewCellStyle9
        Me.Nr.HeaderText = "Nr"
        Me.Nr.Name = "Nr"
        Me.Nr.ReadOnly = True
        Me.Nr.Width = 40
        '
        'Beschreibung
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Beschreibung.DefaultCellStyle = DataGridViewCellStyle10
        Me.Beschreibung.HeaderText = "Beschreibung"
        Me.Beschreibung.Name = "Beschreibung"
        Me.Beschreibung.ReadOnly = True
        Me.Beschreibung.Width = 225
        '
        'Sprache
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Sprache.DefaultCellStyle = DataGridViewCellStyle11
        Me.Sprache.HeaderText = "Sprache"
        Me.Sprache.Name = "Sprache"
        Me.Sprache.ReadOnly = True
        Me.Sprache.Width = 60
        '
        'Charset
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Charset.DefaultCellStyle = DataGridViewCellStyle12
        Me.Charset.HeaderText = "Charset"
        Me.Charset.Name = "Charset"
        Me.Charset.ReadOnly = True
        '
        'tmTS
        '
        Me.tmTS.BackColor = System.Drawing.SystemColors.ControlLight
        Me.tmTS.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tmTS.Location = New System.Drawing.Point(0, 25)
        Me.tmTS.Name = "tmTS"
        Me.tmTS.Size = New System.Drawing.Size(919, 25)
        Me.tmTS.TabIndex = 28
        Me.tmTS.Text = "tmTS"
        '
        'gb_EIT
        '
        Me.gb_EIT.Controls.Add(Me.rtb_eit_len)
        Me.gb_EIT.Controls.Add(Me.l_eit_len_bytes)
        Me.gb_EIT.Controls.Add(Me.l_eit_len)
        Me.gb_EIT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_EIT.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.gb_EIT.Location = New System.Drawing.Point(721, 10)
        Me.gb_EIT.Name = "gb_EIT"
        Me.gb_EIT.Size = New System.Drawing.Size(183, 56)
        Me.gb_EIT.TabIndex = 29
        Me.gb_EIT.TabStop = False
        Me.gb_EIT.Text = "Zieldatei"
        '
        'rtb_eit_len
        '
        Me.rtb_eit_len.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtb_eit_len.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtb_eit_len.Location = New System.Drawing.Point(73, 19)
        Me.rtb_eit_len.Multiline = False
        Me.rtb_eit_len.Name = "rtb_eit_len"
        Me.rtb_eit_len.ReadOnly = True
        Me.rtb_eit_len.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.rtb_eit_len.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtb_eit_len.ShortcutsEnabled = False
        Me.rtb_eit_len.Size = New System.Drawing.Size(55, 24)
        Me.rtb_eit_len.TabIndex = 30
        Me.rtb_eit_len.TabStop = False
        Me.rtb_eit_len.Text = ""
        Me.rtb_eit_len.WordWrap = False
        '
        'l_eit_len_bytes
        '
        Me.l_eit_len_bytes.AutoSize = True
        Me.l_eit_len_bytes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_eit_len_bytes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.l_eit_len_bytes.Location = New System.Drawing.Point(134, 22)
        Me.l_eit_len_bytes.Name = "l_eit_len_bytes"
        Me.l_eit_len_bytes.Size = New System.Drawing.Size(41, 16)
        Me.l_eit_len_bytes.TabIndex = 29
        Me.l_eit_len_bytes.Text = "bytes"
        '
        'l_eit_len
        '
        Me.l_eit_len.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_eit_len.ForeColor = System.Drawing.SystemColors.WindowText
        Me.l_eit_len.Location = New System.Drawing.Point(6, 22)
        Me.l_eit_len.Name = "l_eit_len"
        Me.l_eit_len.Size = New System.Drawing.Size(61, 16)
        Me.l_eit_len.TabIndex = 28
        Me.l_eit_len.Text = "Größe"
        Me.l_eit_len.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tmTC
        '
        Me.tmTC.Controls.Add(Me.tmTPeit)
        Me.tmTC.Controls.Add(Me.tmTPmeta)
        Me.tmTC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tmTC.ItemSize = New System.Drawing.Size(100, 18)
        Me.tmTC.Location = New System.Drawing.Point(-3, 52)
        Me.tmTC.Name = "tmTC"
        Me.tmTC.SelectedIndex = 0
        Me.tmTC.Size = New System.Drawing.Size(925, 705)
        Me.tmTC.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tmTC.TabIndex = 30
        '
        'tmTPeit
        '
        Me.tmTPeit.BackColor = System.Drawing.SystemColors.Control
        Me.tmTPeit.Controls.Add(Me.gb_jpg)
        Me.tmTPeit.Controls.Add(Me.gb_parentalevent)
        Me.tmTPeit.Controls.Add(Me.gb_header)
        Me.tmTPeit.Controls.Add(Me.gb_EIT)
        Me.tmTPeit.Controls.Add(Me.gb_contentevent)
        Me.tmTPeit.Controls.Add(Me.gb_components)
        Me.tmTPeit.Controls.Add(Me.gb_shortevent)
        Me.tmTPeit.Controls.Add(Me.gb_extendevent)
        Me.tmTPeit.Location = New System.Drawing.Point(4, 22)
        Me.tmTPeit.Name = "tmTPeit"
        Me.tmTPeit.Padding = New System.Windows.Forms.Padding(3)
        Me.tmTPeit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tmTPeit.Size = New System.Drawing.Size(917, 679)
        Me.tmTPeit.TabIndex = 0
        Me.tmTPeit.Text = ".eit"
        '
        'gb_jpg
        '
        Me.gb_jpg.Controls.Add(Me.pb_picon)
        Me.gb_jpg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_jpg.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.gb_jpg.Location = New System.Drawing.Point(721, 186)
        Me.gb_jpg.Name = "gb_jpg"
        Me.gb_jpg.Size = New System.Drawing.Size(183, 168)
        Me.gb_jpg.TabIndex = 32
        Me.gb_jpg.TabStop = False
        Me.gb_jpg.Text = "jpg"
        '
        'pb_picon
        '
        Me.pb_picon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_picon.Location = New System.Drawing.Point(40, 19)
        Me.pb_picon.Name = "pb_picon"
        Me.pb_picon.Size = New System.Drawing.Size(93, 140)
        Me.pb_picon.TabIndex = 0
        Me.pb_picon.TabStop = False
        '
        'gb_parentalevent
        '
        Me.gb_parentalevent.Controls.Add(Me.bu_delpd)
        Me.gb_parentalevent.Controls.Add(Me.bu_addpd)
        Me.gb_parentalevent.Controls.Add(Me.dgv_pd)
        Me.gb_parentalevent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_parentalevent.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.gb_parentalevent.Location = New System.Drawing.Point(721, 360)
        Me.gb_parentalevent.Name = "gb_parentalevent"
        Me.gb_parentalevent.Size = New System.Drawing.Size(183, 117)
        Me.gb_parentalevent.TabIndex = 31
        Me.gb_parentalevent.TabStop = False
        Me.gb_parentalevent.Text = "parental rating descriptor"
        '
        'bu_delpd
        '
        Me.bu_delpd.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_delpd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.bu_delpd.Location = New System.Drawing.Point(141, 68)
        Me.bu_delpd.Name = "bu_delpd"
        Me.bu_delpd.Size = New System.Drawing.Size(34, 42)
        Me.bu_delpd.TabIndex = 20
        Me.bu_delpd.Text = "-"
        Me.bu_delpd.UseVisualStyleBackColor = True
        '
        'bu_addpd
        '
        Me.bu_addpd.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_addpd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.bu_addpd.Location = New System.Drawing.Point(141, 19)
        Me.bu_addpd.Name = "bu_addpd"
        Me.bu_addpd.Size = New System.Drawing.Size(34, 42)
        Me.bu_addpd.TabIndex = 19
        Me.bu_addpd.Text = "+"
        Me.bu_addpd.UseVisualStyleBackColor = True
        '
        'dgv_pd
        '
        Me.dgv_pd.AllowUserToAddRows = False
        Me.dgv_pd.AllowUserToDeleteRows = False
        Me.dgv_pd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_pd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.pid, Me.p_lcode, Me.p_fsk})
        Me.dgv_pd.Location = New System.Drawing.Point(9, 19)
        Me.dgv_pd.MultiSelect = False
        Me.dgv_pd.Name = "dgv_pd"
        Me.dgv_pd.ReadOnly = True
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv_pd.RowHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.dgv_pd.RowHeadersVisible = False
        Me.dgv_pd.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgv_pd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv_pd.Size = New System.Drawing.Size(124, 91)
        Me.dgv_pd.TabIndex = 18
        '
        'pid
        '
        Me.pid.HeaderText = "Id"
        Me.pid.Name = "pid"
        Me.pid.ReadOnly = True
        Me.pid.Visible = False
        '
        'p_lcode
        '
        Me.p_lcode.HeaderText = "Ländercode"
        Me.p_lcode.Name = "p_lcode"
        Me.p_lcode.ReadOnly = True
        Me.p_lcode.Width = 74
        '
        'p_fsk
        '
        Me.p_fsk.HeaderText = "FSK"
        Me.p_fsk.Name = "p_fsk"
        Me.p_fsk.ReadOnly = True
        Me.p_fsk.Width = 30
        '
        'gb_contentevent
        '
        Me.gb_contentevent.Controls.Add(Me.l_cd_user)
        Me.gb_contentevent.Controls.Add(Me.tb_cd_user)
        Me.gb_contentevent.Controls.Add(Me.cb_cd_genre)
        Me.gb_contentevent.Controls.Add(Me.cb_cd_kat)
        Me.gb_contentevent.Controls.Add(Me.l_ckat)
        Me.gb_contentevent.Controls.Add(Me.l_cgenre)
        Me.gb_contentevent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_contentevent.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.gb_contentevent.Location = New System.Drawing.Point(11, 396)
        Me.gb_contentevent.Name = "gb_contentevent"
        Me.gb_contentevent.Size = New System.Drawing.Size(696, 81)
        Me.gb_contentevent.TabIndex = 30
        Me.gb_contentevent.TabStop = False
        Me.gb_contentevent.Text = "contect descriptor"
        '
        'l_cd_user
        '
        Me.l_cd_user.AutoSize = True
        Me.l_cd_user.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_cd_user.ForeColor = System.Drawing.SystemColors.WindowText
        Me.l_cd_user.Location = New System.Drawing.Point(607, 25)
        Me.l_cd_user.Name = "l_cd_user"
        Me.l_cd_user.Size = New System.Drawing.Size(60, 16)
        Me.l_cd_user.TabIndex = 92
        Me.l_cd_user.Text = "Benutzer"
        '
        'tb_cd_user
        '
        Me.tb_cd_user.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_cd_user.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tb_cd_user.Location = New System.Drawing.Point(609, 50)
        Me.tb_cd_user.MaxLength = 3
        Me.tb_cd_user.Name = "tb_cd_user"
        Me.tb_cd_user.ReadOnly = True
        Me.tb_cd_user.Size = New System.Drawing.Size(77, 22)
        Me.tb_cd_user.TabIndex = 91
        Me.tb_cd_user.TabStop = False
        '
        'cb_cd_genre
        '
        Me.cb_cd_genre.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_cd_genre.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cb_cd_genre.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_cd_genre.FormattingEnabled = True
        Me.cb_cd_genre.Location = New System.Drawing.Point(98, 50)
        Me.cb_cd_genre.Name = "cb_cd_genre"
        Me.cb_cd_genre.Size = New System.Drawing.Size(494, 24)
        Me.cb_cd_genre.TabIndex = 15
        '
        'cb_cd_kat
        '
        Me.cb_cd_kat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_cd_kat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cb_cd_kat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_cd_kat.FormattingEnabled = True
        Me.cb_cd_kat.Location = New System.Drawing.Point(98, 22)
        Me.cb_cd_kat.Name = "cb_cd_kat"
        Me.cb_cd_kat.Size = New System.Drawing.Size(494, 24)
        Me.cb_cd_kat.TabIndex = 14
        '
        'l_ckat
        '
        Me.l_ckat.AutoSize = True
        Me.l_ckat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_ckat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.l_ckat.Location = New System.Drawing.Point(6, 25)
        Me.l_ckat.Name = "l_ckat"
        Me.l_ckat.Size = New System.Drawing.Size(66, 16)
        Me.l_ckat.TabIndex = 9
        Me.l_ckat.Text = "Kategorie"
        '
        'l_cgenre
        '
        Me.l_cgenre.AutoSize = True
        Me.l_cgenre.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_cgenre.ForeColor = System.Drawing.SystemColors.WindowText
        Me.l_cgenre.Location = New System.Drawing.Point(6, 53)
        Me.l_cgenre.Name = "l_cgenre"
        Me.l_cgenre.Size = New System.Drawing.Size(60, 16)
        Me.l_cgenre.TabIndex = 11
        Me.l_cgenre.Text = "Genre(s)"
        '
        'tmTPmeta
        '
        Me.tmTPmeta.BackColor = System.Drawing.SystemColors.Control
        Me.tmTPmeta.Controls.Add(Me.bu_m_fsize)
        Me.tmTPmeta.Controls.Add(Me.bu_m_len2)
        Me.tmTPmeta.Controls.Add(Me.bu_m_rectime2)
        Me.tmTPmeta.Controls.Add(Me.bu_m_desc2)
        Me.tmTPmeta.Controls.Add(Me.bu_m_name2)
        Me.tmTPmeta.Controls.Add(Me.l_m_len2)
        Me.tmTPmeta.Controls.Add(Me.dt_m_len)
        Me.tmTPmeta.Controls.Add(Me.bu_m_len)
        Me.tmTPmeta.Controls.Add(Me.tb_m_len)
        Me.tmTPmeta.Controls.Add(Me.bu_m_rectime)
        Me.tmTPmeta.Controls.Add(Me.bu_m_desc)
        Me.tmTPmeta.Controls.Add(Me.bu_m_name)
        Me.tmTPmeta.Controls.Add(Me.dt_m_rectime)
        Me.tmTPmeta.Controls.Add(Me.cb_m_scrambled)
        Me.tmTPmeta.Controls.Add(Me.l_m_scrambled)
        Me.tmTPmeta.Controls.Add(Me.tb_m_packetsize)
        Me.tmTPmeta.Controls.Add(Me.l_m_packetsize)
        Me.tmTPmeta.Controls.Add(Me.tb_m_svcdata)
        Me.tmTPmeta.Controls.Add(Me.l_m_servicedata)
        Me.tmTPmeta.Controls.Add(Me.tb_m_filesize)
        Me.tmTPmeta.Controls.Add(Me.l_m_filesize)
        Me.tmTPmeta.Controls.Add(Me.l_m_len)
        Me.tmTPmeta.Controls.Add(Me.tb_m_tags)
        Me.tmTPmeta.Controls.Add(Me.l_m_tags)
        Me.tmTPmeta.Controls.Add(Me.l_m_rectime)
        Me.tmTPmeta.Controls.Add(Me.tb_m_desc)
        Me.tmTPmeta.Controls.Add(Me.l_m_desc)
        Me.tmTPmeta.Controls.Add(Me.tb_m_name)
        Me.tmTPmeta.Controls.Add(Me.l_m_name)
        Me.tmTPmeta.Controls.Add(Me.tb_m_svcref)
        Me.tmTPmeta.Controls.Add(Me.l_m_svcref)
        Me.tmTPmeta.Location = New System.Drawing.Point(4, 22)
        Me.tmTPmeta.Name = "tmTPmeta"
        Me.tmTPmeta.Padding = New System.Windows.Forms.Padding(3)
        Me.tmTPmeta.Size = New System.Drawing.Size(917, 679)
        Me.tmTPmeta.TabIndex = 1
        Me.tmTPmeta.Text = ".meta"
        '
        'bu_m_fsize
        '
        Me.bu_m_fsize.Location = New System.Drawing.Point(715, 288)
        Me.bu_m_fsize.Name = "bu_m_fsize"
        Me.bu_m_fsize.Size = New System.Drawing.Size(75, 23)
        Me.bu_m_fsize.TabIndex = 20
        Me.bu_m_fsize.Text = "aus .ts"
        Me.bu_m_fsize.UseVisualStyleBackColor = True
        '
        'bu_m_len2
        '
        Me.bu_m_len2.Location = New System.Drawing.Point(796, 260)
        Me.bu_m_len2.Name = "bu_m_len2"
        Me.bu_m_len2.Size = New System.Drawing.Size(75, 23)
        Me.bu_m_len2.TabIndex = 19
        Me.bu_m_len2.Text = "nach EIT"
        Me.bu_m_len2.UseVisualStyleBackColor = True
        '
        'bu_m_rectime2
        '
        Me.bu_m_rectime2.Location = New System.Drawing.Point(796, 206)
        Me.bu_m_rectime2.Name = "bu_m_rectime2"
        Me.bu_m_rectime2.Size = New System.Drawing.Size(75, 22)
        Me.bu_m_rectime2.TabIndex = 17
        Me.bu_m_rectime2.Text = "nach EIT"
        Me.bu_m_rectime2.UseVisualStyleBackColor = True
        '
        'bu_m_desc2
        '
        Me.bu_m_desc2.Location = New System.Drawing.Point(796, 177)
        Me.bu_m_desc2.Name = "bu_m_desc2"
        Me.bu_m_desc2.Size = New System.Drawing.Size(75, 22)
        Me.bu_m_desc2.TabIndex = 15
        Me.bu_m_desc2.Text = "nach EIT"
        Me.bu_m_desc2.UseVisualStyleBackColor = True
        '
        'bu_m_name2
        '
        Me.bu_m_name2.Location = New System.Drawing.Point(796, 149)
        Me.bu_m_name2.Name = "bu_m_name2"
        Me.bu_m_name2.Size = New System.Drawing.Size(75, 22)
        Me.bu_m_name2.TabIndex = 13
        Me.bu_m_name2.Text = "nach EIT"
        Me.bu_m_name2.UseVisualStyleBackColor = True
        '
        'l_m_len2
        '
        Me.l_m_len2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_m_len2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.l_m_len2.Location = New System.Drawing.Point(534, 264)
        Me.l_m_len2.Name = "l_m_len2"
        Me.l_m_len2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.l_m_len2.Size = New System.Drawing.Size(76, 16)
        Me.l_m_len2.TabIndex = 38
        Me.l_m_len2.Text = "oder"
        '
        'dt_m_len
        '
        Me.dt_m_len.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dt_m_len.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dt_m_len.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dt_m_len.Location = New System.Drawing.Point(621, 261)
        Me.dt_m_len.Name = "dt_m_len"
        Me.dt_m_len.ShowUpDown = True
        Me.dt_m_len.Size = New System.Drawing.Size(74, 22)
        Me.dt_m_len.TabIndex = 7
        '
        'bu_m_len
        '
        Me.bu_m_len.Location = New System.Drawing.Point(715, 260)
        Me.bu_m_len.Name = "bu_m_len"
        Me.bu_m_len.Size = New System.Drawing.Size(75, 23)
        Me.bu_m_len.TabIndex = 18
        Me.bu_m_len.Text = "aus EIT"
        Me.bu_m_len.UseVisualStyleBackColor = True
        '
        'tb_m_len
        '
        Me.tb_m_len.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_m_len.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tb_m_len.Location = New System.Drawing.Point(183, 261)
        Me.tb_m_len.MaxLength = 120
        Me.tb_m_len.Name = "tb_m_len"
        Me.tb_m_len.Size = New System.Drawing.Size(196, 22)
        Me.tb_m_len.TabIndex = 6
        '
        'bu_m_rectime
        '
        Me.bu_m_rectime.Location = New System.Drawing.Point(715, 206)
        Me.bu_m_rectime.Name = "bu_m_rectime"
        Me.bu_m_rectime.Size = New System.Drawing.Size(75, 22)
        Me.bu_m_rectime.TabIndex = 16
        Me.bu_m_rectime.Text = "aus EIT"
        Me.bu_m_rectime.UseVisualStyleBackColor = True
        '
        'bu_m_desc
        '
        Me.bu_m_desc.Location = New System.Drawing.Point(715, 177)
        Me.bu_m_desc.Name = "bu_m_desc"
        Me.bu_m_desc.Size = New System.Drawing.Size(75, 22)
        Me.bu_m_desc.TabIndex = 14
        Me.bu_m_desc.Text = "aus EIT"
        Me.bu_m_desc.UseVisualStyleBackColor = True
        '
        'bu_m_name
        '
        Me.bu_m_name.Location = New System.Drawing.Point(715, 149)
        Me.bu_m_name.Name = "bu_m_name"
        Me.bu_m_name.Size = New System.Drawing.Size(75, 22)
        Me.bu_m_name.TabIndex = 12
        Me.bu_m_name.Text = "aus EIT"
        Me.bu_m_name.UseVisualStyleBackColor = True
        '
        'dt_m_rectime
        '
        Me.dt_m_rectime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dt_m_rectime.Location = New System.Drawing.Point(184, 206)
        Me.dt_m_rectime.MaxDate = New Date(2100, 2, 28, 0, 0, 0, 0)
        Me.dt_m_rectime.MinDate = New Date(1970, 1, 1, 0, 0, 0, 0)
        Me.dt_m_rectime.Name = "dt_m_rectime"
        Me.dt_m_rectime.Size = New System.Drawing.Size(220, 22)
        Me.dt_m_rectime.TabIndex = 4
        '
        'cb_m_scrambled
        '
        Me.cb_m_scrambled.AutoSize = True
        Me.cb_m_scrambled.Location = New System.Drawing.Point(183, 377)
        Me.cb_m_scrambled.Name = "cb_m_scrambled"
        Me.cb_m_scrambled.Size = New System.Drawing.Size(15, 14)
        Me.cb_m_scrambled.TabIndex = 11
        Me.cb_m_scrambled.UseVisualStyleBackColor = True
        '
        'l_m_scrambled
        '
        Me.l_m_scrambled.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_m_scrambled.ForeColor = System.Drawing.SystemColors.WindowText
        Me.l_m_scrambled.Location = New System.Drawing.Point(34, 376)
        Me.l_m_scrambled.Name = "l_m_scrambled"
        Me.l_m_scrambled.Size = New System.Drawing.Size(143, 16)
        Me.l_m_scrambled.TabIndex = 29
        Me.l_m_scrambled.Text = "Verschlüsselt"
        '
        'tb_m_packetsize
        '
        Me.tb_m_packetsize.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_m_packetsize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tb_m_packetsize.Location = New System.Drawing.Point(183, 345)
        Me.tb_m_packetsize.MaxLength = 120
        Me.tb_m_packetsize.Name = "tb_m_packetsize"
        Me.tb_m_packetsize.Size = New System.Drawing.Size(196, 22)
        Me.tb_m_packetsize.TabIndex = 10
        '
        'l_m_packetsize
        '
        Me.l_m_packetsize.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_m_packetsize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.l_m_packetsize.Location = New System.Drawing.Point(34, 348)
        Me.l_m_packetsize.Name = "l_m_packetsize"
        Me.l_m_packetsize.Size = New System.Drawing.Size(143, 16)
        Me.l_m_packetsize.TabIndex = 27
        Me.l_m_packetsize.Text = "Paketgröße"
        '
        'tb_m_svcdata
        '
        Me.tb_m_svcdata.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_m_svcdata.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tb_m_svcdata.Location = New System.Drawing.Point(183, 317)
        Me.tb_m_svcdata.MaxLength = 120
        Me.tb_m_svcdata.Name = "tb_m_svcdata"
        Me.tb_m_svcdata.Size = New System.Drawing.Size(512, 22)
        Me.tb_m_svcdata.TabIndex = 9
        '
        'l_m_servicedata
        '
        Me.l_m_servicedata.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_m_servicedata.ForeColor = System.Drawing.SystemColors.WindowText
        Me.l_m_servicedata.Location = New System.Drawing.Point(34, 320)
        Me.l_m_servicedata.Name = "l_m_servicedata"
        Me.l_m_servicedata.Size = New System.Drawing.Size(143, 16)
        Me.l_m_servicedata.TabIndex = 25
        Me.l_m_servicedata.Text = "Servicedaten"
        '
        'tb_m_filesize
        '
        Me.tb_m_filesize.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_m_filesize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tb_m_filesize.Location = New System.Drawing.Point(183, 289)
        Me.tb_m_filesize.MaxLength = 120
        Me.tb_m_filesize.Name = "tb_m_filesize"
        Me.tb_m_filesize.Size = New System.Drawing.Size(196, 22)
        Me.tb_m_filesize.TabIndex = 8
        '
        'l_m_filesize
        '
        Me.l_m_filesize.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_m_filesize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.l_m_filesize.Location = New System.Drawing.Point(34, 292)
        Me.l_m_filesize.Name = "l_m_filesize"
        Me.l_m_filesize.Size = New System.Drawing.Size(143, 16)
        Me.l_m_filesize.TabIndex = 23
        Me.l_m_filesize.Text = "Dateigröße"
        '
        'l_m_len
        '
        Me.l_m_len.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_m_len.ForeColor = System.Drawing.SystemColors.WindowText
        Me.l_m_len.Location = New System.Drawing.Point(34, 264)
        Me.l_m_len.Name = "l_m_len"
        Me.l_m_len.Size = New System.Drawing.Size(143, 16)
        Me.l_m_len.TabIndex = 21
        Me.l_m_len.Text = "Dauer"
        '
        'tb_m_tags
        '
        Me.tb_m_tags.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_m_tags.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tb_m_tags.Location = New System.Drawing.Point(183, 233)
        Me.tb_m_tags.MaxLength = 120
        Me.tb_m_tags.Name = "tb_m_tags"
        Me.tb_m_tags.Size = New System.Drawing.Size(196, 22)
        Me.tb_m_tags.TabIndex = 5
        '
        'l_m_tags
        '
        Me.l_m_tags.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_m_tags.ForeColor = System.Drawing.SystemColors.WindowText
        Me.l_m_tags.Location = New System.Drawing.Point(34, 236)
        Me.l_m_tags.Name = "l_m_tags"
        Me.l_m_tags.Size = New System.Drawing.Size(143, 16)
        Me.l_m_tags.TabIndex = 19
        Me.l_m_tags.Text = "Marker"
        '
        'l_m_rectime
        '
        Me.l_m_rectime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_m_rectime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.l_m_rectime.Location = New System.Drawing.Point(34, 208)
        Me.l_m_rectime.Name = "l_m_rectime"
        Me.l_m_rectime.Size = New System.Drawing.Size(143, 16)
        Me.l_m_rectime.TabIndex = 17
        Me.l_m_rectime.Text = "Aufnahme vom"
        '
        'tb_m_desc
        '
        Me.tb_m_desc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_m_desc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tb_m_desc.Location = New System.Drawing.Point(183, 177)
        Me.tb_m_desc.MaxLength = 255
        Me.tb_m_desc.Name = "tb_m_desc"
        Me.tb_m_desc.Size = New System.Drawing.Size(512, 22)
        Me.tb_m_desc.TabIndex = 3
        '
        'l_m_desc
        '
        Me.l_m_desc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_m_desc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.l_m_desc.Location = New System.Drawing.Point(34, 180)
        Me.l_m_desc.Name = "l_m_desc"
        Me.l_m_desc.Size = New System.Drawing.Size(143, 16)
        Me.l_m_desc.TabIndex = 15
        Me.l_m_desc.Text = "Beschreibung"
        '
        'tb_m_name
        '
        Me.tb_m_name.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_m_name.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tb_m_name.Location = New System.Drawing.Point(183, 149)
        Me.tb_m_name.MaxLength = 255
        Me.tb_m_name.Name = "tb_m_name"
        Me.tb_m_name.Size = New System.Drawing.Size(512, 22)
        Me.tb_m_name.TabIndex = 2
        '
        'l_m_name
        '
        Me.l_m_name.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_m_name.ForeColor = System.Drawing.SystemColors.WindowText
        Me.l_m_name.Location = New System.Drawing.Point(34, 152)
        Me.l_m_name.Name = "l_m_name"
        Me.l_m_name.Size = New System.Drawing.Size(143, 16)
        Me.l_m_name.TabIndex = 13
        Me.l_m_name.Text = "Name"
        '
        'tb_m_svcref
        '
        Me.tb_m_svcref.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_m_svcref.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tb_m_svcref.Location = New System.Drawing.Point(183, 121)
        Me.tb_m_svcref.MaxLength = 120
        Me.tb_m_svcref.Name = "tb_m_svcref"
        Me.tb_m_svcref.Size = New System.Drawing.Size(512, 22)
        Me.tb_m_svcref.TabIndex = 1
        '
        'l_m_svcref
        '
        Me.l_m_svcref.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_m_svcref.ForeColor = System.Drawing.SystemColors.WindowText
        Me.l_m_svcref.Location = New System.Drawing.Point(34, 124)
        Me.l_m_svcref.Name = "l_m_svcref"
        Me.l_m_svcref.Size = New System.Drawing.Size(143, 16)
        Me.l_m_svcref.TabIndex = 11
        Me.l_m_svcref.Text = "Service Referenz"
        '
        'EitEditorForm
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(919, 752)
        Me.Controls.Add(Me.tmTC)
        Me.Controls.Add(Me.tmTS)
        Me.Controls.Add(Me.tmMenu)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.tmMenu
        Me.MaximizeBox = False
        Me.Name = "frm_EIT"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.tmMenu.ResumeLayout(False)
        Me.tmMenu.PerformLayout()
        Me.gb_header.ResumeLayout(False)
        Me.gb_header.PerformLayout()
        Me.gb_shortevent.ResumeLayout(False)
        Me.gb_shortevent.PerformLayout()
        Me.gb_extendevent.ResumeLayout(False)
        Me.gb_extendevent.PerformLayout()
        Me.tmTC_eed.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.dgv_op, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_components.ResumeLayout(False)
        CType(Me.dgv_cp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_EIT.ResumeLayout(False)
        Me.gb_EIT.PerformLayout()
        Me.tmTC.ResumeLayout(False)
        Me.tmTPeit.ResumeLayout(False)
        Me.gb_jpg.ResumeLayout(False)
        CType(Me.pb_picon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_parentalevent.ResumeLayout(False)
        CType(Me.dgv_pd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_contentevent.ResumeLayout(False)
        Me.gb_contentevent.PerformLayout()
        Me.tmTPmeta.ResumeLayout(False)
        Me.tmTPmeta.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
