' Converts between the editor's event records and the byte layout of an event information table
' file, and keeps several form controls in step with that data. tmDecodeHeader reads the 12-byte
' header and returns the descriptor loop length, and tmDecodeShortEvent takes a descriptor's
' position and returns the position after it. tmEncodeHeader writes the header back from a record
' and a loop length the caller supplies. tmConvToCS and tmConvFromCS turn text into bytes and back
' according to a charset byte, and tmGetEITSize uses the same encoding to predict a file's length.
' The remaining methods fill the genre list, toggle the metadata editors and manage the tool strip
' buttons that stand for open files, finding those buttons by Name.
Partial Public Class EitEditorForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the genre list from the category whose number is the first two characters of
    ''' cb_cd_kat's text; text beginning "03" loads ContentNibbleGroups(3) and preselects its first
    ''' entry, while an empty category leaves one blank, disabled genre.
    ''' </summary>
    Private Sub tmsetCDGenreItems() Handles cb_cd_kat.TextChanged, cb_cd_kat.SelectedIndexChanged
        Dim iKat As Integer

        If cb_cd_kat.Text <> "" Then
            iKat = CInt(Strings.Left(cb_cd_kat.Text, 2))
            cb_cd_genre.Items.Clear()
            cb_cd_genre.Items.AddRange(ContentNibbleGroups(iKat))
            cb_cd_genre.Text = ContentNibbleGroups(iKat)(0)
            cb_cd_genre.Enabled = True
        Else
            cb_cd_genre.Items.Clear()
            cb_cd_genre.Items.Add("")
            cb_cd_genre.Text = ""
            cb_cd_genre.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Switches the metadata editors as one group: True makes the name, description, record time
    ''' and length fields editable and shows their paired buttons, False locks the fields and hides
    ''' the buttons.
    ''' </summary>
    Private Sub tmCustomizeMetaFrm(ByVal bVal As Boolean)
        tb_m_name.Enabled = bVal
        bu_m_name.Visible = bVal
        bu_m_name2.Visible = bVal
        tb_m_desc.Enabled = bVal
        bu_m_desc.Visible = bVal
        bu_m_desc2.Visible = bVal
        dt_m_rectime.Enabled = bVal
        bu_m_rectime.Visible = bVal
        bu_m_rectime2.Visible = bVal
        tb_m_len.Enabled = bVal
        bu_m_len.Visible = bVal
        bu_m_len2.Visible = bVal
        l_m_len2.Visible = bVal
        dt_m_len.Visible = bVal
    End Sub

    Private Sub tmAddToolStripButton(ByVal inr As Integer)
        ' The button shows file inr's short name but is named after the current file iCurEIT's
        ' short name, and tmSetToolStripButton later finds buttons by that Name.
        Dim tmTSB As New ToolStripButton(EitFiles(inr).sFNshort, Nothing, AddressOf tmTS_Click, EitFiles(iCurEIT).sFNshort)

        AddHandler tmTSB.MouseDown, AddressOf tmTSButton_MouseClick
        Me.tmTS.Items.Add(tmTSB)
        ' Clicking at once runs tmTS_Click for the new button.
        tmTSB.PerformClick()
    End Sub

    ''' <summary>
    ''' Applies sAct to the first tool strip button whose Name equals sName; an unknown action or no
    ''' matching name changes nothing. "addsuffix" appends an asterisk on every call while
    ''' "delsuffix" strips only one, so two adds need two deletes.
    ''' </summary>
    Private Sub tmSetToolStripButton(ByVal sAct As String, ByVal sName As String, Optional ByVal sValue As String = "")
        For Each tmTSB As ToolStripButton In tmTS.Items.OfType(Of ToolStripButton)
            If tmTSB.Name = sName Then
                With tmTSB
                    Select Case sAct
                        Case "addsuffix"
                            .Text &= "*"
                        Case "delsuffix"
                            If Strings.Right(.Text, 1) = "*" Then .Text = Strings.Left(.Text, Len(.Text) - 1)
                        Case "chgname&text"
                            .Name = sValue
                            .Text = sValue
                        Case "go"
                            .PerformClick()
                        Case "dispose"
                            .Dispose()
                    End Select
                End With
                ' Only the first match is handled, and leaving here also stops the enumeration
                ' right after a button may have been disposed.
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reads the custom path list from edEIT_cpdpaths.ini beside the executable; only when
    ''' tmLoadFileCustomCPDs sets bCustomCPDs does the import item become a submenu.
    ''' </summary>
    Private Sub tmSetCustomCPDMenu()
        Dim scpdfn As String

        ' Reset first so that a missing or unusable file leaves the flag False.
        bCustomCPDs = False
        scpdfn = IO.Path.GetDirectoryName(Windows.Forms.Application.ExecutablePath) & "\edEIT_cpdpaths.ini"
        If IO.File.Exists(scpdfn) Then
            tmLoadFileCustomCPDs(scpdfn)
            If bCustomCPDs Then
                ' The parent item stops opening a file itself; each submenu entry gets the handler
                ' instead.
                RemoveHandler tmEM_ImportCPD.Click, AddressOf tmFM_open_Click
                ' Entries start at index 1 of aCPDpaths, so with an initially empty drop-down
                ' entry fr lands at DropDownItems(fr - 1) and gets a distinct name such as
                ' CPDpath2.
                For fr = 1 To UBound(aCPDpaths)
                    tmEM_ImportCPD.DropDownItems.Add(aCPDpaths(fr).sname)
                    tmEM_ImportCPD.DropDownItems(fr - 1).Name = "CPDpath" & fr
                    AddHandler tmEM_ImportCPD.DropDownItems(fr - 1).Click, AddressOf tmFM_open_Click
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Predicts the byte length of file inr: a 12-byte header plus each descriptor present, with
    ''' text encoded as tmConvToCS or the default code page would, and one extra byte wherever a
    ''' charset byte is flagged.
    ''' </summary>
    Private Function tmGetEITSize(ByVal inr As Integer) As Integer
        Dim retvals As Integer = 12
        Dim iStyp As Integer
        Dim iCnt As Integer
        Dim iCnt2 As Integer
        Dim strtmp As String
        Dim iLenTmp As Integer
        Dim abTmp() As Byte
        Dim i As Integer
        Dim j As Integer
        Dim sCRLF As String

        With EitFiles(inr)
            ' The descriptor is counted only when enabled and at least one of language, title or
            ' description is set.
            If (.bED AndAlso (.uED.sLang <> "" Or .uED.sTitle <> "" Or .uED.sDesc <> "")) Then
                iCnt = 0
                strtmp = .uED.sTitle
                iCnt2 = 0
                If strtmp <> "" Then
                    abTmp = IIf(.uED.bbCST, tmConvToCS(.uED.bTitleCS, .uED.sTitle), System.Text.Encoding.Default.GetBytes(.uED.sTitle))
                    iCnt2 = UBound(abTmp) + 1
                End If
                ' For example, a 10-byte title with a charset byte and a 20-byte description
                ' without one give iCnt 31, and the descriptor then adds 38.
                iCnt += CInt(IIf(.uED.bbCST, 1, 0)) + iCnt2
                strtmp = .uED.sDesc
                iCnt2 = 0
                If strtmp <> "" Then
                    abTmp = IIf(.uED.bbCSD, tmConvToCS(.uED.bDescCS, .uED.sDesc), System.Text.Encoding.Default.GetBytes(.uED.sDesc))
                    iCnt2 = UBound(abTmp) + 1
                End If
                iCnt += CInt(IIf(.uED.bbCSD, 1, 0)) + iCnt2
                If iCnt > Me.IMAXLEN Then
                    'only in case of splitting exists and needs 7 extra bytes!
                    retvals += 7
                End If
                ' 7 fixed bytes wrap the texts: tag, length, three language bytes and the two text
                ' length bytes.
                retvals += 7 + iCnt
            End If

            ' Line breaks in the item list become two spaces with a charset or one without, and
            ' the items follow the main text in one byte stream.
            If (.bEE AndAlso (.sEEDtext <> "" Or .sEEDlang <> "" Or .sOPItms <> "")) Then
                sCRLF = IIf(.bbEEDCS, "  ", " ")
                strtmp = IIf(.sOPItms = "", "", Replace(.sOPItms, vbCrLf, sCRLF))
                iCnt = 0

                iStyp = 249
                If .bbEEDCS Then
                    abTmp = tmConvToCS(.bEEDCS, .sEEDtext & strtmp)
                    iStyp = 248
                Else
                    abTmp = System.Text.Encoding.Default.GetBytes(.sEEDtext & strtmp)
                End If
                iLenTmp = UBound(abTmp) + 1
                ' There is one chunk per 249 bytes or part of them, or per 248 bytes when each chunk
                ' carries a charset byte. For example, 600 bytes without a charset give 3 chunks.
                iCnt = (iLenTmp - 1) \ iStyp + 1

                ' Each chunk costs 8 bytes plus a charset byte when text is present and flagged;
                ' 500 bytes with a charset give (499 \ 248) + 1 = 3 chunks and 3 * 9 + 500 = 527
                ' bytes.
                retvals += (iCnt * (8 + CInt(IIf(.sEEDtext = "", 0, CInt(IIf(.bbEEDCS, 1, 0))))) + iLenTmp)
            End If

            ' iCntCP is the last index, so -1 means no entries.
            If .iCntCP > -1 Then
                For i = 0 To .iCntCP
                    ' Reset per entry so an inactive entry adds nothing.
                    iCnt = 0
                    If .auCP(i).bAct Then
                        strtmp = .auCP(i).sText
                        If strtmp <> "" Then
                            abTmp = IIf(.auCP(i).bbCS, tmConvToCS(.auCP(i).bCs, strtmp), System.Text.Encoding.Default.GetBytes(strtmp))
                            iCnt2 = UBound(abTmp) + 1
                        Else
                            iCnt2 = 0
                        End If
                        ' 8 fixed bytes, an optional charset byte, then the text.
                        iCnt = 8 + CInt(IIf(.auCP(i).bbCS, 1, 0)) + iCnt2
                    End If
                    retvals += iCnt
                Next
            End If

            If .bCD Then retvals += 4

            If .bPRD Then
                j = 0
                For i = 0 To .iCntPRD
                    If .auPRD(i).bAct Then j += 1
                Next
                ' 2 bytes plus 4 per active entry; three active entries out of five give 14.
                retvals += (2 + (j * 4))
            End If
        End With

        Return retvals
    End Function

    ''' <summary>
    ''' Rebuilds text from a string whose characters each carry one raw byte: the default code page
    ''' turns them back into bytes, which are decoded for charset bCS, &amp;H15 being UTF-8. The
    ''' result is both returned and written back through stmp; Nothing comes back unchanged.
    ''' </summary>
    Private Function tmConvFromCS(ByVal bCS As Byte, ByRef stmp As String) As String
        Dim nr As Integer
        Dim abTmp() As Byte

        If Not IsNothing(stmp) Then
            abTmp = System.Text.Encoding.Default.GetBytes(stmp)
            Select Case bCS
                Case &H5
                    stmp = System.Text.Encoding.Default.GetString(abTmp)            'wird momentan nicht verwendet ! da ANSI = LATIN 1 und &H5 = ISO8859-9 identisch ist !!
                    ' Character &H8A is the in-text line break code and becomes CrLf.
                    If InStr(stmp, Chr(&H8A)) Then stmp = Replace(stmp, Chr(&H8A), vbCrLf)
                Case &H15
                    stmp = System.Text.Encoding.UTF8.GetString(abTmp)
                    If InStr(stmp, vbLf) Then stmp = Replace(stmp, vbLf, vbCrLf)
                    If InStr(stmp, ChrW(&H8A)) Then stmp = Replace(stmp, ChrW(&H8A), vbCrLf)
                    ' The InStr test ignores case through LCase, and the two Replace calls then
                    ' handle "\n" and "\N" separately, so LF, U+008A and both escapes all end up
                    ' as CrLf.
                    If InStr(LCase(stmp), "\n") Then stmp = Replace(stmp, "\n", vbCrLf) : stmp = Replace(stmp, "\N", vbCrLf)
                    Dim bfound As Boolean = False
                    ' Scans for private-use code points U+E000 to U+E0FF, which the user may
                    ' choose to strip.
                    For nr = 1 To Len(stmp)
                        If AscW(Mid(stmp, nr, 1)) >= &HE000 _
                                And AscW(Mid(stmp, nr, 1)) <= &HE0FF Then bfound = True
                    Next
                    If bfound Then
                        ' bBusy stays True while the dialog is open.
                        bBusy = True
                        Dim rez As MsgBoxResult

                        Select Case sLang
                            Case "DE"
                                rez = MsgBox("Text enthält undefinierte UTF-8 Codes!" & vbCrLf & vbCrLf & _
                                         "Sollen diese entfernt werden? ", vbCritical + vbYesNo + vbQuestion, "edEIT - Warnung")
                            Case "ES"
                                rez = MsgBox("El texto contiene codigos UTF-8 indefinidos!" & vbCrLf & vbCrLf & _
                                         "Desea borrarlos? ", vbCritical + vbYesNo + vbQuestion, "edEIT - Advertencia")
                            Case "CS"
                                rez = MsgBox("Text obsahuje nedefinované UTF-8 znaky!" & vbCrLf & vbCrLf & _
                                         "Mají být odstraněny? ", vbCritical + vbYesNo + vbQuestion, "edEIT - Warnung")
                            Case Else
                                rez = MsgBox("Text containts undefinied UTF-8 codes!" & vbCrLf & vbCrLf & _
                                         "Shall they be removed? ", vbCritical + vbYesNo + vbQuestion, "edEIT - Warning")
                        End Select
                        bBusy = False
                        If rez = MsgBoxResult.Yes Then
                            ' Removes every code point in the range, not only those found.
                            For nr = &HE000 To &HE0FF
                                stmp = Replace(stmp, ChrW(nr), "")
                            Next
                        End If
                    End If
                Case Else
                    ' Any other charset byte is decoded with the default code page, giving back
                    ' the original characters.
                    stmp = System.Text.Encoding.Default.GetString(abTmp)
            End Select
        End If

        Return stmp
    End Function

    ''' <summary>
    ''' Encodes text for charset bCS without the charset byte itself, which callers count or write
    ''' separately; only &amp;H15 selects UTF-8, storing line breaks as a single LF, the reverse of
    ''' tmConvFromCS.
    ''' </summary>
    Private Function tmConvToCS(ByVal bCS As Byte, ByVal stmp As String) As Byte()
        Dim abTmp(0) As Byte

        Select Case bCS
            Case &H15
                If InStr(stmp, vbCrLf) Then stmp = Replace(stmp, vbCrLf, vbLf)
                abTmp = System.Text.Encoding.UTF8.GetBytes(stmp)
            Case Else
                abTmp = System.Text.Encoding.Default.GetBytes(stmp)
        End Select

        Return abTmp
    End Function

    ''' <summary>
    ''' Reads the 12-byte header into auEIT and returns the 12-bit length of the descriptor loop
    ''' that follows it.
    ''' </summary>
    Private Function tmDecodeHeader(ByRef abEIT() As Byte, ByRef auEIT As uEITfileType) As Integer
        auEIT.bID(0) = abEIT(0)
        auEIT.bID(1) = abEIT(1)

        ' Bytes 2 and 3 form a big-endian 16-bit Modified Julian Date; each byte is padded to two
        ' hex digits before joining.
        Dim uz As UInt16 = Convert.ToUInt16(IIf(Len(Hex(abEIT(2))) < 2, "0", "") & Hex(abEIT(2)) & IIf(Len(Hex(abEIT(3))) < 2, "0", "") & Hex(abEIT(3)), 16)

        Dim ye, mo, da As Integer
        ' MJD to calendar date: 45218 gives yy 82, mm 10 and da 6, and since mm is neither 14 nor
        ' 15, extra is 0, giving 6 September 1982.
        Dim yy As Integer = CInt(Int((uz - 15078.2) / 365.25))
        Dim mm As Integer = CInt(Int((uz - 14956.1 - Int(yy * 365.25)) / 30.6001))
        da = CInt(uz - 14956 - Int(yy * 365.25) - Int(mm * 30.6001))
        Dim extra As Integer
        If mm = 14 Or mm = 15 Then
            extra = 1
        Else
            extra = 0
        End If
        ye = 1900 + yy + extra
        mo = mm - 1 - extra * 12

        ' The date string follows the order of the current culture's short date pattern so CDate
        ' parses day and month correctly; the parsed value carries no time zone, so ToLocalTime
        ' treats it as UTC.
        Dim lcD As String = LCase(System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern)
        If InStr(lcD, "d") < InStr(lcD, "m") Then
            ' Time bytes are BCD: Hex turns &H21 into "21".
            auEIT.dStartTime = CDate(da & "." & mo & "." & ye & " " & Hex(abEIT(4)) & ":" & Hex(abEIT(5)) & ":" & Hex(abEIT(6))).ToLocalTime
        Else
            auEIT.dStartTime = CDate(mo & "/" & da & "/" & ye & " " & Hex(abEIT(4)) & ":" & Hex(abEIT(5)) & ":" & Hex(abEIT(6))).ToLocalTime
        End If

        ' Duration hours of 24 or more cannot fit in a time of day, so they are capped at
        ' 23:59:59, which also rewrites the caller's array.
        If abEIT(7) >= &H24 Then
            abEIT(7) = &H23
            abEIT(8) = &H59
            abEIT(9) = &H59
        End If

        ' Only the time part of dDuration holds the duration; the date part is today's.
        auEIT.dDuration = CDate(Today() & " " & Hex(abEIT(7)) & ":" & Hex(abEIT(8)) & ":" & Hex(abEIT(9)))
        ' bCA is only ever set here, never cleared, so a record decoded twice keeps an earlier
        ' True.
        If abEIT(10) And &H10 Then auEIT.bCA = True

        Dim stmp1 As String = Convert.ToString(abEIT(10), 2)
        Dim stmp2 As String = Convert.ToString(abEIT(11), 2)
        stmp1 = Strings.Left("00000000", 8 - Len(stmp1)) & stmp1
        stmp2 = Strings.Left("00000000", 8 - Len(stmp2)) & stmp2

        ' The top three bits of byte 10 go to bRes; its low four bits joined with byte 11 form the
        ' returned length.
        auEIT.bRes = Convert.ToByte(Strings.Left(stmp1, 3), 2)

        Return Convert.ToInt16(Strings.Right(stmp1, 4) & stmp2, 2)
    End Function

    ''' <summary>
    ''' Inverse of tmDecodeHeader: writes the ID, UTC start date and time, duration and flags into
    ''' abEIT(0) to abEIT(11), with idlen as the descriptor loop length.
    ''' </summary>
    Private Sub tmEncodeHeader(ByRef uEIT As uEITfileType, ByRef abEIT() As Byte, ByVal idlen As Integer)
        abEIT(0) = CByte(uEIT.bID(0))
        abEIT(1) = CByte(uEIT.bID(1))

        Dim tmpdate As Date = uEIT.dStartTime.ToUniversalTime()

        Dim mjd, ye, mo As Integer
        Dim da As Integer

        da = DatePart(DateInterval.Day, tmpdate)
        mo = DatePart(DateInterval.Month, tmpdate)
        ye = DatePart(DateInterval.Year, tmpdate) - 1900

        ' January and February count as months 13 and 14 of the previous year; 6 September 1982
        ' gives 14956 + 6 + 29950 + 306 = 45218, matching the decoding example.
        Dim extra As Integer = CInt(IIf(mo = 1 Or mo = 2, 1, 0))
        mjd = CInt((14956 + da + Int((ye - extra) * 365.25) + Int(((mo + 1) + extra * 12) * 30.6001)))
        ' Padded to four hex digits, high byte first.
        Dim twob As String = Strings.Left("0000", 4 - Len(Hex(mjd))) & Hex(mjd)
        abEIT(2) = Convert.ToByte(Strings.Left(twob, 2), 16)
        abEIT(3) = Convert.ToByte(Strings.Right(twob, 2), 16)

        ' Each decimal value is passed as text and parsed as hex, which yields BCD, so hour 21
        ' becomes &H21.
        abEIT(4) = Convert.ToByte(DatePart(DateInterval.Hour, tmpdate), 16)
        abEIT(5) = Convert.ToByte(DatePart(DateInterval.Minute, tmpdate), 16)
        abEIT(6) = Convert.ToByte(DatePart(DateInterval.Second, tmpdate), 16)

        abEIT(7) = Convert.ToByte(DatePart(DateInterval.Hour, uEIT.dDuration), 16)
        abEIT(8) = Convert.ToByte(DatePart(DateInterval.Minute, uEIT.dDuration), 16)
        abEIT(9) = Convert.ToByte(DatePart(DateInterval.Second, uEIT.dDuration), 16)

        Dim se1 As String = Convert.ToString(uEIT.bRes, 2)
        Dim se2 As String = Convert.ToString(idlen, 2)
        ' 16 bits: 3 of bRes, 1 for bCA and 12 of idlen, so idlen fits up to 4095; bRes 4, bCA
        ' False and idlen 300 give &H81 and &H2C.
        twob = Strings.Left("000", 3 - Len(se1)) & se1 & IIf(uEIT.bCA, "1", "0") & Strings.Left("000000000000", 12 - Len(se2)) & se2
        abEIT(10) = Convert.ToByte(Strings.Left(twob, 8), 2)
        abEIT(11) = Convert.ToByte(Strings.Right(twob, 8), 2)
    End Sub

    ''' <summary>
    ''' Parses one text descriptor, starting at its tag byte ipos, into auEIT.uED and returns the
    ''' index of the byte after it.
    ''' </summary>
    Private Function tmDecodeShortEvent(ByVal ipos As Integer, ByRef abEIT() As Byte, ByRef auEIT As uEITfileType) As Integer
        Dim itmp As Integer

        ipos += 1
        auEIT.bED = True '1.Byte : ID
        itmp = abEIT(ipos)

        ipos += 1
        ' Three language bytes follow the length byte and are trimmed of padding spaces.
        auEIT.uED.sLang = ""
        For iChar = 1 To 3 '3-5.Byte : ISO 639 language _code
            auEIT.uED.sLang &= Chr(abEIT(ipos))
            ipos += 1
        Next
        auEIT.uED.sLang = Trim(auEIT.uED.sLang)

        Dim stmp As String 'auEIT.uED.sTitle, auEIT.uED.sDesc
        Dim bHexFound As Boolean
        Dim bTitleCS As Byte
        Dim abTmp() As Byte

        ' Two passes, title then description, each a length byte followed by that many bytes.
        For iField = 1 To 2
            itmp = abEIT(ipos) '6.Byte : event_name_length / 7.Byte : text_length
            ReDim abTmp(itmp - 1)
            If itmp > 0 Then
                stmp = ""
                bHexFound = False
                For iChar = 1 To itmp
                    ipos += 1
                    ' A first byte below 32 selects the charset and stays out of the text; the
                    ' title's charset is also copied to auEIT.bCS.
                    If iChar = 1 And abEIT(ipos) < 32 Then
                        bHexFound = True
                        bTitleCS = abEIT(ipos)
                        If iField = 1 Then
                            auEIT.uED.bbCST = True
                            auEIT.uED.bTitleCS = abEIT(ipos)
                            auEIT.bCS = auEIT.uED.bTitleCS
                        Else
                            auEIT.uED.bbCSD = True
                            auEIT.uED.bDescCS = abEIT(ipos)
                        End If
                    Else
                        ' Each byte becomes one character so tmConvFromCS can recover the raw
                        ' bytes.
                        stmp &= Chr(abEIT(ipos)) '8-M .Byte : event_name_char / M-N .Byte : text_char
                        abTmp(iChar - 1) = abEIT(ipos)
                    End If
                Next
                If bHexFound Then
                    stmp = tmConvFromCS(bTitleCS, stmp)
                Else
                    ' Without a charset byte the field's flag is cleared; a zero-length field
                    ' leaves both flags and text as they were.
                    If iField = 1 Then auEIT.uED.bbCST = False Else auEIT.uED.bbCSD = False
                End If
                If iField = 1 Then
                    ' Empty text does not overwrite a title already held.
                    If stmp <> "" Then auEIT.uED.sTitle = stmp
                Else
                    If stmp <> "" Then auEIT.uED.sDesc = stmp
                End If
            End If
            ' Steps from the field's last byte, or from its length byte when the field is empty,
            ' to the next length byte; length 3 at p leaves ipos at p + 4.
            ipos += 1
        Next

        Return ipos
    End Function

End Class
