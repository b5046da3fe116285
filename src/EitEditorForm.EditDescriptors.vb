' Adds, edits and deletes the component and parental rating descriptors of an EIT entry through
' modal editor dialogs, and writes descriptor and event data to XML files. For editing, the dialog
' fields are preloaded from the entry in EitFiles and a copy of the old values is kept. After OK,
' the dialog values are compared with that copy and written back only if something changed. New
' items are appended by growing the arrays, and deletions only clear the bAct flag, so the arrays
' never shrink. Every accepted change sets bEITChg and the "changed" status, then refills the
' matching grid. The exports write the active components or the event's basic and text fields.
Imports System.Xml

Partial Public Class EitEditorForm ' EIT form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A value of -1 for icnr means add a new component, and any other value is the index of the
    ''' component to edit in auCP. Empty sText and sLang on the snapshot let a new component compare
    ''' cleanly later.
    ''' </summary>
    Private Sub tmAddEditCPD(ienr As Integer, icnr As Integer)
        Dim bModi As Boolean, uCPt As uComponentType
        uCPt.sText = ""
        uCPt.sLang = ""

        ' add or edit a component descriptor
        ' init component editor
        frm_editCPD.tmSetCPDbPreload(False)
        ' The charset box starts with the file-wide charset, and an edited component may overwrite
        ' it below.
        frm_editCPD.fc_tb_cs.Text = tmGetCharSetText(EitFiles(ienr).bCS)

        If icnr > -1 Then ' edit existing component
            ' The preload flag tells the dialog, and the OK handling below, that the fields hold
            ' an existing component's values.
            frm_editCPD.tmSetCPDbPreload(True)
            uCPt = EitFiles(ienr).auCP(icnr)

            With EitFiles(ienr).auCP(icnr)
                ' Pads the hex text to two digits, so bStream 5 gives "05" and 26 gives "1A".
                frm_editCPD.fc_cb_str.Text = IIf(Len(Hex(.bStream)) < 2, "0", "") & Hex(.bStream)
                Dim sType As String = IIf(Len(Hex(.bType)) < 2, "0", "") & Hex(.bType)
                ' The component type text depends on both the stream value and the two-digit type
                ' code.
                frm_editCPD.fc_cb_typ.Text = tmConvCompType(frm_editCPD.fc_cb_str.Text, sType)
                frm_editCPD.fc_cb_code.Text = sType
                frm_editCPD.fc_tb_tag.Text = .bTag
                frm_editCPD.fc_tb_text.Text = .sText
                frm_editCPD.fc_tb_lang.Text = .sLang
                ' A per-component charset is shown only when bbCs is set, otherwise the box is
                ' cleared, replacing the file charset set above.
                If .bbCs Then
                    frm_editCPD.fc_tb_cs.Text = tmGetCharSetText(.bCs)
                Else
                    frm_editCPD.fc_tb_cs.Text = ""
                End If
            End With
        End If

        ' modal dialog
        bBusy = True
        If frm_editCPD.ShowDialog = DialogResult.OK Then
            ' check for modifications
            bModi = False
            If frm_editCPD.tmGetCPDbPreload Then
                ' In edit mode each field is compared with the snapshot. The type is parsed as
                ' hex, so "1A" becomes 26, and the others are parsed with CByte, which throws if
                ' the text is not a number.
                If CByte(frm_editCPD.fc_cb_str.Text) <> uCPt.bStream Then bModi = True
                If Convert.ToByte(frm_editCPD.fc_cb_code.Text, 16) <> uCPt.bType Then bModi = True
                If CByte(frm_editCPD.fc_tb_tag.Text) <> uCPt.bTag Then bModi = True
                If frm_editCPD.fc_tb_text.Text <> uCPt.sText Then bModi = True
                If frm_editCPD.fc_tb_lang.Text <> uCPt.sLang Then bModi = True
            Else
                ' A new component always counts as a modification, so it is always stored.
                bModi = True
            End If

            ' yes? -> add or modify component
            If bModi Then
                With EitFiles(iCurEIT)
                    .bEITChg = True

                    If icnr = -1 Then ' add new component
                        .iCntCP += 1 ' increment component counter
                        ' iCntCP is the highest used index, so after the increment it is both the
                        ' new upper bound and the new slot. For example, a count of 2 becomes 3,
                        ' giving four elements with the new one at index 3.
                        ReDim Preserve .auCP(.iCntCP) ' size up EIT component
                        icnr = .iCntCP

                        ' A new component takes over the file charset as its own only when the
                        ' file charset is non-zero.
                        If .bCS > 0 Then
                            .auCP(icnr).bbCs = True
                            .auCP(icnr).bCs = .bCS
                        End If
                    End If

                    ' enter component data to EIT structure
                    .auCP(icnr).bAct = True ' mark as active
                    .auCP(icnr).bRes = 15 ' reserved according to EN 300 468
                    .auCP(icnr).bStream = CByte(frm_editCPD.fc_cb_str.Text)
                    .auCP(icnr).bType = Convert.ToByte(frm_editCPD.fc_cb_code.Text, 16)
                    .auCP(icnr).bTag = CByte(frm_editCPD.fc_tb_tag.Text)
                    .auCP(icnr).sText = frm_editCPD.fc_tb_text.Text
                    .auCP(icnr).sLang = frm_editCPD.fc_tb_lang.Text

                    ' The tool strip button is updated only on the first change, and later edits
                    ' only keep the status at "changed".
                    If .sStatus <> "changed" Then tmSetToolStripButton("addsuffix", EitFiles(iCurEIT).sFNshort, "")
                    .sStatus = "changed"

                    ' refill listview
                    tmFillDGV_CPD(iCurEIT)
                End With
            End If
        End If
        bBusy = False
    End Sub

    ''' <summary>
    ''' The first cell of the selected row holds the component's index in auCP, which is passed on
    ''' as icnr to switch the editor into edit mode.
    ''' </summary>
    Private Sub tmEditCPD_Click(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_cp.CellDoubleClick ' edit component data (double click)
        If dgv_cp.SelectedRows.Count = 0 Then Exit Sub
        tmAddEditCPD(iCurEIT, dgv_cp.SelectedRows(0).Cells(0).Value)
    End Sub

    ''' <summary>
    ''' Asks for confirmation in the UI language in sLang, falling back to English for any other
    ''' value.
    ''' </summary>
    Private Sub tmDelCPD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bu_delcpd.Click ' delete component
        Dim iRes As MsgBoxResult, iw As Integer
        bBusy = True

        ' ask for deletion of component
        Select Case sLang
            Case "DE" ' german
                iRes = MsgBox("Sind Sie sicher, dass der markierte Deskriptor gelöscht werden soll?", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "edEIT - Warnung")
            Case "ES" ' spanish
                iRes = MsgBox("¿Está seguro que el descriptor marcado debe ser eliminado?", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "edEIT - Advertencia")
            Case "CS" ' czech
                iRes = MsgBox("Jste si jistí, že označený Popisek má být smazán?", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "edEIT - Upozornění")
            Case Else ' default: english
                iRes = MsgBox("Are you sure that the marked descriptor should be deleted?", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "edEIT - Warning")
        End Select
        bBusy = False
        If iRes = MsgBoxResult.Yes Then ' delete descriptor
            With EitFiles(iCurEIT)
                .bEITChg = True
                ' Deletion only marks the component inactive. It keeps its slot and iCntCP does
                ' not change, and the export and the list refill skip it through bAct.
                .auCP(dgv_cp.SelectedRows(0).Cells(0).Value).bAct = False ' mark as inactive

                If .sStatus <> "changed" Then tmSetToolStripButton("addsuffix", EitFiles(iCurEIT).sFNshort, "")
                .sStatus = "changed"

                ' component descriptor list contains no item anymore?
                For iw = 0 To .iCntCP ' loop for all component descriptor items
                    If Not .auCP(iw).bAct Then
                        Exit For ' exit on first non active
                    Else
                        Exit For
                    End If
                Next iw

                ' refill and update listviews
                tmFillDGV_CPD(iCurEIT)

            End With
        End If
    End Sub

    Private Sub tmAddPRD_Click(sender As Object, e As EventArgs) Handles bu_addpd.Click ' add parental rating
        tmAddEditPRD(iCurEIT, -1)
    End Sub

    ''' <summary>
    ''' Same add/edit flow as for components: -1 adds a parental rating and any other value is the
    ''' index in auPRD to edit.
    ''' </summary>
    Private Sub tmAddEditPRD(ienr As Integer, icnr As Integer)
        Dim iw As Integer, bModi As Boolean, uPRDt As uPRDType
        uPRDt.slcode = ""
        uPRDt.bFSK = 0

        ' add a new parental rating
        ' set parental rating editor
        frm_editPRD.tmSetPRDbPreload(False)

        If icnr > -1 Then ' edit parental rating
            frm_editPRD.tmSetPRDbPreload(True)
            ' Keeps the old language code and rating so the OK branch can tell whether anything
            ' changed.
            uPRDt = EitFiles(ienr).auPRD(icnr)

            With EitFiles(ienr).auPRD(icnr)
                frm_editPRD.fp_tb_lcode.Text = .slcode
                frm_editPRD.fp_tb_fsk.Text = .bFSK.ToString
            End With
        End If

        ' setup it as a modal dialog
        bBusy = True
        If frm_editPRD.ShowDialog = DialogResult.OK Then
            ' modify parental rating
            bModi = False ' clear flag
            If frm_editPRD.tmGetPRDbPreload Then
                If frm_editPRD.fp_tb_lcode.Text <> uPRDt.slcode Then bModi = True
                ' The rating is compared as text, so typing "07" where 7 was stored counts as a
                ' change.
                If frm_editPRD.fp_tb_fsk.Text <> uPRDt.bFSK.ToString Then bModi = True
            Else
                bModi = True
                ' When adding, an active rating with the same language code and value is treated
                ' as a duplicate. The code beeps and stores nothing.
                For iw = 0 To EitFiles(ienr).iCntPRD
                    If EitFiles(ienr).auPRD(iw).bAct And EitFiles(ienr).auPRD(iw).slcode = frm_editPRD.fp_tb_lcode.Text And EitFiles(ienr).auPRD(iw).bFSK = CByte(frm_editPRD.fp_tb_fsk.Text) Then
                        Beep()
                        bModi = False
                        Exit For
                    End If
                Next iw
            End If

            If bModi Then
                With EitFiles(iCurEIT)
                    .bEITChg = True

                    If icnr = -1 Then ' add new parental rating
                        ' bPRD marks that the entry has at least one parental rating, and it is
                        ' cleared again in the delete handler once no active rating is left.
                        .bPRD = True
                        .iCntPRD += 1 ' increment parental rating counter
                        ReDim Preserve .auPRD(.iCntPRD) ' size up EIT component
                        icnr = .iCntPRD
                    End If

                    .auPRD(icnr).bAct = True ' mark as active
                    .auPRD(icnr).slcode = frm_editPRD.fp_tb_lcode.Text
                    .auPRD(icnr).bFSK = CByte(frm_editPRD.fp_tb_fsk.Text)

                    If .sStatus <> "changed" Then tmSetToolStripButton("addsuffix", EitFiles(iCurEIT).sFNshort, "")
                    .sStatus = "changed"

                    ' refill listview
                    tmFillDGV_PRD(iCurEIT)
                End With
            End If
        End If

        bBusy = False ' clear flag
    End Sub

    ''' <summary>
    ''' The first cell of the selected rating row is the index in auPRD, which opens the editor for
    ''' that rating.
    ''' </summary>
    Private Sub tmEditPRD_Click(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_pd.CellDoubleClick ' parental rating edit
        If dgv_pd.SelectedRows.Count = 0 Then Exit Sub
        tmAddEditPRD(iCurEIT, dgv_pd.SelectedRows(0).Cells(0).Value)
    End Sub

    Private Sub tmDelPD_Click(sender As Object, e As EventArgs) Handles bu_delpd.Click ' delete parental rating
        Dim iRes As MsgBoxResult, iw As Integer, bActive As Boolean
        bBusy = True

        ' ask for deleting parental rating
        Select Case sLang
            Case "DE" ' german
                iRes = MsgBox("Sind Sie sicher, dass der markierte Deskriptor gelöscht werden soll?", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "edEIT - Warnung")
            Case "ES" ' spanish
                iRes = MsgBox("¿Está seguro que el descriptor marcado debe ser eliminado?", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "edEIT - Advertencia")
            Case "CS" ' czech
                iRes = MsgBox("Jste si jistí, že označený Popisek má být smazán?", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "edEIT - Upozornění")
            Case Else ' default: english
                iRes = MsgBox("Are you sure that the marked descriptor should be deleted?", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "edEIT - Warning")
        End Select
        bBusy = False
        If iRes = MsgBoxResult.Yes Then ' delete descriptor
            With EitFiles(iCurEIT)
                .bEITChg = True
                ' Like components, a deleted rating only becomes inactive and stays in the array.
                .auPRD(dgv_pd.SelectedRows(0).Cells(0).Value).bAct = False

                If .sStatus <> "changed" Then tmSetToolStripButton("addsuffix", EitFiles(iCurEIT).sFNshort, "")
                .sStatus = "changed"

                ' is parental rating set empty?
                bActive = False
                ' Looks for any rating that is still active. If none is found, bPRD is cleared so
                ' the entry no longer reports parental ratings.
                For iw = 0 To .iCntPRD
                    If .auPRD(iw).bAct Then
                        bActive = True
                        Exit For
                    End If
                Next iw
                If Not bActive Then .bPRD = False ' clear flag

                ' refill and update listview
                tmFillDGV_PRD(iCurEIT)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Writes one CPD element for each active component of the current entry into an indented,
    ''' UTF-16 encoded XML file at sfn, replacing any existing file.
    ''' </summary>
    Private Sub tmExportCPD(sfn As String) ' export component descriptors to xml file
        Dim xmlenc As New System.Text.UnicodeEncoding
        Dim iw As Integer
        Dim xmlOut As New XmlTextWriter(sfn, xmlenc)
        xmlOut.Formatting = Formatting.Indented
        xmlOut.Indentation = 4
        xmlOut.WriteStartDocument()
        xmlOut.WriteStartElement("edEIT_component_descriptors")

        For iw = 0 To EitFiles(iCurEIT).iCntCP
            With EitFiles(iCurEIT).auCP(iw)
                If .bAct Then ' active component?
                    xmlOut.WriteStartElement("CPD")
                    ' The stream is written as a decimal number, while the type below is written
                    ' as two-digit uppercase hex. For example, type 10 becomes "0A".
                    xmlOut.WriteAttributeString("Stream", .bStream)
                    Dim sh As String = UCase(Convert.ToString(.bType, 16))
                    sh = IIf(Len(sh) < 2, "0", "") & sh
                    xmlOut.WriteAttributeString("Type", sh)
                    xmlOut.WriteAttributeString("Tag", .bTag)
                    xmlOut.WriteAttributeString("Text", .sText)
                    xmlOut.WriteAttributeString("Language", .sLang)

                    ' The Charset attribute is always present and is left empty when the component
                    ' has no charset of its own.
                    If .bbCs Then
                        xmlOut.WriteAttributeString("Charset", tmGetCharSetText(.bCs))
                    Else
                        xmlOut.WriteAttributeString("Charset", "")
                    End If
                    xmlOut.WriteEndElement()
                End If
            End With
        Next iw

        ' Closes the root element before Close flushes and releases the file.
        xmlOut.WriteEndElement()
        xmlOut.Close()
        xmlOut = Nothing
    End Sub

    ''' <summary>
    ''' Writes the event ID taken from the text box, the start time and duration, and the short and
    ''' extended event texts as attributes of three elements under a single root.
    ''' </summary>
    Private Sub tmExportXML(sfn As String) ' export the EIT (simple XML file)
        Dim xmlenc As New System.Text.UnicodeEncoding
        Dim xmlOut As New XmlTextWriter(sfn, xmlenc)
        xmlOut.Formatting = Formatting.Indented
        xmlOut.Indentation = 4
        xmlOut.WriteStartDocument()
        xmlOut.WriteStartElement("edEIT_simple_XML")

        xmlOut.WriteStartElement("base")
        xmlOut.WriteAttributeString("eventid", tb_eventid.Text)
        ' The start time and duration are converted to text implicitly, so their format follows
        ' the default conversion of their stored type.
        xmlOut.WriteAttributeString("starttime", EitFiles(iCurEIT).dStartTime)
        xmlOut.WriteAttributeString("duration", EitFiles(iCurEIT).dDuration)
        xmlOut.WriteEndElement()

        xmlOut.WriteStartElement("short_event_descriptor")
        xmlOut.WriteAttributeString("language", EitFiles(iCurEIT).uED.sLang)
        xmlOut.WriteAttributeString("title", EitFiles(iCurEIT).uED.sTitle)
        xmlOut.WriteAttributeString("description", EitFiles(iCurEIT).uED.sDesc)
        xmlOut.WriteEndElement()

        xmlOut.WriteStartElement("extend_event_descriptor")
        xmlOut.WriteAttributeString("language", EitFiles(iCurEIT).sEEDlang)
        ' The extended text may span several lines, and each CRLF is stored as "|" to keep it on
        ' one attribute line.
        xmlOut.WriteAttributeString("content", Replace(EitFiles(iCurEIT).sEEDtext, vbCrLf, "|")) ' replace CRLF in text with "|"
        xmlOut.WriteEndElement()

        xmlOut.WriteEndElement()
        xmlOut.Close()
    End Sub

End Class
