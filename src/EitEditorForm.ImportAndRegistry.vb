' Imports CPD entries from an XML file into the EIT selected by iCurEIT, builds and saves a new
' EIT from a metadata file, and reads or stores user settings under the current user's registry
' hive. The CPD import runs in three passes: it reads each CPD element's attributes into a scratch
' array, marks entries whose values fail the checks as inactive, then asks the user and copies the
' remaining active ones into EitFiles(iCurEIT).auCP. All user messages pick their wording from the
' form-level sLang, and CPD import mode comes from sCPDImportType. The bBusy flag is raised while
' the import runs and while the overwrite question is open, and tmIsBusy reports it to callers
' outside the form.
Partial Public Class EitEditorForm
    Inherits System.Windows.Forms.Form

    Private Sub tmImportCPD(ByVal sfn As String)
        ' aut is a scratch copy of the file's CPDs, indexed in file order, so index j becomes the
        ' user-visible row number j + 1 in the fault list.
        Dim aut() As uComponentType, CPnum As Integer
        Dim xmlread As Xml.XmlTextReader
        Dim j As Integer, k As Integer
        Dim bEITchg As Boolean, bok As Boolean
        Dim wrngTxt As String, tmpInt As Integer, msgResult As MsgBoxResult
        Dim bbcs As Byte, bFirst As Boolean

        xmlread = New Xml.XmlTextReader(sfn)
        bBusy = True
        bEITchg = False
        ReDim aut(0)
        ' CPnum is the highest used index of aut, not a count, so -1 means no CPD element has been
        ' seen yet.
        CPnum = -1 'count of CPDs
        Try
        While xmlread.Read
            Select Case xmlread.NodeType
                Case Xml.XmlNodeType.Element
                    Select Case xmlread.Name
                        Case "CPD"
                            ' Each CPD element gets its own slot before its attributes are
                            ' checked, so faulty entries keep their position and can be reported
                            ' by number.
                            CPnum += 1
                            ReDim Preserve aut(CPnum)
                            aut(CPnum).bAct = True
                            ' Imported entries are created active with bRes fixed at 15, and any
                            ' failure below only clears bAct.
                            aut(CPnum).bRes = 15
                            If xmlread.AttributeCount > 0 Then 'menge der attribute > 0 ?
                                Try 'CPDs aus XML "einsammeln"
                                    While xmlread.MoveToNextAttribute 'zu naechstem attribut springen
                                        Select Case LCase(xmlread.Name)
                                            Case "stream"
                                                aut(CPnum).bStream = xmlread.Value
                                            Case "type"
                                                ' The value is parsed as hexadecimal, so type="1F"
                                                ' gives 31; a non-hex value or one above FF throws
                                                ' and is caught below, which marks this CPD
                                                ' inactive.
                                                aut(CPnum).bType = Convert.ToByte(xmlread.Value, 16) 'dezimal-codierten hex-wert...
                                            Case "tag"
                                                aut(CPnum).bTag = xmlread.Value
                                            Case "language"
                                                aut(CPnum).sLang = xmlread.Value
                                            Case "text"
                                                aut(CPnum).sText = xmlread.Value
                                            Case "charset"
                                                ' A charset is only recorded when tmGetCharSetCode
                                                ' returns a non-zero code, so an unknown name leaves
                                                ' bbCs False and the entry uses no explicit charset.
                                                bbcs = tmGetCharSetCode(xmlread.Value)
                                                If bbcs <> 0 Then
                                                    aut(CPnum).bCs = bbcs
                                                    aut(CPnum).bbCs = True
                                                End If
                                        End Select
                                    End While
                                Catch ex As Exception
                                    aut(CPnum).bAct = False  'ungueltige CPD haben kein gueltiges xml und muessen folglich ausgeschlossen werden
                                End Try
                            Else
                                aut(CPnum).bAct = False 'CPDs ohne attribute koennen auch nicht importiert werden
                            End If
                    End Select
            End Select
        End While
        Catch ex As Xml.XmlException
            ' A malformed file ends the reading; what could not be read counts as one faulty CPD.
            CPnum += 1
            ' The extra slot keeps its default bAct of False, so the unreadable remainder of the
            ' file is listed as one more faulty row.
            ReDim Preserve aut(CPnum)
        End Try
        xmlread.Close()
        xmlread = Nothing

        If CPnum > -1 Then
            For j = 0 To CPnum 'CPDs ignorieren bei zweifelhaftem inhalt 
                With aut(j)
                    If .bAct Then
                        ' Only stream values 1 to 7 are accepted; 0, which is also the value when
                        ' the attribute is missing, drops the entry.
                        If .bStream = 0 Or .bStream > 7 Then .bAct = False
                        bbcs = .bTag
                        For k = 0 To CPnum
                            ' An entry is dropped when any other still-active entry has the same
                            ' tag; with tags 3, 5, 3 the first is dropped at j = 0, and at j = 2
                            ' the first no longer counts, so the last duplicate survives.
                            If Not j = k And (aut(k).bAct And .bTag = aut(k).bTag) Then .bAct = False : Exit For 'CPD kommt als stream und als component vor = ungueltig
                        Next
                        If .bbCs And .bCs = 0 Then .bAct = False 'charset-element fehlerhaft: bbcs ist gesetzt, aber code (bCS) = 0
                    End If
                End With
            Next

            wrngTxt = ""
            ' tmpInt starts at the number of read entries and is decremented for each inactive
            ' one, leaving the count that can still be imported.
            tmpInt = CPnum + 1
            For j = 0 To CPnum 'fehlerhafte CPDs detektieren und nummern sammeln
                ' For inactive rows 2 and 5 with English wording this builds "No. 2, No. 5, ", and
                ' the trailing separator is cut off before it is shown.
                If Not aut(j).bAct Then tmpInt -= 1 : If sLang = "DE" Then wrngTxt += "Nr. " & j + 1 & ", " Else wrngTxt += "No. " & j + 1 & ", "
            Next
            ' bok means cancel here: once it is True, nothing is written to the current EIT.
            bok = False
            ' When no entry survives, the user only gets a warning and the current EIT is left
            ' untouched.
            If tmpInt < 1 Then 'CPD-menge ist 0? (wohl offensichtlich "falsche" xml-datei geladen, z.b. metadaten mit "richtiger" endung)
                Select Case sLang
                    Case "DE" : MsgBox("Die Importdatei ist fehlerhaft oder weist keine importierbare CPDs auf!" & vbNewLine & "Der Vorgang wurde abgebrochen.", MsgBoxStyle.Exclamation, "edEIT - Warnung")
                    Case "ES" : MsgBox("El archivo de importación está dañado o no contiene CPD que puedan ser utilizados!" & vbNewLine & "La importacíon fue cancelada.", MsgBoxStyle.Exclamation, "edEIT - Advertencia")
                    Case "CS" : MsgBox("Importovaný soubor je poškozený a nebo nemá žádné použitelné CPD!" & vbNewLine & "Import byl zrušen.", MsgBoxStyle.Exclamation, "edEIT - Upozornění")
                    Case Else : MsgBox("The import file Is defect Or has no CPDs that can be used." & vbNewLine & "The import was canceled.", MsgBoxStyle.Exclamation, "edEIT - Warning")
                End Select
                bok = True
            Else
                If wrngTxt <> "" Then 'fehlerhafte cpds gefunden? benutzer fragen ob er mit den uebrigen weitermachen will
                    wrngTxt = Microsoft.VisualBasic.Left(wrngTxt, Len(wrngTxt) - 2)
                    Select Case sLang
                        Case "DE" : msgResult = MsgBox("Die Importdatei weist fehlerhafte Einträge auf!" & vbNewLine & "Fehlerhafte CPD Zeile: " & "  " & wrngTxt & vbNewLine & vbNewLine & "Sollen die restlichen CPD (" & tmpInt & ")  importiert werden?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.Critical, "edEIT - Warnung")
                        Case "ES" : msgResult = MsgBox("El archivo contiene elementos dañados!" & vbNewLine & "Linea(s) CPD dañada(s): " & wrngTxt & vbNewLine & vbNewLine & "¿Desea la importacíón de los CPD (" & tmpInt & ")  restantes?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.Critical, "edEIT - Advertencia")
                        Case "CS" : msgResult = MsgBox("Importovaný soubor obsahuje chybné položky!" & vbNewLine & "Chybné CPD řádky: " & wrngTxt & vbNewLine & vbNewLine & "Mají být zbylé položky (" & tmpInt & ")  importovány?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.Critical, "edEIT - Upozornění")
                        Case Else : msgResult = MsgBox("The import file contains faulty Items!" & vbNewLine & "Defect CPD row(s): " & wrngTxt & vbNewLine & vbNewLine & "Shall the left items (" & tmpInt & ") be imported?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.Critical, "edEIT - Warning")
                    End Select
                    ' Answering No cancels the whole import, while Yes goes on with only the
                    ' active entries.
                    If msgResult = MsgBoxResult.No Then bok = True 'abbrechen waehlt = import abgebrochen
                End If
            End If
            If Not bok Then
                With EitFiles(iCurEIT)
                    ' In OVERRIDE mode every existing CPD is removed first, with iCntCP = -1
                    ' marking an empty list, and the grid is refreshed at once so it never shows
                    ' the old rows.
                    If UCase(sCPDImportType) = "OVERRIDE" Then
                        ReDim .auCP(0)
                        .iCntCP = -1 'alle vorhandenen cpds entfernen
                        bEITchg = True
                        tmFillDGV_CPD(iCurEIT)
                    End If
                    For j = 0 To CPnum 'versuchen, gefundene daten setzen
                        If aut(j).bAct Then
                            bFirst = True
                            ' In APPEND mode an entry is skipped, with a warning, when its tag is
                            ' already used by an active CPD of the EIT; any other mode value
                            ' neither clears nor checks and simply appends.
                            If UCase(sCPDImportType) = "APPEND" Then 'gefundenen datensatz nur anhaengen, wenn tag noch frei
                                For k = 0 To .iCntCP
                                    If .auCP(k).bAct And aut(j).bTag = .auCP(k).bTag Then
                                        bFirst = False 'wenn bereits in verwendung: ignorieren
                                        Select Case sLang
                                            Case "DE" : msgResult = MsgBox("CPD Nr. " & aut(j).bTag & " ist bereits in Verwendung!" & vbNewLine & "Eintrag wird ignoriert.", MsgBoxStyle.Exclamation, "edEIT - Warnung")
                                            Case "ES" : msgResult = MsgBox("El numero del CPD " & aut(j).bTag & " ya está en uso!" & vbNewLine & "Este CPD va a ser decartado.", MsgBoxStyle.Exclamation, "edEIT - Advertencia")
                                            Case "CS" : msgResult = MsgBox("CPD " & aut(j).bTag & " s tímto číslem je již použito!" & vbNewLine & "Položka bude ignorována.", MsgBoxStyle.Exclamation, "edEIT - Upozornění")
                                            Case Else : msgResult = MsgBox("CPD Tag " & aut(j).bTag & " is already in use!" & vbNewLine & "Item will be ignored.", MsgBoxStyle.Exclamation, "edEIT - Warning")
                                        End Select
                                    End If
                                Next
                            End If
                            ' New CPDs are appended after the current last one by growing auCP one
                            ' slot at a time, so iCntCP always stays the highest valid index.
                            If bFirst Then
                                bEITchg = True
                                .iCntCP += 1
                                ReDim Preserve .auCP(.iCntCP)
                                .auCP(.iCntCP).bAct = True
                                .auCP(.iCntCP).bRes = aut(j).bRes
                                .auCP(.iCntCP).bStream = aut(j).bStream
                                .auCP(.iCntCP).bType = aut(j).bType
                                .auCP(.iCntCP).bTag = aut(j).bTag
                                .auCP(.iCntCP).sText = aut(j).sText
                                .auCP(.iCntCP).sLang = aut(j).sLang
                                If .bCS > 0 Then .auCP(.iCntCP).bbCs = True : .auCP(.iCntCP).bCs = .bCS Else .auCP(.iCntCP).bbCs = False : .auCP(.iCntCP).bCs = 0
                            End If
                        End If
                    Next
                    If bEITchg Then
                        .bEITChg = True
                        ' The file-name suffix on the toolstrip button is added only on the first
                        ' change, so repeated imports do not add it again.
                        If .sStatus <> "changed" Then tmSetToolStripButton("addsuffix", EitFiles(iCurEIT).sFNshort, "")
                        .sStatus = "changed"
                        tmFillDGV_CPD(iCurEIT)
                    End If
                End With
            End If
        End If
        ' The busy flag is cleared on every path through the method, including a cancelled import.
        bBusy = False
    End Sub

    Private Sub tmAddEITfromMETA(ByVal sfn As String)
        Dim sFNout As String

        ' A new empty EIT is created first, which makes it the current one in iCurEIT, so the
        ' metadata load and the field updates that follow apply to it.
        tmFM_new_Click(Nothing, Nothing)     'neue eit anlegen
        tmLoadFileMeta(iCurEIT, sfn)          'und mit daten aus metadaten bestuecken
        ' Selecting the last toolstrip item shows the EIT just added, so the form fields below
        ' belong to it.
        tmTS_Click(tmTS.Items(tmTS.Items.Count - 1), Nothing)
        dt_starttime.Value = dt_m_rectime.Value
        dt_duration.Value = dt_m_len.Value
        ' The event language is a three-letter code chosen from the UI language, falling back to
        ' ENG.
        Select Case sLang
            Case "DE" : tb_ued_lang.Text = "DEU"
            Case "ES" : tb_ued_lang.Text = "ESP"
            Case "CS" : tb_ued_lang.Text = "CZE"
            Case Else : tb_ued_lang.Text = "ENG"
        End Select
        tb_ued_title.Text = tb_m_name.Text
        tb_ued_desc.Text = tb_m_desc.Text
        ' The output name drops the last eight characters of the metadata file name, so
        ' "show.ts.meta" loses ".ts.meta" and becomes "show.eit" in the same folder.
        sFNout = Microsoft.VisualBasic.Left(sfn, Len(sfn) - 8) & ".eit"
        If Not System.IO.File.Exists(sFNout) Then             'neue eit direkt sichern
            tmSaveFileEIT(sFNout)
        Else                                                    'datei ist bereits vorhanden? nachfragen...
            Dim msgresult As MsgBoxResult
            ' The form reports busy while the overwrite question is open.
            bBusy = True
            Select Case sLang
                Case "DE" : msgresult = MsgBox("Eine .eit mit diesem Namen existiert bereits!" & vbNewLine & vbNewLine & "Überschreiben?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.Critical, "edEIT - Warnung")
                Case "ES" : msgresult = MsgBox("Ya existe und archivo .eit con ese nombre!" & vbNewLine & vbNewLine & "¿Sobrescribit?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.Critical, "edEIT - Advertencia")
                Case "CS" : msgresult = MsgBox("Soubor s tímto názvem již existuje!" & vbNewLine & vbNewLine & "Prepsat?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.Critical, "edEIT - Upozornění")
                Case Else : msgresult = MsgBox("An .eit-File with this name already exists!" & vbNewLine & vbNewLine & "Overwerite?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.Critical, "edEIT - Warning")
            End Select
            bBusy = False
            If msgresult = MsgBoxResult.Yes Then
                tmSaveFileEIT(sFNout)
            Else
                ' When overwriting is declined, the new EIT is set to "ready" and closed without
                ' being saved.
                EitFiles(iCurEIT).sStatus = "ready"
                tmFM_close.PerformClick()
            End If
        End If
    End Sub

    Public Function tmIsBusy() As Boolean
        If bBusy Then tmIsBusy = True Else tmIsBusy = False
    End Function

    Public Function tmCheckFldLen(ByVal stext As String) As Boolean
        Dim bret As Boolean

        bret = False
        ' The text is converted with the current EIT's character set before measuring, so the
        ' limit applies to the converted form; it must be strictly shorter than IMAXLEN, and a
        ' beep signals a rejected value.
        If tmConvToCS(EitFiles(iCurEIT).bCS, stext).Length < IMAXLEN Then bret = True Else Beep()
        tmCheckFldLen = bret
    End Function

    ''' <summary>
    ''' Returns the stored value of sKey and, when sNewVal is not empty, first stores sNewVal as the
    ''' key's new value; an empty sNewVal therefore only reads and can never clear a value.
    ''' </summary>
    Private Function tmGetSetRegistry(ByVal sKey As String, Optional ByVal sNewVal As String = "") As String
        Dim objRkey As Microsoft.Win32.RegistryKey
        Const RegPath As String = "Software\norleNex\edEIT\"
        Dim sCVal As String

        'registry objekte verwalten
        If Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\Software\norleNex\edEIT", sKey, Nothing) Is Nothing Then
            ' CreateSubKey opens the key for writing when it exists and creates it otherwise, so
            ' the value can be written below.
            objRkey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(RegPath)  'nicht vorhandenen key einrichten
        Else
            objRkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(RegPath, True) 'vorhandenen key anhaengen
        End If
        sCVal = objRkey.GetValue(sKey)      'aktuellen wert abholen
        ' A missing value reads as Nothing, which VB treats as equal to "", so missing and empty
        ' values both fall back to sNewVal or to the built-in default for known keys.
        If sCVal = "" Then
            If sNewVal <> "" Then
                sCVal = sNewVal
            Else
                Select Case sKey
                    Case "Language" : sCVal = "EN"
                    Case "CPDImportType" : sCVal = "OVERRIDE"
                    Case "DefaultCharSet" : sCVal = "5"
                    Case "DefaultEITPath" : sCVal = ""
                    Case "DefaultECDPath" : sCVal = ""
                    Case "MetaUpdateType" : sCVal = "MANUAL"
                End Select
            End If
            ' The chosen value is written back, so the next call finds it stored; for the two path
            ' keys the default is empty and is written again on each call.
            objRkey.SetValue(sKey, sCVal)   'nicht vorhandenen wert basisbelegung zuweisen
        End If
        ' When a caller passes a value that differs from the stored one, it replaces it and
        ' becomes the return value.
        If sNewVal <> "" And sCVal <> sNewVal Then sCVal = sNewVal : objRkey.SetValue(sKey, sCVal) 'neuen wert uebernehmen
        objRkey.Close()
        Return sCVal  'neuen wert zurückgeben
    End Function

End Class
