' Loads one parsed EIT record from the shared EitFiles array into the editor's controls, and
' writes edits made in the other-information grid back into that record. The constructor reads
' stored preferences and then opens a file given on the command line; drag and drop opens dropped
' .eit files the same way. tmFillForm clears bfEdit while it fills the controls and its three grid
' helpers, so change handlers that check bfEdit ignore that filling. It sets bfEdit again at the
' end, so later edits mark the current record (iCurEIT) as changed and refresh the size display.
Imports System.IO

Partial Public Class EitEditorForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Used as the window title; tmFillForm adds the open file's name after it.
    ''' </summary>
    Public AppVersion As String = "edEIT - .eit Editor v1.6.2.1 - by kw"
    Public Copyright As String = "©2018 by talrifen"
    ''' <summary>
    ''' The constructor sets this and sLink2 as link targets of the two link labels on frm_critical.
    ''' </summary>
    Public sLink1 As String = "https://www.i-have-a-dreambox.com/wbb2/thread.php?postid=2095392"
    Public sLink2 As String = "https://dreambox.de/board/index.php?thread/20198-edeit-eit-editor"
    ''' <summary>
    ''' Length cap for each cell of the dgv_op grid: when tmCheckFldLen rejects a value, only its
    ''' first 248 characters are kept.
    ''' </summary>
    Public IMAXLEN As Integer = 248
    ''' <summary>
    ''' Sixteen category names, indices 0 to 15, used to set cb_cd_kat.
    ''' </summary>
    Public ContentNibbles(15) As String
    ''' <summary>
    ''' Jagged table: the outer index is the first content nibble and the inner index is the second,
    ''' giving the genre text for cb_cd_genre.
    ''' </summary>
    Public ContentNibbleGroups(15)() As String

    Private Sub edEIT_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter
        e.Effect = DragDropEffects.All
    End Sub
    ''' <summary>
    ''' Only names ending in .eit (in any case) that exist on disk are opened, one after another in
    ''' drop order; everything else is skipped without a message.
    ''' </summary>
    Private Sub edEIT_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
        Dim sFDD() As String, i As Integer
        If e.Data.GetDataPresent(DataFormats.FileDrop, True) Then
            sFDD = e.Data.GetData(DataFormats.FileDrop)
            For i = 0 To UBound(sFDD)
                If LCase(Microsoft.VisualBasic.Right(sFDD(i), 4)) = ".eit" Then
                    If File.Exists(sFDD(i)) Then
                        Call tmOpenFile(sFDD(i))
                    End If
                End If
            Next
        End If
    End Sub

    Public Sub New()
        ' Quotes are stripped so that a path passed quoted on the command line can be checked with
        ' File.Exists.
        Dim c As String = Command().Replace("""", "")

        InitializeComponent()

        'Init
        frm_critical.fc_ll1.Links.Add(0, 100, sLink1)
        frm_critical.fc_ll2.Links.Add(0, 100, sLink2)
        Me.Text = AppVersion
        iCntEIT = 0
        ' Starts EitFiles with a single slot (index 0).
        ReDim EitFiles(iCntEIT)

        ' Each preference is read from the registry with an empty default and then applied by
        ' tmSetPreferences under the same key.
        sLang = tmGetSetRegistry("Language", "")
        Call tmSetPreferences("Language")

        sCPDImportType = tmGetSetRegistry("CPDImportType", "")
        Call tmSetPreferences("CPDImportType")

        bEITCS = tmGetSetRegistry("DefaultCharSet", "")
        Call tmSetPreferences("DefaultCharSet")

        sMetaUpdArt = tmGetSetRegistry("MetaUpdateType", "")
        Call tmSetPreferences("MetaUpdateType")

        sDefEITPath = tmGetSetRegistry("DefaultEITPath", "")
        sDefECDPath = tmGetSetRegistry("DefaultECDPath", "")

        Call tmSetCustomCPDMenu()

        pb_picon.SizeMode = PictureBoxSizeMode.StretchImage
        pb_picon.Image = My.Resources.nopic

        ' The form is shown before a command-line file is opened, so that file loads into a
        ' visible window.
        Me.Show()

        If c <> "" And File.Exists(c) Then
            Call tmOpenFile(c)
        Else
            ' With no valid file argument, tmSwitchTC(False) is called instead of opening
            ' anything.
            Call tmSwitchTC(False)
        End If

    End Sub
    Private Sub AppForm_Load(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles MyBase.Load
        dt_starttime.Format = DateTimePickerFormat.Custom
        dt_m_rectime.Format = DateTimePickerFormat.Custom

        ' DE, ES and CS put the day before the month; every other language puts the month first.
        Select Case sLang
            Case "DE", "ES", "CS"
                dt_starttime.CustomFormat = "ddd, dd MMM yyyy  |  HH:mm:ss"
                dt_m_rectime.CustomFormat = "ddd, dd MMM yyyy  |  HH:mm:ss"
            Case Else
                dt_starttime.CustomFormat = "ddd, MMM dd yyyy  |  HH:mm:ss"
                dt_m_rectime.CustomFormat = "ddd, MMM dd yyyy  |  HH:mm:ss"
        End Select

        dt_duration.Format = DateTimePickerFormat.Custom
        dt_duration.CustomFormat = "HH:mm:ss"

        dt_m_len.Format = DateTimePickerFormat.Custom
        dt_m_len.CustomFormat = "HH:mm:ss"

        dgv_cp.ColumnHeadersDefaultCellStyle.Font = _
        New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        dgv_cp.DefaultCellStyle.Font = _
        New Font("Microsoft Sans Serif", 9, FontStyle.Regular)
        dgv_cp.DefaultCellStyle.ForeColor = Color.DarkSlateGray

        dgv_pd.ColumnHeadersDefaultCellStyle.Font = _
            New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        dgv_pd.DefaultCellStyle.Font = _
            New Font("Microsoft Sans Serif", 9, FontStyle.Regular)
        dgv_pd.DefaultCellStyle.ForeColor = Color.DarkSlateGray

        dgv_op.DefaultCellStyle.ForeColor = Color.DarkSlateGray
    End Sub

    ''' <summary>
    ''' Copies record inr into every control. bfEdit is False until the grids and text boxes are
    ''' filled, so their change handlers leave the record untouched.
    ''' </summary>
    Private Sub tmFillForm(ByVal inr As Integer)
        Dim iMeta As Integer
        bfEdit = False
        tb_eventid.Select()
        With EitFiles(inr)

        Me.Text = AppVersion & "  |  " & .sFileName

        'event_id
        tb_eventid.Text = Convert.ToUInt16( _
            IIf(Len(Hex(.bID(0))) < 2, "0", "") & Hex(.bID(0)) & _
            IIf(Len(Hex(.bID(1))) < 2, "0", "") & Hex(.bID(1)), 16 _
        )

        'starttime (UTC)
        dt_starttime.Value = .dStartTime

        'duration (UTC)
        dt_duration.Value = .dDuration

        'free_CA_mode
        cb_ca.Checked = .bCA


        'CD_1(Kategorie)
        'CD_2(User)
        If .bCD = False Then
            cb_cd_kat.Text = ""
            cb_cd_genre.Items.Clear()
            cb_cd_genre.Items.Add("")
            cb_cd_genre.Enabled = False
            tb_cd_user.Text = ""
            tb_cd_user.ReadOnly = True
        Else
            ' The category list is read one slot past the nibble value.
            cb_cd_kat.Text = ContentNibbles(.bCDNib1 + 1)
            ' The genre list is rebuilt before cb_cd_genre.Text is set, so the selected text can
            ' be one of its items.
            tmsetCDGenreItems()
            cb_cd_genre.Text = ContentNibbleGroups(.bCDNib1)(.bCDNib2)
            tb_cd_user.Text = .bCDUser.ToString
            tb_cd_user.ReadOnly = False
        End If

        'PRD
        Call tmFillDGV_PRD(inr)

        'ED
        For Each ctl As Control In gb_shortevent.Controls
            ' Every text box in the group, found by its tb_ name prefix, is emptied first, so
            ' values from the previous record can't remain.
            If Microsoft.VisualBasic.Left(ctl.Name, 3) = "tb_" Then ctl.Text = ""
        Next
        If .bED = True Then
            tb_ued_lang.Text = .uED.sLang
            tb_ued_title.Text = .uED.sTitle
            If .uED.bbCST = True Then
                tb_ued_cs_title.Text = tmGetCharSetText(.uED.bTitleCS)
            End If
            tb_ued_desc.Text = .uED.sDesc
            If .uED.bbCSD = True Then
                tb_ued_cs_desc.Text = tmGetCharSetText(.uED.bDescCS)
            End If
        ' With no short-event data but a default charset (bCS greater than 0), only the charset
        ' fields are shown.
        ElseIf .bCS > 0 Then
            tb_ued_cs_title.Text = tmGetCharSetText(.uED.bTitleCS)
            tb_ued_cs_desc.Text = tmGetCharSetText(.uED.bDescCS)
        End If

        'CP
        For Each ctl As Control In gb_extendevent.Controls
            If Microsoft.VisualBasic.Left(ctl.Name, 3) = "tb_" Then ctl.Text = ""
        Next
        tb_content.Text = ""

        If .bEE = True Then
            tb_content_lang.Text = .sEEDlang
            tb_content.Text = .sEEDtext
            If .bbEEDCS = True Then
                tb_cs_content.Text = tmGetCharSetText(.bEEDCS)
            End If
        ' As with the short event, a record with no extended event still shows its default
        ' charset.
        ElseIf .bCS > 0 Then
            tb_cs_content.Text = tmGetCharSetText(.bEEDCS)
        End If

        'OP
        Call tmFillDGV_EEDOP(inr)

        'CPD
        Call tmFillDGV_CPD(inr)

        rtb_eit_len.Text = tmGetEITSize(inr)

        bfEdit = True

        ' The picture is reset to the placeholder and then replaced by the record's own picon if
        ' it has one.
        If pb_picon.Image IsNot Nothing Then pb_picon.Image = My.Resources.nopic
        If .oPicon IsNot Nothing Then pb_picon.Image = EitFiles(inr).oPicon

        '{META}
        If .bMeta = True Then
            ' bmEdit is held False while the meta fields are reset and refilled. Entries missing
            ' beyond UBound(.sMeta) keep the blank defaults set here.
            bmEdit = False
            tb_m_svcref.Text = "" : tb_m_name.Text = "" : tb_m_desc.Text = ""
            dt_m_rectime.Value = Today : tb_m_tags.Text = "" : tb_m_len.Text = ""
            tb_m_filesize.Text = "" : tb_m_svcdata.Text = ""
            tb_m_packetsize.Text = "" : cb_m_scrambled.Checked = False
            For iMeta = 0 To UBound(.sMeta)
                Select Case iMeta
                    Case 0
                        tb_m_svcref.Text = .sMeta(iMeta)
                    Case 1
                        tb_m_name.Text = .sMeta(iMeta)
                    Case 2
                        tb_m_desc.Text = .sMeta(iMeta)
                    Case 3
                        ' Entry 3 is a count of seconds added to 1970-01-01 and then converted to
                        ' local time.
                        dt_m_rectime.Value = DateAdd("s", CLng(.sMeta(iMeta)), _
                            New DateTime(1970, 1, 1)).ToLocalTime
                    Case 4
                        tb_m_tags.Text = .sMeta(iMeta)
                    Case 5
                        tb_m_len.Text = .sMeta(iMeta)
                        If .sMeta(iMeta) = "" Then
                        Else
                            ' Entry 5 is divided by 90000 and rounded to whole seconds past
                            ' midnight. For example, 900000 gives 10, shown as 00:00:10.
                            dt_m_len.Value = DateAdd("s", CInt(CLng(tb_m_len.Text) / 90000), Today)
                        End If
                    Case 6
                        tb_m_filesize.Text = .sMeta(iMeta)
                    Case 7
                        tb_m_svcdata.Text = .sMeta(iMeta)
                    Case 8
                        tb_m_packetsize.Text = .sMeta(iMeta)
                    Case 9
                        If .sMeta(iMeta) = "1" Then cb_m_scrambled.Checked = True
                End Select
            Next
            bmEdit = True
        End If
        End With
    End Sub
    ''' <summary>
    ''' Shows only the active (bAct) component entries. Cell 0 keeps each entry's index in auCP, so
    ''' a grid row still maps to its entry when inactive entries are skipped.
    ''' </summary>
    Private Sub tmFillDGV_CPD(ByVal inr As Integer)
        Dim iCurRow As Integer, iCntCP As Integer = -1
        dgv_cp.Rows.Clear()
        ' Delete and export stay disabled unless at least one active entry is added below.
        bu_delcpd.Enabled = False
        tmEM_ExportCPD.Enabled = False
        With EitFiles(inr)
            If .iCntCP >= 0 Then
                For iCurRow = 0 To .iCntCP
                    If .auCP(iCurRow).bAct = True Then
                        dgv_cp.Rows.Add()
                        iCntCP = iCntCP + 1
                        dgv_cp.Rows(iCntCP).Cells(0).Value = iCurRow
                        ' Stream and type are shown as two-digit hex, so 5 becomes "05".
                        ' tmConvCompType then reads these two cell texts.
                        dgv_cp.Rows(iCntCP).Cells(1).Value = _
                            IIf(Len(Hex(.auCP(iCurRow).bStream)) < 2, "0", "") & _
                        Hex(.auCP(iCurRow).bStream)
                        dgv_cp.Rows(iCntCP).Cells(2).Value = _
                            IIf(Len(Hex(.auCP(iCurRow).bType)) < 2, "0", "") & _
                        Hex(.auCP(iCurRow).bType)
                        dgv_cp.Rows(iCntCP).Cells(3).Value = _
                            tmConvCompType(dgv_cp.Rows(iCntCP).Cells(1).Value, _
                                           dgv_cp.Rows(iCntCP).Cells(2).Value)
                        dgv_cp.Rows(iCntCP).Cells(4).Value = _
                            .auCP(iCurRow).bTag
                        dgv_cp.Rows(iCntCP).Cells(5).Value = _
                                .auCP(iCurRow).sText
                        dgv_cp.Rows(iCntCP).Cells(6).Value = _
                                .auCP(iCurRow).sLang
                        dgv_cp.Rows(iCntCP).Cells(7).Value = _
                                IIf(.auCP(iCurRow).bbCs = True, _
                                     tmGetCharSetText(.auCP(iCurRow).bCs), "")
                        bu_delcpd.Enabled = True
                        tmEM_ExportCPD.Enabled = True
                    End If
                Next
            End If
        End With
        rtb_eit_len.Text = tmGetEITSize(inr)
    End Sub
    ''' <summary>
    ''' sOPItms stores pairs as "name CRLF value CRLF ...". Because it ends with CRLF, Split gives
    ''' one extra empty element. For example, "a,b,c,d" plus that empty element has UBound 4, so the
    ''' loop runs for 0 and 2.
    ''' </summary>
    Private Sub tmFillDGV_EEDOP(ByVal inr As Integer)
        Dim iCntOP As Integer = -1, sOPA() As String, iCurRow As Integer
        dgv_op.Rows.Clear()
        With EitFiles(inr)
            If .sOPItms <> "" Then
                sOPA = Split(.sOPItms, vbCrLf)
                For iCurRow = 0 To UBound(sOPA) - 1 Step 2
                    dgv_op.Rows.Add()
                    iCntOP = iCntOP + 1
                    dgv_op.Rows(iCntOP).Cells(0).Value = sOPA(iCurRow)
                    dgv_op.Rows(iCntOP).Cells(1).Value = sOPA(iCurRow + 1)
                Next
            End If
        End With
    End Sub
    ''' <summary>
    ''' As with the component grid, only active entries are listed, and cell 0 keeps the index in
    ''' auPRD.
    ''' </summary>
    Private Sub tmFillDGV_PRD(ByVal inr As Integer)
        Dim iCurRow As Integer, iCntPRD As Integer = -1
        dgv_pd.Rows.Clear()
        bu_delpd.Enabled = False
        With EitFiles(inr)
            If .iCntPRD >= 0 Then
                For iCurRow = 0 To .iCntPRD
                    If .auPRD(iCurRow).bAct = True Then
                        dgv_pd.Rows.Add()
                        iCntPRD = iCntPRD + 1
                        dgv_pd.Rows(iCntPRD).Cells(0).Value = iCurRow
                        dgv_pd.Rows(iCntPRD).Cells(1).Value = _
                                .auPRD(iCurRow).slcode
                        dgv_pd.Rows(iCntPRD).Cells(2).Value = _
                                .auPRD(iCurRow).bFSK
                        bu_delpd.Enabled = True
                    End If
                Next
            End If
        End With
        rtb_eit_len.Text = tmGetEITSize(inr)
    End Sub

    Private Sub tmChgEEEDOPRowDel(ByVal sender As Object, _
                    ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) _
                    Handles dgv_op.RowsRemoved
        ' Removing rows rebuilds the item list from the rows that remain. Mono removes the blank
        ' entry row (the row past the others) when the grid is first shown: that changes no item.
        If e.RowIndex >= dgv_op.Rows.Count Then Exit Sub
        Call tmChgEEDOPCell(Nothing, Nothing)
    End Sub
    Private Sub tmChgEEDOPCellKeyControl(ByVal sender As Object, _
                    ByVal e As DataGridViewEditingControlShowingEventArgs) _
                    Handles dgv_op.EditingControlShowing
        ' The grid reuses its editing control, so the handler is removed before it is added.
        RemoveHandler e.Control.KeyDown, AddressOf tmKeyDownEvents
        AddHandler e.Control.KeyDown, AddressOf tmKeyDownEvents
    End Sub
    ''' <summary>
    ''' Rebuilds sOPItms from every grid row except the last. A pair is kept only when both trimmed
    ''' cells are non-empty.
    ''' </summary>
    Private Sub tmChgEEDOPCell(ByVal sender As Object, _
                    ByVal e As DataGridViewCellEventArgs) Handles dgv_op.CellValueChanged
        Dim iCurRow As Integer, sOP1 As String, sOP2 As String, sOP As String = ""
        If bfEdit = False Then Exit Sub
        If dgv_op.Rows.Count = 0 Then Exit Sub
        ' The loop stops one row short, so the grid's last row is never read.
        For iCurRow = 0 To dgv_op.Rows.Count - 2
            sOP1 = Trim(dgv_op.Rows(iCurRow).Cells(0).Value)
            If tmCheckFldLen(sOP1) = False Then
                sOP1 = Microsoft.VisualBasic.Left(sOP1, IMAXLEN)
                ' bfEdit is cleared while the cut text is written back, so that write doesn't
                ' re-enter this handler.
                bfEdit = False
                dgv_op.Rows(iCurRow).Cells(0).Value = sOP1
                bfEdit = True
            End If
            sOP2 = Trim(dgv_op.Rows(iCurRow).Cells(1).Value)
            If tmCheckFldLen(sOP2) = False Then
                sOP2 = Microsoft.VisualBasic.Left(sOP2, IMAXLEN)
                bfEdit = False
                dgv_op.Rows(iCurRow).Cells(1).Value = sOP2
                bfEdit = True
            End If
            If sOP1 <> "" And sOP2 <> "" Then sOP = sOP & sOP1 & vbCrLf & sOP2 & vbCrLf
        Next

        ' Writes into the current record iCurEIT, which may differ from the record that filled the
        ' grid.
        With EitFiles(iCurEIT)
            If .sOPItms <> sOP Then
                .sOPItms = sOP

                ' The first non-empty change to the items switches the extended event on. It takes
                ' the record's default charset when bCS is greater than 0.
                If .bEE = False Then
                    .bEE = True
                    If .bCS > 0 Then
                        .bbEEDCS = True
                        .bEEDCS = .bCS
                        tb_cs_content.Text = tmGetCharSetText(.bCS)
                    Else
                        .bbEEDCS = False
                    End If
                End If

                .bEITChg = True
                rtb_eit_len.Text = tmGetEITSize(iCurEIT)

                ' The suffix is added to the toolbar entry only on the first change, before
                ' sStatus becomes "changed".
                If .sStatus <> "changed" Then
                    Call tmSetToolStripButton("addsuffix", EitFiles(iCurEIT).sFNshort, "")
                End If
                .sStatus = "changed"
            End If
        End With
    End Sub
    ''' <summary>
    ''' Opens frm_editEID with the current id as a decimal number and, when the dialog returns OK
    ''' with a different value, stores it back into the two id bytes.
    ''' </summary>
    Private Sub tmChgEventID(ByVal sender As Object, ByVal e As System.EventArgs) Handles l_eventid.MouseDoubleClick
        Dim intEid As Integer, sEidHex As String
        With EitFiles(iCurEIT)
            intEid = Convert.ToUInt16( _
                IIf(Len(Hex(.bID(0))) < 2, "0", "") & Hex(.bID(0)) & _
                IIf(Len(Hex(.bID(1))) < 2, "0", "") & Hex(.bID(1)), 16 _
            )
            frm_editEID.fe_tb_eid.Text = intEid
            If frm_editEID.ShowDialog() = DialogResult.OK Then
                If CStr(intEid) <> frm_editEID.fe_tb_eid.Text Then
                    ' The new id is written as hex and padded on the left to four digits before
                    ' being split into a high and low byte. For example, 255 gives "ff", then
                    ' "00ff", so the bytes are 00 and FF.
                    sEidHex = Convert.ToString(CInt(frm_editEID.fe_tb_eid.Text), 16)
                    sEidHex = Microsoft.VisualBasic.Left("0000", 4 - Len(sEidHex)) & sEidHex
                    .bID(0) = Convert.ToByte(Microsoft.VisualBasic.Left(sEidHex, 2), 16)
                    .bID(1) = Convert.ToByte(Microsoft.VisualBasic.Right(sEidHex, 2), 16)
                    tb_eventid.Text = frm_editEID.fe_tb_eid.Text
                    .bEITChg = True
                    If .sStatus <> "changed" Then
                        Call tmSetToolStripButton("addsuffix", EitFiles(iCurEIT).sFNshort, "")
                    End If
                    .sStatus = "changed"
                End If
            End If
        End With
    End Sub
End Class
