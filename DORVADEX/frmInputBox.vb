'------------------------------------------------------------------------------
Friend Class frmInputBox

    '--------------------------------------------------------------------------
    'Dichiarazione campi
    Private msReturn As String = ""

    '--------------------------------------------------------------------------
    Public Function Go(ByVal psHelp As String, ByVal psTitle As String, ByVal psText As String, ByVal piMaxChars As Integer) As String

        'Imposta localizzazione
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        ' The title comes from the caller, and the dialog is centred on screen before it is shown
        ' modally.
        Me.Text = psTitle

        'Imposta bottoni
        cmdOk.Text = NetAppCore.LocalizeMessage(":#10#:Ok", True)
        cmdUndo.Text = NetAppCore.LocalizeMessage(":#11#:Annulla", True)

        'Messaggio
        InputHelp.Text = psHelp
        ' MaxLength is applied after the initial text is set, so it limits typing but does not
        ' shorten psText. A value of zero or less keeps the default limit.
        InputText.Text = psText

        'Max Char
        If (piMaxChars > 0) Then InputText.MaxLength = piMaxChars

        'Show
        Me.ShowDialog()

        'Return
        Return msReturn
    End Function

    '--------------------------------------------------------------------------
    Private Sub cmdOk_Click(sender As System.Object, e As System.EventArgs) Handles cmdOk.Click

        ' The text is trimmed, so "  abc " returns "abc". Whitespace-only input returns "", the
        ' same result as Annulla.
        msReturn = Trim(InputText.Text)
        ' Hiding the form ends ShowDialog, so Go can read msReturn.
        Me.Hide()

    End Sub

    '--------------------------------------------------------------------------
    Private Sub cmdUndo_Click(sender As System.Object, e As System.EventArgs) Handles cmdUndo.Click

        ' An empty string is what Go returns on cancel.
        msReturn = ""
        Me.Hide()

    End Sub

End Class
'------------------------------------------------------------------------------
