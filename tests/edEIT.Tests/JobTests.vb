Imports System.Drawing
Imports edEIT

''' <summary>One short test a job of JOBS.md, through the program's own code as the program joins it.</summary>
Public Class JobTests

    ''' <summary>
    ''' Typed as ToolStripMenuItem so that tests can read Checked, Enabled, Text and DropDownItems
    ''' of the named menu entry, and call PerformClick on it.
    ''' </summary>
    Private Shared Function Menu(f As EitEditorForm, name As String) As ToolStripMenuItem
        Return C(Of ToolStripMenuItem)(f, name)
    End Function

    ''' <summary>
    ''' Tests treat the texts of the items on the tool strip tmTS as the list of open files. Each
    ''' entry is a file name, with a trailing "*" once the file has unsaved edits. An empty array
    ''' means no file is open.
    ''' </summary>
    Private Shared Function Buttons(f As EitEditorForm) As String()
        Return C(Of ToolStrip)(f, "tmTS").Items.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray
    End Function

    ''' <summary>Fills a dialog's fields (name, value, ...) and presses its button.</summary>
    Private Shared Function Submit(button As String, ParamArray nameValue() As String) As Action(Of Form)
        ' The returned lambda is not run here. It runs later against the dialog form, once that
        ' dialog is shown, so the captured name/value pairs are applied to that live dialog.
        Return Sub(d)
                   ' Pairs are read as (name, value) at even indexes. Four arguments give i = 0
                   ' and 2. With no pairs, as in Submit("fp_bu_ok"), the range 0 To -2 is empty,
                   ' and only the button is pressed, leaving the fields as they already are.
                   For i As Integer = 0 To nameValue.Length - 2 Step 2
                       d.Controls(nameValue(i)).Text = nameValue(i + 1)
                   Next
                   ' PerformClick raises the button's Click handler as a user click would. In
                   ' frm_editCPD, for example, this runs tmOK_Click, whose validation decides
                   ' whether the dialog closes or stays open with a warning.
                   CType(d.Controls(button), Button).PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub J01_StartsEmptyWithDefaultPreferences()
        OnUi(Sub()
                 Dim f As EitEditorForm = Main()
                 Assert.Equal(f.AppVersion, f.Text)
                 Assert.True(f.Visible)
                 ' With no file open, the editor's tab control stays hidden and the file strip is
                 ' empty.
                 Assert.False(C(Of TabControl)(f, "tmTC").Visible)
                 Assert.Empty(Buttons(f))
                 ' These are the stored defaults on a fresh start: English texts, CPD import
                 ' replacing the list, default charset 5 and manual meta updates. The keys are
                 ' read back in the same order as the expected values.
                 Assert.Equal({"EN", "OVERRIDE", "5", "MANUAL"},
                              {"Language", "CPDImportType", "DefaultCharSet", "MetaUpdateType"}.Select(Function(k) Setting(k)).ToArray)
                 Assert.True(Menu(f, "tmPM_lang_en").Checked)
                 ' The stored DefaultCharSet 5 shows as the checked ISO 8859-9 charset menu item.
                 ' J07 shows the same charset 5 as the text "ISO/IEC 8859-9".
                 Assert.True(Menu(f, "tmPM_charset_ISO_8859_9").Checked)
             End Sub)
    End Sub

    <Fact>
    Public Sub J02_OpensTheFileNamedOnTheCommandLine()
        Dim eitFile As String = WriteShow(ShowMeta)
        ' The built program runs as a separate process under mono, so the command-line path is
        ' exercised for real. Both paths are wrapped in double quotes so that spaces in the temp
        ' folder do not split the arguments.
        Dim p As Process = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "edEIT.exe") & """ """ & eitFile & """") With {.UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardOutput = True})
        Try
            Dim title As String = "edEIT - .eit Editor v1.6.2.1 - by kw  |  " & eitFile
            Dim found As Boolean = False
            ' This polls up to 100 times, 200 ms apart, so the started program gets about 20
            ' seconds to open its window.
            For i As Integer = 1 To 100
                Dim x As Process = Process.Start(New ProcessStartInfo("xwininfo", "-root -tree") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                ' The title is matched with the double quotes around it, as xwininfo prints window
                ' names quoted. A window whose name only starts with the title then does not
                ' count.
                found = x.StandardOutput.ReadToEnd.Contains("""" & title & """")
                If found Then Exit For
                Threading.Thread.Sleep(200)
            Next
            ' Process output is read only when the process has already exited, because ReadToEnd
            ' on the redirected stream of a running process would block until it ends.
            Assert.True(found, "no window titled " & title & If(p.HasExited, p.StandardOutput.ReadToEnd & p.StandardError.ReadToEnd, ""))
        Finally
            ' This runs in Finally, so the started editor is killed whether or not the window was
            ' found.
            If Not p.HasExited Then p.Kill()
        End Try
        Using bmp As New Bitmap(8, 8)
            bmp.Save(Path.ChangeExtension(eitFile, ".jpg"), Imaging.ImageFormat.Jpeg)
        End Using
        OnUi(Sub()
                 Dim f As EitEditorForm = Main()
                 f.tmOpenFile(eitFile)
                 ' 4660 is the event id read from the file. Using the formula checked in J05,
                 ' bytes 18 and 52 give 18*256 + 52 = 4660.
                 Assert.Equal({"4660", "deu", "Grüße aus Köln", "Eine Beschreibung", "Ein Text über alles.", "deu", "ISO/IEC 8859-9", "01 | Movie/Drama", "04 | Comedy", "0"},
                              {"tb_eventid", "tb_ued_lang", "tb_ued_title", "tb_ued_desc", "tb_content", "tb_content_lang", "tb_cs_content", "cb_cd_kat", "cb_cd_genre", "tb_cd_user"}.Select(Function(n) Txt(f, n).Text).ToArray)
                 ' The start time is kept in the file as UTC and is expected in the picker as
                 ' local time.
                 Assert.Equal(New Date(2026, 12, 15, 20, 15, 0, DateTimeKind.Utc).ToLocalTime, C(Of DateTimePicker)(f, "dt_starttime").Value)
                 Assert.Equal("01:30:00", C(Of DateTimePicker)(f, "dt_duration").Value.ToString("HH:mm:ss"))
                 Dim op = C(Of DataGridView)(f, "dgv_op")
                 Assert.Equal({"Regie", "Hans Müller"}, {op.Rows(0).Cells(0).Value, op.Rows(0).Cells(1).Value})
                 Dim cp = C(Of DataGridView)(f, "dgv_cp")
                 ' Component rows keep their text in column 5. Two components are present: Video
                 ' and Stereo.
                 Assert.Equal({"Video", "Stereo"}, {cp.Rows(0).Cells(5).Value, cp.Rows(1).Cells(5).Value})
                 Dim pr = C(Of DataGridView)(f, "dgv_pd")
                 Assert.Equal({"DEU", "12"}, {CStr(pr.Rows(0).Cells(1).Value), CStr(pr.Rows(0).Cells(2).Value)})
                 ' Two tab pages appear because the file was written with ShowMeta, so its
                 ' .ts.meta page is shown as well. J16 shows one page for a file without one.
                 Assert.Equal(2, C(Of TabControl)(f, "tmTC").TabPages.Count)
                 Assert.Equal("1:0:19:283D:3FB:1:C00000:0:0:0:", Txt(f, "tb_m_svcref").Text)
                 Assert.Same(Cur(f).oPicon, C(Of PictureBox)(f, "pb_picon").Image)
                 Assert.NotNull(Cur(f).oPicon)
             End Sub)
    End Sub

    <Fact>
    Public Sub J03_FileOpenOpensEitFilesAndRemembersTheFolder()
        Dim eitFile As String = WriteShow()
        Dim dir As String = Path.GetDirectoryName(eitFile)
        ' A non-.eit file and an empty .eit file are placed in the same folder to drive the two
        ' refusals further down.
        File.WriteAllText(Path.Combine(dir, "notes.txt"), "x")
        File.WriteAllBytes(Path.Combine(dir, "empty.eit"), {})
        OnUi(Sub()
                 Dim f As EitEditorForm = Main()
                 Dim m As Modal = New Modal().File(eitFile)
                 Click(f, "tmFM_open")
                 Assert.Equal({"show.eit"}, Buttons(f))
                 Assert.Equal(eitFile, Cur(f).sFileName)
                 ' A successful open stores its folder as DefaultEITPath.
                 Assert.Equal(dir, Setting("DefaultEITPath"))
                 ' Three more opens follow: a .txt file, the file that is already open, and the
                 ' empty .eit. Each answers one message with OK.
                 m.File(Path.Combine(dir, "notes.txt")).Box(DialogResult.OK)
                 Click(f, "tmFM_open")
                 m.File(eitFile).Box(DialogResult.OK)
                 Click(f, "tmFM_open")
                 m.File(Path.Combine(dir, "empty.eit")).Box(DialogResult.OK)
                 Click(f, "tmFM_open")
                 Assert.True(m.Done)
                 ' Only entries beginning with "edEIT" are kept, and they appear in the order of
                 ' the three failed attempts. Each attempt shows exactly one message.
                 Assert.Equal({"edEIT - Error: Only files .eit can be opened!", "edEIT - Information: File is already open.",
                               "edEIT - Error: File could Not be opened Or Is empty."}, m.Seen.Where(Function(s) s.StartsWith("edEIT")).ToArray)
                 Assert.Equal(dir & "|", m.Seen(1).Substring(0, dir.Length + 1))
                 ' None of the refused opens added a file button.
                 Assert.Equal({"show.eit"}, Buttons(f))
             End Sub)
    End Sub

    <Fact>
    Public Sub J04_DroppedEitFilesOpenOthersAreIgnored()
        Dim eitFile As String = WriteShow()
        Dim other As String = Path.ChangeExtension(eitFile, ".txt")
        File.WriteAllText(other, "x")
        OnUi(Sub()
                 Dim f As EitEditorForm = Main()
                 ' The dropped list puts the .txt file first. Only the .eit file is opened, and
                 ' iCntEIT counts just that one.
                 Raise(f, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {other, eitFile}), 0, 0, 0, DragDropEffects.All, DragDropEffects.All))
                 Assert.Equal(1, f.iCntEIT)
                 Assert.Equal(eitFile, Cur(f).sFileName)
             End Sub)
    End Sub

    <Fact>
    Public Sub J05_FileNewMakesAnUnnamedEventPerLanguage()
        OnUi(Sub()
                 Dim f As EitEditorForm = Main()
                 Click(f, "tmFM_new")
                 Click(f, "tmPM_lang_de")
                 Click(f, "tmFM_new")
                 ' New-file numbers continue across a language switch: the English "Unnamed-1" is
                 ' followed by the German "Unbenannt-2". The counter is not reset per language.
                 Assert.Equal({"Unnamed-1.eit", "Unbenannt-2.eit"}, Buttons(f))
                 Assert.Equal("Unbenannt-2.eit", Cur(f).sFileName)
                 Assert.True(C(Of TabControl)(f, "tmTC").Visible)
                 ' The event id text is the two id bytes as one big-endian number. For example,
                 ' bytes 2 and 1 give 2*256 + 1 = 513.
                 Assert.Equal(CStr(Cur(f).bID(0) * 256 + Cur(f).bID(1)), Txt(f, "tb_eventid").Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub J06_HeaderEditsAreStoredAndMarkTheFile()
        OnUi(Sub()
                 Dim f As EitEditorForm = Main()
                 f.tmOpenFile(WriteShow())
                 Dim m As Modal = New Modal().Dlg("frm_editEID", Submit("fe_bu_OK", "fe_tb_eid", "")) _
                     .Dlg("frm_editEID", Submit("fe_bu_OK", "fe_tb_eid", "0")) _
                     .Dlg("frm_editEID", Submit("fe_bu_OK", "fe_tb_eid", "513"))
                 Raise(C(Of Label)(f, "l_eventid"), "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0))
                 Assert.True(m.Done)
                 ' 513 is stored as the bytes {2, 1}, because 513 = 2*256 + 1.
                 Assert.Equal({2, 1}, Cur(f).bID)
                 Click(f, "tmFM_save")
                 ' The first two bytes of the saved file hold the event id, high byte first.
                 Assert.Equal({2, 1}, File.ReadAllBytes(Cur(f).sFileName).Take(2).Select(Function(x) CInt(x)))
                 Dim start As New Date(2027, 1, 2, 3, 4, 5)
                 ' Start, duration and CA changes go straight into the current event, without a
                 ' save, as the next three assertions show.
                 C(Of DateTimePicker)(f, "dt_starttime").Value = start
                 C(Of DateTimePicker)(f, "dt_duration").Value = Today.AddMinutes(125)
                 C(Of CheckBox)(f, "cb_ca").Checked = True
                 Assert.Equal(start, Cur(f).dStartTime)
                 Assert.Equal(Today.AddMinutes(125), Cur(f).dDuration)
                 Assert.True(Cur(f).bCA)
                 ' The edits made after the save mark the file as changed again, so its button
                 ' ends with "*".
                 Assert.Equal({"show.eit*"}, Buttons(f))
             End Sub)
    End Sub

    <Fact>
    Public Sub J07_ShortEventTakesTextsUpTo247BytesAndTheDefaultCharset()
        OnUi(Sub()
                 Dim f As EitEditorForm = Main()
                 Click(f, "tmFM_new")
                 Txt(f, "tb_ued_lang").Text = "eng"
                 Txt(f, "tb_ued_title").Text = "Title"
                 Txt(f, "tb_ued_title").Text = New String("x"c, 248)
                 Txt(f, "tb_ued_desc").Text = "Desc"
                 Dim u = Cur(f).uED
                 Assert.Equal({"eng", "Title", "Desc"}, {u.sLang, u.sTitle, u.sDesc})
                 Assert.Equal("Title", Txt(f, "tb_ued_title").Text)
                 ' A new short event takes the default charset 5, and bbCST is set.
                 Assert.True(u.bbCST)
                 Assert.Equal(5, u.bTitleCS)
                 Assert.Equal("ISO/IEC 8859-9", Txt(f, "tb_ued_cs_title").Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub J08_ExtendedEventTakesTextLanguageAndItems()
        OnUi(Sub()
                 Dim f As EitEditorForm = Main()
                 f.tmOpenFile(WriteShow())
                 ' Showing the Optional tab changes nothing; a leading line break (Mono's is a bare LF) is refused.
                 C(Of TabControl)(f, "tmTC_eed").SelectedIndex = 1
                 Application.DoEvents()
                 ' Both a CRLF and a bare LF at the start of the text are refused, so the original
                 ' content remains.
                 Txt(f, "tb_content").Text = vbCrLf & "x"
                 Txt(f, "tb_content").Text = vbLf & "x"
                 Assert.Equal("Ein Text über alles.", Txt(f, "tb_content").Text)
                 ' Operator rows are stored in sOPItms as name CRLF value CRLF, row by row. The
                 ' unstarred button shows that the refused edits did not mark the file.
                 Assert.Equal({"show.eit", "Regie" & vbCrLf & "Hans Müller" & vbCrLf}, {Buttons(f)(0), Cur(f).sOPItms})
                 Txt(f, "tb_content").Text = "Neu"
                 Txt(f, "tb_content_lang").Text = "eng"
                 Dim op = C(Of DataGridView)(f, "dgv_op")
                 ' Inserting a row and editing a cell both rebuild sOPItms in the grid's row
                 ' order, so "Kamera/Eva" follows the edited first row.
                 op.Rows.Insert(1, "Kamera", "Eva")
                 op.Rows(0).Cells(1).Value = "Jane Doe"
                 Assert.Equal({"Neu", "eng", "Regie" & vbCrLf & "Jane Doe" & vbCrLf & "Kamera" & vbCrLf & "Eva" & vbCrLf},
                              {Cur(f).sEEDtext, Cur(f).sEEDlang, Cur(f).sOPItms})
                 op.Rows.RemoveAt(0)
                 Assert.Equal("Kamera" & vbCrLf & "Eva" & vbCrLf, Cur(f).sOPItms)
             End Sub)
    End Sub

    <Fact>
    Public Sub J09_ContentDescriptorCategoryGenreAndUserByte()
        OnUi(Sub()
                 Dim f As EitEditorForm = Main()
                 f.tmOpenFile(WriteShow())
                 ' Choosing category 04 resets the genre to its first entry, 00, and loads 16
                 ' genres, one for each possible value of the second nibble.
                 Txt(f, "cb_cd_kat").Text = "04 | Sports"
                 Assert.Equal("00 | Sports", Txt(f, "cb_cd_genre").Text)
                 Assert.Equal(16, C(Of ComboBox)(f, "cb_cd_genre").Items.Count)
                 Txt(f, "cb_cd_genre").Text = "03 | Football/Soccer"
                 Dim user = Txt(f, "tb_cd_user")
                 ' 300 is outside the byte range 0–255, so leaving the box resets it to 0. The
                 ' later 7 is accepted.
                 user.Text = "300"
                 Raise(user, "OnLeave", EventArgs.Empty)
                 Assert.Equal("0", user.Text)
                 user.Text = "7"
                 Raise(user, "OnLeave", EventArgs.Empty)
                 ' The two content nibbles are stored as 4 and 3, and the user byte as 7.
                 Assert.Equal({4, 3, 7}, {Cur(f).bCDNib1, Cur(f).bCDNib2, Cur(f).bCDUser})
                 ' Undefined content (first nibble 0) shows its own category, not the last file's.
                 Dim undefined As String = Path.Combine(TempDir, "undefined.eit")
                 ' A content descriptor with tag &H54 and bytes 0, 0 has first nibble 0. It must
                 ' show "Undefined content" in both boxes rather than keep Sports from the
                 ' previous file.
                 File.WriteAllBytes(undefined, Eit(New Date(2026, 1, 1), TimeSpan.Zero, Desc(&H54, {0, 0})))
                 f.tmOpenFile(undefined)
                 Assert.Equal({"00 | Undefined content", "00 | Undefined content"}, {Txt(f, "cb_cd_kat").Text, Txt(f, "cb_cd_genre").Text})
             End Sub)
    End Sub

    <Fact>
    Public Sub J10_ParentalRatingsAddEditDelete()
        OnUi(Sub()
                 Dim f As EitEditorForm = Main()
                 f.tmOpenFile(WriteShow())
                 Dim g = C(Of DataGridView)(f, "dgv_pd")
                 ' Three rating dialogs are queued. The first has an empty rating, and its
                 ' "mandatory" warning is answered with OK. The second has 300, refused with a
                 ' range warning. The third has 15, which is accepted and adds a second row.
                 Dim m As Modal = New Modal().Dlg("frm_editPRD", Submit("fp_bu_ok", "fp_tb_lcode", "GBR", "fp_tb_fsk", "")).Box(DialogResult.OK) _
                     .Dlg("frm_editPRD", Submit("fp_bu_ok", "fp_tb_fsk", "300")).Box(DialogResult.OK) _
                     .Dlg("frm_editPRD", Submit("fp_bu_ok", "fp_tb_fsk", "15"))
                 Click(f, "bu_addpd")
                 Assert.Equal(2, g.Rows.Count)
                 m.Dlg("frm_editPRD", Submit("fp_bu_ok"))
                 Click(f, "bu_addpd")
                 Assert.Equal(2, g.Rows.Count)
                 g.Rows(1).Selected = True
                 m.Dlg("frm_editPRD", Submit("fp_bu_ok", "fp_tb_fsk", "300")).Box(DialogResult.OK) _
                     .Dlg("frm_editPRD", Submit("fp_bu_ok", "fp_tb_fsk", "16"))
                 ' Double-clicking row 1 edits that row. The rating 300 is refused again before 16
                 ' is stored in column 2.
                 Raise(g, "OnCellDoubleClick", New DataGridViewCellEventArgs(1, 1))
                 Assert.Equal("16", CStr(g.Rows(1).Cells(2).Value))
                 g.Rows(0).Selected = True
                 ' Answering Yes to the delete question removes the selected first row, leaving
                 ' only GBR.
                 m.Box(DialogResult.Yes)
                 Click(f, "bu_delpd")
                 Assert.True(m.Done)
                 Assert.Equal({"GBR"}, g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToArray)
                 Assert.Equal(4, m.Seen.Count)
                 Assert.Contains("between 0 and 255", m.Seen(2))
                 Assert.Contains("mandatory", m.Seen(0))
                 Assert.Contains("between 0 and 255", m.Seen(1))
             End Sub)
    End Sub

    <Fact>
    Public Sub J11_ComponentDialogAddsEditsAndDeletes()
        OnUi(Sub()
                 Dim f As EitEditorForm = Main()
                 f.tmOpenFile(WriteShow())
                 ' Stream 9 is refused by the 1–7 range check in tmOK_Click. Stream 2 with an
                 ' empty Nr. is refused because CByte("") throws. Nr. 5 then passes, and the
                 ' fields entered earlier are kept.
                 Dim m As Modal = New Modal().Dlg("frm_editCPD", Submit("fc_bu_ok", "fc_cb_str", "9", "fc_cb_code", "03", "fc_tb_tag", "5", "fc_tb_text", "Stereo", "fc_tb_lang", "deu")).Box(DialogResult.OK) _
                     .Dlg("frm_editCPD", Submit("fc_bu_ok", "fc_cb_str", "2", "fc_tb_tag", "")).Box(DialogResult.OK) _
                     .Dlg("frm_editCPD", Submit("fc_bu_ok", "fc_tb_tag", "5"))
                 Click(f, "bu_addcpd")
                 Dim g = C(Of DataGridView)(f, "dgv_cp")
                 ' The new third row reads, in cells 1 to 7: stream as two digits, type code, type
                 ' description, tag, text, language and charset.
                 Assert.Equal({"02", "03", "MPEG-1 L2 Audio, stereo", "5", "Stereo", "deu", "ISO/IEC 8859-9"},
                              Enumerable.Range(1, 7).Select(Function(i) CStr(g.Rows(2).Cells(i).Value)).ToArray)
                 g.Rows(2).Selected = True
                 m.Dlg("frm_editCPD", Submit("fc_bu_ok", "fc_tb_text", "Dolby"))
                 Raise(g, "OnCellDoubleClick", New DataGridViewCellEventArgs(1, 2))
                 ' The edit dialog was opened with bPreload set to True, so Load chose the English
                 ' edit title.
                 Assert.Equal("edEIT - CPD: Edit", Forms().frm_editCPD.Text)
                 Assert.Equal("Dolby", CStr(g.Rows(2).Cells(5).Value))
                 g.Rows(0).Selected = True
                 ' Yes to the delete question removes the selected first row, Video, so Stereo and
                 ' the edited Dolby remain.
                 m.Box(DialogResult.Yes)
                 Click(f, "bu_delcpd")
                 Assert.True(m.Done)
                 Assert.Equal({"Stereo", "Dolby"}, g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(5).Value)).ToArray)
                 Assert.Contains("'Stream' (1 to 7)", m.Seen(0))
                 Dim saved As String = Path.Combine(TempDir, "cpd.eit")
                 ' The file is saved under a new path and reopened in a restarted form, which
                 ' shows that both components survive the round trip.
                 Cl(f, "tmSaveFileEIT", saved)
                 Dim f2 As EitEditorForm = Restart()
                 f2.tmOpenFile(saved)
                 Assert.Equal({"Stereo", "Dolby"}, C(Of DataGridView)(f2, "dgv_cp").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(5).Value)).ToArray)
             End Sub)
    End Sub

    <Fact>
    Public Sub J12_SizeShownIsTheSizeSavedAndTheLimitBlocksSaving()
        OnUi(Sub()
                 Dim f As EitEditorForm = Main()
                 Dim eitFile As String = WriteShow()
                 f.tmOpenFile(eitFile)
                 ' 600 bytes of text keeps the event under the limit. After the save, the size
                 ' shown must equal the real file length.
                 Txt(f, "tb_content").Text = New String("a"c, 600)
                 Click(f, "tmFM_save")
                 Assert.Equal(New FileInfo(eitFile).Length.ToString, Txt(f, "rtb_eit_len").Text)
                 Dim m As Modal = New Modal().Box(DialogResult.OK)
                 ' Two changes in a row both exceed the 4096-byte limit, yet only one warning is
                 ' expected. Saving stays disabled until the text is short again.
                 Txt(f, "tb_content").Text = New String("a"c, 4200)
                 Txt(f, "tb_content").Text = New String("b"c, 4300)
                 Application.DoEvents()
                 Assert.Equal(1, m.Seen.Count)
                 Assert.Contains("4096 bytes", m.Seen(0))
                 Assert.False(Menu(f, "tmFM_save").Enabled)
                 Assert.False(Menu(f, "tmFM_saveAs").Enabled)
                 Txt(f, "tb_content").Text = "short"
                 Assert.True(Menu(f, "tmFM_save").Enabled)
             End Sub)
    End Sub

    <Fact>
    Public Sub J13_SaveWritesTheEventAndReopensEqual()
        OnUi(Sub()
                 Dim f As EitEditorForm = Main()
                 Dim eitFile As String = WriteShow(ShowMeta)
                 f.tmOpenFile(eitFile)
                 ' The 80 pieces are 13 characters each for i < 10 and 14 for the rest: 10*13 +
                 ' 70*14 = 1110 characters, including non-ASCII "ü". The text must come back
                 ' unchanged after the reopen.
                 Dim longText As String = String.Concat(Enumerable.Range(0, 80).Select(Function(i) "Zeile " & i & " über "))
                 Txt(f, "tb_ued_title").Text = "Neuer Titel"
                 Txt(f, "tb_content").Text = longText
                 C(Of TabControl)(f, "tmTC").SelectedIndex = 1
                 Txt(f, "tb_m_tags").Text = "tag"
                 Click(f, "tmFM_save")
                 Assert.Equal({"show.eit"}, Buttons(f))
                 ' Index 4 of the .ts.meta lines holds the tags. J18 reads the same slot as
                 ' sMeta(4).
                 Assert.Equal("tag", File.ReadAllLines(Path.ChangeExtension(eitFile, ".ts.meta"))(4))
                 Dim f2 As EitEditorForm = Restart()
                 f2.tmOpenFile(eitFile)
                 Assert.Equal({"Neuer Titel", "Eine Beschreibung", longText}, {Txt(f2, "tb_ued_title").Text, Txt(f2, "tb_ued_desc").Text, Txt(f2, "tb_content").Text})
                 Assert.Equal(2, C(Of DataGridView)(f2, "dgv_cp").Rows.Count)
                 ' Saving a new, unnamed file asks for a name. The dialog is cancelled, and m.Done
                 ' shows that the question was asked.
                 Click(f2, "tmFM_new")
                 Dim m As Modal = New Modal().File(Nothing)
                 Click(f2, "tmFM_save")
                 Assert.True(m.Done)
             End Sub)
    End Sub

    <Fact>
    Public Sub J14_SaveAsWritesUnderANewNameAndRefusesAnOpenOne()
        OnUi(Sub()
                 Dim f As EitEditorForm = Main()
                 Dim eitFile As String = WriteShow(ShowMeta)
                 Dim other As String = Path.Combine(TempDir, "other.eit")
                 File.Copy(eitFile, other)
                 ' The upper-case .EIT extension checks that Save As and the later Save handle the
                 ' name regardless of its case.
                 Dim copy As String = Path.Combine(Path.GetDirectoryName(eitFile), "copy.EIT")
                 f.tmOpenFile(other)
                 f.tmOpenFile(eitFile)
                 Dim m As Modal = New Modal().File(copy)
                 Click(f, "tmFM_saveAs")
                 ' Save As renames the current file's button, keeps the other open file, and makes
                 ' the copy the current file.
                 Assert.Equal({"other.eit", "copy.EIT"}, Buttons(f))
                 Assert.Equal(copy, Cur(f).sFileName)
                 Dim saved As Byte() = File.ReadAllBytes(copy)
                 Assert.Equal(File.ReadAllBytes(eitFile).Length, saved.Length)
                 ' The .ts.meta is copied beside the new name as well.
                 Assert.Equal(ShowMeta, File.ReadAllLines(Path.ChangeExtension(copy, ".ts.meta")))
                 ' Save of the upper-case name writes the changed .ts.meta beside it, not over it.
                 C(Of TabControl)(f, "tmTC").SelectedIndex = 1
                 Txt(f, "tb_m_tags").Text = "tag"
                 Click(f, "tmFM_save")
                 ' A save after only a .meta edit leaves the .eit bytes as they were, while the
                 ' tags line changes in copy.ts.meta.
                 Assert.Equal(saved, File.ReadAllBytes(copy))
                 Assert.Equal("tag", File.ReadAllLines(Path.ChangeExtension(copy, ".ts.meta"))(4))
                 ' Save As onto other.eit, which is open, is refused with a message, and the
                 ' current name stays copy.EIT.
                 m.File(other).Box(DialogResult.OK)
                 Click(f, "tmFM_saveAs")
                 Assert.Contains("The target file is open", m.Seen.Last)
                 Assert.Equal(copy, Cur(f).sFileName)
             End Sub)
    End Sub

    <Fact>
    Public Sub J15_CloseAsksForChangedFilesAndHidesTheEditorAtTheEnd()
        OnUi(Sub()
                 Dim f As EitEditorForm = Main()
                 Dim eitFile As String = WriteShow()
                 Dim other As String = Path.Combine(TempDir, "other.eit")
                 File.Copy(eitFile, other)
                 f.tmOpenFile(other)
                 f.tmOpenFile(eitFile)
                 ' A right mouse-down on the first file button closes that unchanged file, with no
                 ' question asked.
                 Raise(C(Of ToolStrip)(f, "tmTS").Items(0), "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 1, 1, 0))
                 Assert.Equal({"show.eit"}, Buttons(f))
                 Assert.Equal(eitFile, Cur(f).sFileName)
                 Txt(f, "tb_ued_title").Text = "Neu"
                 Dim m As Modal = New Modal().Box(DialogResult.Cancel)
                 Click(f, "tmFM_close")
                 Assert.Equal({"show.eit*"}, Buttons(f))
                 m.Box(DialogResult.No)
                 Click(f, "tmFM_close")
                 Assert.Empty(Buttons(f))
                 Assert.False(C(Of TabControl)(f, "tmTC").Visible)
                 Assert.Equal(ShowEit, File.ReadAllBytes(eitFile))
                 Assert.Contains("unsaved changes", m.Seen(0))
                 ' Yes, then a cancelled Save As, keeps an unnamed file open with its edits.
                 Click(f, "tmFM_new")
                 Txt(f, "tb_ued_title").Text = "Neu"
                 ' Yes on the question, followed by a cancelled Save As, keeps the unnamed file
                 ' open with its edited title. Its number 3 follows the two files opened earlier
                 ' in this test.
                 m.Box(DialogResult.Yes).File(Nothing)
                 Click(f, "tmFM_close")
                 Assert.True(m.Done)
                 Assert.Equal({"Unnamed-3.eit*", "Neu"}, {Buttons(f).Single, Cur(f).uED.sTitle})
             End Sub)
    End Sub

    <Fact>
    Public Sub J16_AFileButtonShowsItsFileWithItsLastTab()
        OnUi(Sub()
                 Dim f As EitEditorForm = Main()
                 Dim eitFile As String = WriteShow(ShowMeta)
                 Dim other As String = Path.Combine(TempDir, "other.eit")
                 File.WriteAllBytes(other, Eit(New Date(2026, 1, 1), TimeSpan.Zero, ShortEvent("eng", B("Other"), B(""))))
                 f.tmOpenFile(eitFile)
                 Dim tabs = C(Of TabControl)(f, "tmTC")
                 tabs.SelectedIndex = 1
                 Raise(tabs, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
                 f.tmOpenFile(other)
                 Dim strip = C(Of ToolStrip)(f, "tmTS")
                 Assert.Equal("Other", Txt(f, "tb_ued_title").Text)
                 ' The other file has no .ts.meta, so only one tab page is shown.
                 Assert.Equal(1, tabs.TabCount)
                 strip.Items(0).PerformClick()
                 Assert.Equal("Grüße aus Köln", Txt(f, "tb_ued_title").Text)
                 Assert.Equal(1, tabs.SelectedIndex)
                 ' With the cursor in a .meta field, a file without .ts.meta shows its .eit page.
                 Txt(f, "tb_m_name").Focus()
                 strip.Items(1).PerformClick()
                 Assert.Equal({"Other", "0", "1"}, {Txt(f, "tb_ued_title").Text, CStr(tabs.SelectedIndex), CStr(tabs.TabCount)})
                 strip.Items(0).PerformClick()
                 Assert.Equal(1, tabs.SelectedIndex)
                 ' The window title names the current file after the version text.
                 Assert.Equal(f.AppVersion & "  |  " & eitFile, f.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub J17_QuitAsksForUnsavedFilesAndEnds()
        OnUi(Sub()
                 Dim f As EitEditorForm = Main()
                 ' With no files open, Quit hides the form without asking.
                 Click(f, "tmFM_quit")
                 Assert.False(f.Visible)
             End Sub)
        OnUi(Sub()
                 Dim f As EitEditorForm = Main()
                 f.tmOpenFile(WriteShow())
                 Txt(f, "tb_ued_title").Text = "Neu"
                 ' No on the quit question keeps the form. So does No when the form is closed
                 ' directly. Yes then quits, and the third message asks "Exit anyway?".
                 Dim m As Modal = New Modal().Box(DialogResult.No)
                 Click(f, "tmFM_quit")
                 Assert.True(f.Visible)
                 m.Box(DialogResult.No)
                 f.Close()
                 Assert.True(f.Visible)
                 m.Box(DialogResult.Yes)
                 Click(f, "tmFM_quit")
                 Assert.True(m.Done)
                 Assert.False(f.Visible)
                 Assert.Equal(3, m.Seen.Count)
                 Assert.Contains("Exit anyway?", m.Seen(2))
             End Sub)
    End Sub

    <Fact>
    Public Sub J18_MetaTabFieldsAndCopiesBothWays()
        OnUi(Sub()
                 Dim f As EitEditorForm = Main()
                 Dim eitFile As String = WriteShow(ShowMeta)
                 f.tmOpenFile(eitFile)
                 C(Of TabControl)(f, "tmTC").SelectedIndex = 1
                 Txt(f, "tb_m_tags").Text = "tag"
                 Txt(f, "tb_m_svcdata").Text = "f:1"
                 C(Of CheckBox)(f, "cb_m_scrambled").Checked = True
                 Txt(f, "tb_ued_title").Text = "Neu"
                 ' The name and description buttons copy between the .eit texts and the meta
                 ' fields. Here the meta description "Meta" is copied into the short event's
                 ' description.
                 Click(f, "bu_m_name")
                 Txt(f, "tb_m_desc").Text = "Meta"
                 Click(f, "bu_m_desc2")
                 Assert.Equal("Meta", Cur(f).uED.sDesc)
                 Dim m As Modal = New Modal().Box(DialogResult.OK)
                 ' With no .ts beside the file, the size button warns that show.ts was not found.
                 Click(f, "bu_m_fsize")
                 Assert.Contains("show.ts not found!", m.Seen(0))
                 ' New Byte(1233) has upper bound 1233, so the .ts is 1234 bytes long, the size
                 ' expected in sMeta(6).
                 File.WriteAllBytes(Path.ChangeExtension(eitFile, ".ts"), New Byte(1233) {})
                 Click(f, "bu_m_fsize")
                 ' In automatic meta mode, a title edit flows straight into sMeta(1). The expected
                 ' array pairs meta indexes 1, 2, 4, 6, 7 and 9 with their values.
                 Click(f, "tmPM_mupd_auto")
                 Txt(f, "tb_ued_title").Text = "Auto"
                 Assert.Equal({"Auto", "Meta", "tag", "1234", "f:1", "1"}, {1, 2, 4, 6, 7, 9}.Select(Function(i) Cur(f).sMeta(i)).ToArray)
             End Sub)
    End Sub

    <Fact>
    Public Sub J19_ExportXmlWritesTheEvent()
        OnUi(Sub()
                 Dim f As EitEditorForm = Main()
                 f.tmOpenFile(WriteShow())
                 Dim xmlFile As String = Path.Combine(TempDir, "show.xml")
                 Dim m As Modal = New Modal().File(xmlFile)
                 Click(f, "tmEM_ExportXML")
                 Dim x = XDocument.Load(xmlFile).Root
                 ' The export keeps the event id, title and extended content as attributes of the
                 ' base, short_event_descriptor and extend_event_descriptor elements.
                 Assert.Equal("4660", x.Element("base").Attribute("eventid").Value)
                 Assert.Equal("Grüße aus Köln", x.Element("short_event_descriptor").Attribute("title").Value)
                 Assert.Equal("Ein Text über alles.", x.Element("extend_event_descriptor").Attribute("content").Value)
             End Sub)
    End Sub

    <Fact>
    Public Sub J20_ExportCpdWritesTheComponents()
        OnUi(Sub()
                 Dim f As EitEditorForm = Main()
                 f.tmOpenFile(WriteShow())
                 Dim ecd As String = Path.Combine(TempDir, "show.ecd")
                 Dim m As Modal = New Modal().File(ecd)
                 Click(f, "tmEM_ExportCPD")
                 ' The first recorded entry ends with "|show", the .eit file's base name.
                 Assert.EndsWith("|show", m.Seen(0))
                 Dim cpds = XDocument.Load(ecd).Root.Elements("CPD").ToArray
                 ' The export holds two CPD elements. Only the second is compared, with its stream
                 ' written as "2" rather than the grid's "02".
                 Assert.Equal({"2|03|2|Stereo|deu|ISO/IEC 8859-9"},
                              cpds.Skip(1).Select(Function(c) String.Join("|", {"Stream", "Type", "Tag", "Text", "Language", "Charset"}.Select(Function(a) c.Attribute(a).Value))).ToArray)
                 Assert.Equal(2, cpds.Length)
             End Sub)
    End Sub

    Private Shared Function Ecd(ParamArray cpds() As String) As String
        ' Each call overwrites the same in.ecd, so a test that imports twice reads only the newest
        ' list.
        Dim f As String = Path.Combine(TempDir, "in.ecd")
        File.WriteAllText(f, "<edEIT_component_descriptors>" & String.Concat(cpds.Select(Function(c) "<CPD " & c & "/>")) & "</edEIT_component_descriptors>")
        Return f
    End Function

    <Fact>
    Public Sub J21_ImportCpdOverridesOrAppends()
        OnUi(Sub()
                 Dim f As EitEditorForm = Main()
                 f.tmOpenFile(WriteShow())
                 Dim g = C(Of DataGridView)(f, "dgv_cp")
                 ' The list holds a valid CPD and one with stream 9. In override mode, Yes
                 ' replaces all rows with the valid one, and the message names the second entry
                 ' ("No. 2") as refused.
                 Dim m As Modal = New Modal().File(Ecd("Stream=""2"" Type=""03"" Tag=""2"" Text=""Neu"" Language=""eng""", "Stream=""9"" Type=""03"" Tag=""3"""))
                 m.Box(DialogResult.Yes)
                 Click(f, "tmEM_ImportCPD")
                 Assert.Equal({"Neu"}, g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(5).Value)).ToArray)
                 Assert.Contains("No. 2", m.Seen(1))
                 Click(f, "tmPM_cpim_append")
                 ' In append mode, tag 2 is already in use and is refused, while the UT component
                 ' with tag 4 is added.
                 m.File(Ecd("Stream=""2"" Type=""03"" Tag=""2"" Text=""Zwei""", "Stream=""3"" Type=""10"" Tag=""4"" Text=""UT""")).Box(DialogResult.OK)
                 Click(f, "tmEM_ImportCPD")
                 Assert.Equal({"Neu", "UT"}, g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(5).Value)).ToArray)
                 Assert.Contains("CPD Tag 2 is already in use!", m.Seen(3))
                 ' A list whose only CPD has stream 0 leaves nothing to import, so the import
                 ' reports that no CPD can be used.
                 m.File(Ecd("Stream=""0"" Type=""03"" Tag=""7""")).Box(DialogResult.OK)
                 Click(f, "tmEM_ImportCPD")
                 Assert.True(m.Done)
                 Assert.Contains("has no CPDs that can be used", m.Seen(5))
             End Sub)
    End Sub

    <Fact>
    Public Sub J22_CustomCpdFoldersMakeAnImportSubmenu()
        Dim ini As String = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "edEIT_cpdpaths.ini")
        Dim dir As String = TempDir()
        ' Only the "Mine" line names an existing folder with a comma. The comment line, the line
        ' without a comma and the missing folder add no submenu entry.
        File.WriteAllLines(ini, {"# comment", "No comma", "Mine," & dir, "Gone," & Path.Combine(dir, "missing")})
        Try
            OnUi(Sub()
                     Dim f As EitEditorForm = Main()
                     f.tmOpenFile(WriteShow())
                     Dim import = Menu(f, "tmEM_ImportCPD")
                     Assert.Equal({"Mine"}, import.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray)
                     Dim m As Modal = New Modal().File(Nothing)
                     import.DropDownItems(0).PerformClick()
                     Assert.Equal(dir & "|", m.Seen(0))
                 End Sub)
        Finally
            ' The ini file sits beside the program, so it is deleted even on failure; other tests
            ' would otherwise see the submenu.
            File.Delete(ini)
        End Try
    End Sub

    <Fact>
    Public Sub J23_EitFromTsMetaMakesAndSavesANewEvent()
        OnUi(Sub()
                 Dim f As EitEditorForm = Main()
                 Dim meta As String = Path.Combine(TempDir, "rec.ts.meta")
                 File.WriteAllLines(meta, ShowMeta)
                 ' ChangeExtension(meta, Nothing) strips ".meta" to give rec.ts, and ".eit" then
                 ' gives rec.eit, the file the conversion is expected to write.
                 Dim eitFile As String = Path.ChangeExtension(Path.ChangeExtension(meta, Nothing), ".eit")
                 Dim m As Modal = New Modal().File(meta)
                 Click(f, "tmEM_Meta2EIT")
                 Assert.Equal({"rec.eit"}, Buttons(f))
                 Assert.True(File.Exists(eitFile))
                 Click(f, "tmFM_close")
                 Dim f2 As EitEditorForm = Restart()
                 f2.tmOpenFile(eitFile)
                 Assert.Equal({"ENG", "Grüße aus Köln", "Eine Beschreibung"}, {Cur(f2).uED.sLang, Cur(f2).uED.sTitle, Cur(f2).uED.sDesc})
                 ' The converted event takes its language, texts and start time from the .ts.meta.
                 ' The start time is checked in local time.
                 Assert.Equal(New Date(2025, 12, 15, 20, 15, 0, DateTimeKind.Utc).ToLocalTime, Cur(f2).dStartTime)
                 Click(f2, "tmFM_close")
                 ' When the same .ts.meta is converted again, No to the question leaves nothing
                 ' open.
                 m.File(meta).Box(DialogResult.No)
                 Click(f2, "tmEM_Meta2EIT")
                 Assert.Empty(Buttons(f2))
                 ' As from the command line: after the answer the program is no longer busy.
                 m.Box(DialogResult.No)
                 f2.tmOpenFile(meta)
                 Assert.True(m.Done)
                 Assert.False(f2.tmIsBusy)
                 Assert.Empty(Buttons(f2))
             End Sub)
    End Sub

    <Fact>
    Public Sub J24_PreferencesAreKeptAndRestored()
        OnUi(Sub()
                 Dim f As EitEditorForm = Main()
                 Dim dir As String = TempDir()
                 For Each item In {"tmPM_lang_de", "tmPM_charset_UTF_8", "tmPM_cpim_append", "tmPM_mupd_auto"}
                     Click(f, item)
                 Next
                 Dim m As Modal = New Modal().File(dir)
                 Click(f, "tmPM_cpim_setecdpath")
                 ' UTF-8 is stored as charset 21, append mode as APPEND, automatic meta as AUTO,
                 ' and the chosen folder as DefaultECDPath.
                 Assert.Equal({"DE", "21", "APPEND", "AUTO", dir},
                              {"Language", "DefaultCharSet", "CPDImportType", "MetaUpdateType", "DefaultECDPath"}.Select(Function(k) Setting(k)).ToArray)
                 ' Switching the language also retranslates the CPD and event-id dialogs, not only
                 ' the main menus.
                 Assert.Equal("Typ", Forms().frm_editCPD.Controls("l_type").Text)
                 Assert.Equal("Abbrechen", Forms().frm_editEID.Controls("fe_bu_cancel").Text)
                 Click(f, "tmPM_lang_es")
                 Assert.Equal("Tipo", Forms().frm_editCPD.Controls("l_type").Text)
                 Assert.Equal("Archivo", Menu(f, "tmFileMenu").Text)
                 Click(f, "tmPM_lang_cs")
                 ' "No charset" is stored as 0. The restart checks that language, charset, import
                 ' mode, ECD folder and meta mode are all read back.
                 Click(f, "tmPM_charset_none")
                 Dim f2 As EitEditorForm = Restart()
                 Assert.Equal({"CS", "0", "APPEND", dir}, {f2.sLang, CStr(f2.bEITCS), f2.sCPDImportType, f2.sDefECDPath})
                 Assert.True(f2.bAutoMeta)
                 Assert.Equal("Soubor", Menu(f2, "tmFileMenu").Text)
                 Assert.True(Menu(f2, "tmPM_charset_none").Checked)
             End Sub)
    End Sub

    <Fact>
    Public Sub J25_AboutShowsInTheChosenLanguage()
        OnUi(Sub()
                 Dim f As EitEditorForm = Main()
                 Dim m As Modal = New Modal().Box(DialogResult.OK).Box(DialogResult.OK)
                 Click(f, "tmHM_about")
                 Click(f, "tmPM_lang_de")
                 Click(f, "tmHM_about")
                 ' The About text follows the current language: English first, then German after
                 ' the switch.
                 Assert.StartsWith("edEIT - About ...: " & vbCrLf & "edEIT - Editor for .eit-files", m.Seen(0))
                 Assert.StartsWith("edEIT - Über ...: ", m.Seen(1))
             End Sub)
    End Sub

    <Fact>
    Public Sub J26_Utf8TextsDecodeEncodeAndLoseUndefinedCodes()
        OnUi(Sub()
                 Dim f As EitEditorForm = Main()
                 ' The title starts with byte &H15 and carries a bare LF. The description carries
                 ' the character &HE001, which the program reports as an undefined UTF-8 code and
                 ' drops after Yes.
                 Dim title As Byte() = New Byte() {&H15}.Concat(System.Text.Encoding.UTF8.GetBytes("Grüße" & vbLf & "Čeština")).ToArray
                 Dim eitFile As String = Path.Combine(TempDir, "utf.eit")
                 File.WriteAllBytes(eitFile, Eit(New Date(2026, 1, 1), TimeSpan.Zero,
                     ShortEvent("ces", title, New Byte() {&H15}.Concat(System.Text.Encoding.UTF8.GetBytes("a" & ChrW(&HE001) & "b")).ToArray)))
                 Dim m As Modal = New Modal().Box(DialogResult.Yes)
                 f.tmOpenFile(eitFile)
                 Assert.Contains("undefinied UTF-8 codes", m.Seen(0))
                 ' The LF in the title is shown as CRLF, and the description loses its undefined
                 ' character, leaving "ab".
                 Assert.Equal({"Grüße" & vbCrLf & "Čeština", "ab"}, {Txt(f, "tb_ued_title").Text, Txt(f, "tb_ued_desc").Text})
                 Dim saved As String = Path.Combine(TempDir, "out.eit")
                 Cl(f, "tmSaveFileEIT", saved)
                 Dim bytes As Byte() = File.ReadAllBytes(saved)
                 ' The bytes after the first 12 must equal the short event rebuilt with the
                 ' original title and the description &H15, 97, 98, which is "ab" after the
                 ' dropped character.
                 Assert.Equal(ShortEvent("ces", title, New Byte() {&H15, 97, 98}), bytes.Skip(12).ToArray)
             End Sub)
    End Sub
End Class
