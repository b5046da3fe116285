Partial Public Class EitEditorForm
    Inherits Form

    ''' <summary>
    ''' Turns a charset selector byte into its display name, and tmGetCharSetCode maps each listed
    ''' name back to the same byte. Code 0 gives empty text, and codes 12 to 15 have no case, so
    ''' they get the reserved label like 8 and 22 and up.
    ''' </summary>
    Private Function tmGetCharSetText(ByVal bcode As Byte) As String

        Select Case bcode
            Case 0
                Return ""
            Case 1 To 7, 9 To 11
                ' Part number is code plus 4, so 1 gives 8859-5 and 11 gives 8859-15. Code 8 falls
                ' through to reserved.
                Return "ISO/IEC 8859-" & CStr(bcode + 4)
            Case 16
                Return "ISO/IEC 8859"
            Case 17
                Return "ISO/IEC 10646"
            Case 18
                Return "KSX1001-2004"
            Case 19
                Return "GB-2312-1980"
            Case 20
                Return "Big5 subset of ISO/IEC 10646"
            Case 21
                Return "UTF-8"
            Case Else
                ' Any other or unset language falls back to English.
                Select Case sLang
                    Case "DE"
                        Return "reserviert"
                    Case "ES"
                        Return "reservado"
                    Case "CS"
                        Return "rezervováno"
                    Case Else
                        Return "reserved"
                End Select
        End Select

    End Function
    Private Function tmGetCharSetCode(ByVal sText As String) As Byte

        ' Matching ignores case through UCase, which is why the Big5 case is written in capitals.
        ' The digits are still read from the unchanged sText.
        Select Case UCase(sText)

            Case "ISO/IEC 8859-5", "ISO/IEC 8859-6", "ISO/IEC 8859-7", "ISO/IEC 8859-8", "ISO/IEC 8859-9"
                ' One-digit parts use only the last character, so "ISO/IEC 8859-7" gives 7 - 4 =
                ' 3.
                Return CByte(CInt(Microsoft.VisualBasic.Right(sText, 1)) - 4)
            ' "ISO/IEC 8859-12" is not listed and yields 0, matching the gap at code 8.
            Case "ISO/IEC 8859-10", "ISO/IEC 8859-11", "ISO/IEC 8859-13", "ISO/IEC 8859-14", "ISO/IEC 8859-15"
                ' Two-digit parts need the last two characters, so "ISO/IEC 8859-13" gives 13 - 4
                ' = 9.
                Return CByte(CInt(Microsoft.VisualBasic.Right(sText, 2)) - 4)
            ' Codes 16 to 21 below mirror tmGetCharSetText one to one.
            Case "ISO/IEC 8859"
                Return 16
            Case "ISO/IEC 10646"
                Return 17
            Case "KSX1001-2004"
                Return 18
            Case "GB-2312-1980"
                Return 19
            Case "BIG5 SUBSET OF ISO/IEC 10646"
                Return 20
            Case "UTF-8"
                Return 21
            Case Else
                ' Every other name, including the reserved text, yields 0.
                Return 0

        End Select

    End Function
End Class
