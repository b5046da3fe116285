' Applies one named preference at a time to the editor form's menus and controls, reading the
' current choice from form fields: bEITCS for the charset, sCPDImportType for CPD import,
' sMetaUpdArt for the meta update mode and sLang for the language. A caller sets the field first
' and then calls tmSetPreferences with the matching key; unknown keys fall through the outer
' Select Case and change nothing. The language key does the most work: it retitles this form's
' menus, labels, tab pages and grid headers, and labels on frm_editCPD, frm_editEID and
' frm_editPRD. It then rebuilds the ContentNibbles and ContentNibbleGroups lookup tables, refills
' the category combo box and re-selects the current EIT file's content category and genre.
Partial Public Class EitEditorForm
    Inherits System.Windows.Forms.Form

    Private Sub tmSetPreferences(sPref As String)

        Select Case sPref
            ' Charset group: all three menu items are unchecked first so that exactly one ends up
            ' checked, whatever state earlier calls left behind.
            Case "DefaultCharSet"
                tmPM_charset_ISO_8859_9.Checked = False
                tmPM_charset_UTF_8.Checked = False
                tmPM_charset_none.Checked = False
                ' bEITCS picks the checked item: 0 checks the "none" item, 21 checks UTF-8, and
                ' every other value, including any not listed, checks ISO-8859-9.
                Select Case bEITCS
                    Case 0
                        tmPM_charset_none.Checked = True
                    Case 21
                        tmPM_charset_UTF_8.Checked = True
                    Case Else
                        tmPM_charset_ISO_8859_9.Checked = True
                End Select

            ' CPD import group: both items are cleared, then one is checked from sCPDImportType.
            Case "CPDImportType"
                tmPM_cpim_override.Checked = False
                tmPM_cpim_append.Checked = False
                ' Only the value "APPEND" selects append; any other string, including an empty
                ' one, selects override.
                Select Case sCPDImportType
                    Case "APPEND"
                        tmPM_cpim_append.Checked = True
                    Case Else
                        tmPM_cpim_override.Checked = True
                End Select

            ' Meta update group: besides the checkmark, this case also sets bAutoMeta and calls
            ' tmCustomizeMetaFrm, so it changes state beyond the menu.
            Case "MetaUpdateType"
                tmPM_mupd_auto.Checked = False
                tmPM_mupd_manual.Checked = False
                ' Only "AUTO" selects automatic mode; any other value of sMetaUpdArt falls to
                ' manual.
                Select Case sMetaUpdArt
                    Case "AUTO"
                        tmPM_mupd_auto.Checked = True
                        bAutoMeta = True
                        ' The argument to tmCustomizeMetaFrm is always the opposite of bAutoMeta:
                        ' False in automatic mode, True in manual mode.
                        tmCustomizeMetaFrm(False)
                    Case Else
                        tmPM_mupd_manual.Checked = True
                        bAutoMeta = False
                        ' Manual mode: bAutoMeta becomes False and tmCustomizeMetaFrm receives
                        ' True.
                        tmCustomizeMetaFrm(True)
                End Select

            ' Language group: all four language items are unchecked first so that only the one
            ' matching sLang is checked afterwards.
            Case "Language"
                tmPM_lang_de.Checked = False
                tmPM_lang_en.Checked = False
                tmPM_lang_es.Checked = False
                tmPM_lang_cs.Checked = False

                ' "DE", "ES" and "CS" each have a branch; any other value of sLang, including an
                ' empty one, falls to Case Else and gets the English texts.
                Select Case sLang
                    Case "DE"
                        ' German branch. Each language branch assigns the same set of controls, so
                        ' a control added to one branch must be added to all four, or it keeps the
                        ' text of the previously applied language.
                        tmPM_lang_de.Checked = True

                        tmFileMenu.Text = "Datei"
                        ' The "New" item text is padded with twenty trailing spaces in every
                        ' language branch; the padding should be kept the same across branches
                        ' when texts are edited.
                        tmFM_new.Text = "Neu" & Space(20)
                        tmFM_open.Text = "Öffnen"
                        tmFM_save.Text = "Speichern"
                        tmFM_saveAs.Text = "Speichern unter ..."
                        tmFM_close.Text = "Schließen"
                        tmFM_quit.Text = "Beenden"

                        tmPreferencesMenu.Text = "Einstellungen"
                        tmPM_language.Text = "Sprache"
                        tmPM_lang_de.Text = "Deutsch"
                        tmPM_lang_en.Text = "Englisch"
                        tmPM_lang_es.Text = "Spanisch"
                        tmPM_lang_cs.Text = "Tschechisch"
                        tmPM_charset.Text = "Charset"
                        tmPM_charset_none.Text = "keine Angabe"
                        tmPM_cpimport.Text = "CPD Import"
                        tmPM_cpim_override.Text = "Überschreiben"
                        tmPM_cpim_append.Text = "Anhängen"
                        tmPM_cpim_setecdpath.Text = "Pfad voreinstellen"
                        tmPM_metaUpdate.Text = ".ts.meta Update"
                        tmPM_mupd_auto.Text = "Automatisch"
                        tmPM_mupd_manual.Text = "Manuell"

                        tmExtrasMenu.Text = "Extras"
                        tmEM_ExportXML.Text = "Export XML"
                        tmEM_ExportCPD.Text = "Export CPD"
                        tmEM_ImportCPD.Text = "Import CPD"
                        tmEM_Meta2EIT.Text = "EIT aus .ts.meta"

                        tmHM_about.Text = "Über..."

                        ' Texts for the EIT group box and the field labels on the main editing
                        ' area.
                        gb_EIT.Text = "zieldatei"
                        l_eventid.Text = "EventID"
                        l_starttime.Text = "Startzeit"
                        l_duration.Text = "Dauer"
                        l_eit_len.Text = "Größe"
                        l_lang.Text = "Sprache"
                        l_title.Text = "Titel"
                        l_cs_title.Text = "Charset"
                        l_desc.Text = "Beschreibung"
                        l_cs_desc.Text = "Charset"
                        l_clang.Text = "Sprache"
                        l_c_cs.Text = "Charset"
                        ' Tab pages are addressed by position, so tmTC_eed must have at least two
                        ' pages and their order must match these texts.
                        tmTC_eed.TabPages(0).Text = "Inhalt"
                        tmTC_eed.TabPages(1).Text = "Optional"
                        l_ckat.Text = "Kategorie"
                        l_cgenre.Text = "Genre(s)"
                        l_cd_user.Text = "Benutzer"

                        ' Header texts start at column 1; column 0 is not retitled in any branch.
                        ' dgv_pd must have at least three columns for indexes 1 and 2.
                        dgv_pd.Columns(1).HeaderText = "Ländercode"
                        dgv_pd.Columns(2).HeaderText = "FSK"

                        ' dgv_cp must have at least eight columns. Index 7 is the last one
                        ' retitled here.
                        dgv_cp.Columns(1).HeaderText = "Stream"
                        dgv_cp.Columns(2).HeaderText = "Code"
                        dgv_cp.Columns(3).HeaderText = "Typ"
                        dgv_cp.Columns(4).HeaderText = "Nr."
                        dgv_cp.Columns(5).HeaderText = "Beschreibung"
                        dgv_cp.Columns(6).HeaderText = "Sprache"
                        dgv_cp.Columns(7).HeaderText = "Charset"

                        ' Labels on frm_editCPD, frm_editEID and frm_editPRD are set directly
                        ' here, so those form references must resolve to instances whenever a
                        ' language is applied.
                        frm_editCPD.l_str_desc.Text = "1, 5 = Video   /   2, 3, 4, 6, 7 = Audio/UT"
                        frm_editCPD.l_stream.Text = "Stream"
                        frm_editCPD.l_type.Text = "Typ"
                        frm_editCPD.l_no.Text = "Nr."
                        frm_editCPD.l_text.Text = "Text"
                        frm_editCPD.l_lang.Text = "Sprache"
                        frm_editCPD.l_cs.Text = "Charset"
                        frm_editCPD.fc_bu_cancel.Text = "Abbrechen"

                        ' On frm_editEID only the cancel button text is localized.
                        frm_editEID.fe_bu_cancel.Text = "Abbrechen"

                        frm_editPRD.fp_lcode.Text = "Ländercode"
                        frm_editPRD.fp_lfsk.Text = "FSK"
                        frm_editPRD.fp_bu_cancel.Text = "Abbrechen"

                        ' Labels for the .ts.meta fields shown on this form.
                        l_m_svcref.Text = "Service Referenz"
                        l_m_name.Text = "Name"
                        l_m_desc.Text = "Beschreibung"
                        l_m_rectime.Text = "Aufnahme vom"
                        l_m_tags.Text = "Marker"
                        l_m_len.Text = "Dauer"
                        l_m_len2.Text = "oder"
                        l_m_filesize.Text = "Dateigröße"
                        l_m_servicedata.Text = "Servicedaten"
                        l_m_packetsize.Text = "Paketgröße"
                        l_m_scrambled.Text = "Verschlüsselt"

                        ' The first five buttons are labeled "aus EIT" or "aus .ts" and the four
                        ' buttons with suffix 2 are labeled "nach EIT"; every branch keeps this
                        ' split.
                        bu_m_name.Text = "aus EIT"
                        bu_m_desc.Text = "aus EIT"
                        bu_m_rectime.Text = "aus EIT"
                        bu_m_len.Text = "aus EIT"
                        bu_m_fsize.Text = "aus .ts"
                        bu_m_name2.Text = "nach EIT"
                        bu_m_desc2.Text = "nach EIT"
                        bu_m_rectime2.Text = "nach EIT"
                        bu_m_len2.Text = "nach EIT"

                    ' Spanish branch; it sets the same controls as the German branch, in the same
                    ' order.
                    Case "ES"
                        tmPM_lang_es.Checked = True

                        tmFileMenu.Text = "Archivo"
                        ' Same twenty-space padding as in the other branches.
                        tmFM_new.Text = "Nuevo" & Space(20)
                        tmFM_open.Text = "Abrir"
                        tmFM_save.Text = "Guardar"
                        tmFM_saveAs.Text = "Guardar como ..."
                        tmFM_close.Text = "Cerrar"
                        tmFM_quit.Text = "Salir"

                        tmPreferencesMenu.Text = "Ajustes"
                        tmPM_language.Text = "Idioma"
                        tmPM_lang_de.Text = "alemán"
                        tmPM_lang_en.Text = "inglés"
                        tmPM_lang_es.Text = "español"
                        tmPM_lang_cs.Text = "checo"
                        ' In this branch the charset menu and the charset labels all use the text
                        ' "Fuente".
                        tmPM_charset.Text = "Fuente"
                        tmPM_charset_none.Text = "ninguna"
                        tmPM_cpimport.Text = "Importación CPD"
                        tmPM_cpim_override.Text = "Sobreescribir"
                        tmPM_cpim_append.Text = "Añadir"
                        tmPM_cpim_setecdpath.Text = "Ruta a .ecds"
                        tmPM_metaUpdate.Text = "Actualización .ts.meta"
                        tmPM_mupd_auto.Text = "Automatico"
                        tmPM_mupd_manual.Text = "Manual"

                        tmExtrasMenu.Text = "Extras"
                        tmEM_ExportXML.Text = "Exportación XML"
                        tmEM_ExportCPD.Text = "Exportación CPD"
                        tmEM_ImportCPD.Text = "Importación CPD"
                        tmEM_Meta2EIT.Text = "EIT de .ts.meta"

                        tmHM_about.Text = "Acerca de ..."

                        gb_EIT.Text = "archivo de destino"
                        l_eventid.Text = "EventID"
                        l_starttime.Text = "Inicio"
                        l_duration.Text = "Duración"
                        l_eit_len.Text = "Tamaño"
                        l_lang.Text = "Idioma"
                        l_title.Text = "Titulo"
                        l_cs_title.Text = "Fuente"
                        l_desc.Text = "Descripción"
                        l_cs_desc.Text = "Fuente"
                        l_clang.Text = "Idioma"
                        l_c_cs.Text = "Fuente"
                        tmTC_eed.TabPages(0).Text = "Contenido"
                        tmTC_eed.TabPages(1).Text = "Opcional"
                        l_ckat.Text = "Categoría"
                        l_cgenre.Text = "Género(s)"
                        l_cd_user.Text = "Usuario"

                        ' Same dgv_pd columns 1 and 2 as in the German branch; column 0 is left
                        ' unchanged.
                        dgv_pd.Columns(1).HeaderText = "Cód.d.País"
                        dgv_pd.Columns(2).HeaderText = "Edad"

                        ' Same dgv_cp columns 1 to 7 as in the German branch.
                        dgv_cp.Columns(1).HeaderText = "Stream"
                        dgv_cp.Columns(2).HeaderText = "Código"
                        dgv_cp.Columns(3).HeaderText = "Tipo"
                        dgv_cp.Columns(4).HeaderText = "Nº"
                        dgv_cp.Columns(5).HeaderText = "Descripción"
                        dgv_cp.Columns(6).HeaderText = "Idioma"
                        dgv_cp.Columns(7).HeaderText = "Fuente"

                        ' The stream legend keeps the same numeric list in every branch; only the
                        ' trailing word differs.
                        frm_editCPD.l_str_desc.Text = "1, 5 = Video   /   2, 3, 4, 6, 7 = Audio/ST"
                        frm_editCPD.l_stream.Text = "Stream"
                        frm_editCPD.l_type.Text = "Tipo"
                        frm_editCPD.l_no.Text = "Nº"
                        frm_editCPD.l_text.Text = "Texto"
                        frm_editCPD.l_lang.Text = "Idioma"
                        frm_editCPD.l_cs.Text = "Fuente"
                        frm_editCPD.fc_bu_cancel.Text = "Cancelar"

                        frm_editEID.fe_bu_cancel.Text = "Cancelar"

                        frm_editPRD.fp_lcode.Text = "Código de País"
                        frm_editPRD.fp_lfsk.Text = "Edad"
                        frm_editPRD.fp_bu_cancel.Text = "Cancelar"

                        ' Spanish labels for the .ts.meta fields.
                        l_m_svcref.Text = "Referencia de servicio"
                        l_m_name.Text = "Nombre"
                        l_m_desc.Text = "Descripción"
                        l_m_rectime.Text = "Fecha de grabacíon"
                        l_m_tags.Text = "Etiquetas"
                        l_m_len.Text = "Duración"
                        l_m_len2.Text = "o"
                        l_m_filesize.Text = "Tamaño"
                        l_m_servicedata.Text = "Datos del servicio"
                        l_m_packetsize.Text = "Tamaño del paquete"
                        l_m_scrambled.Text = "Codificado"

                        bu_m_name.Text = "del EIT"
                        bu_m_desc.Text = "del EIT"
                        bu_m_rectime.Text = "del EIT"
                        bu_m_len.Text = "del EIT"
                        bu_m_fsize.Text = "del .ts"
                        bu_m_name2.Text = "al EIT"
                        bu_m_desc2.Text = "al EIT"
                        bu_m_rectime2.Text = "al EIT"
                        bu_m_len2.Text = "al EIT"

                    ' Czech branch; it sets the same controls as the other branches.
                    Case "CS"
                        tmPM_lang_cs.Checked = True

                        tmFileMenu.Text = "Soubor"
                        ' Same twenty-space padding as in the other branches.
                        tmFM_new.Text = "Nový" & Space(20)
                        tmFM_open.Text = "Otevřít"
                        tmFM_save.Text = "Uložit"
                        tmFM_saveAs.Text = "Uložit jako …"
                        tmFM_close.Text = "Zavřít"
                        tmFM_quit.Text = "Ukončit"

                        tmPreferencesMenu.Text = "Nastavení"
                        tmPM_language.Text = "Jazyk"
                        tmPM_lang_de.Text = "Německy"
                        tmPM_lang_en.Text = "Anglicky"
                        tmPM_lang_es.Text = "Španělsky"
                        tmPM_lang_cs.Text = "Český"
                        tmPM_charset.Text = "Znaková sada"
                        tmPM_charset_none.Text = "žádná"
                        tmPM_cpimport.Text = "CPD Import"
                        tmPM_cpim_override.Text = "Přepsat"
                        tmPM_cpim_append.Text = "Doplnit"
                        tmPM_cpim_setecdpath.Text = "Cesta k .ecds"
                        tmPM_metaUpdate.Text = "Aktualizace .ts.meta"
                        tmPM_mupd_auto.Text = "Automatický"
                        tmPM_mupd_manual.Text = "Manuál"

                        tmExtrasMenu.Text = "Extra volby"
                        tmEM_ExportXML.Text = "Export XML"
                        tmEM_ExportCPD.Text = "Export CPD"
                        tmEM_ImportCPD.Text = "Import CPD"
                        tmEM_Meta2EIT.Text = "EIT od .ts.meta"

                        tmHM_about.Text = "O aplikaci ..."

                        gb_EIT.Text = "cílový soubor"
                        l_eventid.Text = "EventID"
                        l_starttime.Text = "Začátek"
                        l_duration.Text = "Délka"
                        l_eit_len.Text = "Velikost"
                        l_lang.Text = "Jazyk"
                        l_title.Text = "Název"
                        ' The title, description and component charset labels keep the text
                        ' "Charset" in this branch, while the charset menu item is translated.
                        l_cs_title.Text = "Charset"
                        l_desc.Text = "Popis"
                        l_cs_desc.Text = "Charset"
                        l_clang.Text = "Jazyk"
                        l_c_cs.Text = "Charset"
                        tmTC_eed.TabPages(0).Text = "Obsah"
                        tmTC_eed.TabPages(1).Text = "Volitelný"
                        l_ckat.Text = "Kategorie"
                        l_cgenre.Text = "Styl"
                        l_cd_user.Text = "Uživatel"

                        dgv_pd.Columns(1).HeaderText = "Kód.Země"
                        dgv_pd.Columns(2).HeaderText = "Věku"

                        ' Several dgv_cp headers in this branch keep English texts ("Code",
                        ' "Type", "No.", "Charset"); only some columns are translated.
                        dgv_cp.Columns(1).HeaderText = "Stream"
                        dgv_cp.Columns(2).HeaderText = "Code"
                        dgv_cp.Columns(3).HeaderText = "Type"
                        dgv_cp.Columns(4).HeaderText = "No."
                        dgv_cp.Columns(5).HeaderText = "Popis"
                        dgv_cp.Columns(6).HeaderText = "Jazyk"
                        dgv_cp.Columns(7).HeaderText = "Charset"

                        ' Legend text on frm_editCPD; the numbers match those in the other
                        ' branches.
                        frm_editCPD.l_str_desc.Text = "1, 5 = Video   /   2, 3, 4, 6, 7 = Audio/Podtitul"
                        frm_editCPD.l_stream.Text = "Stream"
                        frm_editCPD.l_type.Text = "Type"
                        frm_editCPD.l_no.Text = "No."
                        frm_editCPD.l_text.Text = "Text"
                        frm_editCPD.l_lang.Text = "Jazyk"
                        frm_editCPD.l_cs.Text = "Charset"
                        frm_editCPD.fc_bu_cancel.Text = "Zrušit"

                        frm_editEID.fe_bu_cancel.Text = "Zrušit"

                        frm_editPRD.fp_lcode.Text = "Kód Země"
                        frm_editPRD.fp_lfsk.Text = "Věku"
                        frm_editPRD.fp_bu_cancel.Text = "Zrušit"

                        ' Czech labels for the .ts.meta fields.
                        l_m_svcref.Text = "Referenční služby"
                        l_m_name.Text = "Jméno"
                        l_m_desc.Text = "Popis"
                        l_m_rectime.Text = "Doba záznamu"
                        l_m_tags.Text = "Tagy"
                        l_m_len.Text = "Délka"
                        l_m_len2.Text = "nebo"
                        l_m_filesize.Text = "Velikost souboru"
                        l_m_servicedata.Text = "Datových služeb"
                        l_m_packetsize.Text = "Velikost paketu"
                        l_m_scrambled.Text = "Zakódovaný"

                        bu_m_name.Text = "od EIT"
                        bu_m_desc.Text = "od EIT"
                        bu_m_rectime.Text = "od EIT"
                        bu_m_len.Text = "od EIT"
                        bu_m_fsize.Text = "od .ts"
                        bu_m_name2.Text = "do EIT"
                        bu_m_desc2.Text = "do EIT"
                        bu_m_rectime2.Text = "do EIT"
                        bu_m_len2.Text = "do EIT"

                    ' English is the fallback for every sLang value not matched above, so an
                    ' unrecognized language code still leaves a fully labeled UI.
                    Case Else
                        tmPM_lang_en.Checked = True

                        tmFileMenu.Text = "File"
                        ' Same twenty-space padding as in the other branches.
                        tmFM_new.Text = "New" & Space(20)
                        tmFM_open.Text = "Open"
                        tmFM_save.Text = "Save"
                        tmFM_saveAs.Text = "Save As ..."
                        tmFM_close.Text = "Close"
                        tmFM_quit.Text = "Quit"

                        tmPreferencesMenu.Text = "Preferences"
                        tmPM_language.Text = "Language"
                        tmPM_lang_de.Text = "german"
                        tmPM_lang_en.Text = "english"
                        tmPM_lang_es.Text = "spanisch"
                        tmPM_lang_cs.Text = "czech"
                        tmPM_charset.Text = "Charset"
                        tmPM_charset_none.Text = "none"
                        tmPM_cpimport.Text = "CPD Import"
                        tmPM_cpim_override.Text = "Override"
                        tmPM_cpim_append.Text = "Append"
                        tmPM_cpim_setecdpath.Text = "Path to .ecds"
                        tmPM_metaUpdate.Text = "Update .ts.meta"
                        tmPM_mupd_auto.Text = "Automatic"
                        tmPM_mupd_manual.Text = "Manual"

                        tmExtrasMenu.Text = "Extras"
                        tmEM_ExportXML.Text = "Export XML"
                        tmEM_ExportCPD.Text = "Export CPD"
                        tmEM_ImportCPD.Text = "Import CPD"
                        tmEM_Meta2EIT.Text = "EIT from .ts.meta"

                        tmHM_about.Text = "About..."

                        gb_EIT.Text = "target file"
                        l_eventid.Text = "EventID"
                        l_starttime.Text = "Starttime"
                        l_duration.Text = "Duration"
                        l_eit_len.Text = "Size"
                        l_lang.Text = "Language"
                        l_title.Text = "Title"
                        l_cs_title.Text = "Charset"
                        l_desc.Text = "Description"
                        l_cs_desc.Text = "Charset"
                        l_clang.Text = "Language"
                        l_c_cs.Text = "Charset"
                        tmTC_eed.TabPages(0).Text = "Content"
                        tmTC_eed.TabPages(1).Text = "Optional"
                        l_ckat.Text = "Category"
                        l_cgenre.Text = "Genre(s)"
                        l_cd_user.Text = "User"

                        ' Same dgv_pd columns 1 and 2 as in the other branches.
                        dgv_pd.Columns(1).HeaderText = "Country.Code"
                        dgv_pd.Columns(2).HeaderText = "Rated"

                        ' Same dgv_cp columns 1 to 7 as in the other branches.
                        dgv_cp.Columns(1).HeaderText = "Stream"
                        dgv_cp.Columns(2).HeaderText = "Code"
                        dgv_cp.Columns(3).HeaderText = "Type"
                        dgv_cp.Columns(4).HeaderText = "No."
                        dgv_cp.Columns(5).HeaderText = "Description"
                        dgv_cp.Columns(6).HeaderText = "Lang"
                        dgv_cp.Columns(7).HeaderText = "Charset"

                        ' Same legend as the Spanish branch.
                        frm_editCPD.l_str_desc.Text = "1, 5 = Video   /   2, 3, 4, 6, 7 = Audio/ST"
                        frm_editCPD.l_stream.Text = "Stream"
                        frm_editCPD.l_type.Text = "Type"
                        frm_editCPD.l_no.Text = "No."
                        frm_editCPD.l_text.Text = "Text"
                        frm_editCPD.l_lang.Text = "Language"
                        frm_editCPD.l_cs.Text = "Charset"
                        frm_editCPD.fc_bu_cancel.Text = "Cancel"

                        frm_editEID.fe_bu_cancel.Text = "Cancel"

                        frm_editPRD.fp_lcode.Text = "Country Code"
                        frm_editPRD.fp_lfsk.Text = "Rated"
                        frm_editPRD.fp_bu_cancel.Text = "Cancel"

                        ' English labels for the .ts.meta fields.
                        l_m_svcref.Text = "Service Reference"
                        l_m_name.Text = "Name"
                        l_m_desc.Text = "Description"
                        l_m_rectime.Text = "RecTime"
                        l_m_tags.Text = "Tags"
                        l_m_len.Text = "Length"
                        l_m_len2.Text = "or"
                        l_m_filesize.Text = "Filesize"
                        l_m_servicedata.Text = "Servicedata"
                        l_m_packetsize.Text = "Packet Size"
                        l_m_scrambled.Text = "Scrambled"

                        ' English texts for the "from" and "to" button pairs, matching the split
                        ' in the other branches.
                        bu_m_name.Text = "from EIT"
                        bu_m_desc.Text = "from EIT"
                        bu_m_rectime.Text = "from EIT"
                        bu_m_len.Text = "from EIT"
                        bu_m_fsize.Text = "from .ts"
                        bu_m_name2.Text = "to EIT"
                        bu_m_desc2.Text = "to EIT"
                        bu_m_rectime2.Text = "to EIT"
                        bu_m_len2.Text = "to EIT"

                End Select

                ' Only "DE" gets German category and genre tables. "ES", "CS" and every other
                ' value take the Else path and get the English tables, even though their menus
                ' were translated above.
                If sLang = "DE" Then
                    ' ContentNibbles has 17 entries: index 0 is an empty string and indexes 1 to
                    ' 16 hold the texts for first-nibble values 0 to 15. A nibble value n is
                    ' therefore looked up at n + 1; for example, 4 maps to index 5, "04 | Sport".
                    ContentNibbles = {"", "00 | Nicht definierter Inhalt", "01 | Film/Drama", "02 | Nachrichten/Aktuelles", "03 | Show/Spielshow", "04 | Sport", "05 | Kinder/Jugend", "06 | Musik/Ballett/Tanz", "07 | Kunst/Kultur (ohne Musik)", "08 | Politik/Wirtschaft- und Soziales", "09 | Bildung/Wissenschaft/Fakten", "10 | Freizeit/Hobbies", "11 | Andere Angaben", "12 | Reserviert", "13 | Reserviert", "14 | Reserviert", "15 | Benutzerdefiniert"}

                    ' Each ContentNibbleGroups entry is a 16-element array indexed directly by the
                    ' second nibble, 0 to 15. Group 0 uses the same text for all sixteen values.
                    ContentNibbleGroups(0) = {"00 | Nicht definierter Inhalt", "01 | Nicht definierter Inhalt", "02 | Nicht definierter Inhalt", "03 | Nicht definierter Inhalt", "04 | Nicht definierter Inhalt", "05 | Nicht definierter Inhalt", "06 | Nicht definierter Inhalt", "07 | Nicht definierter Inhalt", "08 | Nicht definierter Inhalt", "09 | Nicht definierter Inhalt", "10 | Nicht definierter Inhalt", "11 | Nicht definierter Inhalt", "12 | Nicht definierter Inhalt", "13 | Nicht definierter Inhalt", "14 | Nicht definierter Inhalt", "15 | Nicht definierter Inhalt"}

                    ' Groups 1 to 11 list the named subcategories first, fill the unused slots
                    ' with "Reserviert" and end with "Benutzerdefiniert" at index 15.
                    ContentNibbleGroups(1) = {"00 | Film/Drama", "01 | Kriminalfilm/Thriller", "02 | Abenteuer/Western/Kriegsfilm", "03 | Science Fiction/Fantasy/Horror", "04 | Komödie", "05 | Soap/Melodrama/Heimat", "06 | Romantik", "07 | Anspruchsvoll/Klassisch/Religion/Historie/Drama", "08 | Erwachsenenfilm/Drama", "09 | Reserviert", "10 | Reserviert", "11 | Reserviert", "12 | Reserviert", "13 | Reserviert", "14 | Reserviert", "15 | Benutzerdefiniert"}

                    ContentNibbleGroups(2) = {"00 | Nachrichten/Aktuelles", "01 | Wetterbericht", "02 | Nachrichtenmagazin", "03 | Dokumentation", "04 | Talkshow/Interview/Debatte", "05 | Reserviert", "06 | Reserviert", "07 | Reserviert", "08 | Reserviert", "09 | Reserviert", "10 | Reserviert", "11 | Reserviert", "12 | Reserviert", "13 | Reserviert", "14 | Reserviert", "15 | Benutzerdefiniert"}

                    ContentNibbleGroups(3) = {"00 | Show/Spielshow", "01 | Spielshow/Quiz/Wettbewerb", "02 | Varieté", "03 | Talkshow", "04 | Reserviert", "05 | Reserviert", "06 | Reserviert", "07 | Reserviert", "08 | Reserviert", "09 | Reserviert", "10 | Reserviert", "11 | Reserviert", "12 | Reserviert", "13 | Reserviert", "14 | Reserviert", "15 | Benutzerdefiniert"}

                    ContentNibbleGroups(4) = {"00 | Sport", "01 | Besondere Ereignisse (Olympische Spiele, Weltmeisterschaft, usw)", "02 | Sportberichte", "03 | Fussball/Football", "04 | Tennis/Squash", "05 | Teamsportarten (ohne Fussball)", "06 | Leichtathletik", "07 | Motorsport", "08 | Wassersport", "09 | Wintersport", "10 | Reitsport", "11 | Kampfsport", "12 | Reserviert", "13 | Reserviert", "14 | Reserviert", "15 | Benutzerdefiniert"}

                    ContentNibbleGroups(5) = {"00 | Kinder/Jugend", "01 | Vorschulkinderprogramm", "02 | Unterhaltungsprogramm von 6 bis 14", "03 | Unterhaltungsprogramm von 10 bis 16", "04 | Information/Bildung/Schulprogramme", "05 | Zeichentrick/Puppenspiel", "06 | Reserviert", "07 | Reserviert", "08 | Reserviert", "09 | Reserviert", "10 | Reserviert", "11 | Reserviert", "12 | Reserviert", "13 | Reserviert", "14 | Reserviert", "15 | Benutzerdefiniert"}

                    ContentNibbleGroups(6) = {"00 | Musik/Ballett/Tanz", "01 | Rock/Pop", "02 | Klassische Musik", "03 | Volksmusik", "04 | Jazz", "05 | Musical/Oper", "06 | Ballett", "07 | Reserviert", "08 | Reserviert", "09 | Reserviert", "10 | Reserviert", "11 | Reserviert", "12 | Reserviert", "13 | Reserviert", "14 | Reserviert", "15 | Benutzerdefiniert"}

                    ContentNibbleGroups(7) = {"00 | Kunst/Kultur (ohne Musik)", "01 | Darstellende Künste", "02 | Bildende Künste", "03 | Religion", "04 | Popkultur/Volkstümlich", "05 | Literatur", "06 | Film/Kino", "07 | Experimentalfilm/Video", "08 | Rundfunk/Presse", "09 | Neue Medien", "10 | Kunst-/Kulturmagazine", "11 | Mode", "12 | Reserviert", "13 | Reserviert", "14 | Reserviert", "15 | Benutzerdefiniert"}

                    ContentNibbleGroups(8) = {"00 | Politik/Wirtschaft- und Soziales", "01 | Magazin/Report/Dokumentation", "02 | Wirtschaft/Sozialberatung", "03 | Bemerkenswerte Persönlichkeiten", "04 | Reserviert", "05 | Reserviert", "06 | Reserviert", "07 | Reserviert", "08 | Reserviert", "09 | Reserviert", "10 | Reserviert", "11 | Reserviert", "12 | Reserviert", "13 | Reserviert", "14 | Reserviert", "15 | Benutzerdefiniert"}

                    ContentNibbleGroups(9) = {"00 | Bildung/Wissenschaft/Fakten", "01 | Natur/Tierwelt/Umwelt", "02 | Technologie/Naturwissenschaften", "03 | Medizin/Physiologie/Psychologie", "04 | Ausland/Expedition", "05 | Sozialwissenschaften/Spiritielles", "06 | Weiterbildung", "07 | Sprachen", "08 | Reserviert", "09 | Reserviert", "10 | Reserviert", "11 | Reserviert", "12 | Reserviert", "13 | Reserviert", "14 | Reserviert", "15 | Benutzerdefiniert"}

                    ContentNibbleGroups(10) = {"00 | Freizeit/Hobbies", "01 | Tourismus/Reisen", "02 | Handwerk", "03 | Auto/Motor", "04 | Fitness und Gesundheit", "05 | Kochen", "06 | Werbung/Shopping", "07 | Gartenarbeit", "08 | Reserviert", "09 | Reserviert", "10 | Reserviert", "11 | Reserviert", "12 | Reserviert", "13 | Reserviert", "14 | Reserviert", "15 | Benutzerdefiniert"}

                    ContentNibbleGroups(11) = {"00 | Andere Angaben", "01 | Originalton", "02 | Schwarzweiß", "03 | Unveröffentlicht", "04 | Liveübertragung", "05 | Plano-stereoskopisch", "06 | Lokal/Regional", "07 | Reserviert", "08 | Reserviert", "09 | Reserviert", "10 | Reserviert", "11 | Reserviert", "12 | Reserviert", "13 | Reserviert", "14 | Reserviert", "15 | Benutzerdefiniert"}

                    ' Group 12 is all "Reserviert" except index 15; groups 13 to 15 are derived
                    ' from it below.
                    ContentNibbleGroups(12) = {"00 | Reserviert", "01 | Reserviert", "02 | Reserviert", "03 | Reserviert", "04 | Reserviert", "05 | Reserviert", "06 | Reserviert", "07 | Reserviert", "08 | Reserviert", "09 | Reserviert", "10 | Reserviert", "11 | Reserviert", "12 | Reserviert", "13 | Reserviert", "14 | Reserviert", "15 | Benutzerdefiniert"}

                    ' Plain array assignment makes groups 13 and 14 refer to the same array object
                    ' as group 12. Writing an element through any one of the three changes all
                    ' three.
                    ContentNibbleGroups(13) = ContentNibbleGroups(12)
                    ContentNibbleGroups(14) = ContentNibbleGroups(12)
                    ' Clone gives group 15 its own copy of group 12, so the replacement loop below
                    ' does not change groups 12 to 14.
                    ContentNibbleGroups(15) = ContentNibbleGroups(12).Clone()

                    ' Each "Reserviert" in group 15 becomes "Benutzerdefiniert": "03 | Reserviert"
                    ' becomes "03 | Benutzerdefiniert". Entry 15 already reads
                    ' "Benutzerdefiniert", so Replace finds nothing there and leaves it unchanged.
                    For i As Integer = 0 To 15
                        ContentNibbleGroups(15)(i) = Replace(ContentNibbleGroups(15)(i), "Reserviert", "Benutzerdefiniert")
                    Next

                Else

                    ' English table with the same layout as the German one: an empty entry at
                    ' index 0, then first-nibble values 0 to 15 at indexes 1 to 16.
                    ContentNibbles = {"", "00 | Undefined content", "01 | Movie/Drama", "02 | News/Current affairs", "03 | Show/Game show", "04 | Sports", "05 | Children's/Youth programmes", "06 | Music/Ballet/Dance", "07 | Arts/Culture (without music)", "08 | Social/Political issues/Economics", "09 | Education/Science/Factual topics", "10 | Leisure/Hobbies", "11 | Special characteristics", "12 | Reserved for future use", "13 | Reserved for future use", "14 | Reserved for future use", "15 | User defined"}

                    ' English group 0 also repeats one text across all sixteen second-nibble
                    ' values.
                    ContentNibbleGroups(0) = {"00 | Undefined content", "01 | Undefined content", "02 | Undefined content", "03 | Undefined content", "04 | Undefined content", "05 | Undefined content", "06 | Undefined content", "07 | Undefined content", "08 | Undefined content", "09 | Undefined content", "10 | Undefined content", "11 | Undefined content", "12 | Undefined content", "13 | Undefined content", "14 | Undefined content", "15 | Undefined content"}

                    ' English groups 1 to 11 follow the same pattern as the German ones: named
                    ' subcategories, then reserved slots, then "User defined" at index 15.
                    ContentNibbleGroups(1) = {"00 | Movie/Drama", "01 | Detective/Thriller", "02 | Adventure/Western/War", "03 | Science Fiction/Fantasy/Horror", "04 | Comedy", "05 | Soap/Melodrama/Folkroric", "06 | Romancek", "07 | Serious/Classical/Religious/Historical movie/Drama", "08 | Adult movie/Drama", "09 | Reserved for future use", "10 | Reserved for future use", "11 | Reserved for future use", "12 | Reserved for future use", "13 | Reserved for future use", "14 | Reserved for future use", "15 | User defined"}

                    ContentNibbleGroups(2) = {"00 | News/Current affairs", "01 | Weather report", "02 | News magazine", "03 | Documentary", "04 | Discussion/Interview/Debate", "05 | Reserved for future use", "06 | Reserved for future use", "07 | Reserved for future use", "08 | Reserved for future use", "09 | Reserved for future use", "10 | Reserved for future use", "11 | Reserved for future use", "12 | Reserved for future use", "13 | Reserved for future use", "14 | Reserved for future use", "15 | User defined"}

                    ContentNibbleGroups(3) = {"00 | Show/Game show", "01 | Game show/Quiz/Contest", "02 | Variety Show", "03 | Talk show", "04 | Reserved for future use", "05 | Reserved for future use", "06 | Reserved for future use", "07 | Reserved for future use", "08 | Reserved for future use", "09 | Reserved for future use", "10 | Reserved for future use", "11 | Reserved for future use", "12 | Reserved for future use", "13 | Reserved for future use", "14 | Reserved for future use", "15 | User defined"}

                    ContentNibbleGroups(4) = {"00 | Sports", "01 | Special events (Olympic Games, World Cup, etc.)", "02 | Sports magazines", "03 | Football/Soccer", "04 | Tennis/Squash", "05 | Team sports (excluding football)", "06 | Athletics", "07 | Motor sport", "08 | Water sport", "09 | Winter sport", "10 | Equestrian", "11 | Martial sport", "12 | Reserved for future use", "13 | Reserved for future use", "14 | Reserved for future use", "15 | User defined"}

                    ContentNibbleGroups(5) = {"00 | Children's/Youth programmes", "01 | Pre-school children's programmes", "02 | Entertainment programmes for 6 to 14", "03 | Entertainment programmes for 10 to 16", "04 | Informational/Educational/School programmes", "05 | Kartoons/Puppets", "06 | Reserved for future use", "07 | Reserved for future use", "08 | Reserved for future use", "09 | Reserved for future use", "10 | Reserved for future use", "11 | Reserved for future use", "12 | Reserved for future use", "13 | Reserved for future use", "14 | Reserved for future use", "15 | User defined"}

                    ContentNibbleGroups(6) = {"00 | Music/Ballet/Dance", "01 | Rock/Pop", "02 | Serious music/Classical music", "03 | Folk/Traditional music", "04 | Jazz", "05 | Musical/Opera", "06 | Ballet", "07 | Reserved for future use", "08 | Reserved for future use", "09 | Reserved for future use", "10 | Reserved for future use", "11 | Reserved for future use", "12 | Reserved for future use", "13 | Reserved for future use", "14 | Reserved for future use", "15 | User defined"}

                    ContentNibbleGroups(7) = {"00 | Arts/Culture (without music)", "01 | Performing arts", "02 | Fine arts", "03 | Religion", "04 | Popular culture/Traditional arts", "05 | Literature", "06 | Film/Cinema", "07 | Experimental film/Video", "08 | Broadcasting/Press", "09 | New media", "10 | Arts/Culture magazines", "11 | Fashion", "12 | Reserved for future use", "13 | Reserved for future use", "14 | Reserved for future use", "15 | User defined"}

                    ContentNibbleGroups(8) = {"00 | Social/Political issues/Economics", "01 | Magazines/Reports/Documentary", "02 | Economics/Social advisory", "03 | Remarkable people", "04 | Reserved for future use", "05 | Reserved for future use", "06 | Reserved for future use", "07 | Reserved for future use", "08 | Reserved for future use", "09 | Reserved for future use", "10 | Reserved for future use", "11 | Reserved for future use", "12 | Reserved for future use", "13 | Reserved for future use", "14 | Reserved for future use", "15 | User defined"}

                    ContentNibbleGroups(9) = {"00 | Education/Science/Factual topics", "01 | Nature/Animals/Environment", "02 | Technology/Natural sciences", "03 | Medicine/Physiology/Psychology", "04 | Foreign countries/Expeditions", "05 | Social/Spiritual sciences", "06 | Further education", "07 | Languages", "08 | Reserved for future use", "09 | Reserved for future use", "10 | Reserved for future use", "11 | Reserved for future use", "12 | Reserved for future use", "13 | Reserved for future use", "14 | Reserved for future use", "15 | User defined"}

                    ContentNibbleGroups(10) = {"00 | Leisure/Hobbies", "01 | Tourism/Travel", "02 | Handicraft", "03 | Motororing", "04 | Fitness and Health", "05 | Cooking", "06 | Advertisement/Shopping", "07 | Gardening", "08 | Reserved for future use", "09 | Reserved for future use", "10 | Reserved for future use", "11 | Reserved for future use", "12 | Reserved for future use", "13 | Reserved for future use", "14 | Reserved for future use", "15 | User defined"}

                    ContentNibbleGroups(11) = {"00 | Special characteristics", "01 | Original Language", "02 | Black and white", "03 | Unpublished", "04 | Live boradcast", "05 | Plano-stereoskopisch", "06 | Local or regional", "07 | Reserved for future use", "08 | Reserved for future use", "09 | Reserved for future use", "10 | Reserved for future use", "11 | Reserved for future use", "12 | Reserved for future use", "13 | Reserved for future use", "14 | Reserved for future use", "15 | User defined"}

                    ' English group 12 is the base for groups 13 to 15, as in the German path.
                    ContentNibbleGroups(12) = {"00 | Reserved for future use", "01 | Reserved for future use", "02 | Reserved for future use", "03 | Reserved for future use", "04 | Reserved for future use", "05 | Reserved for future use", "06 | Reserved for future use", "07 | Reserved for future use", "08 | Reserved for future use", "09 | Reserved for future use", "10 | Reserved for future use", "11 | Reserved for future use", "12 | Reserved for future use", "13 | Reserved for future use", "14 | Reserved for future use", "15 | User defined"}

                    ' As in the German path, groups 13 and 14 share group 12's array rather than
                    ' copying it.
                    ContentNibbleGroups(13) = ContentNibbleGroups(12)
                    ContentNibbleGroups(14) = ContentNibbleGroups(12)
                    ' Group 15 is again a separate copy, so the replacement below does not change
                    ' groups 12 to 14.
                    ContentNibbleGroups(15) = ContentNibbleGroups(12).Clone()

                    ' Each "Reserved for future use" in group 15 becomes "User defined"; for
                    ' example, "07 | Reserved for future use" becomes "07 | User defined", and
                    ' index 15 stays as it is.
                    For i As Integer = 0 To 15
                        ContentNibbleGroups(15)(i) = Replace(ContentNibbleGroups(15)(i), "Reserved for future use", "User defined")
                    Next

                End If

                ' Clearing before AddRange replaces the category list, so applying a language
                ' again does not duplicate entries. The list always starts with the empty entry
                ' from index 0 of ContentNibbles.
                cb_cd_kat.Items.Clear()
                cb_cd_kat.Items.AddRange(ContentNibbles)
                ' bfEdit is held False while the combo box texts below are set, and it is set to
                ' True at the end whatever its value was on entry.
                bfEdit = False
                ' EitFiles(iCurEIT) must exist; bCD decides whether the current file's category
                ' and genre are shown or the category is left blank.
                If EitFiles(iCurEIT).bCD Then
                    ' The category text is read at bCDNib1 + 1 because of the empty entry at index
                    ' 0. For example, with bCDNib1 = 4 the English table gives "04 | Sports" at
                    ' index 5. bCDNib1 must be 0 to 15, otherwise the index is out of range.
                    cb_cd_kat.Text = ContentNibbles(EitFiles(iCurEIT).bCDNib1 + 1)
                    ' tmsetCDGenreItems is called after the category text is set and before the
                    ' genre text is set; the genre assignment depends on this order.
                    tmsetCDGenreItems()
                    ' The genre is read without an offset: bCDNib1 selects the group and bCDNib2
                    ' (0 to 15) the entry. For example, 4 and 3 give "03 | Football/Soccer" in
                    ' English or "03 | Fussball/Football" in German.
                    cb_cd_genre.Text = ContentNibbleGroups(EitFiles(iCurEIT).bCDNib1)(EitFiles(iCurEIT).bCDNib2)
                Else
                    ' With no content descriptor, the category is blanked; cb_cd_genre is not
                    ' touched in this branch.
                    cb_cd_kat.Text = ""
                End If
                ' bfEdit is restored only after both combo box texts have been set.
                bfEdit = True

        End Select

    End Sub

End Class
