Imports edEIT

''' <summary>The rules the jobs rest on: the EIT byte layout both ways, charsets, load warnings, size, CPD import, .ts.meta.</summary>
Public Class RuleTests

    ''' <summary>Writes the bytes to a file, opens it in the main form and returns the form.</summary>
    Private Shared Function Open(bytes As Byte(), Optional name As String = "t.eit") As EitEditorForm
        ' Files go to TempDir under the given name, so two opens with the same name overwrite each
        ' other. Opening adds an entry to EitFiles, and the tests read EitFiles(3) after three
        ' opens, so entries number from 1 in open order.
        Dim f As String = Path.Combine(TempDir, name)
        File.WriteAllBytes(f, bytes)
        Main().tmOpenFile(f)
        Return Main()
    End Function

    ''' <summary>Saves the current file under a new name and returns the bytes written.</summary>
    Private Shared Function Save(f As EitEditorForm) As Byte()
        ' Every save overwrites the same saved.eit. The bytes are read back at once, so a later
        ' Save cannot change a result that was already returned.
        Dim p As String = Path.Combine(TempDir, "saved.eit")
        Cl(f, "tmSaveFileEIT", p)
        Return File.ReadAllBytes(p)
    End Function

    ''' <summary>The descriptors after the header: tag and whole descriptor bytes.</summary>
    Private Shared Function Descriptors(eit As Byte()) As List(Of Byte())
        Dim r As New List(Of Byte())
        ' The fixed header takes the first 12 bytes, so descriptors start at offset 12. Each one
        ' is a tag byte, a length byte and that many payload bytes. For example, tag 0x4D with
        ' length 10 is 12 bytes long and moves p from 12 to 24.
        Dim p As Integer = 12
        While p < eit.Length
            r.Add(eit.Skip(p).Take(2 + eit(p + 1)).ToArray)
            p += 2 + eit(p + 1)
        End While
        Return r
    End Function

    ''' <summary>Opens a file of the given descriptors and gives it a German extended event with
    ''' that charset (0: none), text and items, as the editor stores them.</summary>
    Private Shared Function OpenWithExtended(cs As Byte, text As String, items As String, ParamArray descs()() As Byte) As EitEditorForm
        ' The file starts as an EIT at midnight on 2026-01-01 with zero duration and the given
        ' descriptors. The extended-event fields are then set on the loaded entry directly,
        ' without going through the form's controls, so Save writes them as the editor would.
        Dim f As EitEditorForm = Open(Eit(New Date(2026, 1, 1), TimeSpan.Zero, descs))
        f.EitFiles(f.iCurEIT).bEE = True
        ' A charset of 0 means no charset byte is written. bbEEDCS records whether bEEDCS is used
        ' at all.
        f.EitFiles(f.iCurEIT).bbEEDCS = cs <> 0
        f.EitFiles(f.iCurEIT).bEEDCS = cs
        f.EitFiles(f.iCurEIT).sEEDtext = text
        f.EitFiles(f.iCurEIT).sEEDlang = "deu"
        f.EitFiles(f.iCurEIT).sOPItms = items
        Return f
    End Function

    <Fact>
    Public Sub HeaderDateTimeDurationCaAndLengthBothWays()
        OnUi(Sub()
                 ' January, February of a leap year, and an hour before midnight UTC that is already March in local time.
                 For Each start In {New Date(2026, 1, 15, 8, 5, 9), New Date(2024, 2, 29, 12, 0, 0), New Date(2026, 2, 28, 23, 30, 0)}
                     Dim bytes As Byte() = Eit(start, New TimeSpan(2, 3, 4), ShortEvent("deu", B("T"), B("D")))
                     Dim f As EitEditorForm = Open(bytes)
                     ' The file holds the start in UTC, and the editor shows it converted to local
                     ' time.
                     Assert.Equal(DateTime.SpecifyKind(start, DateTimeKind.Utc).ToLocalTime, Cur(f).dStartTime)
                     ' Only the 12 header bytes are compared: event id, start, duration, flags and
                     ' loop length must survive the round trip.
                     Assert.Equal(bytes.Take(12), Save(f).Take(12))
                 Next
                 ' The third entry opened by this loop holds the 2026-02-28 23:30 start.
                 Assert.Equal(3, Main().EitFiles(3).dStartTime.Month)
                 ' 37 hours are clamped to 23:59:59; the CA flag and a 12-bit length above 255.
                 Dim longOne As Byte() = Eit(New Date(2026, 5, 1), New TimeSpan(23, 0, 0), ShortEvent("deu", B(New String("x"c, 120)), B(New String("y"c, 100))),
                                             ExtEvent(0, 0, "deu", {}, B(New String("z"c, 100))))
                 ' Byte 7 is the BCD hours of the duration, so 0x37 reads as 37 hours.
                 longOne(7) = &H37
                 ' Bit 0x10 of byte 10 is the CA flag. The low nibble of that byte and byte 11
                 ' hold the 12-bit descriptor loop length.
                 longOne(10) = longOne(10) Or &H10
                 Dim g As EitEditorForm = Open(longOne)
                 Assert.True(Cur(g).bCA)
                 Assert.Equal("23:59:59", Cur(g).dDuration.ToString("HH:mm:ss"))
                 Dim saved As Byte() = Save(g)
                 ' Clamping changes only field values, so the saved file keeps its length.
                 Assert.Equal(longOne.Length, saved.Length)
                 ' The duration is expected back as BCD 23:59:59. Byte 10 keeps 0x10 plus the top
                 ' four bits of the loop length. For a loop of 335 bytes (0x14F), byte 10 is 0x11
                 ' and byte 11 is 0x4F.
                 Assert.Equal({&H23, &H59, &H59, &H10 Or ((saved.Length - 12) >> 8), (saved.Length - 12) And 255}, saved.Skip(7).Take(5).Select(Function(b) CInt(b)).ToArray)
             End Sub)
    End Sub

    <Fact>
    Public Sub ShortEventOver248BytesIsSplitInTwoAndReadBackWhole()
        OnUi(Sub()
                 Dim title As String = "Ä" & New String("t"c, 199)
                 Dim desc As String = New String("d"c, 99) & "ß"
                 ' The title and description are too long for one short-event descriptor. The
                 ' first descriptor carries the title with an empty description, and the second
                 ' carries an empty title with the description. Both start with charset byte 5.
                 Dim split As Byte()() = {ShortEvent("deu", B(ChrW(5) & title), B("")), ShortEvent("deu", B(""), B(ChrW(5) & desc))}
                 Dim f As EitEditorForm = Open(Eit(New Date(2026, 1, 1), TimeSpan.Zero, split))
                 ' Reading joins both descriptors into one title and one description, with the
                 ' charset byte removed.
                 Assert.Equal({title, desc}, {Cur(f).uED.sTitle, Cur(f).uED.sDesc})
                 f.EitFiles(1).uED.sTitle = title.Substring(1)
                 Dim saved As Byte() = Save(f)
                 ' The shorter title still needs two descriptors. Only the first changes; the
                 ' second stays byte-for-byte as read.
                 Assert.Equal({ShortEvent("deu", B(ChrW(5) & title.Substring(1)), B("")), split(1)}, Descriptors(saved))
                 f.EitFiles(1).uED.sTitle = "X"
                 f.EitFiles(1).uED.sDesc = "Y"
                 ' Short texts fit into a single descriptor, and the charset byte is kept for
                 ' both.
                 Assert.Equal({ShortEvent("deu", B(ChrW(5) & "X"), B(ChrW(5) & "Y"))}, Descriptors(Save(f)))
                 f.EitFiles(1).uED.sTitle = title
                 f.EitFiles(1).uED.sDesc = desc
                 saved = Save(f)
                 ' Restoring the original texts reproduces the original two descriptors exactly.
                 Assert.Equal(split, Descriptors(saved))
                 Dim g As EitEditorForm = Open(saved, "back.eit")
                 Assert.Equal({title, desc}, {Cur(g).uED.sTitle, Cur(g).uED.sDesc})
             End Sub)
    End Sub

    <Fact>
    Public Sub ExtendedTextGoesOverNumberedDescriptorsAndJoinsInOrder()
        OnUi(Sub()
                 ' Stored shuffled (number 1 before number 0), the parts join by their numbers.
                 Dim f As EitEditorForm = Open(Eit(New Date(2026, 1, 1), TimeSpan.Zero,
                     ExtEvent(1, 1, "deu", {}, B("zweiter Teil")), ExtEvent(0, 1, "deu", L(B("Regie")).Concat(L(B("Hans"))).ToArray, B("erster Teil, "))))
                 Assert.Equal("erster Teil, zweiter Teil", Cur(f).sEEDtext)
                 ' Each item's description and text each end up on their own CRLF-terminated line.
                 Assert.Equal("Regie" & vbCrLf & "Hans" & vbCrLf, Cur(f).sOPItms)
                 ' 600 bytes of text with items: without charset 249 bytes a descriptor, with one 248.
                 Dim text As String = String.Concat(Enumerable.Range(0, 60).Select(Function(i) "Satz " & i.ToString("00") & " ü."))
                 For Each cs As Byte In {0, 5}
                     Dim g As EitEditorForm = OpenWithExtended(cs, text, "Regie" & vbCrLf & "Hans Müller" & vbCrLf)
                     Dim saved As Byte() = Save(g)
                     Dim d = Descriptors(saved)
                     Assert.Equal(3, d.Count)
                     ' Byte 2 packs the descriptor number in the high nibble and the last number
                     ' in the low one. 0x02, 0x12 and 0x22 are parts 0, 1 and 2 of a last number
                     ' 2.
                     Assert.Equal({&H2, &H12, &H22}, d.Select(Function(x) CInt(x(2))).ToArray)
                     Dim h As EitEditorForm = Open(saved, "back" & cs & ".eit")
                     Assert.Equal({text, "deu", "Regie" & vbCrLf & "Hans Müller" & vbCrLf}, {Cur(h).sEEDtext, Cur(h).sEEDlang, Cur(h).sOPItms})
                     Assert.Equal(cs <> 0, Cur(h).bbEEDCS)
                 Next
             End Sub)
    End Sub

    <Fact>
    Public Sub ExtendedTextOfWholeDescriptorsNoTextOrItemsAloneSaveConsistently()
        OnUi(Sub()
                 ' The Modal helper collects the dialogs shown. m.Seen must stay empty, so none of
                 ' these cases may raise a message.
                 Dim m As New Modal()
                 ' charset, text, items: 248 and 496 bytes with a charset, 249 without, an emptied text, items without text.
                 For Each ext In {Tuple.Create(5, New String("x"c, 248), ""), Tuple.Create(5, New String("y"c, 496), ""), Tuple.Create(0, New String("z"c, 249), ""),
                                Tuple.Create(5, "", ""), Tuple.Create(5, "", "Regie" & vbCrLf & "Hans" & vbCrLf)}
                     ' A component descriptor sits beside the extended event, so the extended
                     ' event is never the file's only descriptor.
                     Dim g As EitEditorForm = OpenWithExtended(CByte(ext.Item1), ext.Item2, ext.Item3, Component(2, 3, 2, "deu", B("Stereo")))
                     Dim saved As Byte() = Save(g)
                     ' The header's 12-bit loop length must equal the bytes after the header in
                     ' every case.
                     Assert.Equal(saved.Length - 12, (saved(10) And 15) * 256 + saved(11))
                     ' The size the editor computes for the entry must equal the length of the
                     ' file it writes.
                     Assert.Equal(saved.Length, Cl(g, "tmGetEITSize", g.iCurEIT))
                     Dim h As EitEditorForm = Open(saved, "back.eit")
                     ' Counters hold the top index (compare iCntPRD = 2 with auPRD(2)), so "0"
                     ' means the single component. With neither text nor items, no charset is
                     ' expected back, so 0 is compared.
                     Assert.Equal({ext.Item2, ext.Item3, "0", CStr(If(ext.Item2 & ext.Item3 = "", 0, ext.Item1))}, {Cur(h).sEEDtext, Cur(h).sOPItms, CStr(Cur(h).iCntCP), CStr(If(Cur(h).bbEEDCS, Cur(h).bEEDCS, 0))})
                 Next
                 ' Items over several descriptors with a short text or none: short items fill a descriptor up
                 ' to 248 bytes (4 descriptors), items of 102 bytes go two to a descriptor (6 descriptors).
                 Dim cast As String = String.Concat(Enumerable.Range(10, 30).Select(Function(i) "Rolle " & i & vbCrLf & "Schauspieler " & i & vbCrLf))
                 ' Each item line is 100 letters plus CRLF.
                 Dim longCast As String = String.Concat(Enumerable.Range(0, 12).Select(Function(i) New String(ChrW(65 + i), 100) & vbCrLf))
                 For Each ext In {Tuple.Create(cast, "Kurz", 4), Tuple.Create(longCast, "", 6)}
                     Dim saved As Byte() = Save(OpenWithExtended(5, ext.Item2, ext.Item1))
                     Assert.Equal(ext.Item3, Descriptors(saved).Count)
                     Dim h As EitEditorForm = Open(saved, "cast.eit")
                     Assert.Equal({ext.Item2, ext.Item1}, {Cur(h).sEEDtext, Cur(h).sOPItms})
                 Next
                 ' Pending window messages are processed first, so a queued dialog would reach
                 ' m.Seen before the check.
                 Application.DoEvents()
                 Assert.Empty(m.Seen)
             End Sub)
    End Sub

    <Fact>
    Public Sub ComponentsContentAndRatingsRoundTripWithoutInactiveEntries()
        OnUi(Sub()
                 Dim f As EitEditorForm = Open(ShowEit)
                 ' Entries with bAct cleared must be left out of the saved descriptors.
                 f.EitFiles(1).auCP(0).bAct = False
                 f.EitFiles(1).auPRD(1).bAct = False
                 ' iCntPRD holds the top index, so 2 goes with an array redimensioned to index 2
                 ' for a third rating entry.
                 f.EitFiles(1).iCntPRD = 2
                 ReDim Preserve f.EitFiles(1).auPRD(2)
                 f.EitFiles(1).auPRD(2) = New EitEditorForm.uPRDType With {.bAct = True, .slcode = "AUT", .bFSK = 16}
                 f.EitFiles(1).bCDUser = 200
                 Dim d = Descriptors(Save(f))
                 ' The expected content descriptor carries nibbles 0x14 and the user byte 200.
                 ' Only the second component survives, and the rating descriptor carries just the
                 ' added AUT entry with age 16.
                 Assert.Equal({Desc(&H54, {&H14, 200}), Component(2, 3, 2, "deu", B(ChrW(5) & "Stereo")), Desc(&H55, B("AUT"), {16})},
                              d.Where(Function(x) x(0) = &H54 Or x(0) = &H50 Or x(0) = &H55).ToArray)
                 ' A rating descriptor without entries is written back empty.
                 Dim title As Byte() = ShortEvent("deu", B("T"), B("D"))
                 ' The input puts the empty rating descriptor before the short event. The saved
                 ' file writes the short event first and keeps the rating descriptor with no
                 ' entries.
                 Assert.Equal({title, Desc(&H55)}, Descriptors(Save(Open(Eit(New Date(2026, 1, 1), TimeSpan.Zero, Desc(&H55), title), "empty.eit"))))
             End Sub)
    End Sub

    <Fact>
    Public Sub CharsetsRoundTripByteForByte()
        OnUi(Sub()
                 Dim f As EitEditorForm = Open(ShowEit)
                 Assert.Equal("Grüße aus Köln", Cur(f).uED.sTitle)
                 ' The short event of ShowEit is rewritten byte-for-byte, charset byte included.
                 Assert.Equal(Descriptors(ShowEit)(0), Descriptors(Save(f)).First(Function(x) x(0) = &H4D))
                 ' The text starts with charset byte 0x15, followed by UTF-8 bytes with an LF line
                 ' break.
                 Dim utf As Byte() = New Byte() {&H15}.Concat(System.Text.Encoding.UTF8.GetBytes("Zeile 1" & vbLf & "Řádek 2")).ToArray
                 Dim ext As Byte() = ExtEvent(0, 0, "ces", {}, utf)
                 Dim g As EitEditorForm = Open(Eit(New Date(2026, 1, 1), TimeSpan.Zero, ext), "utf.eit")
                 ' The LF is shown as CRLF in the editor.
                 Assert.Equal("Zeile 1" & vbCrLf & "Řádek 2", Cur(g).sEEDtext)
                 ' Saving turns the CRLF back into LF, since the saved descriptor equals the
                 ' input.
                 Assert.Equal({ext}, Descriptors(Save(g)))
             End Sub)
    End Sub

    <Fact>
    Public Sub LoadWarningsForWrongLengthAndStrayBytesStillOpenTheFile()
        OnUi(Sub()
                 Dim good As Byte() = ShowEit()
                 ' Cut inside the second component, which tells a length past the end.
                 Dim shorter As Byte() = good.Take(good.Length - 12).ToArray
                 Dim longer As Byte() = good.Concat({1, 2, 3}).ToArray
                 ' One stray byte 0xAA is inserted straight after the header.
                 Dim stray As Byte() = good.Take(12).Concat({&HAA}).Concat(good.Skip(12)).ToArray
                 ' Raising the loop length by one keeps the header consistent with the inserted
                 ' byte.
                 stray(11) = CByte(stray(11) + 1)
                 Dim m As New Modal()
                 Dim i As Integer = 0
                 For Each bytes In {shorter, longer, stray}
                     i += 1
                     Dim f As EitEditorForm = Open(bytes, i & ".eit")
                     Assert.Equal("Grüße aus Köln", Cur(f).uED.sTitle)
                     Dim saved As Byte() = Save(f)
                     ' Whatever was read, the saved header's loop length matches the bytes
                     ' written.
                     Assert.Equal(saved.Length - 12, (saved(10) And 15) * 256 + saved(11))
                 Next
                 Application.DoEvents()
                 ' The length warning appears for the shortened and the lengthened file. The
                 ' excess-byte warning appears for the lengthened file (3 bytes) and the
                 ' stray-byte file (1 byte).
                 Assert.Equal(2, m.Seen.Where(Function(s) s.Contains("has therefore been adapted")).Count)
                 Assert.Equal(2, m.Seen.Where(Function(s) s.Contains("excess bytes")).Count)
                 Assert.Contains(m.Seen, Function(s) s.Contains("a total of 3 excess bytes"))
                 Assert.Contains("a total of 1 excess bytes", m.Seen.Last)
                 ' Despite the stray byte, the third file still reads two components, counted as
                 ' top index 1.
                 Assert.Equal(1, Main().EitFiles(3).iCntCP)
             End Sub)
    End Sub

    <Fact>
    Public Sub SizeShownEqualsBytesSavedWithAndWithoutCharsets()
        OnUi(Sub()
                 Dim f As EitEditorForm = Main()
                 ' Each menu item selects the charset used for new files before a new file is
                 ' made.
                 For Each cs In {"tmPM_charset_none", "tmPM_charset_ISO_8859_9", "tmPM_charset_UTF_8"}
                     Click(f, cs)
                     Click(f, "tmFM_new")
                     Txt(f, "tb_ued_lang").Text = "deu"
                     Txt(f, "tb_ued_title").Text = "Ärger " & New String("t"c, 150)
                     Txt(f, "tb_ued_desc").Text = New String("d"c, 120)
                     Txt(f, "tb_content").Text = String.Concat(Enumerable.Range(0, 70).Select(Function(i) "Zeile " & i & " äöü" & vbCrLf))
                     Dim op = C(Of DataGridView)(f, "dgv_op")
                     ' A row is added and then its cell is edited, so the size must follow edits
                     ' made in the grid too.
                     op.Rows.Add("Regie", "Hans")
                     op.Rows(0).Cells(1).Value = "Hans Müller"
                     Dim saved As Byte() = Save(f)
                     ' The size shown in rtb_eit_len must equal the number of bytes actually
                     ' saved.
                     Assert.Equal(saved.Length.ToString, Txt(f, "rtb_eit_len").Text)
                 Next
                 Dim g As EitEditorForm = Open(ShowEit)
                 Assert.Equal(ShowEit.Length.ToString, Txt(g, "rtb_eit_len").Text)
                 ' For an opened file the shown size equals both the file length and the saved
                 ' length.
                 Assert.Equal(Save(g).Length.ToString, Txt(g, "rtb_eit_len").Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub CpdImportDropsFaultyEntriesAndAsksForTheRest()
        OnUi(Sub()
                 Dim f As EitEditorForm = Open(ShowEit)
                 Dim ecd As String = Path.Combine(TempDir, "in.ecd")
                 ' Seven CPD rows: rows 1 and 2 share stream, type and tag; row 3 has type "ZZ";
                 ' row 4 has stream 8.
                 File.WriteAllText(ecd, "<x><CPD Stream=""2"" Type=""03"" Tag=""3"" Text=""A""/><CPD Stream=""2"" Type=""03"" Tag=""3"" Text=""B""/>" &
                                   "<CPD Stream=""2"" Type=""ZZ"" Tag=""4"" Text=""C""/><CPD Stream=""8"" Type=""03"" Tag=""5"" Text=""D""/>" &
                                   "<CPD Stream=""5"" Type=""0B"" Tag=""6"" Text=""E"" Charset=""UTF-8""/>" &
                                   "<CPD Stream=""6"" Type=""49"" Tag=""7"" Text=""F""/><CPD Stream=""6"" Type=""4A"" Tag=""8"" Text=""G""/></x>")
                 ' The queued answers are No for the first import and Yes for the second.
                 Dim m As Modal = New Modal().Box(DialogResult.No).Box(DialogResult.Yes)
                 Cl(f, "tmImportCPD", ecd)
                 ' Answering No leaves the components as they were (top index 1).
                 Assert.Equal(1, Cur(f).iCntCP)
                 Cl(f, "tmImportCPD", ecd)
                 Assert.True(m.Done)
                 ' Rows are numbered from 1. Row 1 (A), row 3 (C) and row 4 (D) are dropped, and
                 ' of the two rows with equal keys only B stays.
                 Assert.Contains("Defect CPD row(s): No. 1, No. 3, No. 4", m.Seen(0))
                 Assert.Contains("(4)", m.Seen(0))
                 Dim g = C(Of DataGridView)(f, "dgv_cp")
                 Assert.Equal({"B", "E", "F", "G"}, g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(5).Value)).ToArray)
                 ' The description column is filled from each row's stream and type.
                 Assert.Equal({"H264/AVC, HD, 16:9, 25Hz", "HE-AAC v2 Audio, receiver-mix, for the visually impaired", "HE-AAC v2 Audio, broadcast-mix, for the visually impaired"},
                              {1, 2, 3}.Select(Function(i) CStr(g.Rows(i).Cells(3).Value)).ToArray)
                 ' Every charset name written to an export reads back as its code.
                 Dim named As Integer() = {1, 2, 3, 4, 5, 6, 7, 9, 10, 11, 16, 17, 18, 19, 20, 21}
                 ' Each code in the list must map to a name and back to the same code.
                 Assert.Equal(named, named.Select(Function(b) CInt(Cl(f, "tmGetCharSetCode", Cl(f, "tmGetCharSetText", CByte(b))))).ToArray)
             End Sub)
    End Sub

    <Fact>
    Public Sub TsMetaLinesTimesAndLengthsReadAndWritten()
        OnUi(Sub()
                 Dim eitFile As String = WriteShow(ShowMeta)
                 Dim f As EitEditorForm = Main()
                 Dim scrambled As String() = ShowMeta()
                 ' Setting index 9 of the meta lines to "1" makes the editor show the recording as
                 ' scrambled.
                 scrambled(9) = "1"
                 f.tmOpenFile(WriteShow(scrambled))
                 Assert.True(C(Of CheckBox)(f, "cb_m_scrambled").Checked)
                 f.tmOpenFile(eitFile)
                 Assert.False(C(Of CheckBox)(f, "cb_m_scrambled").Checked)
                 Assert.Equal(New Date(2025, 12, 15, 20, 15, 0, DateTimeKind.Utc).ToLocalTime, C(Of DateTimePicker)(f, "dt_m_rectime").Value)
                 Assert.Equal("01:30:00", C(Of DateTimePicker)(f, "dt_m_len").Value.ToString("HH:mm:ss"))
                 C(Of TabControl)(f, "tmTC").SelectedIndex = 1
                 ' 1970-01-02 00:00 UTC is 86400 seconds after the epoch, which is the value
                 ' written as the fourth meta line.
                 C(Of DateTimePicker)(f, "dt_m_rectime").Value = New Date(1970, 1, 2, 0, 0, 0, DateTimeKind.Utc).ToLocalTime
                 ' A length of one minute is written as 5400000, that is 60 seconds at 90000 units
                 ' per second.
                 C(Of DateTimePicker)(f, "dt_m_len").Value = Today.AddMinutes(1)
                 ' An emptied packet size is written as an empty line.
                 Txt(f, "tb_m_packetsize").Text = ""
                 C(Of CheckBox)(f, "cb_m_scrambled").Checked = True
                 ' Checking and then unchecking the box must leave the saved flag off again.
                 C(Of CheckBox)(f, "cb_m_scrambled").Checked = False
                 Click(f, "tmFM_save")
                 Assert.Equal({"1:0:19:283D:3FB:1:C00000:0:0:0:", "Grüße aus Köln", "Eine Beschreibung", "86400", "", "5400000", "123456", "f:0,c:00000"},
                              File.ReadAllLines(Path.ChangeExtension(eitFile, ".ts.meta")))
                 ' A length typed at the caret stays as typed, also after the box was emptied.
                 Dim lenBox = C(Of TextBox)(f, "tb_m_len")
                 Dim picker = C(Of DateTimePicker)(f, "dt_m_len")
                 lenBox.SelectAll()
                 ' Typing one character at a time through SelectedText imitates typing at the
                 ' caret.
                 For Each typed As Char In "270000000" : lenBox.SelectedText = typed : Next
                 ' 270000000 divided by 90000 is 3000 seconds, which the picker shows as 00:50:00.
                 Assert.Equal({"270000000", "00:50:00"}, {lenBox.Text, picker.Value.ToString("HH:mm:ss")})
                 Click(f, "tmFM_save")
                 ' The sixth meta line keeps the length exactly as typed.
                 Assert.Equal("270000000", File.ReadAllLines(Path.ChangeExtension(eitFile, ".ts.meta"))(5))
                 lenBox.SelectAll()
                 lenBox.SelectedText = ""
                 For Each typed As Char In "90000" : lenBox.SelectedText = typed : Next
                 ' 90000 units are one second, so the picker shows 00:00:01.
                 Assert.Equal({"90000", "00:00:01"}, {lenBox.Text, picker.Value.ToString("HH:mm:ss")})
             End Sub)
    End Sub
End Class
