' Converts EIT event descriptors between the byte array of an EIT file and the uEITfileType record
' shown in the editor, and handles buttons that move values between that record, the metadata
' fields and the recording's .ts file. Each tmDecode function takes ipos at a descriptor's tag
' byte, fills part of the record and returns the index just past the descriptor. Each tmEncode
' function grows abEIT with ReDim Preserve, writes tag, length and body after the old last
' element, and returns the number of bytes it added. In every text here, a first byte below 0x20
' is a character-set selector, handled through tmConvToCS and tmConvFromCS.
Partial Public Class EitEditorForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends one or two short event descriptors (tag 0x4D) for title and description and returns
    ''' the bytes added. Each one is tag, length, three language bytes, then for name and
    ''' description a length byte, an optional character-set byte and the text bytes. When both
    ''' texts together exceed IMAXLEN, the first descriptor carries the title with an empty
    ''' description and the second an empty name with the description.
    ''' </summary>
    Private Function tmEncodeShortEvent(ByRef uEIT As uEITfileType, ByRef abEIT() As Byte) As Int32
        Dim bW(1) As Boolean
        Dim sT(1) As String
        Dim bCS(1), bCSON(1) As Boolean
        Dim vCS(1), bRetS(1) As Byte
        Dim abText(1)() As Byte
        Dim ateil(1)() As Byte
        Dim i1, i2 As Int32
        Dim bAckWork As Int32
        Dim iC, [iS], iL, iEvLen As Int32
        Dim iCWork(1) As Int32
        Dim iEvLenWork(1) As Int32

        'Kurzbeschreibungbeinhaltet
        ' Event Name and Short Description
        ' Beispiel
        ' 4d33024d2745696e65204e616368726963687427456e74737465687420617573206465724d    M'
        ' code char
        '0x4d == 77
        ' event data length
        ' language code
        ' length of name
        ' name
        ' length of description
        ' description

        sT(0) = Trim(uEIT.uED.sTitle)
        bCS(0) = uEIT.uED.bbCST
        vCS(0) = uEIT.uED.bTitleCS

        sT(1) = Trim(uEIT.uED.sDesc)
        bCS(1) = uEIT.uED.bbCSD
        vCS(1) = uEIT.uED.bDescCS

        bAckWork = 0

        iL = 0
        For i1 = 0 To 1
            ' get the Strings with CS
            abText(i1) = IIf(bCS(i1), tmConvToCS(vCS(i1), sT(i1)), System.Text.Encoding.Default.GetBytes(sT(i1)))
            ' The count includes the character-set byte, so a 10-byte title with a character set
            ' counts 11; an empty string counts 0 without one and 1 with one.
            iCWork(i1) = CInt(IIf(bCS(i1), 1, 0)) + CInt(IIf(sT(i1) = "", 0, UBound(abText(i1)) + 1))
        Next i1

        ' ok and now devide into two EPG events, if necessary
        If iCWork(0) + iCWork(1) <= IMAXLEN Then
            ' in Summe passt es doch in ein EIT Event mit 250 Zeichen
            ' wenn die landen !!!
            iEvLen = iCWork(0) + iCWork(1)
        Else
            ' Too long for one descriptor: this pass carries only the title, and bAckWork = 1
            ' makes the loop below run a second pass for the description.
            iEvLen = iCWork(0)
            bAckWork = 1
        End If
        Dim sTMPspr As String
        For i1 = 0 To bAckWork
            ' for i1 = 0 for One Event
            ' for I1 = 0 and 1 for two Events

            If i1 = 1 Then iEvLen = iCWork(1)
            ' Adds the language code (3) and the two text length bytes (2) to give the descriptor
            ' length byte; a title of 6 and a description of 101 give 112. CByte throws
            ' OverflowException once this passes 255.
            iEvLen += 2 + 3

            i2 = UBound(abEIT)
            ' Grows abEIT by iEvLen + 2 so the tag and length byte also fit; i2 then walks forward
            ' from the old last index.
            ReDim Preserve abEIT(2 + i2 + iEvLen)

            i2 = i2 + 1
            abEIT(i2) = &H4D
            i2 = i2 + 1
            ' length of this event data and a test first
            abEIT(i2) = CByte(iEvLen)
            i2 = i2 + 1
            sTMPspr = Trim(uEIT.uED.sLang)
            ' Pads the language code with spaces so exactly three bytes are written.
            sTMPspr = sTMPspr & Space(3 - Len(sTMPspr))

            For [iS] = 1 To 3
                abEIT(i2) = Asc(Mid(sTMPspr, [iS], 1))
                i2 = i2 + 1
            Next [iS]
            ' In a single descriptor both texts are copied whole. Otherwise each pass keeps one
            ' text and replaces the other with a zero-length entry that has no character-set byte.
            If bAckWork = 0 Then
                iEvLenWork = iCWork
                ateil = abText
                bW = bCS
                bRetS = vCS
            Else
                If i1 = 0 Then
                    iEvLenWork(0) = iCWork(0)
                    ateil(0) = abText(0)
                    bW(0) = bCS(0)
                    bRetS(0) = vCS(0)
                    iEvLenWork(1) = 0
                    ' The placeholder's length is 0, so the copy below skips it.
                    ReDim ateil(1)(0)
                    bW(1) = False
                Else
                    iEvLenWork(0) = 0
                    ReDim ateil(0)(0)
                    bW(0) = False
                    iEvLenWork(1) = iCWork(1)
                    ateil(1) = abText(1)
                    bW(1) = bCS(1)
                    bRetS(1) = vCS(1)
                End If
            End If
            For iC = 0 To 1
                ' Each text is written as a length byte, then the character-set byte when set,
                ' then the text bytes; a zero length writes only the length byte.
                abEIT(i2) = CByte(iEvLenWork(iC))
                i2 = i2 + 1
                If bW(iC) Then
                    abEIT(i2) = vCS(iC)
                    i2 = i2 + 1
                End If
                If iEvLenWork(iC) > 0 Then
                    For [iS] = 0 To UBound(ateil(iC))
                        abEIT(i2) = ateil(iC)([iS])
                        i2 = i2 + 1
                    Next [iS]
                End If
            Next iC
            ' Adds the tag and length byte on top of the descriptor length, so iL matches the
            ' growth of abEIT; with 112 above it adds 114.
            iL = iL + iEvLen + 2
        Next i1
        tmEncodeShortEvent = iL
    End Function

    ''' <summary>
    ''' Reads one extended event descriptor and adds an auEED entry with number, last number,
    ''' language and text. Item strings are appended to sOPItms, each followed by vbCrLf, which is
    ''' the separator tmEncodeExtendEvent splits on.
    ''' </summary>
    Private Function tmDecodeExtendEvent(ByVal ipos As Int32, ByRef abEIT() As Byte, ByRef auEIT As uEITfileType) As Int32
        Dim bCSF As Boolean
        Dim x As Int32
        Dim bCST, bCSeed As Byte
        Dim iLenItms, xlenDesc As Int32
        Dim iItm As Int32
        Dim sBuf As String
        Dim iNib1 As Int32

        ' ipos now points at the length byte; the rest of the parse follows the item and text
        ' length bytes instead.
        ipos += 1
        auEIT.iCntEED += 1
        ReDim Preserve auEIT.auEED(auEIT.iCntEED)
        ' Extended Event Descriptor is starting
        '  80 x6
        bCST = abEIT(ipos)
        ipos += 1
        ' 0x50                  ' descriptor tag
        sBuf = Convert.ToString(abEIT(ipos), 2)
        ' Left-pads to eight binary digits so the nibble split works: 0x12 becomes 00010010,
        ' giving inr 1 and ilast 2.
        sBuf = Strings.Left("00000000", 8 - Len(sBuf)) & sBuf
        iNib1 = Convert.ToInt16(Strings.Left(sBuf, 4), 2)
        auEIT.auEED(auEIT.iCntEED).inr = iNib1
        iNib1 = Convert.ToInt16(Strings.Right(sBuf, 4), 2)
        auEIT.auEED(auEIT.iCntEED).ilast = iNib1
        ipos += 1

        ' 3 x as spp
        For x = 1 To 3
            ' Appends to sLang of the new entry, so the three bytes build a three-character code.
            auEIT.auEED(auEIT.iCntEED).sLang &= Chr(abEIT(ipos))

            ipos += 1
        Next x

        iLenItms = abEIT(ipos)    '  Length of Items
        ipos += 1
        Dim xUbItml As Int32
        If iLenItms > 0 Then
            ' Items end where the items length points; each item is a length byte followed by its
            ' bytes.
            xUbItml = ipos + iLenItms
            Do While ipos < xUbItml
                xlenDesc = abEIT(ipos)
                ipos += 1
                sBuf = ""
                bCSF = False
                For iItm = 0 To xlenDesc - 1
                    ' A first byte below 0x20 is taken as the selector, not as text. It is stored
                    ' on the record for all items, and the rest of the item is converted with
                    ' tmConvFromCS.
                    If iItm = 0 And abEIT(ipos + iItm) < &H20 Then
                        bCSF = True
                        bCSeed = abEIT(ipos + iItm)
                        auEIT.bbEEDCS = True

                        auEIT.bEEDCS = bCSeed
                    Else
                        sBuf &= Chr(abEIT(ipos + iItm))

                    End If
                Next iItm
                If sBuf <> "" Then
                    If bCSF Then
                        ' CS vorhanden
                        auEIT.sOPItms &= tmConvFromCS(bCSeed, sBuf) & vbCrLf
                    Else
                        auEIT.sOPItms &= sBuf & vbCrLf
                    End If
                End If
                ' After the For loop iItm equals xlenDesc, or 0 when the loop did not run, so this
                ' skips exactly the item bytes.
                ipos += iItm

            Loop
        End If

        ' Text part: a length byte, then an optional selector and the text, which is kept
        ' unconverted in sDesc of the entry.
        xlenDesc = abEIT(ipos)
        ipos += 1
        For iItm = 0 To xlenDesc - 1
            If iItm = 0 And abEIT(ipos + iItm) < &H20 Then
                auEIT.auEED(auEIT.iCntEED).bbCS = True
                auEIT.auEED(auEIT.iCntEED).bCS = abEIT(ipos + iItm)
                ' Only descriptor number 0 sets the record-wide character set that the encoder
                ' uses.
                If auEIT.auEED(auEIT.iCntEED).inr = 0 Then
                    auEIT.bbEEDCS = True
                    auEIT.bEEDCS = abEIT(ipos + iItm)
                    auEIT.bCS = auEIT.uED.bTitleCS
                End If
            Else
                auEIT.auEED(auEIT.iCntEED).sDesc &= Chr(abEIT(ipos + iItm))
            End If

        Next iItm
        ' Clears the record-wide flag when neither this text nor the last item read had a selector
        ' byte.
        If auEIT.auEED(auEIT.iCntEED).bbCS = False And bCSF = False Then auEIT.bbEEDCS = False
        ipos += iItm
        tmDecodeExtendEvent = ipos
    End Function

    ''' <summary>
    ''' Appends as many extended event descriptors (tag 0x4E) as sEEDtext and the lines of sOPItms
    ''' need, and returns the total bytes added. Items are first packed into chunks, one chunk per
    ''' descriptor, and the text is then spread over the descriptors after each chunk.
    ''' </summary>
    Private Function tmEncodeExtendEvent(ByRef uEIT As uEITfileType, ByRef abEIT() As Byte) As Int32
        Dim lW As Int32 = 0
        Dim iEvLen As Int32
        Dim iDescLen As Int32
        Dim ipt, i2 As Int32
        ' 0xF9 (249) keeps the length byte, which is 6 plus content, at 255 at most; with a
        ' character set the extra selector byte lowers this to 0xF8 (248).
        Dim iMaxSplit As Int32 = &HF9
        Dim iMAx1, iSave, i1 As Int32
        Dim sTF, sTF2 As String
        Dim aeBuf() As Byte
        Dim aeItmBuf() As Byte
        Dim asItems() As String
        Dim tauItems() As uOPType
        Dim iCount As Int32
        Dim ilextagsave, iLastDesc, iSaveLenIp As Integer
        Dim lOPitem As Integer
        Dim ilenOPItms As Integer
        Dim ipItemLen As Int32

        ' first calculate what is easer
        ' and how many I need
        ' do I start with CS

        If uEIT.bbEEDCS Then
            aeBuf = tmConvToCS(uEIT.bEEDCS, uEIT.sEEDtext)
            iMaxSplit = &HF8
        Else
            aeBuf = System.Text.Encoding.Default.GetBytes(uEIT.sEEDtext)
        End If

        ' now devide the entrys for the possibly two options
        '  to make it easer i put it first into one UBound
        ' and  sort it later into two buffer

        iSaveLenIp = -1
        ilextagsave = 0
        ReDim tauItems(iSaveLenIp)
        If uEIT.sOPItms <> "" Then
            ' Lines end in vbCrLf, so the last split entry is the empty one after the final break
            ' and is skipped; a value with no vbCrLf gives one entry and therefore no items.
            asItems = Split(uEIT.sOPItms, vbCrLf)
            If UBound(asItems) > 0 Then
                iSaveLenIp = 0
                ReDim tauItems(iSaveLenIp)
                ReDim tauItems(iSaveLenIp).bOP(0)
                For iCount = 0 To UBound(asItems) - 1
                    If uEIT.bbEEDCS Then
                        aeItmBuf = tmConvToCS(uEIT.bEEDCS, asItems(iCount))
                    Else
                        aeItmBuf = System.Text.Encoding.Default.GetBytes(asItems(iCount))
                    End If
                    ' An item takes its length byte, the selector byte when a character set is in
                    ' use, and its text bytes; a 20-byte item with a character set takes 22.
                    ipItemLen = 1 + CInt(IIf(uEIT.bbEEDCS, 1, 0)) + aeItmBuf.Length

                    ' Starts a new chunk when the item would push the current one past iMaxSplit;
                    ' lOPitem is the write offset inside the chunk.
                    If ilextagsave + ipItemLen > iMaxSplit Then
                        iSaveLenIp += 1
                        ReDim Preserve tauItems(iSaveLenIp)
                        ilextagsave = ipItemLen
                        lOPitem = 0
                    Else
                        lOPitem = ilextagsave
                        ilextagsave += ipItemLen

                    End If
                    ReDim Preserve tauItems(iSaveLenIp).bOP(ilextagsave - 1)
                    ' The stored length leaves out the length byte itself, so the 22-byte item
                    ' stores 21.
                    tauItems(iSaveLenIp).bOP(lOPitem) = ipItemLen - 1
                    lOPitem += 1

                    If uEIT.bbEEDCS Then
                        ' I have a CS
                        tauItems(iSaveLenIp).bOP(lOPitem) = uEIT.bEEDCS
                        lOPitem += 1
                    End If
                    For i2 = 0 To UBound(aeItmBuf)
                        tauItems(iSaveLenIp).bOP(lOPitem) = aeItmBuf(i2)

                        lOPitem += 1
                    Next i2
                Next iCount
                ' ilextagsave becomes the item bytes over all chunks.
                ilextagsave = 0
                For iCount = 0 To iSaveLenIp
                    ilextagsave += tauItems(iCount).bOP.Length
                Next iCount
            End If
        End If

        ' now the real length of the Descriptor

        ilenOPItms = ilextagsave + aeBuf.Length
        ' Number of the last descriptor: 600 bytes with a limit of 249 give 599 \ 249 = 2, so
        ' descriptors 0, 1 and 2 are written; 249 bytes fill descriptor 0 alone. Each item chunk
        ' needs a descriptor of its own, even when the text is too short to fill them.
        iLastDesc = Math.Max((ilenOPItms - 1) \ iMaxSplit, iSaveLenIp)

        ' From here on, lOPitem counts the bytes of aeBuf already written.
        lOPitem = 0
        ' With no items and no character set, 600 text bytes give descriptors carrying 249, 249
        ' and 102 bytes, which add 257, 257 and 110 bytes, 624 in all. Empty text with no items
        ' still gives one 8-byte descriptor.
        For iSave = 0 To iLastDesc
            ipItemLen = 0
            If iSaveLenIp > -1 And iSave <= iSaveLenIp Then
                ' a difficulty
                ipItemLen = tauItems(iSave).bOP.Length
            End If


            iMAx1 = ipItemLen + aeBuf.Length - lOPitem          ' this chunk plus the text not yet written
            ' ipt is what this descriptor carries: the chunk plus text, capped at iMaxSplit; i2
            ' below is the share left for text after the chunk.
            ipt = IIf(iMAx1 > iMaxSplit, iMaxSplit, iMAx1)
            i2 = ipt
            If iSave <= iSaveLenIp Then
                i2 = i2 - tauItems(iSave).bOP.Length
            End If
            ' The selector byte is counted only when this descriptor carries text.
            iEvLen = CInt(IIf(uEIT.bbEEDCS And i2 > 0, 1, 0)) + ipt

            i1 = UBound(abEIT)
            ' Tag and length byte (2), number byte, language (3) and the two length bytes (2) make
            ' the fixed 8; the length byte itself holds 6 + iEvLen.
            iDescLen = 8 + iEvLen

            ReDim Preserve abEIT(i1 + iDescLen)
            i1 = i1 + 1
            abEIT(i1) = &H4E
            i1 = i1 + 1
            abEIT(i1) = CByte(6 + iEvLen)
            i1 = i1 + 1
            sTF = Convert.ToString(iSave, 2)

            ' The high nibble is this descriptor's number and the low nibble the last number, so 1
            ' of 2 gives 0001 0010, that is 0x12. A value above 15 gives more than four digits,
            ' and Strings.Left then throws.
            sTF = Strings.Left("0000", 4 - Len(sTF)) & sTF
            sTF2 = Convert.ToString(iLastDesc, 2)
            sTF2 = Strings.Left("0000", 4 - Len(sTF2)) & sTF2

            abEIT(i1) = Convert.ToByte(sTF & sTF2, 2)
            i1 = i1 + 1
            sTF2 = uEIT.sEEDlang & Space(3 - Len(uEIT.sEEDlang))

            For iCount = 1 To 3
                abEIT(i1) = Asc(Mid(sTF2, iCount, 1))
                i1 = i1 + 1
            Next iCount
            If iSaveLenIp > -1 And iSave <= iSaveLenIp Then
                ' The chunk length already includes each item's length byte, so it is written
                ' directly as the items length field.
                abEIT(i1) = tauItems(iSave).bOP.Length()
                i1 += 1
                For iCount = 0 To UBound(tauItems(iSave).bOP)
                    abEIT(i1) = tauItems(iSave).bOP(iCount)
                    i1 += 1
                Next iCount
            Else
                abEIT(i1) = 0
                i1 += 1
            End If

            abEIT(i1) = CInt(IIf(uEIT.bbEEDCS And i2 > 0, 1, 0)) + i2
            i1 += 1


            If i2 > 0 Then
                If uEIT.bbEEDCS Then
                    abEIT(i1) = uEIT.bEEDCS
                    i1 = i1 + 1
                End If
                For iCount = 0 To i2 - 1
                    abEIT(i1) = aeBuf(lOPitem + iCount)
                    i1 = i1 + 1
                Next iCount
            End If

            ' Moves the text offset past what this descriptor wrote, so the next descriptor
            ' continues there.
            lOPitem += i2

            lW += iDescLen

        Next iSave
        Return lW

    End Function

    ''' <summary>
    ''' Reads a content descriptor and sets bCD. The byte after the length is split into two nibbles
    ''' and the next one is the user byte; any further bytes are skipped, so a length of 4 skips 2.
    ''' Returns the index after the descriptor.
    ''' </summary>
    Private Function tmDecodeContent(ByVal ipos As Int32, ByRef abEIT() As Byte, ByRef auEIT As uEITfileType) As Int32
        Dim tmep As String
        ipos += 1
        auEIT.bCD = True
        Dim ilen As Int32
        Dim iloads As Int32
        ilen = abEIT(ipos)
        ipos += 1
        iloads = 0
        tmep = Convert.ToString(abEIT(ipos), 2)
        ipos += 1
        tmep = Strings.Left("00000000", 8 - Len(tmep)) & tmep
        auEIT.bCDNib1 = Convert.ToByte(Strings.Left(tmep, 4), 2)
        auEIT.bCDNib2 = Convert.ToByte(Strings.Right(tmep, 4), 2)
        iloads += 1
        auEIT.bCDUser = abEIT(ipos)
        ipos += 1
        iloads += 1
        If iloads < ilen Then
            ipos += (ilen - iloads)
        End If
        Return ipos
    End Function

    ''' <summary>
    ''' Writes a content descriptor (tag 0x54) with one nibble pair and the user byte, and always
    ''' returns 4. Nibbles 3 and 1 give 0011 0001, that is 0x31; a nibble above 15 makes
    ''' Strings.Left throw.
    ''' </summary>
    Private Function tmEncodeContent(ByRef ueit As uEITfileType, ByRef abeit() As Byte) As Int32
        Dim iwork As Int32
        Dim i1 As Int32
        Dim tmep As String
        Dim tmep2 As String
        Dim TMEP3 As String
        iwork = 2 ' 2 Bytes
        i1 = UBound(abeit)
        ReDim Preserve abeit(2 + i1 + iwork)
        i1 += 1
        abeit(i1) = &H54
        i1 += 1
        abeit(i1) = CByte(iwork)
        i1 += 1


        tmep = Convert.ToString(CByte(ueit.bCDNib1), 2)
        tmep2 = Convert.ToString(CByte(ueit.bCDNib2), 2)
        TMEP3 = Strings.Left("0000", 4 - Len(tmep)) & tmep & Strings.Left("0000", 4 - Len(tmep2)) & tmep2
        abeit(i1) = Convert.ToByte(TMEP3, 2)
        i1 += 1


        abeit(i1) = Convert.ToByte(ueit.bCDUser)
        i1 += 1

        Return iwork + 2
    End Function

    ''' <summary>
    ''' Reads a component descriptor into a new auCP entry. After the length come a byte split into
    ''' bRes (high nibble) and bStream (low nibble), the type, the tag, three language characters,
    ''' and ilen - 6 bytes of text; a first text byte below 0x20 is the selector.
    ''' </summary>
    Private Function tmDecodeComponent(ByVal ipos As Int32, ByRef abEIT() As Byte, ByRef auEIT As uEITfileType) As Int32
        Dim ilen As Int32
        Dim tmep As String
        Dim i1 As Int32
        ipos += 1
        auEIT.iCntCP += 1
        ReDim Preserve auEIT.auCP(auEIT.iCntCP)
        auEIT.auCP(auEIT.iCntCP).bAct = True
        ilen = abEIT(ipos)
        ipos += 1
        tmep = Convert.ToString(abEIT(ipos), 2)
        tmep = Strings.Left("00000000", 8 - Len(tmep)) & tmep
        auEIT.auCP(auEIT.iCntCP).bRes = Convert.ToByte(Strings.Left(tmep, 4), 2)
        auEIT.auCP(auEIT.iCntCP).bStream = Convert.ToByte(Strings.Right(tmep, 4), 2)
        ipos += 1
        auEIT.auCP(auEIT.iCntCP).bType = abEIT(ipos)
        ipos += 1
        auEIT.auCP(auEIT.iCntCP).bTag = abEIT(ipos)
        ipos += 1
        For i1 = 1 To 3
            auEIT.auCP(auEIT.iCntCP).sLang &= Chr(abEIT(ipos))
            ipos += 1
        Next i1
        auEIT.auCP(auEIT.iCntCP).sLang = Trim(auEIT.auCP(auEIT.iCntCP).sLang)

        For i1 = 0 To ilen - 6 - 1
            If i1 = 0 And abEIT(ipos + i1) < &H20 Then
                auEIT.auCP(auEIT.iCntCP).bbCs = True
                auEIT.auCP(auEIT.iCntCP).bCs = abEIT(ipos + i1)
                ' The following is not corect as I don't know if i found the correkt one
                auEIT.bCS = auEIT.uED.bTitleCS
            Else
                auEIT.auCP(auEIT.iCntCP).sText = auEIT.auCP(auEIT.iCntCP).sText & Chr(abEIT(ipos + i1))
            End If

        Next i1
        ' The text is converted only after all of it has been collected, using the selector found.
        If auEIT.auCP(auEIT.iCntCP).bbCs Then
            auEIT.auCP(auEIT.iCntCP).sText = tmConvFromCS(auEIT.auCP(auEIT.iCntCP).bCs, auEIT.auCP(auEIT.iCntCP).sText)
        End If


        ' i1 ends at ilen - 6 after the loop, or at 0 when ilen is 6 or less, so this moves past
        ' the text.
        ipos += i1
        Return ipos

    End Function

    ''' <summary>
    ''' Appends a component descriptor (tag 0x50) and returns the bytes added. The body is 6 fixed
    ''' bytes, plus the selector byte whenever bbCs is set even with empty text, plus the text; 12
    ''' text bytes with a selector give a body of 19 and return 21.
    ''' </summary>
    Private Function tmEncodeComponent(ByRef uCP As uComponentType, ByRef abEIT() As Byte) As Int32
        Dim iLenBody, iLenBuffer, ilenTextBytes As Int32
        Dim aeBuf(0) As Byte
        Dim sTF, sTF2, sText As String
        Dim i1, i2 As Int32

        sText = uCP.sText
        If sText <> "" Then
            ' IIf evaluates both branches, so tmConvToCS is called even when bbCs is False.
            aeBuf = IIf(uCP.bbCs, tmConvToCS(uCP.bCs, sText), System.Text.Encoding.Default.GetBytes(sText))
            ilenTextBytes = UBound(aeBuf) + 1
        Else
            ilenTextBytes = 0
        End If
        iLenBody = 6 + CInt(IIf(uCP.bbCs, 1, 0)) + ilenTextBytes
        i1 = UBound(abEIT)
        iLenBuffer = 2 + iLenBody
        ReDim Preserve abEIT(i1 + iLenBuffer)
        i1 = i1 + 1
        abEIT(i1) = &H50
        i1 = i1 + 1
        abEIT(i1) = CByte(iLenBody)
        i1 = i1 + 1

        sTF = Convert.ToString(uCP.bRes, 2)

        sTF = Strings.Left("0000", 4 - Len(sTF)) & sTF
        sTF2 = Convert.ToString(uCP.bStream, 2)
        sTF2 = Strings.Left("0000", 4 - Len(sTF2)) & sTF2
        abEIT(i1) = Convert.ToByte(sTF & sTF2, 2)
        i1 = i1 + 1
        abEIT(i1) = uCP.bType
        i1 = i1 + 1
        abEIT(i1) = uCP.bTag
        i1 = i1 + 1
        sText = uCP.sLang & Space(3 - Len(uCP.sLang))

        For i2 = 1 To 3
            abEIT(i1) = Asc(Mid(sText, i2, 1))
            i1 = i1 + 1
        Next i2
        If uCP.bbCs Then
            abEIT(i1) = uCP.bCs
            i1 += 1
        End If

        If ilenTextBytes > 0 Then
            For i2 = 0 To UBound(aeBuf)
                abEIT(i1) = aeBuf(i2)
                i1 += 1
            Next i2
        End If
        Return iLenBuffer
    End Function

    ''' <summary>
    ''' Reads a parental rating descriptor into auPRD entries 1 onward. Each entry is three country
    ''' characters, trimmed, plus the rating byte in bFSK. ipos is ByRef, so the caller's variable
    ''' moves as well as being returned.
    ''' </summary>
    Private Function tmDecodeParental(ByRef ipos As Int32, ByRef abeit() As Byte, ByRef aueit As uEITfileType) As Int32
        Dim iLen, i1 As Int32
        Dim i2, maxloop1 As Int32
        ipos += 1
        aueit.bPRD = True

        iLen = abeit(ipos)
        ipos += 1
        ' The / division is floating point and rounds when assigned to Int32: a length of 8 gives
        ' 2 entries, and 6 gives 1.5, which rounds to 2.
        maxloop1 = iLen / 4
        For i1 = 1 To maxloop1
            ReDim Preserve aueit.auPRD(i1)
            aueit.auPRD(i1).bAct = True
            aueit.auPRD(i1).slcode = ""
            For i2 = 1 To 3
                aueit.auPRD(i1).slcode &= Chr(abeit(ipos))

                ipos += 1
            Next i2
            aueit.auPRD(i1).slcode = Trim(aueit.auPRD(i1).slcode)
            aueit.auPRD(i1).bFSK = abeit(ipos)
            ipos += 1
        Next i1
        ' After the loop i1 is one past maxloop1, so iCntPRD is the entry count, or 0 when none
        ' were read.
        aueit.iCntPRD = i1 - 1
        Return ipos
    End Function

    ''' <summary>
    ''' Appends a parental rating descriptor (tag 0x55) built from the active entries auPRD(0) to
    ''' auPRD(iCntPRD), four bytes each, and returns the length plus 2. Two active entries give
    ''' length 8 and return 10; none give length 0 and return 2.
    ''' </summary>
    Private Function tmEncodeParental(ByRef ueit As uEITfileType, ByRef abeit() As Byte) As Int32
        Dim ilen, ipit As Int32
        Dim i2 As Int32
        Dim i1 As Int32
        Dim iPRD As Integer = 0
        Dim PRDlen As Integer = 0
        Dim bytebuffer(0) As Byte
        For i1 = 0 To ueit.iCntPRD
            If ueit.auPRD(i1).bAct Then
                iPRD += 1
                ReDim Preserve bytebuffer(iPRD * 4 - 1)
                ' 1    2    3   4
                ' DEU  SPP  ENG 4 
                For i2 = 1 To 3
                    ' Mid on a code shorter than three characters yields an empty string, for
                    ' which Asc throws.
                    bytebuffer(PRDlen) = Asc(Mid(ueit.auPRD(i1).slcode, i2, 1))
                    PRDlen += 1
                Next i2
                bytebuffer(PRDlen) = ueit.auPRD(i1).bFSK
                PRDlen += 1
            End If
        Next i1
        ilen = PRDlen
        ipit = UBound(abeit)
        ReDim Preserve abeit(2 + ipit + ilen)
        ipit += 1
        abeit(ipit) = &H55
        ipit += 1
        abeit(ipit) = CByte(ilen)
        ipit += 1
        For i2 = 0 To PRDlen - 1
            abeit(ipit) = bytebuffer(i2)
            ipit += 1
        Next i2
        Return ilen + 2
    End Function

    ''' <summary>
    ''' Copies the title, description, start time or duration of the current EitFiles entry into the
    ''' matching metadata field, chosen by the Name of the clicked button.
    ''' </summary>
    Private Sub tmMetaGetFromEIT(ByVal sender As Object, ByVal e As System.EventArgs) Handles bu_m_rectime.Click, bu_m_desc.Click, bu_m_name.Click, bu_m_len.Click
        Select Case CType(sender, System.Windows.Forms.Button).Name
            Case "bu_m_name"
                tb_m_name.Text = EitFiles(iCurEIT).uED.sTitle
            Case "bu_m_desc"
                tb_m_desc.Text = EitFiles(iCurEIT).uED.sDesc
            Case "bu_m_rectime"
                dt_m_rectime.Value = EitFiles(iCurEIT).dStartTime
            Case "bu_m_len"
                dt_m_len.Value = EitFiles(iCurEIT).dDuration
        End Select
    End Sub

    ''' <summary>
    ''' Copies a metadata field into the matching EIT editor field, chosen by the Name of the
    ''' clicked button.
    ''' </summary>
    Private Sub tmEITGetFromMeta(ByVal sender As Object, ByVal e As System.EventArgs) Handles bu_m_len2.Click, bu_m_rectime2.Click, bu_m_desc2.Click, bu_m_name2.Click
        Select Case CType(sender, System.Windows.Forms.Button).Name
            Case "bu_m_name2"
                tb_ued_title.Text = tb_m_name.Text
            Case "bu_m_desc2"
                tb_ued_desc.Text = tb_m_desc.Text
            Case "bu_m_rectime2"
                dt_starttime.Value = dt_m_rectime.Value
            Case "bu_m_len2"
                dt_duration.Value = dt_m_len.Value
        End Select
    End Sub

    ''' <summary>
    ''' Shows the byte size of the .ts file named like the current EIT file, or a message in the
    ''' language set in sLang when that file is missing.
    ''' </summary>
    Private Sub tmGetTSfilesize(ByVal sender As Object, ByVal e As System.EventArgs) Handles bu_m_fsize.Click
        Dim sFile As String = EitFiles(iCurEIT).sFileName
        ' Replaces the last four characters, so rec.eit becomes rec.ts; a name shorter than four
        ' characters makes Strings.Left throw.
        sFile = Strings.Left(sFile, Len(sFile) - 4) & ".ts"
        Dim fiTS As System.IO.FileInfo
        If System.IO.File.Exists(sFile) Then
            fiTS = My.Computer.FileSystem.GetFileInfo(sFile)
            tb_m_filesize.Text = CStr(fiTS.Length)
        Else
            ' bBusy is True only for as long as the message box is open.
            bBusy = True
            Select Case sLang
                Case "DE"
                    MsgBox("Datei " & sFile & " nicht gefunden!", MsgBoxStyle.Critical, "edEIT - Fehler")
                Case "ES"
                    MsgBox("No encontré el archivo " & sFile & " !", MsgBoxStyle.Critical, "edEIT - Error")
                Case "CS"
                    MsgBox("Soubor " & sFile & " nenalezen!!", MsgBoxStyle.Critical, "edEIT - Chyba")
                Case Else
                    MsgBox("File " & sFile & " not found!", MsgBoxStyle.Critical, "edEIT - Error")
            End Select
            bBusy = False
        End If
    End Sub
End Class
