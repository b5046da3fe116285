''' <summary>
''' Dialog for adding or editing a PRD entry with a country code and an FSK rating. The caller sets
''' bPreload before showing the form, and Load uses it to choose an edit or add title in the
''' language from EitEditorForm.sLang. A key filter limits the FSK box to digits. OK returns
''' DialogResult.OK only once both fields are filled and FSK lies between 0 and 255.
''' </summary>
Public Class frm_editPRD
    ''' <summary>
    ''' Load reads this flag only once, so it must be set before the form is shown, directly or
    ''' through tmSetPRDbPreload.
    ''' </summary>
    Public bPreload As Boolean ' Globale Var für Feedback damit bestimmt werden kann ob der adend zur Liste hinzugefügt oder geändert werden soll

    Private Sub AppForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If bPreload = True Then

            ' A language code other than these four matches no case, so the title keeps its
            ' designer value.
            Select Case EitEditorForm.sLang
                Case "DE"
                    Me.Text = "edEIT - PRD: Editieren"
                Case "ES"
                    Me.Text = "edEIT - PRD: Editar"
                Case "CS"
                    Me.Text = "edEIT - PRD: Upravit"
                Case "EN"
                    Me.Text = "edEIT - PRD: Edit"
            End Select

        Else

            Select Case EitEditorForm.sLang
                Case "DE"
                    Me.Text = "edEIT - PRD: Hinzufügen"
                Case "ES"
                    Me.Text = "edEIT - PRD: Añadir"
                Case "CS"
                    Me.Text = "edEIT - PRD: Přidat"
                Case "EN"
                    Me.Text = "edEIT - PRD: Add"
            End Select

        End If

    End Sub

    'Erlaubt jeweils nur den Eintrag von Zahlen in den Textboxen
    Private Sub tmKeyPressedOnlyNum(sender As Object, e As Windows.Forms.KeyPressEventArgs) Handles fp_tb_fsk.KeyPress
        Dim intAsciicode As Integer
        ' Codes 48 to 57 are the digits 0 to 9, and 8 is Backspace. Any other key is marked
        ' handled, so it never reaches the text box.
        intAsciicode = Asc(e.KeyChar)

        If intAsciicode < 48 OrElse intAsciicode > 57 Then
            If intAsciicode <> 8 Then
                e.Handled = True
                Beep()
            End If
        End If
    End Sub

    'Prüft ob sich die gewünschte Eingabe im gültigen Wertebereich befindet
    Private Sub tmOK_Click(sender As Object, e As EventArgs) Handles fp_bu_ok.Click

        'Feldprüfungen - Leere Felder nicht zulassen
        If Trim(fp_tb_lcode.Text) = "" Or Trim(fp_tb_fsk.Text) = "" Then

            ' Unlike the title on Load, an unknown language falls back to English here.
            Select Case EitEditorForm.sLang
                Case "DE"
                    MsgBox("Die Felder 'Ländercode' und 'FSK' sind Pflichtfelder " & vbCrLf & "und müssen angegeben werden!", 16, "edEIT - Warnung")
                Case "ES"
                    MsgBox("Los campos 'Código de país' y 'Edad' son obligatorios " & vbCrLf & "y deben ser especificados!", 16, "edEIT - Advertencia")
                Case "CS"
                    MsgBox("Pole 'Kód Země' a 'Věku' jsou povinné " & vbCrLf & "a musí být vyplněny!", 16, "edEIT - Upozornění")
                Case Else
                    MsgBox("Fields 'Country Code', and 'Rated' are mandatory " & vbCrLf & "and must be specified!", 16, "edEIT - Warning")
            End Select

            ' Leaving without setting DialogResult keeps the dialog open so the user can correct
            ' the fields.
            Exit Sub

        End If

        'Zusätzlich Prüfung ob FSK im gewünschten Bereich...
        Dim bCheckrange As Boolean

        ' For example, "12" passes, while "256" fails because Val gives 256, which is above 255.
        If IsNumeric(fp_tb_fsk.Text) And Val(fp_tb_fsk.Text) >= 0 And Val(fp_tb_fsk.Text) <= 255 Then
            bCheckrange = True
        Else

            Select Case EitEditorForm.sLang
                Case "DE"
                    MsgBox("Der Wert im Feld 'FSK' muss eine Zahl zwischen 0 und 255 sein.", 16, "edEIT - Warnung")
                Case "ES"
                    MsgBox("El valor en el campo 'Edad' debe ser un número entre 0 y 255.", 16, "edEIT - Advertencia")
                Case "CS"
                    MsgBox("Hodnota v poli 'Věku' musí mít být číslo mezi 0 a 255.", 16, "edEIT - Warnung")
                Case Else
                    MsgBox("The value in the field 'Rated' must be a number between 0 and 255.", 16, "edEIT - Warning")
            End Select

        End If

        ' bCheckrange stays False after the warning, so the form closes with OK only when the
        ' range check passed.
        If bCheckrange = True Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    'Beim Aufruf der Form Canceln...
    Private Sub tmCancel_Click(sender As Object, e As EventArgs) Handles fp_bu_cancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ' Setter und Getter für die Preload Var
    Public Sub tmSetPRDbPreload(ByVal bvar As Boolean)
        ' The setter and getter work on the same public field that Load reads.
        bPreload = bvar
    End Sub

    Public Function tmGetPRDbPreload() As Boolean
        Return bPreload
    End Function

End Class
