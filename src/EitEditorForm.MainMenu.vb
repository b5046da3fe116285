Partial Public Class EitEditorForm
    Inherits System.Windows.Forms.Form

#Region "Main,File,Edit,Meta and Preferences section begin"


#Region "Main menu file section begin"
    ''' <summary>
    ''' Main menu File->Open section
    ''' Set OpenFileDialog according to kind of data to be imported and open as required
    ''' </summary>
    ''' <param name="sender">Calling System.Object of calling mouse click event</param>
    ''' <param name="e">Transfers event arguments of calling mouse click event</param>
    Private Sub tmFM_open_Click(sender As System.Object, e As System.EventArgs) Handles tmFM_open.Click, tmEM_Meta2EIT.Click, tmEM_ImportCPD.Click
        'Local declarations
        Dim ic_menu As System.Windows.Forms.ToolStripMenuItem
        Dim dlg_open As OpenFileDialog
        Dim sitem As String
        Dim iCPDpath As Integer

        ' Set calling object to the respective ToolStripMenuItem and define a new OpenFileDialog
        ic_menu = CType(sender, System.Windows.Forms.ToolStripMenuItem)
        dlg_open = New OpenFileDialog

        'begin with block definition
        With dlg_open
            'property settings for OpenFileDialog object
            .Multiselect = True
            .InitialDirectory = sDefEITPath

            'set selection switch from calling object name
            Select Case ic_menu.Name
                ' This handler serves three menu items, so the item name decides folder, filter
                ' and single or multiple selection.
                Case Is = "tmFM_open"
                    'Filter for OpenFileDialog
                    'is in Main menu File -> Open
                    Select Case sLang
                        Case Is = "DE"
                            .Filter = ".eit-Dateien (*.eit)|*.eit"
                        Case Is = "ES"
                            .Filter = "Archivos .eit (*.eit)|*.eit"
                        Case Is = "CS"
                            .Filter = ".eit-soubory (*.eit)|*.eit"
                        Case Else
                            .Filter = ".eit-Files (*.eit)|*.eit"
                    End Select
                Case Is = "tmEM_Meta2EIT"
                    'Filter for OpenFileDialog
                    'is in Main menu Extras -> Meta2EIT
                    Select Case sLang
                        Case Is = "DE"
                            .Filter = ".ts.meta-Dateien (*.ts.meta)|*.ts.meta"
                        Case Is = "ES"
                            .Filter = "Archivos .ts.meta (*.ts.meta)|*.ts.meta"
                        Case Is = "CS"
                            .Filter = ".ts.meta-soubory (*.ets.meta)|*.ts.meta"
                        Case Else
                            .Filter = ".ts.meta-Files (*.ts.meta)|*.ts.meta"
                    End Select
                Case Is = "tmEM_ImportCPD"
                    'Filter for OpenFileDialog
                    'is in Main menu Extras -> Import CPD
                    .Multiselect = False
                    .InitialDirectory = sDefECDPath
                    Select Case sLang
                        Case Is = "DE"
                            .Filter = ".ecd-Dateien (*.ecd)|*.ecd"
                        Case Is = "ES"
                            .Filter = "Archivos .ecd (*.ecd)|*.ecd"
                        Case Is = "CS"
                            .Filter = ".ecd-soubory (*.ecd)|*.ecd"
                        Case Else
                            .Filter = ".ecd-Files (*.ecd)|*.ecd"
                    End Select
                ' Import items built at run time are named "CPDpath" followed by a number; any
                ' other name leaves the filter unset.
                Case Else
                    'Filter for OpenFileDialog
                    'is in Main menu Extras -> Import sub menu -> one of user defined CPD import paths
                    If Strings.Left(ic_menu.Name, 7) = "CPDpath" Then
                        ' The menu item name carries the slot index after the "CPDpath" prefix,
                        ' e.g. "CPDpath3" gives 3 into aCPDpaths; a suffix that is not a whole
                        ' number makes CInt throw.
                        iCPDpath = CInt(Replace(ic_menu.Name, "CPDpath", ""))
                        .Multiselect = False
                        .InitialDirectory = aCPDpaths(iCPDpath).spath
                        Select Case sLang
                            Case Is = "DE"
                                .Filter = ".ecd-Dateien (*.ecd)|*.ecd"
                            Case Is = "ES"
                                .Filter = "Archivos .ecd (*.ecd)|*.ecd"
                            Case Is = "CS"
                                .Filter = ".ecd-soubory (*.ecd)|*.ecd"
                            Case Else
                                .Filter = ".ecd-Files (*.ecd)|*.ecd"
                        End Select
                    End If
            End Select

            ' bBusy stays set while the dialog and the file work run and is cleared once the
            ' dialog is disposed.
            bBusy = True

            'Show OpenFileDialog and evaluate DialogResults
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                'Begin selection switch dependent on origin of call
                Select Case ic_menu.Name
                    ' The same name switch is taken again after the dialog closes, to choose the
                    ' routine for the chosen files.
                    Case Is = "tmFM_open"
                        'open .eit files; surpresses other file types
                        For Each sitem In .FileNames
                            ' The filter can be overridden by typing a pattern in the dialog, so
                            ' each name is checked again, case-insensitively, on its last four
                            ' characters.
                            If LCase(Strings.Right(sitem, 4)) = ".eit" Then
                                ' All files picked in one dialog share a folder, so the first name
                                ' gives the folder for every item, e.g. "C:\rec\a.eit" gives
                                ' "C:\rec".
                                Dim s_New As String = Strings.Left(dlg_open.FileName, InStrRev(dlg_open.FileName, IO.Path.DirectorySeparatorChar) - 1)
                                ' The registry is written only when the folder differs, so opening
                                ' more files from the same folder does not write it again.
                                If s_New <> sDefEITPath Then
                                    sDefEITPath = s_New
                                    tmGetSetRegistry("DefaultEITPath", sDefEITPath)
                                End If
                                tmOpenFile(sitem)
                            Else
                                'LANG
                                Select Case sLang
                                    Case Is = "DE"
                                        MsgBox("Es können nur .eit-Dateien geöffnet werden!", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "edEIT - Fehler")
                                    Case Is = "ES"
                                        MsgBox("Sólo se pueden abrir archivos .eit!", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "edEIT - Error")
                                    Case Is = "CS"
                                        MsgBox("To může být otevřen pouze soubory .eit!", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "edEIT - Chyba")
                                    Case Else
                                        MsgBox("Only files .eit can be opened!", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "edEIT - Error")
                                End Select
                            End If
                        Next
                    Case Is = "tmEM_ImportCPD"
                        'call import from CPD transfer routine
                        tmImportCPD(.FileName)
                    Case Is = "tmEM_Meta2EIT"
                        'open files found in selection dialog that have extension .ts.meta (e.g. Unnamed-0001.ts.meta)
                        For Each sitem In .FileNames
                            ' Files without the ".ts.meta" ending are skipped here without a
                            ' message, unlike the .eit branch.
                            If LCase(Strings.Right(sitem, 8)) = ".ts.meta" Then
                                tmOpenFile(sitem)
                            End If
                        Next
                    Case Else
                        'for call from user defined import CPD section, call import from CPD transfer routine
                        'with specific search paths given in selection dialog
                        If Strings.Left(ic_menu.Name, 7) = "CPDpath" Then
                            ' Only one file can be picked here, so FileName is the whole
                            ' selection.
                            tmImportCPD(.FileName)
                        End If
                End Select
            End If
        End With

        With dlg_open
            .Dispose()
        End With
        bBusy = False
        dlg_open = Nothing
    End Sub
    ''' <summary>
    ''' Main menu File->Save and "disk" toolstrip button section
    ''' </summary>
    ''' <param name="sender">Calling System.Object of calling mouse click event</param>
    ''' <param name="e">Transfers event arguments of calling mouse click event</param>
    Private Sub tmFM_save_Click(sender As System.Object, e As System.EventArgs) Handles tmFM_save.Click
        'Local declarations
        Dim sUnam As String

        'LANG
        Select Case sLang
            Case Is = "DE"
                sUnam = "Unbenannt-"
            Case Is = "ES"
                sUnam = "Sin_nombre-"
            Case Is = "CS"
                sUnam = "BezNázvu-"
            Case Else
                sUnam = "Unnamed-"
        End Select

        'Save current file either by calling routine for new file save or determine status of Meta file save 
        'and save eit file
        If Strings.Left(EitFiles(iCurEIT).sFileName, Len(sUnam)) = sUnam Then
            tmFM_saveAs_Click(sender, Nothing)
        Else
            ' The .eit and the .ts.meta file are written only when their own change flag is set.
            If EitFiles(iCurEIT).bEITChg Then tmSaveFileEIT(EitFiles(iCurEIT).sFileName)
            ' The meta file sits next to the .eit file, e.g. "show.eit" gives "show.ts.meta".
            If EitFiles(iCurEIT).bMetaChg Then tmSaveFileMETA(Strings.Left(EitFiles(iCurEIT).sFileName, Len(EitFiles(iCurEIT).sFileName) - 4) & ".ts.meta")
            EitFiles(iCurEIT).sStatus = "ready"
            tmSetToolStripButton("delsuffix", EitFiles(iCurEIT).sFNshort, "")
        End If
    End Sub
    ''' <summary>
    ''' Main menu File->Save as section
    ''' </summary>
    ''' <param name="sender">Calling System.Object of calling mouse click event</param>
    ''' <param name="e">Transfers event arguments of calling mouse click event</param>
    Private Sub tmFM_saveAs_Click(sender As System.Object, e As System.EventArgs) Handles tmFM_saveAs.Click, tmEM_ExportXML.Click, tmEM_ExportCPD.Click
        'Local declarations
        Dim sd_new As SaveFileDialog
        Dim sCaller As String

        sd_new = New SaveFileDialog
        sCaller = ""

        'Set calling object to the respective ToolStripMenuItem or ToolStripButton
        If TypeOf (sender) Is ToolStripMenuItem Then
            sCaller = CType(sender, ToolStripMenuItem).Name
        End If
        ' Any other sender leaves sCaller empty and ends in the .eit branch; Save hands in its own
        ' menu item, whose name also falls there.
        If TypeOf (sender) Is Button Then
            sCaller = CType(sender, Button).Name
        End If

        'begin with block definition
        With sd_new
            'set property values
            .InitialDirectory = sDefEITPath
            ' Drops the last four characters (".eit") so the dialog offers the name without
            ' extension, e.g. "C:\rec\show.eit" gives "C:\rec\show".
            .FileName = Strings.Left(EitFiles(iCurEIT).sFileName, Len(EitFiles(iCurEIT).sFileName) - 4)

            'set SaveFileDialog Filters from which section is called
            Select Case sCaller
                Case Is = "tmEM_ExportXML"
                    'call from export .eit to .xml section
                    Select Case sLang
                        Case Is = "DE"
                            .Filter = ".xml-Dateien (*.xml)|*.xml"
                        Case Is = "ES"
                            .Filter = "Archivos .xml (*.xml)|*.xml"
                        Case Is = "CS"
                            .Filter = ".xml-soubory (*.xml)|*.xml"
                        Case Else
                            .Filter = ".xml-Files (*.xml)|*.xml"
                    End Select
                Case Is = "tmEM_ExportCPD"
                    'call from export .eit to .ecd section
                    'set additional property and FileName
                    .InitialDirectory = sDefECDPath
                    ' Keeps only the part after the last backslash, so the dialog opens in the ECD
                    ' folder instead of the .eit folder, e.g. "C:\rec\show" gives "show".
                    .FileName = Strings.Right(.FileName, Len(.FileName) - InStrRev(.FileName, IO.Path.DirectorySeparatorChar))
                    'set Filter
                    Select Case sLang
                        Case Is = "DE"
                            .Filter = ".ecd-Dateien (*.ecd)|*.ecd"
                        Case Is = "ES"
                            .Filter = "Archivos .ecd (*.ecd)|*.ecd"
                        Case Is = "CS"
                            .Filter = ".ecd-soubory (*.ecd)|*.ecd"
                        Case Else
                            .Filter = ".ecd-Files (*.ecd)|*.ecd"
                    End Select
                Case Else
                    'any other call
                    'set Filter for .eit files
                    Select Case sLang
                        Case Is = "DE"
                            .Filter = ".eit-Dateien (*.eit)|*.eit"
                        Case Is = "ES"
                            .Filter = "Archivos .eit (*.eit)|*.eit"
                        Case Is = "CS"
                            .Filter = ".eit-soubory (*.eit)|*.eit"
                        Case Else
                            .Filter = ".eit-Files (*.eit)|*.eit"
                    End Select
            End Select
            Dim iCur As Integer

            'show SaveFileDialog
            bBusy = True

            'evaluate DialogResults
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                'save routines depend on calling section
                Select Case sCaller
                    Case Is = "tmEM_ExportXML"
                        'export .xml from .eit file and save
                        tmExportXML(.FileName)
                    Case Is = "tmEM_ExportCPD"
                        tmExportCPD(.FileName)
                    Case Else
                        'save to actually selected file name
                        Dim bOpen As Boolean = False
                        ' A target name equal to one already held in a slot is refused below, so a
                        ' file that is open is never overwritten.
                        For iCur = 0 To iCntEIT
                            If .FileName = EitFiles(iCur).sFileName Then
                                bOpen = True
                                Exit For
                            End If
                        Next
                        ' The target is left untouched; the user has to pick another name.
                        If bOpen Then
                            bBusy = True
                            'LANG
                            Select Case sLang
                                Case Is = "DE"
                                    MsgBox("Die Zieldatei ist geöffnet und kann daher nicht überschrieben werden.", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "edEIT - Fehler")
                                Case Is = "ES"
                                    MsgBox("El archivo no se puede sobreescribir porque está abierto.", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "edEIT - Error")
                                Case Is = "CS"
                                    MsgBox("Cílový soubor je otevren, proto nemuže být prepsán.", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "edEIT - Chyba")
                                Case Else
                                    MsgBox("The target file is open and can therefore not be overwritten.", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "edEIT - Error")
                            End Select
                            bBusy = True
                        Else
                            tmSaveFileEIT(.FileName)
                            ' The meta file is written whenever the current file has one, whether
                            ' changed or not, so it moves along to the new .eit name.
                            If EitFiles(iCurEIT).bMeta Then
                                tmSaveFileMETA(Strings.Left(.FileName, Len(.FileName) - 4) & ".ts.meta")
                            End If
                        End If
                End Select
            End If
        End With

        With sd_new
            .Dispose()
        End With
        bBusy = False

    End Sub
    ''' <summary>
    ''' Main menu File->Close and "cross" toolstrip button section
    ''' </summary>
    ''' <param name="sender">Calling System.Object of calling mouse click event</param>
    ''' <param name="e">Transfers event arguments of calling mouse click event</param>
    Private Sub tmFM_close_Click(sender As System.Object, e As System.EventArgs) Handles tmFM_close.Click
        'Local declarations
        Dim iRes As Integer
        Dim bCancel As Boolean = False
        Dim MyMsgBox As MsgBoxResult
        Dim chkActv As Boolean
        Dim it_new As New ToolStripButton

        'close active .eit file
        'consistency check: if either EIT or Meta file definition has been changed, ask the user if to save the file
        'ask for saving
        If EitFiles(iCurEIT).sStatus = "changed" Then
            bBusy = True
            'LANG
            Select Case sLang
                Case Is = "DE"
                    ' The button flags are OR'd together: AbortRetryIgnore (2) Or OkCancel (1)
                    ' gives 3, which shows Yes, No and Cancel; No falls through and the file is
                    ' closed unsaved.
                    MyMsgBox = MsgBox("Es sind nicht gespeicherte Änderungen vorhanden!" & vbCrLf & vbCrLf & _
                                      "Jetzt speichern?", _
                                      MsgBoxStyle.Critical Or MsgBoxStyle.AbortRetryIgnore Or _
                                      MsgBoxStyle.Question Or MsgBoxStyle.OkCancel, "edEIT - Warnung")
                Case Is = "ES"
                    MyMsgBox = MsgBox("Hay cambios que no han sido guardados!" & vbCrLf & vbCrLf & _
                                      "¿Desea guardar ahora?", _
                                      MsgBoxStyle.Critical Or MsgBoxStyle.AbortRetryIgnore Or _
                                      MsgBoxStyle.Question Or MsgBoxStyle.OkCancel, "edEIT - Advertencia")
                Case Is = "CS"
                    MyMsgBox = MsgBox("Změny nebyly uloženy!" & vbCrLf & vbCrLf & _
                                      "Uložit teď?", _
                                      MsgBoxStyle.Critical Or MsgBoxStyle.AbortRetryIgnore Or _
                                      MsgBoxStyle.Question Or MsgBoxStyle.OkCancel, "edEIT - Upozornění")
                Case Else
                    MyMsgBox = MsgBox("There are unsaved changes available!" & vbCrLf & vbCrLf & _
                                      "Save now?", _
                                      MsgBoxStyle.Critical Or MsgBoxStyle.AbortRetryIgnore Or _
                                      MsgBoxStyle.Question Or MsgBoxStyle.OkCancel, "edEIT - Warning")
            End Select
            bBusy = False
            'user picks cancel and no close active .eit file
            Select Case MyMsgBox
                ' Cancel keeps the file open; Yes saves first (and keeps it open if nothing was
                ' saved), and any other answer closes without saving.
                Case Is = MsgBoxResult.Cancel
                    bCancel = True
                Case Is = MsgBoxResult.Yes
                    'user picks OK and active .eit file is saved
                    tmFM_save.PerformClick()
                    If EitFiles(iCurEIT).sStatus = "changed" Then bCancel = True
            End Select
        End If

        'reset active .eit zone data and selection button if user did not pick cancel
        If Not bCancel Then
            ' Removes the slot's selection button before the slot data are cleared.
            tmSetToolStripButton("dispose", EitFiles(iCurEIT).sFNshort, "")
            Call tmClearauEIT(iCurEIT)
            ' Marking the slot "unused" is what the two loops below look for.
            EitFiles(iCurEIT).sStatus = "unused"

            'check if any file selection button is still in use
            chkActv = False
            ' Slots are counted from 1 up to iCntEIT.
            For iRes = 1 To iCntEIT
                If EitFiles(iRes).sStatus <> "unused" Then
                    chkActv = True
                    Exit For
                End If
            Next

            If chkActv Then
                'if true set last active file button to active and select it
                For iRes = iCntEIT To 1 Step -1
                    If EitFiles(iRes).sStatus <> "unused" Then
                        tmSetToolStripButton("go", EitFiles(iRes).sFNshort, "")
                        Exit For
                    End If
                Next
            Else
                'if false disable toolstrip file selection buttons
                tmSwitchTC(False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Main menu File->Quit section
    ''' </summary>
    ''' <param name="sender">Calling System.Object of calling mouse click event; form closing event (Me. ... -> Closing=True)</param>
    ''' <param name="e">Transfers event arguments of calling mouse click event</param>
    Private Sub tmFM_quit_Click(sender As System.Object, e As System.EventArgs) Handles tmFM_quit.Click, Me.Closing
        'Local declarations
        Dim fCur As Integer
        Dim bCancel As Boolean = False
        Dim bBlockClose As Boolean = False
        Dim MyMsgBox As MsgBoxResult

        'find any unsaved .eit files and if any ask the user
        bBlockClose = False
        ' Any one changed file is enough to ask, so the search stops at the first.
        For fCur = 1 To iCntEIT
            If EitFiles(fCur).sStatus = "changed" Then
                bBlockClose = True
                Exit For
            End If
        Next
        If bBlockClose Then
            bBusy = True
            'LANG
            Select Case sLang
                Case Is = "DE"
                    MyMsgBox = MsgBox("Es ist mindestens eine nicht gespeicherte Datei vorhanden." & vbCrLf & vbCrLf & _
                                  "Trotzdem beenden?", _
                                  MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or _
                                  MsgBoxStyle.Question, "edEIT - Warnung")
                Case Is = "ES"
                    MyMsgBox = MsgBox("Hay por lo menos un archivo que no ha sido guardado. " & vbCrLf & vbCrLf & _
                                      "¿Desea salir de todos modos?", _
                                      MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or _
                                      MsgBoxStyle.Question, "edEIT - Advertencia")
                Case Is = "CS"
                    MyMsgBox = MsgBox("Alespoň jeden soubor nebyl uložen." & vbCrLf & vbCrLf & _
                                  "Přesto ukončit?", _
                                  MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or _
                                  MsgBoxStyle.Question, "edEIT - Upozornění")
                Case Else
                    MyMsgBox = MsgBox("There is at least one unsaved file available." & vbCrLf & vbCrLf & _
                                      "Exit anyway?", _
                                      MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or _
                                      MsgBoxStyle.Question, "edEIT - Warnung")
            End Select
            bBusy = False
            'user picks exit and the rest is discarded or user picks cancel
            If MyMsgBox = MsgBoxResult.No Then bCancel = True
        End If

        'if user picked so cancel quit
        If bCancel Then
            ' The sender is a Form only for the Closing event; setting Cancel there keeps the
            ' window open, while a menu click has nothing to cancel.
            If TypeOf (sender) Is Form Then
                CType(e, System.ComponentModel.CancelEventArgs).Cancel = True
            End If
            Exit Sub
        End If

        'terminate app
        ' Exit raises Closing again, which must not ask a second time.
        RemoveHandler Me.Closing, AddressOf tmFM_quit_Click
        Application.Exit()
    End Sub


#End Region


#Region "Main menu preferences submenu with menus and submenus begin"
    ''' <summary>
    ''' Main menu Preferences section
    ''' handles all Main and sub menus of that Main menu section
    ''' </summary>
    ''' <param name="sender">Calling System.Object of calling mouse click event</param>
    ''' <param name="e">Transfers event arguments of calling mouse click event</param>
    Private Sub tmPM_Click(sender As System.Object, e As System.EventArgs) Handles tmPM_lang_de.Click, tmPM_lang_en.Click, tmPM_cpim_append.Click, tmPM_cpim_override.Click, tmPM_charset_ISO_8859_9.Click, tmPM_charset_UTF_8.Click, tmPM_charset_none.Click, tmPM_lang_es.Click, tmPM_lang_cs.Click, tmPM_cpim_setecdpath.Click, tmPM_mupd_manual.Click, tmPM_mupd_auto.Click
        'local declarations
        Dim ic_menu As ToolStripMenuItem
        Dim sLangOld As String
        Dim sCPDimportOld As String
        Dim sDefECDPathOld As String
        Dim sMetaUPDOld As String
        Dim bCharSetOld As Byte
        Dim fb_ECDPath As New FolderBrowserDialog

        'preserve old values for comparison with new ones
        sLangOld = sLang
        bCharSetOld = bEITCS
        sCPDimportOld = sCPDImportType
        sDefECDPathOld = sDefECDPath
        sMetaUPDOld = sMetaUpdArt

        'set calling object to the specific ToolStripMenuItem
        'begin selection according to calling object name
        ic_menu = CType(sender, ToolStripMenuItem)
        Select Case ic_menu.Name
            Case Is = "tmPM_lang_de"
                sLang = "DE"
            Case Is = "tmPM_lang_en"
                sLang = "EN"
            Case Is = "tmPM_lang_es"
                sLang = "ES"
            Case Is = "tmPM_lang_cs"
                sLang = "CS"
            Case Is = "tmPM_charset_ISO_8859_9"
                bEITCS = 5
            Case Is = "tmPM_charset_UTF_8"
                bEITCS = 21
            Case Is = "tmPM_charset_none"
                bEITCS = 0
            Case Is = "tmPM_cpim_append"
                sCPDImportType = "APPEND"
            Case Is = "tmPM_cpim_override"
                sCPDImportType = "OVERRIDE"
            Case Is = "tmPM_cpim_setecdpath"
                'Show FolderBrowserDialog
                fb_ECDPath.SelectedPath = sDefECDPath
                ' The folder changes only when the dialog ends with OK.
                If fb_ECDPath.ShowDialog = Windows.Forms.DialogResult.OK Then
                    sDefECDPath = fb_ECDPath.SelectedPath
                End If
                fb_ECDPath.Dispose()
            Case Is = "tmPM_mupd_manual"
                sMetaUpdArt = "MANUAL"
            Case Is = "tmPM_mupd_auto"
                sMetaUpdArt = "AUTO"
        End Select

        'begin set preferences according to calling object name
        Select Case Strings.Left(ic_menu.Name, 9)
            Case Is = "tmPM_lang"

                'check if language changed; if not exit, else set the language registry item to new language
                ' write new language to registry and call setting routine
                If sLangOld <> sLang Then
                    tmGetSetRegistry("Language", sLang)
                    tmSetPreferences("Language")
                Else
                    ' Picking the language already in use writes nothing and leaves the date
                    ' format as it is.
                    Exit Sub
                End If

                'adjust the time control CustomFormat
                Select Case sLang
                    Case Is = "DE", "ES", "CS"
                        ' These languages show the day before the month; all others show the month
                        ' first.
                        dt_starttime.CustomFormat = "ddd, dd MMM yyyy  |  HH:mm:ss"
                    Case Else
                        dt_starttime.CustomFormat = "ddd, MMM dd yyyy  |  HH:mm:ss"
                End Select

            Case Is = "tmPM_char"
                'check if character set changed; if not exit, else
                ' write new character set to registry and call setting routine
                If bEITCS <> bCharSetOld Then
                    ' The byte is stored in the registry as its decimal text, e.g. 21 as "21".
                    tmGetSetRegistry("DefaultCharSet", CStr(bEITCS))
                    tmSetPreferences("DefaultCharSet")
                Else
                    Exit Sub
                End If
            ' Both the import type and the ECD folder are checked here, since
            ' "tmPM_cpim_setecdpath" shares this prefix with the append/override items.
            Case Is = "tmPM_cpim"
                'check if CPD import flag (append/override) changed; if changed set the related registry item
                'set the flag to the new status and call setting routine
                If sCPDImportType <> sCPDimportOld Then
                    tmGetSetRegistry("CPDImportType", sCPDImportType)
                    tmSetPreferences("CPDImportType")
                End If
                'check if default ECD path changed; if not exit, else set the related registry item
                'set the flag to the new status and call setting routine
                If sDefECDPathOld = sDefECDPath Then Exit Sub
                tmGetSetRegistry("DefaultECDPath", sDefECDPath)
                tmSetPreferences("DefaultECDPath")
            Case Is = "tmPM_mupd"
                'check if meta update type (manual/auto) changed; if changed set the related registry item
                'and call setting routine
                If sMetaUpdArt <> sMetaUPDOld Then
                    tmGetSetRegistry("MetaUpdateType", sMetaUpdArt)
                    tmSetPreferences("MetaUpdateType")
                End If
        End Select

    End Sub
#End Region
#End Region

End Class
