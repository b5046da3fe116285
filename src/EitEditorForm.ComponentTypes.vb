' Turns a pair of hexadecimal codes, a stream type and a component type, into a readable label for
' an EIT component, and handles the form's disposal. The label comes from a nested lookup: the
' stream type selects a table, and the component type selects a row in it. The language held in
' sLang is read twice. It first sets the shared "reserved" and "user defined" fallback words, and
' later picks translated wording for rows that have it. Rows without translations return the same
' technical text in every language. Dispose releases the components container before the base
' form's cleanup.
Partial Public Class EitEditorForm
    Inherits System.Windows.Forms.Form

#Region "--- Private Functions ---"

    ''' <summary>
    ''' Both arguments are hex text. The first byte chooses one of seven tables, and the second byte
    ''' is looked up in that table. For example, sStTxt "02" and sCpTxt "40" parse to 2 and 64,
    ''' which gives the visually-impaired MPEG-1 audio label. The wording for that label depends on
    ''' sLang. Input that fits no row falls back to the localized "reserved" text, or to the "user
    ''' defined" text where a table has a user range.
    ''' </summary>
    Private Function tmConvCompType(sStTxt As String, sCpTxt As String) As String
        Dim sResult As String
        Dim sRsvdSt As String
        Dim sUsrdSt As String
        ' Only "DE", "ES" and "CS" are matched exactly. Any other value, including Nothing, takes
        ' the English Case Else. The two fallback words set here are reused by every table below,
        ' so a new language needs an entry here as well as in the nested selects.
        Select Case sLang
            Case "DE"
                sRsvdSt = "reserviert"
                sUsrdSt = "benutzerdefiniert"
            Case "ES"
                sRsvdSt = "reservado"
                sUsrdSt = "definido por el usuario"
            Case "CS"
                sRsvdSt = "rezervováno"
                sUsrdSt = "definováno uživatelem"
            Case Else
                sRsvdSt = "reserved"
                sUsrdSt = "user defined"
        End Select
        ' Convert.ToByte with base 16 throws on text that is not hex or whose value is above FF,
        ' so malformed input raises an exception instead of reaching a reserved branch. Because
        ' sCpTxt is parsed only inside a matched stream branch, a stream type outside 1 to 7
        ' returns "reserved" without ever reading the component text.
        Select Case Convert.ToByte(sStTxt, 16) 'only convert and select Stream Type ID first
            Case 1
                Select Case Convert.ToByte(sCpTxt, 16) 'convert and select Component Type ID second
                    ' Case values are decimal, while the inputs are hex. A component text of "0B"
                    ' therefore lands on Case 11, and "10" lands on Case 16.
                    Case 1 : sResult = "MPEG-2, 4:3, 25Hz"
                    Case 2 : sResult = "MPEG-2, 16:9 pan, 25Hz"
                    Case 3 : sResult = "MPEG-2, 16:9, 25 Hz"
                    Case 4 : sResult = "MPEG-2, >16:9, 25Hz"
                    Case 5 : sResult = "MPEG-2, 4:3, 30Hz"
                    Case 6 : sResult = "MPEG-2, 16:9 pan, 30Hz"
                    Case 7 : sResult = "MPEG-2, 16:9, 30 Hz"
                    Case 8 : sResult = "MPEG-2, >16:9, 30Hz"
                    Case 9 : sResult = "MPEG-2, HD, 4:3, 25Hz"
                    Case 10 : sResult = "MPEG-2, HD, 16:9 pan, 25Hz"
                    Case 11 : sResult = "MPEG-2, HD, 16:9, 25Hz"
                    Case 12 : sResult = "MPEG-2, HD, >16:9, 25Hz"
                    Case 13 : sResult = "MPEG-2, HD, 4:3, 30Hz"
                    Case 14 : sResult = "MPEG-2, HD, 16:9 pan, 30Hz"
                    Case 15 : sResult = "MPEG-2, HD, 16:9, 30Hz"
                    Case 16 : sResult = "MPEG-2, HD, >16:9, 30Hz"
                    ' 176 To 254 is inclusive, which in hex is "B0" through "FE". "FF" (255) and
                    ' the unlisted values 0 and 17 to 175 fall to Case Else and report reserved.
                    Case 176 To 254 : sResult = sUsrdSt
                    Case Else : sResult = sRsvdSt
                End Select
            Case 2
                Select Case Convert.ToByte(sCpTxt, 16) 'convert and select Component Type ID second
                    Case 1 : sResult = "MPEG-1 L2 Audio, mono"
                    Case 2 : sResult = "MPEG-1 L2 Audio, dual mono"
                    Case 3 : sResult = "MPEG-1 L2 Audio, stereo"
                    ' Rows that carry a language word nest a second Select on sLang. A language
                    ' other than the three listed gets the English text in Case Else.
                    Case 4
                        Select Case sLang
                            Case "DE" : sResult = "MPEG-1 L2 Audio, mehrsprachig/mehrkanalig"
                            Case "ES" : sResult = "MPEG-1 L2 Audio, plurilingüe/multicanal"
                            Case "CS" : sResult = "MPEG-1 L2 Audio, vícejazyčný/vícekanálový"
                            Case Else : sResult = "MPEG-1 L2 Audio, multi-lingual/multi-channel"
                        End Select
                    Case 5 : sResult = "MPEG-1 L2 Audio, surround sound"
                    ' Case 64 is hex "40". Cases 64, 65, 66, 71 and 72 are the only values listed
                    ' between 6 and 175, so "44" (68) reports reserved.
                    Case 64
                        Select Case sLang
                            Case "DE" : sResult = "MPEG-1 L2 Audio, für Sehbehinderte"
                            ' ChrW(160) is a non-breaking space, so "con" and "deficiencias" stay
                            ' on one line when the label wraps.
                            Case "ES" : sResult = "MPEG-1 L2 Audio, para personas con" & ChrW(160) & "deficiencias de visión"
                            Case "CS" : sResult = "MPEG-1 L2 Audio, pro zrakově postižené"
                            Case Else : sResult = "MPEG-1 L2 Audio, for the visually impaired"
                        End Select
                    Case 65
                        Select Case sLang
                            Case "DE" : sResult = "MPEG-1 L2 Audio, für Höhrgeschädigte"
                            Case "ES" : sResult = "MPEG-1 L2 Audio, para personas con discapacidad auditiva"
                            Case "CS" : sResult = "MPEG-1 L2 Audio, pro sluchově postižené"
                            Case Else : sResult = "MPEG-1 L2 Audio, for the hard of hearing"
                        End Select
                    Case 66 : sResult = "MPEG-1 L2 Audio, receiver mix supp."
                    Case 71 : sResult = "MPEG-1 L2 Audio, receiver-mix"
                    Case 72 : sResult = "MPEG-1 L2 Audio, broadcast-mix"
                    Case 176 To 254 : sResult = sUsrdSt
                    Case Else : sResult = sRsvdSt
                End Select
            Case 3
                Select Case Convert.ToByte(sCpTxt, 16) 'convert and select Component Type ID second
                    ' Stream type 3 covers teletext, VBI and subtitle rows, so its component table
                    ' is much larger than the others.
                    Case 1 : sResult = "EBU Teletext"
                    Case 2
                        Select Case sLang
                            Case "DE" : sResult = "EBU Teletext, begleitend"
                            Case "ES" : sResult = "EBU Teletext, acompañando"
                            Case "CS" : sResult = "EBU Teletext, doprovodné"
                            Case Else : sResult = "EBU Teletext, associated"
                        End Select
                    Case 3 : sResult = "VBI data"
                    ' Cases 16 to 21 only give DE and CS their own abbreviation. Spanish falls to
                    ' Case Else and shows the English "DVB ST" wording, while cases 32 to 37 do
                    ' return Spanish text.
                    Case 16
                        Select Case sLang
                            Case "DE" : sResult = "DVB UT"
                            Case "CS" : sResult = "DVB PT"
                            Case Else : sResult = "DVB ST"
                        End Select
                    Case 17
                        Select Case sLang
                            Case "DE" : sResult = "DVB UT, 4:3"
                            Case "CS" : sResult = "DVB PT, 4:3"
                            Case Else : sResult = "DVB ST, 4:3"
                        End Select
                    Case 18
                        Select Case sLang
                            Case "DE" : sResult = "DVB UT, 16:9"
                            Case "CS" : sResult = "DVB PT, 16:9"
                            Case Else : sResult = "DVB ST, 16:9"
                        End Select
                    Case 19
                        Select Case sLang
                            Case "DE" : sResult = "DVB UT, 2.21:1"
                            Case "CS" : sResult = "DVB PT, 2.21:1"
                            Case Else : sResult = "DVB ST, 2.21:1"
                        End Select
                    Case 20
                        Select Case sLang
                            Case "DE" : sResult = "DVB UT, HD"
                            Case "CS" : sResult = "DVB PT, HD"
                            Case Else : sResult = "DVB ST, HD"
                        End Select
                    Case 21
                        Select Case sLang
                            Case "DE" : sResult = "DVB UT, 3D"
                            Case "CS" : sResult = "DVB PT, 3D"
                            Case Else : sResult = "DVB ST, 3D"
                        End Select
                    Case 32
                        Select Case sLang
                            Case "DE" : sResult = "DVB UT, für Hörgeschädigte"
                            Case "ES" : sResult = "DVB ST, para personas con discapacidad auditiva"
                            Case "CS" : sResult = "DVB PT, pro sluchově postižené"
                            Case Else : sResult = "DVB ST, for the hard of hearing"
                        End Select
                    Case 33
                        Select Case sLang
                            Case "DE" : sResult = "DVB UT, 4:3, für Hörgeschädigte"
                            Case "ES" : sResult = "DVB ST, 4:3, para personas con discapacidad auditiva"
                            Case "CS" : sResult = "DVB PT, 4:3, pro sluchově postižené"
                            Case Else : sResult = "DVB ST, 4:3, for the hard of hearing"
                        End Select
                    Case 34
                        Select Case sLang
                            Case "DE" : sResult = "DVB UT, 16:9, für Hörgeschädigte"
                            Case "ES" : sResult = "DVB ST, 16:9, para personas con discapacidad auditiva"
                            Case "CS" : sResult = "DVB PT, 16:9, pro sluchově postižené"
                            Case Else : sResult = "DVB ST, 16:9, for the hard of hearing"
                        End Select
                    Case 35
                        Select Case sLang
                            Case "DE" : sResult = "DVB UT, 2.21:1, für Hörgeschädigte"
                            Case "ES" : sResult = "DVB ST, 2.21:1, para personas con discapacidad auditiva"
                            Case "CS" : sResult = "DVB PT, 2.21:1, pro sluchově postižené"
                            Case Else : sResult = "DVB ST, 2.21:1, for the hard of hearing"
                        End Select
                    Case 36
                        Select Case sLang
                            Case "DE" : sResult = "DVB UT, HD, für Hörgeschädigte"
                            Case "ES" : sResult = "DVB ST, HD, para personas con discapacidad auditiva"
                            Case "CS" : sResult = "DVB PT, HD, pro sluchově postižené"
                            ' The English HD row has no comma before "for", unlike its neighbours,
                            ' so code that splits this label on commas would see one part fewer.
                            Case Else : sResult = "DVB ST, HD for the hard of hearing"
                        End Select
                    Case 37
                        Select Case sLang
                            Case "DE" : sResult = "DVB UT, 3D, für Hörgeschädigte"
                            Case "ES" : sResult = "DVB ST, 3D, para personas con discapacidad auditiva"
                            Case "CS" : sResult = "DVB PT, 3D, pro sluchově postižené"
                            Case Else : sResult = "DVB ST, 3D, for the hard of hearing"
                        End Select
                    ' 48 and 49 are hex "30" and "31". The DE, ES and CS texts tell the two rows
                    ' apart only by the trailing (1) and (2), while the English texts name them
                    ' open and closed.
                    Case 48
                        Select Case sLang
                            Case "DE" : sResult = "Zeichensprache für Hörgeschädigte (1)"
                            Case "ES" : sResult = "Lenguaje de señas para sordos (1)"
                            Case "CS" : sResult = "Podtitul pro neslyšící - interpretace znakové řeči (1)"
                            Case Else : sResult = "Open sign language interpretation for the deaf"
                        End Select
                    Case 49
                        Select Case sLang
                            Case "DE" : sResult = "Zeichensprache für Hörgeschädigte (2)"
                            Case "ES" : sResult = "Lenguaje de señas para sordos (2)"
                            Case "CS" : sResult = "Podtitul pro neslyšící - interpretace znakové řeči (2)"
                            Case Else : sResult = "Closed sign language interpretation for the deaf"
                        End Select
                    ' Component value 64 means something different under stream type 3 than under
                    ' stream types 2 and 6. The table has to be chosen first, which is why the
                    ' stream byte is parsed before the component byte.
                    Case 64
                        Select Case sLang
                            Case "DE" : sResult = "abgetastet vom Quellmaterial"
                            Case "ES" : sResult = "muestreado del original"
                            Case "CS" : sResult = "video převzorkované z SD zdrojového materiálu"
                            Case Else : sResult = "video up-sampled from source material"
                        End Select
                    Case 176 To 254 : sResult = sUsrdSt
                    Case Else : sResult = sRsvdSt
                End Select
            Case 4
                Select Case Convert.ToByte(sCpTxt, 16) 'convert and select Component Type ID second
                    ' Stream type 4 splits the whole byte at 127/128 and has no reserved or
                    ' user-defined range, so any parseable component text yields an AC3 label.
                    ' "7F" gives plain AC3 and "80" gives the enhanced label. Only Spanish has its
                    ' own wording here.
                    Case 0 To 127 : sResult = "AC3 Audio"
                    Case Else
                        Select Case sLang
                            Case "ES" : sResult = "AC3 Audio, mejorado"
                            Case Else : sResult = "AC3 Audio, enhanced"
                        End Select
                End Select
            Case 5
                Select Case Convert.ToByte(sCpTxt, 16) 'convert and select Component Type ID second
                    ' Unlike the MPEG-2 table, values 2, 6, 9, 10, 13 and 14 are not listed.
                    ' Inputs such as "02" or "0E" therefore report reserved under stream type 5.
                    Case 1 : sResult = "H264/AVC, 4:3, 25Hz"
                    Case 3 : sResult = "H264/AVC, 16:9, 25Hz"
                    Case 4 : sResult = "H264/AVC, >16:9, 25Hz"
                    Case 5 : sResult = "H264/AVC, 4:3, 30Hz"
                    Case 7 : sResult = "H264/AVC, 16:9, 30Hz"
                    Case 8 : sResult = "H264/AVC, >16:9, 30Hz"
                    Case 11 : sResult = "H264/AVC, HD, 16:9, 25Hz"
                    Case 12 : sResult = "H264/AVC, HD, >16:9, 25Hz"
                    Case 15 : sResult = "H264/AVC, HD, 16:9, 30Hz"
                    Case 16 : sResult = "H264/AVC, HD, >16:9, 30Hz"
                    ' The 3D and MVC rows 128 to 132 are hex "80" to "84". They sit below the
                    ' user-defined range starting at 176, so "85" through "AF" report reserved.
                    Case 128 : sResult = "H264/AVC, 3D-SBS HD, 16:9, 25Hz"
                    Case 129 : sResult = "H264/AVC, 3D-TAB HD, 16:9, 25Hz"
                    Case 130 : sResult = "H264/AVC, 3D-SBS HD, 16:9, 30Hz"
                    Case 131 : sResult = "H264/AVC, 3D-TAB HD, 16:9, 30Hz"
                    Case 132
                        Select Case sLang
                            Case "DE" : sResult = "H264/MVC, abhängig"
                            Case "ES" : sResult = "H264/MVC, dependiente"
                            Case "CS" : sResult = "H264/MVC, závislý pohled"
                            Case Else : sResult = "H264/MVC, dependent view"
                        End Select
                    Case 176 To 254 : sResult = sUsrdSt
                    Case Else : sResult = sRsvdSt
                End Select
            Case 6
                Select Case Convert.ToByte(sCpTxt, 16) 'convert and select Component Type ID second
                    Case 1 : sResult = "HE-AAC Audio, mono"
                    Case 3 : sResult = "HE-AAC Audio, stereo"
                    Case 5 : sResult = "HE-AAC Audio, surround"
                    Case 64
                        Select Case sLang
                            Case "DE" : sResult = "HE-AAC Audio, für Sehbehinderte"
                            Case "ES" : sResult = "HE-AAC Audio, para personas con" & ChrW(160) & "deficiencias de visión"
                            Case "CS" : sResult = "HE-AAC Audio, pro zrakově postižené"
                            Case Else : sResult = "HE-AAC Audio, for the visually impaired"
                        End Select
                    Case 65
                        Select Case sLang
                            Case "DE" : sResult = "HE-AAC Audio, für Gehörlose"
                            Case "ES" : sResult = "HE-AAC Audio, para personas con discapacidad auditiva"
                            Case "CS" : sResult = "HE-AAC Audio, pro sluchově postižené"
                            Case Else : sResult = "HE-AAC Audio, for the hard of hearing"
                        End Select
                    Case 66 : sResult = "HE-AAC Audio, receiver-mix supp.2"
                    Case 67 : sResult = "HE-AAC v2 Audio, stereo"
                    Case 68
                        Select Case sLang
                            Case "DE" : sResult = "HE-AAC v2 Audio, für Sehbehinderte"
                            Case "ES" : sResult = "HE-AAC v2 Audio, para personas con" & ChrW(160) & "deficiencias de visión"
                            Case "CS" : sResult = "HE-AAC v2 Audio, pro zrakově postižené"
                            Case Else : sResult = "HE-AAC v2 Audio, for the visually impaired"
                        End Select
                    Case 69
                        Select Case sLang
                            Case "DE" : sResult = "HE-AAC v2 Audio, für Gehörlose"
                            Case "ES" : sResult = "HE-AAC v2 Audio, para personas con discapacidad auditiva"
                            Case "CS" : sResult = "HE-AAC v2 Audio, pro sluchově postižené"
                            Case Else : sResult = "HE-AAC v2 Audio, for the hard of hearing"
                        End Select
                    Case 70 : sResult = "HE-AAC v2 Audio, receiver-mix supp."
                    ' Rows 71 to 74 have no Spanish case, so with sLang "ES" they return the
                    ' English "for the visually impaired" text.
                    Case 71
                        Select Case sLang
                            Case "DE" : sResult = "HE-AAC Audio, receiver-mix, für Sehbehinderte"
                            Case "CS" : sResult = "HE-AAC Audio, receiver-mix, pro zrakově postižené"
                            Case Else : sResult = "HE-AAC Audio, receiver-mix, for the visually impaired"
                        End Select
                    Case 72
                        Select Case sLang
                            Case "DE" : sResult = "HE-AAC Audio, broadcast-mix, für Sehbehinderte"
                            Case "CS" : sResult = "HE-AAC Audio, broadcast-mix, pro zrakově postižené"
                            Case Else : sResult = "HE-AAC Audio, broadcast-mix, for the visually impaired"
                        End Select
                    Case 73
                        Select Case sLang
                            Case "DE" : sResult = "HE-AAC v2 Audio, receiver-mix, für Sehbehinderte"
                            Case "CS" : sResult = "HE-AAC v2 Audio, receiver-mix, pro zrakově postižené"
                            Case Else : sResult = "HE-AAC v2 Audio, receiver-mix, for the visually impaired"
                        End Select
                    Case 74
                        Select Case sLang
                            Case "DE" : sResult = "HE-AAC v2 Audio, broadcast-mix, für Sehbehinderte"
                            Case "CS" : sResult = "HE-AAC v2 Audio, broadcast-mix, pro zrakově postižené"
                            Case Else : sResult = "HE-AAC v2 Audio, broadcast-mix, for the visually impaired"
                        End Select
                    ' Here too, "FF" is excluded by the 254 upper bound and reports reserved
                    ' instead of user defined.
                    Case 176 To 254 : sResult = sUsrdSt
                    Case Else : sResult = sRsvdSt
                End Select
            Case 7
                Select Case Convert.ToByte(sCpTxt, 16) 'convert and select Component Type ID second
                    ' Stream type 7 has no user-defined range. Every value from "80" to "FF"
                    ' reports reserved.
                    Case 0 To 127 : sResult = "DTS / DTS-HD"
                    Case Else : sResult = sRsvdSt
                End Select
            ' The outer fallback catches stream bytes 0 and 8 to 255. For example, "08" returns
            ' reserved without parsing sCpTxt.
            Case Else : sResult = sRsvdSt
        End Select
        ' Every branch above, nested ones included, ends in a Case Else or a full range, so
        ' sResult is assigned on every path that does not throw during parsing.
        Return sResult
    End Function

#End Region

    ''' <summary>
    ''' Clean up any resources being used.
    ''' </summary>
    ''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base form's Dispose run even when disposing the component
        ' container throws, so the form's own cleanup is not skipped.
        Try
            ' When disposing is False, the managed container is left alone and only the base
            ' cleanup runs. The Nothing test skips the call when no container was ever assigned to
            ' components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base call comes last, after the owned components are released, and it receives
            ' the same disposing flag.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
