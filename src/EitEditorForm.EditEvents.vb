' Copies user edits from the form's EIT header controls and metadata controls into the entry of
' EitFiles selected by iCurEIT, and marks that entry as changed. Two handlers do this, one for
' header fields and one for metadata fields. Each is gated by a flag (bfEdit or bmEdit), so code
' can clear that flag to update a control without the update counting as an edit. When bAutoMeta
' is on, header edits are copied into the matching metadata controls, and the metadata handler
' then stores them. Each header change recomputes the EIT size shown in rtb_eit_len; that text
' change drives the 4096-byte limit that enables or disables saving. The file also handles Ctrl+A
' select-all and digit-only key filtering, and creates a new blank EIT entry that becomes the
' current one.
Partial Public Class EitEditorForm
    Inherits System.Windows.Forms.Form

#Region "GUI Events: EIT header"
    Private Sub tmGetMaskChgEIT(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles dt_starttime.ValueChanged, cb_ca.CheckedChanged,
                cb_cd_kat.TextChanged, cb_cd_genre.TextChanged, tb_cd_user.Leave,
                cb_cd_kat.SelectedIndexChanged, cb_cd_genre.SelectedIndexChanged,
                tb_ued_lang.TextChanged, tb_ued_title.TextChanged, tb_ued_desc.TextChanged,
                tb_content_lang.TextChanged, tb_content.TextChanged, dt_duration.ValueChanged

        ' Nothing happens while bfEdit is False; other code clears it while it fills or resets
        ' these controls, so those updates are not stored as edits.
        If bfEdit Then
            Dim sFocusedCtrlName As String = ""
            Dim bFieldChanged As Boolean = False
            ' Holds the number parsed from the first two characters of a category or genre combo
            ' entry; VB converts the string to Byte implicitly.
            Dim bNibble As Byte

            'determine changed control's name
            If TypeOf sender Is DateTimePicker Then
                sFocusedCtrlName = DirectCast(sender, DateTimePicker).Name
            End If
            If TypeOf sender Is CheckBox Then
                sFocusedCtrlName = DirectCast(sender, CheckBox).Name
            End If
            If TypeOf sender Is TextBox Then
                sFocusedCtrlName = DirectCast(sender, TextBox).Name
            End If
            If TypeOf sender Is ComboBox Then
                sFocusedCtrlName = DirectCast(sender, ComboBox).Name
            End If
            ' Every case writes straight into the current EIT entry, so iCurEIT must point at the
            ' entry whose values the controls show.
            With EitFiles(iCurEIT)
                Select Case sFocusedCtrlName
                    Case "dt_starttime"
                        If dt_starttime.Value <> .dStartTime Then
                            .dStartTime = dt_starttime.Value
                            bFieldChanged = True
                            ' With bAutoMeta on, the recording time in the metadata follows the
                            ' start time. Setting dt_m_rectime raises its ValueChanged event, and
                            ' tmGetMaskChgMETA then stores the new value in sMeta(3).
                            If bAutoMeta Then
                                If dt_m_rectime.Value <> dt_starttime.Value Then
                                    dt_m_rectime.Value = dt_starttime.Value
                                End If
                            End If
                        End If
                    Case "dt_duration"
                        ' Only the time of day is compared, so two durations that differ only in
                        ' their date part count as equal; for example 01:30:00 on either date
                        ' gives "01:30:00" on both sides.
                        If Format(dt_duration.Value, "HH:mm:ss") <> Format(.dDuration, "HH:mm:ss") Then
                            .dDuration = dt_duration.Value
                            bFieldChanged = True
                            If bAutoMeta Then
                                ' Mirrors the duration into the metadata length picker; its
                                ' ValueChanged event then recomputes tb_m_len in 90 kHz ticks.
                                If dt_m_len.Value <> dt_duration.Value Then
                                    dt_m_len.Value = dt_duration.Value
                                End If
                            End If
                        End If

                    Case "cb_ca"
                        ' Compares the box's Checked state with the stored flag, so a click that
                        ' leaves them equal does not mark the file changed.
                        If cb_ca.Checked = .bCA Then
                            'no change
                        Else
                            .bCA = cb_ca.CheckState
                            bFieldChanged = True
                        End If
                    Case "cb_cd_kat"
                        ' An empty category switches the content descriptor off, clears the user
                        ' byte and locks its box, because a user value only makes sense with a
                        ' category.
                        If cb_cd_kat.Text = "" Then
                            .bCD = False
                            tb_cd_user.Text = ""
                            tb_cd_user.ReadOnly = True
                        Else
                            ' For example, an entry starting with "04" gives bNibble = 4, which is
                            ' stored as the first content nibble.
                            bNibble = Microsoft.VisualBasic.Left(cb_cd_kat.Text, 2)
                            If .bCD Then
                                If bNibble = .bCDNib1 Then
                                    'no change
                                Else
                                    .bCDNib1 = bNibble
                                    tb_cd_user.ReadOnly = False
                                    bFieldChanged = True
                                End If
                            Else
                                .bCD = True
                                .bCDNib1 = bNibble
                                tb_cd_user.Text = .bCDUser.ToString
                                tb_cd_user.ReadOnly = False
                                bFieldChanged = True
                            End If
                        End If
                    Case "cb_cd_genre"
                        ' A genre is stored only while a category is active; with no category, or
                        ' with an empty genre entry, the selection is ignored.
                        If Not .bCD Then
                            'no change
                        ElseIf cb_cd_genre.Text = "" Then
                            'no change
                        Else
                            bNibble = Microsoft.VisualBasic.Left(cb_cd_genre.Text, 2)
                            If bNibble = .bCDNib2 Then
                                'no change
                            Else
                                .bCDNib2 = bNibble
                                bFieldChanged = True
                            End If

                        End If
                    Case "tb_cd_user"
                        ' This case runs on Leave, not on every keystroke. An empty box is
                        ' ignored, and tmKeyPressedOnlyNum restricts typed input to digits.
                        If Len(tb_cd_user.Text) > 0 Then
                            If CInt(tb_cd_user.Text) <= 255 Then
                                .bCDUser = tb_cd_user.Text
                                bFieldChanged = True
                            Else
                                Beep()
                                tb_cd_user.Text = .bCDUser.ToString
                                tb_cd_user.Select()
                            End If
                        End If
                    Case "tb_ued_lang"
                        If .bED Then
                            If tb_ued_lang.Text = .uED.sLang Then
                                'no change
                            Else
                                .uED.sLang = tb_ued_lang.Text
                                bFieldChanged = True
                            End If
                        Else
                            .bED = True
                            .uED.sLang = tb_ued_lang.Text
                            If .bCS > 0 Then
                                'Implement default CharSets for both short event descriptor
                                .uED.bbCST = True
                                .uED.bTitleCS = .bCS

                                .uED.bbCSD = True
                                .uED.bDescCS = .bCS

                                tb_ued_cs_title.Text = tmGetCharSetText(.bCS)
                                tb_ued_cs_desc.Text = tmGetCharSetText(.bCS)
                            Else
                                .uED.bbCST = False
                            End If
                            bFieldChanged = True
                        End If
                    Case "tb_ued_title"                             '.sTitle
                        ' tmCheckFldLen decides whether the text is accepted; a rejected text
                        ' leaves the stored title unchanged.
                        If tmCheckFldLen(tb_ued_title.Text) Then
                            If .bED Then
                                If tb_ued_title.Text <> .uED.sTitle Then
                                    .uED.sTitle = tb_ued_title.Text
                                    bFieldChanged = True
                                End If
                            Else
                                .bED = True
                                .uED.sTitle = tb_ued_title.Text

                                If .bCS > 0 Then
                                    'Implement default CharSet for short event descriptor title
                                    .uED.bbCST = True
                                    .uED.bTitleCS = .bCS

                                    tb_ued_cs_title.Text = tmGetCharSetText(.bCS)
                                Else
                                    .uED.bbCST = False
                                End If
                                bFieldChanged = True
                            End If
                            ' With bAutoMeta on, the title is copied into the metadata name box;
                            ' its TextChanged event then stores it as sMeta(1).
                            If bAutoMeta Then
                                If tb_m_name.Text <> tb_ued_title.Text Then
                                    tb_m_name.Text = tb_ued_title.Text
                                End If
                            End If
                        Else
                            ' bfEdit is cleared while the stored title is put back, so the Text
                            ' assignment does not re-enter this logic. The caret is then moved to
                            ' the end of the text.
                            bfEdit = False
                            tb_ued_title.Text = .uED.sTitle
                            tb_ued_title.Select(tb_ued_title.TextLength, 0)
                            bfEdit = True
                        End If
                    Case "tb_ued_desc"                              '.sDesc
                        ' The description follows the same accept, create and mirror steps as the
                        ' title, but uses the description's own character-set fields and sMeta(2)
                        ' via tb_m_desc.
                        If tmCheckFldLen(tb_ued_desc.Text) Then
                            If .bED Then
                                If tb_ued_desc.Text <> .uED.sDesc Then
                                    .uED.sDesc = tb_ued_desc.Text
                                    bFieldChanged = True
                                End If
                            Else
                                .bED = True
                                .uED.sDesc = tb_ued_desc.Text
                                If .bCS > 0 Then
                                    'Implement default CharSet for short event descriptor description
                                    .uED.bbCSD = True
                                    .uED.bDescCS = .bCS

                                    tb_ued_cs_desc.Text = tmGetCharSetText(.bCS)
                                Else
                                    .uED.bbCSD = False
                                End If
                                bFieldChanged = True
                            End If
                            If bAutoMeta Then
                                If tb_m_desc.Text <> tb_ued_desc.Text Then
                                    tb_m_desc.Text = tb_ued_desc.Text
                                End If
                            End If
                        Else
                            bfEdit = False
                            tb_ued_desc.Text = .uED.sDesc
                            tb_ued_desc.Select(tb_ued_desc.TextLength, 0)
                            bfEdit = True
                        End If
                    Case "tb_content"
                        ' Text may not begin with a line break. A CR LF pair is caught by the
                        ' two-character test and a lone LF by the one-character test; for example
                        ' "\nabc" is rejected and the stored text is restored.
                        If Microsoft.VisualBasic.Left(tb_content.Text, 2) = vbCrLf Or Microsoft.VisualBasic.Left(tb_content.Text, 1) = vbLf Then
                            bfEdit = False
                            Beep()
                            tb_content.Text = .sEEDtext
                            bfEdit = True
                        Else
                            If .bEE Then
                                If tb_content.Text = .sEEDtext Then
                                    'no change
                                Else
                                    .sEEDtext = tb_content.Text
                                    bFieldChanged = True
                                End If
                            Else
                                ' The first content edit creates the extended event descriptor and
                                ' gives its text the entry's default character set if bCS is set.
                                .bEE = True
                                .sEEDtext = tb_content.Text
                                If .bCS > 0 Then
                                    'Implement default CharSet for extended event descriptor text
                                    .bbEEDCS = True
                                    .bEEDCS = .bCS

                                    tb_cs_content.Text = tmGetCharSetText(.bCS)
                                Else
                                    .bbEEDCS = False
                                End If
                                bFieldChanged = True
                            End If
                        End If
                    Case "tb_content_lang"
                        ' Editing the content language also creates the extended event descriptor
                        ' if it does not exist, with the same character-set default as the content
                        ' text.
                        If .bEE Then
                            If tb_content_lang.Text = .sEEDlang Then
                                'no change
                            Else
                                .sEEDlang = tb_content_lang.Text
                                bFieldChanged = True
                            End If
                        Else
                            .bEE = True
                            .sEEDlang = tb_content_lang.Text
                            If .bCS > 0 Then
                                'Implement default CharSet for extended event descriptor text
                                .bbEEDCS = True
                                .bEEDCS = .bCS

                                tb_cs_content.Text = tmGetCharSetText(.bCS)
                            Else
                                .bbEEDCS = False
                            End If
                            bFieldChanged = True
                        End If
                End Select

                ' Any stored change marks the EIT part dirty and recomputes the size. Writing
                ' rtb_eit_len.Text fires tmEITSizeChanged, which applies the 4096-byte limit.
                If bFieldChanged Then
                    .bEITChg = True
                    rtb_eit_len.Text = tmGetEITSize(iCurEIT)
                    ' The toolstrip button gets its suffix only on the first change, because the
                    ' status is already "changed" on every later edit.
                    If .sStatus <> "changed" Then tmSetToolStripButton("addsuffix", EitFiles(iCurEIT).sFNshort, "")
                    .sStatus = "changed"
                End If
            End With
        End If
    End Sub
    Private Sub tmEITSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles rtb_eit_len.TextChanged               'EIT size
        With rtb_eit_len
            ' The red ForeColor works as a latch, so the warning appears only when the size first
            ' goes over 4096. For example 4097 turns the text red and shows the warning, 4100 does
            ' nothing more, and 4000 restores the normal colour and saving.
            If CInt(.Text) > 4096 And .ForeColor <> Color.Red Then
                .ForeColor = Color.Red
                ' bBusy is set while the modal message box is open and cleared when it closes.
                bBusy = True
                ' The warning text is chosen by the interface language in sLang; any value other
                ' than DE, ES or CS gets the English text.
                Select Case sLang
                    Case "DE"
                        MsgBox("Die zulässige Größe für eine EIT-Datei (4096 Bytes) wurde überschritten, " &
                               vbCrLf & "weswegen die Speicherfunktionen vorübergehend deaktiviert wurden." &
                               vbCrLf & vbCrLf & "Bitte kürzen Sie Texte oder entfernen Sie unnötige Deskriptoren.",
                               MsgBoxStyle.Exclamation, "edEIT - Warnung")
                    Case "ES"
                        MsgBox("El tamaño del archivo EIT supera el máximo permitido (4096 bytes), " &
                               vbCrLf & "por tal motivo las funciones de guardado se han desactivado temporalmente." &
                               vbCrLf & vbCrLf & "Por favor, reduzca el tamaño del texto o elimine descriptores innecesarios.",
                               MsgBoxStyle.Exclamation, "edEIT - Advertencia")
                    Case "CS"
                        MsgBox("Volba Uložit byla z důvodu překročení maximální velikosti eit souboru" &
                               vbCrLf & "(4096 bajtů) znepřístupněna." &
                               vbCrLf & vbCrLf & "Zkraťte prosím text nebo smažte nepotřebné popisky.",
                               MsgBoxStyle.Exclamation, "edEIT - Upozornění")
                    Case Else
                        MsgBox("Due to exceeding the maximum size for EIT files (4096 bytes) " &
                               vbCrLf & "the options to save the file were temporarily disabled." &
                               vbCrLf & vbCrLf & "Please shorten text or delete unnecessary descriptors.",
                               MsgBoxStyle.Exclamation, "edEIT - Warning")
                End Select
                bBusy = False
                ' Both save commands stay disabled until a later size at or below 4096 turns them
                ' back on in the ElseIf branch.
                tmFM_save.Enabled = False
                tmFM_saveAs.Enabled = False
            ElseIf CInt(.Text) <= 4096 Then
                .ForeColor = Color.FromName("WindowText")
                tmFM_save.Enabled = True
                tmFM_saveAs.Enabled = True
            End If
        End With
    End Sub
#End Region

#Region "GUI Events: Metadata"
    Private Sub tmGetMaskChgMETA(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles dt_m_len.ValueChanged, tb_m_len.TextChanged,
                dt_m_rectime.ValueChanged, tb_m_svcdata.TextChanged, tb_m_packetsize.TextChanged, cb_m_scrambled.CheckedChanged,
                tb_m_filesize.TextChanged, tb_m_tags.TextChanged, tb_m_desc.TextChanged, tb_m_name.TextChanged, tb_m_svcref.TextChanged
        ' Metadata edits count only if the current entry has metadata and bmEdit is set. Code
        ' clears bmEdit when it updates a metadata control that must not be stored as an edit.
        If EitFiles(iCurEIT).bMeta And bmEdit Then
            Dim sFocusedCtrlName As String = ""
            Dim sTmp As String
            Dim bFieldChanged As Boolean = False
            Dim lLen As ULong

            'determine changed control's name
            If TypeOf sender Is DateTimePicker Then
                sFocusedCtrlName = DirectCast(sender, DateTimePicker).Name
            End If
            If TypeOf sender Is CheckBox Then
                sFocusedCtrlName = DirectCast(sender, CheckBox).Name
            End If
            If TypeOf sender Is TextBox Then
                sFocusedCtrlName = DirectCast(sender, TextBox).Name
            End If

            ' The trailing comments on each case give the slot of the sMeta array that holds that
            ' control's value.
            With EitFiles(iCurEIT)
                Select Case sFocusedCtrlName
                    Case "tb_m_svcref"                              '.sMeta(0)
                        If tb_m_svcref.Text = .sMeta(0) Then
                            'no change
                        Else
                            .sMeta(0) = tb_m_svcref.Text
                            bFieldChanged = True
                        End If
                    Case "tb_m_name"                                '.sMeta(1)
                        If tb_m_name.Text = .sMeta(1) Then
                            'no change
                        Else
                            .sMeta(1) = tb_m_name.Text
                            bFieldChanged = True
                        End If
                    Case "tb_m_desc"                                '.sMeta(2)
                        If tb_m_desc.Text = .sMeta(2) Then
                            'no change
                        Else
                            .sMeta(2) = tb_m_desc.Text
                            bFieldChanged = True
                        End If
                    Case "dt_m_rectime"                             '.sMeta(3)
                        ' Stores the recording time as whole seconds since 1970-01-01 in UTC.
                        ' DateDiff from the later time to the epoch is negative, so it is
                        ' multiplied by -1; for example 1970-01-01 00:01:00 UTC gives DateDiff -60
                        ' and is stored as "60".
                        sTmp = CStr(-1 * DateDiff("s", dt_m_rectime.Value.ToUniversalTime, New DateTime(1970, 1, 1, 0, 0, 0)))
                        If sTmp = .sMeta(3) Then
                            'no change
                        Else
                            .sMeta(3) = sTmp
                            bFieldChanged = True
                        End If
                    Case "tb_m_tags"                                '.sMeta(4)
                        If tb_m_tags.Text = .sMeta(4) Then
                            'no change
                        Else
                            .sMeta(4) = tb_m_tags.Text
                            bFieldChanged = True
                        End If
                    Case "tb_m_len"                                 '.sMeta(5)
                        If tb_m_len.Text = .sMeta(5) Then
                            'no change
                        Else
                            .sMeta(5) = tb_m_len.Text
                            bmEdit = False                          ' the picker must not write back into the box
                            ' The length is counted in 90 kHz ticks. For example "540000" gives
                            ' 540000 / 90000 = 6 seconds, shown as 00:00:06 on today's date; CInt
                            ' rounds any fraction to whole seconds.
                            dt_m_len.Value = DateAdd("s", CInt(Val(tb_m_len.Text) / 90000), Today)
                            bmEdit = True
                            bFieldChanged = True
                        End If
                    Case "dt_m_len"                                 '.sMeta(5)
                        ' Converts the picker's time of day into 90 kHz ticks, for example
                        ' 00:01:00 gives 60 * 90000 = 5400000. The date part is ignored.
                        lLen = (dt_m_len.Value.Hour * 3600 + dt_m_len.Value.Minute * 60 + dt_m_len.Value.Second) * 90000L
                        ' Writing the box raises its TextChanged event, and the tb_m_len case
                        ' stores sMeta(5) and flags the change, so this case sets no flag of its
                        ' own.
                        tb_m_len.Text = CStr(lLen)
                    Case "tb_m_filesize"                            '.sMeta(6)
                        If tb_m_filesize.Text = .sMeta(6) Then
                            'no change
                        Else
                            .sMeta(6) = tb_m_filesize.Text
                            bFieldChanged = True
                        End If
                    Case "tb_m_svcdata"                             '.sMeta(7)
                        If tb_m_svcdata.Text = .sMeta(7) Then
                            'no change
                        Else
                            .sMeta(7) = tb_m_svcdata.Text
                            bFieldChanged = True
                        End If
                    Case "tb_m_packetsize"                          '.sMeta(8)
                        If tb_m_packetsize.Text = .sMeta(8) Then
                            'no change
                        Else
                            .sMeta(8) = tb_m_packetsize.Text
                            bFieldChanged = True
                        End If
                    Case "cb_m_scrambled"                           '.sMeta(9)
                        ' The scrambled flag is stored as "1" when checked and as an empty string
                        ' when unchecked.
                        If cb_m_scrambled.Checked Then
                            sTmp = "1"
                        Else
                            sTmp = ""
                        End If
                        If sTmp = .sMeta(9) Then
                            'no change
                        Else
                            .sMeta(9) = sTmp
                            bFieldChanged = True
                        End If
                End Select
            End With
            ' As for the header, the suffix is added to the file's toolstrip button only on the
            ' first change. Metadata changes set bMetaChg rather than bEITChg and do not recompute
            ' the EIT size.
            If bFieldChanged Then
                EitFiles(iCurEIT).bMetaChg = True
                If EitFiles(iCurEIT).sStatus <> "changed" Then tmSetToolStripButton("addsuffix", EitFiles(iCurEIT).sFNshort, "")
                EitFiles(iCurEIT).sStatus = "changed"
            End If
        End If
    End Sub
#End Region

#Region "GUI Events: miscellaneous"
    Private Sub tmKeyDownEvents(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles tb_ued_lang.KeyDown, tb_ued_title.KeyDown, tb_ued_desc.KeyDown, tb_content_lang.KeyDown, tb_content.KeyDown,
                tb_m_svcref.KeyDown, tb_m_name.KeyDown, tb_m_desc.KeyDown, tb_m_filesize.KeyDown, tb_m_tags.KeyDown, tb_m_packetsize.KeyDown, tb_m_svcdata.KeyDown, tb_m_len.KeyDown, tb_cd_user.KeyDown
        ' Ctrl+A selects all text in the box. The key press is suppressed so the keystroke is not
        ' passed on to the box as input.
        If e.Control And e.KeyCode = Keys.A Then
            e.SuppressKeyPress = True
            ' The cast assumes a TextBox sender, which holds for every control listed in the
            ' Handles clause.
            CType(sender, TextBox).SelectAll()
        End If
    End Sub

    Private Sub tmKeyPressedOnlyNum(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles tb_cd_user.KeyPress
        Dim sKey As Integer
        ' Asc gives the character code, so only codes 48 to 57 (the digits) and 8 (backspace) get
        ' through. Every other typed key is swallowed with a beep.
        sKey = Asc(e.KeyChar)
        Select Case sKey
            Case 48 To 57                               '0-9
                '--- allow
            Case 8                                      'backspace
                '--- allow
            Case Else                                   'anything else
                ' Marking the event handled stops the character from reaching the user-byte box;
                ' the 0 to 255 range is checked later, on Leave.
                e.Handled = True
                Beep()
        End Select
    End Sub

    Private Sub tmFM_new_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tmFM_new.Click
        ' A new generator is created on each click, seeded from the system clock, and is used only
        ' for the two ID bytes below.
        Dim rnd As Random = New System.Random 'Used for generation of the ID bytes

        'Increment EIT counter and resize EIT array
        iCntEIT = iCntEIT + 1
        ' The array is resized to an upper bound of iCntEIT, so the new entry sits at the new
        ' count and existing entries keep their data.
        ReDim Preserve EitFiles(iCntEIT)

        'Change current variable to last index position
        iCurEIT = iCntEIT

        'Clear current EIT
        tmClearauEIT(iCurEIT)

        'Set defaults
        With EitFiles(iCurEIT)
            Select Case sLang
                Case "DE"
                    ' The default name includes the new index; for example, if iCntEIT was 1 it
                    ' becomes 2 and the English name is "Unnamed-2.eit".
                    .sFileName = "Unbenannt-" & iCurEIT & ".eit"
                Case "ES"
                    .sFileName = "Sin_nombre-" & iCurEIT & ".eit"
                Case "CS"
                    .sFileName = "BezNázvu-" & iCurEIT & ".eit"
                Case Else
                    .sFileName = "Unnamed-" & iCurEIT & ".eit"
            End Select
            .sFNshort = .sFileName
            ' Random.Next excludes its upper bound, so each ID byte is drawn from 0 to 254.
            .bID(0) = rnd.Next(0, 255)
            .bID(1) = rnd.Next(0, 255)
        End With

        'Switch toolstrip components to enabled
        tmSwitchTC(True)

        ' Adds the toolstrip button for the new entry after the toolstrip controls have been
        ' enabled; the new entry is already current through iCurEIT.
        tmAddToolStripButton(iCurEIT)
    End Sub
#End Region

End Class
