Public Class frm_editCPD
    ''' <summary>
    ''' True selects the edit title and False the add title; Load reads it, so it must be set before
    ''' the form is shown.
    ''' </summary>
    Public bPreload As Boolean ' Globale Var für Feedback damit bestimmt werden kann ob die CPD zur Liste hinzugefügt oder geändert werden soll

    Private Sub AppForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If bPreload = True Then

            Select Case EitEditorForm.sLang
                Case "DE"
                    Me.Text = "edEIT - CPD: Editieren"
                Case "ES"
                    Me.Text = "edEIT - CPD: Editar"
                Case "CS"
                    Me.Text = "edEIT - CPD: Upravit"
                Case "EN"
                    Me.Text = "edEIT - CPD: Edit"
            End Select

        Else

            Select Case EitEditorForm.sLang
                Case "DE"
                    Me.Text = "edEIT - CPD: Hinzufügen"
                Case "ES"
                    Me.Text = "edEIT - CPD: Añadir"
                Case "CS"
                    Me.Text = "edEIT - CPD: Přidat"
                Case "EN"
                    Me.Text = "edEIT - CPD: Add"
            End Select

        End If

    End Sub

    'Erlaubt nur den Eintrag von Zahlen in der Textbox
    Private Sub tmKeyPressedOnlyNum(sender As Object, e As Windows.Forms.KeyPressEventArgs) Handles fc_tb_tag.KeyPress
        Dim intAsciicode As Integer
        intAsciicode = Asc(e.KeyChar)

        ' Only the digits 0–9 (codes 48–57) and backspace (8) get through.
        If intAsciicode < 48 OrElse intAsciicode > 57 Then
            If intAsciicode <> 8 Then
                e.Handled = True
                Beep()
            End If
        End If
    End Sub

    'Prüft ob Stream, Typ-Code und Nr. belegt sind und im gültigen Wertebereich liegen
    Private Sub tmOK_Click(sender As Object, e As EventArgs) Handles fc_bu_ok.Click
        Dim bCheckrange As Boolean, bTmp As Byte

        ' The caller converts with these same calls, so an empty or out-of-range field throws here
        ' and keeps the dialog open instead.
        Try
            bTmp = Convert.ToByte(fc_cb_code.Text, 16)
            bTmp = CByte(fc_tb_tag.Text)
            bTmp = CByte(fc_cb_str.Text)
            bCheckrange = bTmp >= 1 And bTmp <= 7
        Catch ex As Exception
            bCheckrange = False
        End Try

        If bCheckrange = False Then
            Select Case EitEditorForm.sLang
                Case "DE"
                    MsgBox("Die Felder 'Stream' (1 bis 7), 'Typ' (Code 00 bis FF) und 'Nr.' (0 bis 255) " & vbCrLf & "sind Pflichtfelder und müssen gültig angegeben werden!", 16, "edEIT - Warnung")
                Case "ES"
                    MsgBox("Los campos 'Stream' (1 a 7), 'Tipo' (código 00 a FF) y 'Nº' (0 a 255) " & vbCrLf & "son obligatorios y deben ser especificados!", 16, "edEIT - Advertencia")
                Case "CS"
                    MsgBox("Pole 'Stream' (1 až 7), 'Type' (kód 00 až FF) a 'No.' (0 až 255) " & vbCrLf & "jsou povinné a musí být vyplněny!", 16, "edEIT - Upozornění")
                Case Else
                    MsgBox("Fields 'Stream' (1 to 7), 'Type' (code 00 to FF) and 'No.' (0 to 255) " & vbCrLf & "are mandatory and must be specified!", 16, "edEIT - Warning")
            End Select

            ' Leaving before DialogResult is set keeps the dialog open for correction.
            Exit Sub
        End If

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    'Beim Aufruf der Form Canceln...
    Private Sub tmCancel_Click(sender As Object, e As EventArgs) Handles fc_bu_cancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ' Setter und Getter für die Preload Var
    Public Sub tmSetCPDbPreload(ByVal bvar As Boolean)
        bPreload = bvar
    End Sub

    Public Function tmGetCPDbPreload() As Boolean
        Return bPreload
    End Function

End Class
