' Resets one entry of the EitFiles array to empty defaults, taking its character-set fields from
' the form-wide bEITCS setting.
Option Explicit On
Option Infer Off
Option Strict On

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class EitEditorForm
    Inherits System.Windows.Forms.Form

    Public sLang As String
    Public sCPDImportType As String
    Public bEITCS As Byte
    Public sDefEITPath As String
    Public sDefECDPath As String
    Public sMetaUpdArt As String
    Public bAutoMeta As Boolean
    Public iCntEIT As Integer
    Public iCurEIT As Integer
    Public EitFiles() As uEITfileType
    Public bfEdit As Boolean
    Public bmEdit As Boolean
    Public bBusy As Boolean
    Public bCustomCPDs As Boolean
    Public aCPDpaths() As uCPDpathsType

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' inr must lie within EitFiles' bounds, and bEITCS must be set first since it seeds the
    ''' entry's character-set code.
    ''' </summary>
    Private Sub tmClearauEIT(ByVal inr As Integer)
        With EitFiles(inr)
            .sStatus = "ready"
            .bCS = bEITCS
            .sFileName = ""
            .sFNshort = ""
            ReDim .bID(1)
            .bID(0) = 0 : .bID(1) = 0
            .dStartTime = Today
            .dDuration = Today
            .bCA = False
            .bED = False
            .uED.sTitle = "" : .uED.sLang = ""
            ' Any nonzero code sets the flag, e.g. bCS=0 gives False and bCS=2 gives True.
            .uED.bbCST = CBool(IIf(.bCS = 0, False, True))
            .uED.bTitleCS = .bCS
            .uED.sDesc = ""
            .uED.bbCSD = CBool(IIf(.bCS = 0, False, True))
            .uED.bDescCS = .bCS
            ' A count of -1 marks an empty list; the array still keeps one unused slot.
            .iCntEED = -1
            ReDim .auEED(0)
            .bEE = False
            .bbEEDCS = CBool(IIf(.bCS = 0, False, True))
            .bEEDCS = .bCS
            .sEEDtext = ""
            .sOPItms = ""
            .iCntCP = -1
            ReDim .auCP(0)
            .iTCcur = 0
            .bEITChg = False
            .bMeta = False
            .bMetaChg = False
            ReDim .sMeta(0)
            ' These pickers belong to the form, not the entry, so clearing any entry also resets
            ' their shown dates.
            dt_m_rectime.Value = Today
            dt_m_len.Value = Today
            .bCD = False
            .bCDUser = 0
            .bPRD = False
            ReDim .auPRD(0)
            ' Like the other counts, -1 means no entries.
            .iCntPRD = -1
            .oPicon = Nothing
        End With
    End Sub
End Class
