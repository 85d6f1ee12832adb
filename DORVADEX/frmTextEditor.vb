'------------------------------------------------------------------------------
Friend Class frmTextEditor

    '--------------------------------------------------------------------------
    'Dichiarazione campi
    Private msReturn As String = "{NULL}"

    '--------------------------------------------------------------------------
    ''' <summary> edit psText in a modal window; returns the edited text, "{NULL}" if cancelled </summary>
    Public Function GoDialog(ByRef poOwnerForm As Form, ByVal psText As String, ByVal psTitle As String, ByVal pbFixedFont As Boolean) As String

        ' The dialog is centred on the form passed to ShowDialog below, which is why poOwnerForm
        ' must be supplied as the owner there.
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = psTitle

        'Imposta bottoni
        cmdOk.Text = NetAppCore.LocalizeMessage(":#10#:Ok", True)
        cmdUndo.Text = NetAppCore.LocalizeMessage(":#11#:Annulla", True)

        'Testo
        If pbFixedFont Then EditText.Font = New System.Drawing.Font(System.Drawing.FontFamily.GenericMonospace, 9.0!)
        EditText.Text = psText
        ' A zero-length selection at offset 0 puts the caret at the start, so the loaded text is
        ' not shown highlighted.
        EditText.Select(0, 0)

        'Show
        Me.ShowDialog(poOwnerForm)

        'Return
        Return msReturn
    End Function

    '--------------------------------------------------------------------------
    Private Sub cmdOk_Click(sender As System.Object, e As System.EventArgs) Handles cmdOk.Click

        ' Only the Ok path copies the edited text into msReturn, which GoDialog returns once
        ' ShowDialog ends.
        msReturn = EditText.Text
        ' Hiding the form ends the modal ShowDialog call, so GoDialog resumes at its Return.
        Me.Hide()

    End Sub

    '--------------------------------------------------------------------------
    Private Sub cmdUndo_Click(sender As System.Object, e As System.EventArgs) Handles cmdUndo.Click

        ' Resetting the sentinel stops a cancel after an earlier Ok on the same instance from
        ' returning the old text. Closing the window without either button leaves msReturn as it
        ' was. A caller cannot tell a cancel from an Ok whose text is exactly "{NULL}".
        msReturn = "{NULL}"
        Me.Hide()

    End Sub

End Class
'------------------------------------------------------------------------------
