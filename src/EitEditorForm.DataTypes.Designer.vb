Partial Class EitEditorForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents tmPM_mupd_manual As ToolStripMenuItem
    Friend WithEvents tmTC_eed As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents dgv_op As DataGridView
    Friend WithEvents opName As DataGridViewTextBoxColumn
    Friend WithEvents opWert As DataGridViewTextBoxColumn
    Friend WithEvents gb_parentalevent As GroupBox
    Friend WithEvents gb_contentevent As GroupBox
    Friend WithEvents l_ckat As Label
    Friend WithEvents l_cgenre As Label
    Friend WithEvents cb_cd_genre As ComboBox
    Friend WithEvents cb_cd_kat As ComboBox
    Friend WithEvents tb_cd_user As TextBox
    Friend WithEvents l_cd_user As Label
    Friend WithEvents dgv_pd As DataGridView
    Friend WithEvents bu_delpd As Button
    Friend WithEvents bu_addpd As Button
    Friend WithEvents pid As DataGridViewTextBoxColumn
    Friend WithEvents p_lcode As DataGridViewTextBoxColumn
    Friend WithEvents p_fsk As DataGridViewTextBoxColumn
    Friend WithEvents gb_jpg As GroupBox
    Friend WithEvents id As DataGridViewTextBoxColumn
    Friend WithEvents styp As DataGridViewTextBoxColumn
    Friend WithEvents Code As DataGridViewTextBoxColumn
    Friend WithEvents Typ As DataGridViewTextBoxColumn
    Friend WithEvents Nr As DataGridViewTextBoxColumn
    Friend WithEvents Beschreibung As DataGridViewTextBoxColumn
    Friend WithEvents Sprache As DataGridViewTextBoxColumn
    Friend WithEvents Charset As DataGridViewTextBoxColumn
    Friend WithEvents pb_picon As PictureBox

    Public Structure uCPDpathsType
        Public inr As Integer
        Public sname As String
        Public spath As String
    End Structure

    Public Structure uComponentType
        Public bAct As Boolean
        Public bRes As Byte
        Public bStream As Byte
        Public bType As Byte
        Public bTag As Byte
        Public sLang As String
        Public sText As String
        Public bbCs As Boolean
        Public bCs As Byte
    End Structure

    Public Structure uEITfileType
        Public sStatus As String
        Public bCS As Byte
        Public sFileName As String
        Public sFNshort As String
        Public bID() As Integer
        Public dStartTime As Date
        Public dDuration As Date
        Public bRes As Byte
        Public bCA As Boolean
        Public bED As Boolean
        Public uED As uShortEventType
        Public bEE As Boolean
        Public iCntEED As Integer
        Public auEED() As uExtendEventType
        Public sEEDtext As String
        Public bEEDtext() As Byte
        Public sEEDlang As String
        Public bbEEDCS As Boolean
        Public bEEDCS As Byte
        Public sOPItms As String
        Public iCntCP As Integer
        Public auCP() As uComponentType
        Public bEITChg As Boolean
        Public iTCcur As Integer
        Public bMeta As Boolean
        Public bMetaChg As Boolean
        Public sMeta() As String
        Public bCD As Boolean
        Public bCDNib1 As Integer
        Public bCDNib2 As Integer
        Public bCDUser As Integer
        Public auPRD() As uPRDType
        Public iCntPRD As Integer
        Public bPRD As Boolean
        Public oPicon As Image
    End Structure

    Public Structure uExtendEventType
        Public inr As Integer
        Public ilast As Integer
        Public sDesc As String
        Public bDesc() As Byte
        Public sLang As String
        Public bbCS As Boolean
        Public bCS As Byte
    End Structure

    Public Structure uOPType
        Public bOP() As Byte
    End Structure

    Public Structure uPRDType
        Public bAct As Boolean
        Public slcode As String
        Public bFSK As Byte
    End Structure

    Public Structure uShortEventType
        Public sLang As String
        Public sTitle As String
        Public bbCST As Boolean
        Public bTitleCS As Byte
        Public sDesc As String
        Public bbCSD As Boolean
        Public bDescCS As Byte
    End Structure
End Class
