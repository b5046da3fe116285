' Handles the file side of the editor form: opening .eit files (a .ts.meta path is mapped to the
' .eit of the same base name), decoding their bytes into a new entry of the shared EitFiles array,
' and saving entries back as bytes or as meta text lines. A new file is appended at index iCntEIT
' and becomes current through iCurEIT, and every later step works on that entry: descriptor
' decoding, joining extended-event texts, loading the .ts.meta and .jpg of the same base name, and
' adding a tool strip button. Each tool strip button is named by a file's short name, and clicks
' look an entry up by that name to make it current, restore its tab and refill the form, or close
' it. sLang picks the language of every message box, and bBusy is raised while such a box is open.
' tmOpenFile must run first, because it rejects already open paths and enables the file-dependent
' controls before loading.
Partial Public Class EitEditorForm
    Inherits System.Windows.Forms.Form

#Region "Sub: Über-Dialog anzeigen"

    'Zeigt das Über-Fenster an
    Private Sub tmHM_about_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmHM_about.Click
        Dim sCredits As String

        ' One credits string is shared by all four language variants of the dialog.
        sCredits = "Alex (EN), Carlos (ES), Pavel (CS)"

        ' bBusy stays True only while the modal box is open and is lowered after it closes.
        bBusy = True
        ' No Case Else: a language code other than the four listed shows no dialog at all.
        Select Case sLang
            Case "DE"
                MsgBox(vbCrLf & "edEIT - Editor für .eit-files" & vbCrLf & _
                        vbCrLf & "basiert auf ETSI EN 300 468 V1.15.1 (2016-03)" & vbCrLf & _
                        vbCrLf & Copyright & vbCrLf & _
                        "Alle Rechte vorbehalten" & vbCrLf & vbCrLf & "Frei für nicht-kommerzielle Verwendung." & vbCrLf & vbCrLf & _
                        "Mein besonderer Dank an..." & vbCrLf & sCredits, MsgBoxStyle.Information, "edEIT - Über ...")
            Case "ES"
                MsgBox(vbCrLf & "edEIT - Editor para Archivos .eit" & vbCrLf & _
                        vbCrLf & "basado en la norma ETSI EN 300 468 V1.15.1 (2016-03)" & vbCrLf & _
                        vbCrLf & Copyright & vbCrLf & _
                        "Derechos reservados" & vbCrLf & vbCrLf & "Libre para" & ChrW(160) & "usar con" & ChrW(160) & "fines no comerciales." & vbCrLf & vbCrLf & _
                        "Agradecimientos especiales a …" & vbCrLf & sCredits, MsgBoxStyle.Information, "edEIT - Acerca de ...")
            Case "CS"
                MsgBox(vbCrLf & "edEIT - Editor eit souborů" & vbCrLf & _
                        vbCrLf & "Na základě ETSI EN 300 468 V1.15.1 (2016-03)" & vbCrLf & _
                        vbCrLf & Copyright & vbCrLf & _
                        "Všechna práva vyhrazena" & vbCrLf & vbCrLf & "Zdarma pro nekomerční použití." & vbCrLf & vbCrLf & _
                        "Specielní díky patří …" & vbCrLf & sCredits, MsgBoxStyle.Information, "edEIT - O aplikaci ...")
            Case "EN"
                MsgBox(vbCrLf & "edEIT - Editor for .eit-files" & vbCrLf & _
                        vbCrLf & "based on ETSI EN 300 468 V1.15.1 (2016-03)" & vbCrLf & _
                        vbCrLf & Copyright & vbCrLf & _
                        "All rights reserved" & vbCrLf & vbCrLf & "Free for non-commercial use." & vbCrLf & vbCrLf & _
                        "Special thanks to..." & vbCrLf & sCredits, MsgBoxStyle.Information, "edEIT - About ...")
        End Select
        bBusy = False
    End Sub

#End Region

#Region "Sub: Toolstrip bearbeiten"

    'Rechts auf einen ToolStripButton klicken: dieses EIT wird geschlossen
    Private Sub tmTSButton_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Right-click closes the file whose button was clicked, even if it is not the current one.
        Dim oTSBi As ToolStripButton
        Dim sFNcur As String

        ' Every button on the strip is named after its file's short name, so the name identifies
        ' the entry in EitFiles.
        oTSBi = sender

        Select Case e.Button
            Case MouseButtons.Right
                ' The clicked file is the current one, so it can be closed directly.
                If oTSBi.Name = EitFiles(iCurEIT).sFNshort Then
                    tmFM_close_Click(oTSBi, Nothing)
                Else
                    ' The clicked file is made current by name so that tmFM_close_Click closes it.
                    ' The short name of the previously current file is kept so it can be selected
                    ' again afterwards.
                    sFNcur = EitFiles(iCurEIT).sFNshort
                    tmSetToolStripButton("go", oTSBi.Name, "")
                    tmFM_close_Click(Nothing, Nothing)
                    ' Returns to the file that was current before the right-click, looked up by
                    ' its saved short name.
                    tmSetToolStripButton("go", sFNcur, "")
                End If
                System.Threading.Thread.Sleep(100)
        End Select
    End Sub

    'Links auf ToolStrip klicken: dieses EIT wird in den Anzeigevordergrund geholt
    Private Sub tmTS_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim oTSBi As ToolStripButton
        Dim i As Integer

        oTSBi = sender

        '(1) aktuelles Item markieren
        Dim oTSBitem As ToolStripButton
        ' Only one button ends up checked and shown in black, and all others are grayed, so the
        ' strip shows which file is in front.
        For Each oTSBitem In tmTS.Items.OfType(Of ToolStripButton)
            If oTSBitem Is sender Then
                oTSBitem.Checked = True
                oTSBitem.ForeColor = Color.Black
            Else
                oTSBitem.Checked = False
                oTSBitem.ForeColor = Color.Gray
            End If
        Next

        '(2) Index-Nr des aktuellen EITs finden
        For i = iCntEIT To 0 Step -1
            If oTSBi.Name = EitFiles(i).sFNshort Then
                iCurEIT = i
                ' The meta tab is shown only for files with loaded .ts.meta data. It is inserted
                ' at position 1 only when just the first page is present, so it is never added
                ' twice.
                If EitFiles(i).bMeta = True Then
                    If tmTC.TabPages.Count = 1 Then tmTC.TabPages.Insert(1, tmTPmeta)
                Else
                    If tmTC.SelectedTab Is tmTPmeta Then tmTC.SelectedIndex = 0 ' Mono cannot remove the selected page
                    tmTC.TabPages.Remove(tmTPmeta)
                End If
                ' Restores the tab that tmTC_Click last recorded for this file before the form is
                ' refilled with its data.
                tmTC.SelectedIndex = EitFiles(i).iTCcur
                tmFillForm(iCurEIT)                                               'Daten füllen
                Exit Sub
            End If
        Next
    End Sub

    'anzeigen, welche Seite im Editorfeld gerade ausgewählt ist
    Private Sub tmTC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmTC.MouseClick
        ' Stores the selected page per file, so tmTS_Click can reopen the same page when the user
        ' switches back to this file.
        If tmTC.SelectedIndex <> EitFiles(iCurEIT).iTCcur Then EitFiles(iCurEIT).iTCcur = tmTC.SelectedIndex
    End Sub

#End Region

#Region "Sub: EIT-File neu öffnen"

    'Funktion zum Umschalten der Felder und Menüs
    Public Sub tmSwitchTC(ByVal bFlag As Boolean)
        ' True shows the editor tabs and enables the file-dependent menu entries. False hides the
        ' tabs, resets the title to the version text and disables those entries.
        If bFlag = True Then
            'Panels
            If tmTC.Visible = False Then tmTC.Show()
        Else
            tmTC.Hide()
            ' With no file shown, the title drops the file path that saving or switching may have
            ' added.
            Me.Text = AppVersion
        End If

        'Hauptmenü
        tmFM_save.Enabled = bFlag
        tmFM_saveAs.Enabled = bFlag
        tmFM_close.Enabled = bFlag
        tmEM_ExportXML.Enabled = bFlag
        tmEM_ExportCPD.Enabled = bFlag
        tmEM_ImportCPD.Enabled = bFlag
    End Sub

    'erstes Laden und Anzeigen einer EIT-Datei
    Public Sub tmOpenFile(ByVal sFn As String)
        Dim sFN_1 As String
        Dim bDublette As Boolean
        Dim bMetaChg As Boolean
        Dim i As Integer

        Me.TopMost = False

        'bei .ts.meta wird die EIT-Datei geladen
        sFN_1 = IIf(LCase(Strings.Right(sFn, 8)) = ".ts.meta", Strings.Left(sFn, Len(sFn) - 8) & ".eit", sFn)

        'bei gleicher bereits geladener Datei wird abgebrochen
        bDublette = False
        ' Compares full paths of all loaded entries (0 to iCntEIT). Opening the same file twice
        ' shows a note and stops before any loading.
        For i = 0 To iCntEIT
            If sFN_1 = EitFiles(i).sFileName Then bDublette = True : Exit For
        Next
        If bDublette = True Then
            bBusy = True
            Select Case sLang
                Case "DE"
                    MsgBox("Datei ist bereits geöffnet.", MsgBoxStyle.Information, "edEIT - Information")
                Case "ES"
                    MsgBox("El archivo ya etsá abierto.", MsgBoxStyle.Information, "edEIT - Información")
                Case "CS"
                    MsgBox("Soubor je již otevřen.", MsgBoxStyle.Information, "edEIT - Informace")
                Case Else
                    MsgBox("File is already open.", MsgBoxStyle.Information, "edEIT - Information")
            End Select
            bBusy = False
            Exit Sub
        End If

        ' Tabs and menus are enabled before loading, because the load routines fill the form.
        tmSwitchTC(True)

        'entscheiden welcher der unteren Funktionsschritte (EIT/META)
        If LCase(Strings.Right(sFn, 8)) = ".ts.meta" Then        'bei .ts.meta-file  eit-Infos werden  zu neuen File hinzugefügt
            ' The .ts.meta branch is given the original meta path, not the mapped .eit name.
            Call tmAddEITfromMETA(sFn)
        Else                                                    'bei .eit  die .eit-File laden
            Call tmLoadFileEIT(sFn)

            'Test, ob MetaInfos übernommen werden sollen
            If EitFiles(iCurEIT).bMeta = True And bAutoMeta = True Then
                bMetaChg = False
                If dt_m_rectime.Value <> dt_starttime.Value Then bMetaChg = True : dt_m_rectime.Value = dt_starttime.Value
                If dt_m_len.Value <> dt_duration.Value Then bMetaChg = True : dt_m_len.Value = dt_duration.Value
                If tb_m_name.Text <> tb_ued_title.Text Then bMetaChg = True : tb_m_name.Text = tb_ued_title.Text
                If tb_m_desc.Text <> tb_ued_desc.Text Then bMetaChg = True : tb_m_desc.Text = tb_ued_desc.Text
            End If

            'Anzeigen, dass sich die Meta-Daten geändert haben
            If bMetaChg = True Then
                bBusy = True
                Select Case sLang
                    Case "DE"
                        MsgBox("Meta-Informationen wurden angepasst!", MsgBoxStyle.Information, "edEIT - Information")
                    Case "ES"
                        MsgBox("Informaciones de .ts.meta fueron actualizadas!", MsgBoxStyle.Information, "edEIT - Información")
                    Case "CS"
                        MsgBox("Meta-Informace byly aktualizovány!", MsgBoxStyle.Information, "edEIT - Informace")
                    Case Else
                        MsgBox("Meta-informations have been updated!", MsgBoxStyle.Information, "edEIT - Information")
                End Select
                bBusy = False
            End If
        End If

    End Sub

#End Region

#Region "Sub: EIT-Datei lesen"

    'lade eine EIT-File in das Array
    Private Sub tmLoadFileEIT(ByVal sfn As String)
        ' Reads the whole file into a byte array, appends a new EitFiles entry, decodes the header
        ' and then each descriptor by its leading tag byte, and reports length mismatches and
        ' skipped bytes.
        Dim oFile As IO.FileInfo
        Dim fs As IO.FileStream
        Dim i As Integer
        Dim l1 As Integer
        Dim u1 As Integer
        Dim u1Txt As Integer            'Anzahl Bytes am Ende, die einer nicht standardkonformen Beschreibung entsprechen
        Dim pos As Integer
        Dim arr() As Byte
        Dim iExcess As Integer

        bBusy = True

        'vorbereitendes
        oFile = New System.IO.FileInfo(sfn)
        fs = oFile.OpenRead
        ' l1 first holds the real file length. After tmDecodeHeader it holds the length declared
        ' in the header, and the two are compared below.
        l1 = fs.Length
        u1Txt = 0

        If l1 > 0 Then                                                                 'bei gültiger Datei:
            'Neues Element in uEITfileType zufügen
            iCntEIT = iCntEIT + 1                                           'Anzahl geladener EITs um 1 erhöhen
            ReDim Preserve EitFiles(iCntEIT)
            iCurEIT = iCntEIT                                               'aktueller EIT ist der letzte
            Call tmClearauEIT(iCurEIT)                                      '.. und auf Nullwerte setzen

            'Datei einlesen, Länge und Dateiname speichern, kurzen Dateinamen speichern
            ReDim arr(fs.Length - 1)
            fs.Read(arr, 0, l1)

            fs.Close()

            EitFiles(iCurEIT).sFileName = sfn
            pos = InStrRev(sfn, IO.Path.DirectorySeparatorChar)
            ' The short name is the text after the last directory separator, e.g. "/rec/a.eit"
            ' gives "a.eit". It later names the tool strip button.
            EitFiles(iCurEIT).sFNshort = Strings.Right(sfn, Len(sfn) - pos)

            'EIT auslesen:
            l1 = tmDecodeHeader(arr, EitFiles(iCurEIT))                     'Header
            ' A consistent file is exactly the declared length plus the 12 header bytes, e.g. a
            ' declared 200 needs 212 bytes.
            If UBound(arr) + 1 <> l1 + 12 Then                              'wenn Datei-Länge und Angabe in der Datei unterschiedlich sind
                ' Only a shorter file lowers l1, to its last index minus 11 (a 150-byte file gives
                ' 138); a longer file keeps the declared l1, and its extra bytes are reported
                ' below as excess.
                If UBound(arr) < l1 + 12 Then l1 = UBound(arr) - 11         'dann nimm die Datei-Länge (falls EIT kürzer ist)
                Select Case sLang
                    Case "DE"
                        MsgBox("Die Dateilänge weicht von den Angaben in" & vbCrLf & _
                        "der Datei ab und wurde daher angepasst." & vbCrLf & vbCrLf & _
                        "Die Datei sollte neu gespeichert werden.", MsgBoxStyle.Exclamation, "edEIT - Warnung")
                    Case "ES"
                        MsgBox("La longitud del archivo era diferente de la información " & vbCrLf & _
                        "en el archivo por lo que ha sido adaptado." & vbCrLf & vbCrLf & _
                        "El archivo debe guardarse de nuevo.", MsgBoxStyle.Exclamation, "edEIT - Advertencia")
                    Case "CS"
                        MsgBox("Aktuální velikost souboru se liší od udávané" & vbCrLf & _
                        "uvnitř souboru a proto byla upravena." & vbCrLf & vbCrLf & _
                        "Soubor by měl být znovu uložen.", MsgBoxStyle.Exclamation, "edEIT - Upozornění")
                    Case Else
                        MsgBox("The file length is different from the information" & vbCrLf & _
                        "in the file and has therefore been adapted." & vbCrLf & vbCrLf & _
                        "The file should be saved again.", MsgBoxStyle.Exclamation, "edEIT - Warning")
                End Select
            End If

            If l1 > 0 Then
                ' Decoding starts right after the 12 header bytes. Each decoder returns the
                ' position after the descriptor it consumed.
                pos = 12                                                        'der Header-Bereich wird übersprungen

                Try                      ' a descriptor cut by the end of the file ends the decoding
                Do While pos < l1 + 9    'Loop bis inkl. Ende der eigentlichen CRC-Summe

                    ' Hex gives uppercase digits without a leading zero, so the tags compare as
                    ' "4D", "4E", "50", "54" and "55". These are the short event, extended event,
                    ' component, content and parental rating descriptor tags.
                    Select Case Hex(arr(pos))                                   'eine Stelle vorlesen und entscheiden: was ist es?

                        Case "4D"                                               'DE-Event
                            pos = tmDecodeShortEvent(pos, arr, EitFiles(iCurEIT))

                        Case "4E"                                               'EE-Event
                            EitFiles(iCurEIT).bEE = True
                            pos = tmDecodeExtendEvent(pos, arr, EitFiles(iCurEIT))

                        Case "50"                                               'CP
                            pos = tmDecodeComponent(pos, arr, EitFiles(iCurEIT))

                        Case "54"                                               'CD
                            pos = tmDecodeContent(pos, arr, EitFiles(iCurEIT))

                        Case "55"                                               'PRD
                            pos = tmDecodeParental(pos, arr, EitFiles(iCurEIT))

                        ' Unknown bytes are skipped one at a time and counted, so decoding
                        ' resynchronises on the next known tag.
                        Case Else
                            u1Txt = u1Txt + 1                                   'ein ungültiges Byte gefunden
                            pos = pos + 1

                    End Select
                Loop
                Catch ex As IndexOutOfRangeException
                End Try

                'Warnung, wenn nicht standardkonformer Text gefunden wurde
                If u1Txt <> 0 Or arr.Length - 1 > l1 + 11 Then
                    ' The count of unknown bytes wins if there are any. Otherwise the trailing
                    ' surplus is reported, e.g. a 220-byte file declaring 200 gives 219 - 200 - 11
                    ' = 8.
                    iExcess = IIf(u1Txt <> 0, u1Txt, arr.Length - 1 - l1 - 11)

                    Select Case sLang
                        Case "DE"
                            MsgBox("Die eingelesene Datei entspricht nicht dem Standard (ETSI EN 300 468) und enthält insgesamt " & _
                                   iExcess & " überzählige Bytes, die ignoriert wurden." & vbCrLf & vbCrLf & _
                                   "Die Datei sollte neu gespeichert werden.", MsgBoxStyle.Exclamation, "edEIT - Warnung")
                        Case "ES"
                            MsgBox("EL archivo escaneado no coincide con el estandár (ETSI EN 300 468) y contiene en total " & _
                                   iExcess & " bytes excedentes que fueron ignorados." & vbCrLf & vbCrLf & _
                                   "El archivo debe guardarse de nuevo.", MsgBoxStyle.Exclamation, "edEIT - Advertencia")
                        Case "CS"
                            MsgBox("Načtený soubor neodpovídá standardu (ETSI EN 300 468) a obsahuje celkem " & _
                                   iExcess & " Bajtů, které byly ignorovány." & vbCrLf & vbCrLf & _
                                   "Soubor by měl být znovu uložen.", MsgBoxStyle.Exclamation, "edEIT - Upozornění")
                        Case Else
                            MsgBox("The scanned file does not match the standard (ETSI EN 300 468) and contains a total of " & _
                                    iExcess & " excess bytes that were ignored." & vbCrLf & vbCrLf & _
                                    "The file should be saved again.", MsgBoxStyle.Exclamation, "edEIT - Warning")
                    End Select
                End If

                'Texte der EED-Blöcke zusammenfügen und Sprache übernehmen
                If EitFiles(iCurEIT).bEE = True Then
                    'wenn mehr als ein EED-Block
                    If EitFiles(iCurEIT).iCntEED > 0 Then
                        ' Extended blocks are joined in the order of their numbers, not their
                        ' order in the file. For blocks stored with numbers 1, 0, the text of
                        ' block 0 comes first. A number with no block is skipped.
                        For u1 = 0 To EitFiles(iCurEIT).iCntEED
                            For i = 0 To EitFiles(iCurEIT).iCntEED
                                If EitFiles(iCurEIT).auEED(i).inr = u1 Then
                                    EitFiles(iCurEIT).sEEDtext = EitFiles(iCurEIT).sEEDtext & EitFiles(iCurEIT).auEED(i).sDesc
                                    Exit For
                                End If
                            Next
                        Next

                        ' The language of the joined text is taken from the first stored block.
                        EitFiles(iCurEIT).sEEDlang = Trim(EitFiles(iCurEIT).auEED(0).sLang)
                        'wenn nur ein EED-Block
                    ElseIf EitFiles(iCurEIT).iCntEED = 0 Then
                        EitFiles(iCurEIT).sEEDtext = EitFiles(iCurEIT).sEEDtext & EitFiles(iCurEIT).auEED(i).sDesc
                        EitFiles(iCurEIT).sEEDlang = Trim(EitFiles(iCurEIT).auEED(0).sLang)
                    End If

                    'Konvertieren der dekodierten Kurz- und Langbeschreibung wenn  Sonderzeichen vorhanden
                    If EitFiles(iCurEIT).bbEEDCS = True Then
                        ' The character set conversion runs once on the joined text, after all
                        ' blocks have been put together.
                        EitFiles(iCurEIT).sEEDtext = tmConvFromCS(EitFiles(iCurEIT).bEEDCS, EitFiles(iCurEIT).sEEDtext)
                    End If
                End If
            End If

            'wenn eine .ts.meta File existiert, wird diese auch geladen
            Call tmLoadFileMeta(iCurEIT, Strings.Left(sfn, Len(sfn) - 4) & ".ts.meta")

            'wenn ein Piconfile existiert, wird dieses auch geladen
            Call tmLoadPicon(iCurEIT, Strings.Left(sfn, Len(sfn) - 4) & ".jpg")

            'ein ToolStripButton hinzunehmen
            tmAddToolStripButton(iCurEIT)
        Else                                                            'bei nicht existierender oder leerer Datei
            ' A zero-length file adds no entry and no button.
            fs.Close()
            Select Case sLang
                Case "DE" : MsgBox("Datei konnten nicht geöffnet werden oder ist leer.", MsgBoxStyle.Critical, "edEIT - Fehler")
                Case "ES" : MsgBox("El archivo no pudo ser abierto o está vacío.", MsgBoxStyle.Critical, "edEIT - Error")
                Case "CS" : MsgBox("Soubor nemůže být otevřen a nebo je prázdný.", MsgBoxStyle.Critical, "edEIT - Chyba")
                Case Else : MsgBox("File could Not be opened Or Is empty.", MsgBoxStyle.Critical, "edEIT - Error")
            End Select
        End If


        bBusy = False
    End Sub

    'lade eine .ts.meta-File
    Private Sub tmLoadFileMeta(ByVal inr As Integer, ByVal sfn As String)
        Dim oFile As IO.StreamReader
        Dim i As Integer

        ' sMeta is resized to 10 entries, and at most the first 10 lines are read. Any further
        ' lines are ignored.
        If IO.File.Exists(sfn) Then         'Meta-File existiert

            ReDim EitFiles(inr).sMeta(9)    'Längenvariable vorbereiten
            oFile = My.Computer.FileSystem.OpenTextFileReader(sfn)
            i = 0
            Do While oFile.EndOfStream = False And i < 10       'Ausgabe bis Ende Datei oder 10 Zeilen geholt sind
                EitFiles(inr).sMeta(i) = oFile.ReadLine()
                i = i + 1
            Loop
            oFile.Close()
        End If
        ' If the file does not exist, i stays 0 and bMeta is left unchanged.
        If i > 0 Then EitFiles(inr).bMeta = True
    End Sub

    'Lade die Datei mit den fremden CPD's
    Private Sub tmLoadFileCustomCPDs(ByVal sfn As String)
        Dim oFile As IO.StreamReader
        Dim sLine As String
        Dim arr() As String
        Dim i As Integer

        ' Element 0 is a placeholder. Accepted entries start at index 1, and i always equals the
        ' last used index.
        ReDim aCPDpaths(0)                           'Custom-CPD-Pfade anlegen

        oFile = My.Computer.FileSystem.OpenTextFileReader(sfn)
        i = 0
        ' The counter is checked before a line is read, so reading stops only after 21 entries
        ' have been accepted.
        Do While oFile.EndOfStream = False And i <= 20 'nur wenn nicht 20 aussagekräftige Zeilen erreicht werden

            sLine = oFile.ReadLine()                '#1 Zeile lesen
            If sLine <> "" And Strings.Left(sLine, 1) <> "#" Then '#2 Zeile prüfen, ob nicht leer und kein Kommentar

                ' A line needs a non-empty name and path in its first two comma fields, e.g.
                ' "Name,/path". Further fields are ignored.
                arr = Split(sLine, ",")             '#3 Feld parsen
                If UBound(arr) > 0 AndAlso arr(0) <> "" AndAlso arr(1) <> "" Then '#4 Prüfen, ob beide Felder bestückt sind

                    If IO.Directory.Exists(arr(1)) Then   '#5 Prüfen, ob Pfad wirklich existiert

                        i = i + 1                   's. #4  Anzahl akzeptabler Zeilen erhöhen
                        ReDim Preserve aCPDpaths(i)
                        With aCPDpaths(i)
                            .inr = i
                            .sname = arr(0)         'Eintrag aufnehmen
                            .spath = arr(1)
                        End With
                    End If
                End If
            End If
        Loop

        oFile.Close()
        ' bCustomCPDs is only ever set here, never cleared; a file with no valid line leaves it as
        ' it was.
        If i > 0 Then bCustomCPDs = True            'wenn mind. 1 gültiger CustCPD gefunden, dann auch als gültig markieren
    End Sub

#End Region

#Region "Sub: EIT-Datei speichern"

    'speichere die EIT-File neu
    Private Sub tmSaveFileEIT(ByVal sfn As String)
        ' arr starts as the 12 header bytes. Each encoder is passed arr, and its return value is
        ' added to l1, which tmEncodeHeader then receives.
        Dim arr(11) As Byte
        Dim l1 As Integer
        Dim i As Integer, z01 As Integer

        l1 = 0


        With EitFiles(iCurEIT)
            'Reset für EED und EE, wenn kein EE-Text vorhanden
            If .uED.sLang = "" And .uED.sTitle = "" And .uED.sDesc = "" Then .bED = False
            If .sEEDtext = "" And .sEEDlang = "" And .sOPItms = "" Then .bEE = False

            'Content
            If .bCD = True Then l1 = l1 + tmEncodeContent(EitFiles(iCurEIT), arr)

            'ShortEvent
            If .bED = True Then l1 = l1 + tmEncodeShortEvent(EitFiles(iCurEIT), arr)

            'ExtendedEvent
            If .bEE = True Then l1 = l1 + tmEncodeExtendEvent(EitFiles(iCurEIT), arr)

            'Components
            If .iCntCP > -1 Then
                For i = 0 To .iCntCP
                    ' Only components flagged active are encoded. Inactive ones stay in the entry
                    ' but are left out of the file.
                    If .auCP(i).bAct = True Then l1 = l1 + tmEncodeComponent(EitFiles(iCurEIT).auCP(i), arr)
                Next
            End If

            'Parental Rating Description
            If .bPRD = True Then l1 = l1 + tmEncodeParental(EitFiles(iCurEIT), arr)
        End With

        'Header eintragen
        Call tmEncodeHeader(EitFiles(iCurEIT), arr, l1)

        'Wenn Dateiname oder -pfad verändert wurde, muss neu gespeichert werden
        Dim sFns As String = EitFiles(iCurEIT).sFNshort
        ' Saving under a new path updates the stored path and short name and renames the button
        ' from its old short name. The title then shows the new path.
        If EitFiles(iCurEIT).sFileName <> sfn Then      'wenn Datei umbenannt wurde, aktualisiere die Tabellendaten
            EitFiles(iCurEIT).sFileName = sfn
            z01 = InStrRev(sfn, IO.Path.DirectorySeparatorChar)
            EitFiles(iCurEIT).sFNshort = Strings.Right(sfn, Len(sfn) - z01)
            tmSetToolStripButton("chgname&text", sFns, EitFiles(iCurEIT).sFNshort)
            Me.Text = AppVersion & "  |  " & EitFiles(iCurEIT).sFileName
        Else
            ' Same path: only the button's suffix is removed.
            tmSetToolStripButton("delsuffix", EitFiles(iCurEIT).sFNshort, "")
        End If

        'Save! mit Error-Handle
        Try
            ' FileInfo.OpenWrite does not truncate an existing file, so without the delete a
            ' shorter new file would keep the old file's trailing bytes.
            IO.File.Delete(sfn)                                         'Bestehende Datei löschen, da sonst kein neues Schreiben möglich
            System.Threading.Thread.Sleep(100)                          'Abfangen von Problemen beim Löschen
            Dim oFile As IO.FileInfo = New System.IO.FileInfo(sfn)
            Dim fs As IO.FileStream = oFile.OpenWrite
            ' The whole array is written, header plus all encoded descriptors.
            fs.Write(arr, 0, UBound(arr) + 1)
            fs.Close()

            ' The changed flag and status are reset only after a successful write. On an exception
            ' they keep their values and only a message is shown.
            EitFiles(iCurEIT).bEITChg = False                           'Denotiere: Datei wurde nicht verändert
            EitFiles(iCurEIT).sStatus = "ready"
        Catch ex As Exception
            bBusy = True
            Select Case sLang
                Case "DE" : MsgBox("Es ist ein Dateifehler beim Schreiben der Datei aufgetreten!" & vbCrLf & vbCrLf & "Bitte überprüfen Sie, ob die Zieldatei anderweitig geöffnet oder evtl. schreibgeschützt ist.", MsgBoxStyle.Critical, "edEIT - Fehler")
                Case "ES" : MsgBox("Se ha detectado un Error al escribir el archivo!   " & vbCrLf & vbCrLf & "Por favor, compruebe si el archivo de destino está abierto o es un archivo de sólo lectura.", MsgBoxStyle.Critical, "edEIT - Error")
                Case "CS" : MsgBox("Nastala chyba při zápisu souboru!" & vbCrLf & vbCrLf & "Prověřte prosím zda cílový soubor není otevřený  nebo jen pro čtení.", MsgBoxStyle.Critical, "edEIT - Chyba")
                Case Else : MsgBox("There was an error while writing the file!" & vbCrLf & vbCrLf & "Please check If the destination file is opened" & _
                     "or read-only.", MsgBoxStyle.Critical, "edEIT - Error")
            End Select
            bBusy = False
        End Try
    End Sub

    'speichere eine META-File
    Private Sub tmSaveFileMETA(ByVal sFn As String)
        Dim u1 As Integer
        Dim i As Integer

        With EitFiles(iCurEIT)
            'schauen, wieviele Einträge darin sind
            u1 = 9
            ' Searches back from index 9 for the last non-empty line, so trailing empty entries
            ' are not written.
            Do While .sMeta(u1) = ""
                u1 = u1 - 1
            Loop

            'ab in die Datei
            Using oFile As IO.StreamWriter = IO.File.CreateText(sFn)
                For i = 0 To u1
                    oFile.WriteLine(.sMeta(i))
                Next
            End Using

            .bMetaChg = False
        End With
    End Sub

#End Region

#Region "Sub: Picon laden"

    'Prüft ob eine Picon-Datei vorhanden ist (gemeinsamer Name mit EIT-File)
    Private Sub tmLoadPicon(ByVal inr As Integer, ByVal sfn As String)
        If IO.File.Exists(sfn) Then
            ' The picon is only set when the file exists; otherwise oPicon keeps its earlier
            ' value.
            EitFiles(inr).oPicon = Image.FromFile(sfn, True)
        End If
    End Sub

#End Region

#Region "Sub: CustomCPD hinzufügen"

    Private Sub tmAddCPD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bu_addcpd.Click
        ' The editing dialog is opened for the current file, with -1 passed as the second
        ' argument.
        tmAddEditCPD(iCurEIT, -1)
    End Sub

#End Region


End Class
