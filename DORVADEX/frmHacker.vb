''' <summary>
''' Tells the user that the activation key or key-file check failed, and that a new activation code
''' or an email with the details is needed. NetAppIdentity.ShowHacker creates the form inside a
''' Using block and calls Go, which fills in the title and message text and then stays in ShowDialog
''' until the user closes the form.
''' </summary>
Friend Class frmHacker

    Friend Sub Go(ByVal psAppEmail As String)
        '-----------------------------------------------------------------------------------------------------------
        ' visualizza il messaggio di codice di attivazione non valido
        '-----------------------------------------------------------------------------------------------------------
        Dim lsMsg As String = ""

        ' The shared email is taken from AppIdentityInfo, not from psAppEmail; ShowHacker passes
        ' that same field, so on that path both values match.
        AppSharedSet(AppSharedGetEnum.appEmail, NetAppIdentity.AppIdentityInfo.sAppEmail)
        lsMsg = LocalizeMessage("" & _
                            vbCrLf & ":#55#:La verifica di congruità dei file di sistema" & _
                            vbCrLf & "o del codice di attivazione ha avuto esito negativo!" & _
                            vbCrLf & "" & _
                            vbCrLf & "Se l'installazione è stata duplicata su un computer diverso" & _
                            vbCrLf & "da quello per cui il codice di attivazione è stato rilasciato," & _
                            vbCrLf & "oppure si è tentato di modificare manualmente un file di sistema," & _
                            vbCrLf & "è necessario richiedere un nuovo codice di attivazione." & _
                            vbCrLf & "" & _
                            vbCrLf & "In rari casi è possibile che la verifica di congruità fallisca" & _
                            vbCrLf & "a seguito di modifiche intervenute sulla configurazione hardware." & _
                            vbCrLf & "Se si ritiene che questa possa essere la causa," & _
                            vbCrLf & "scrivere a " & psAppEmail & " segnalando la problematica nei dettagli.", True)
        ' Turns every "|" in the localized text into a line break, so translated text can mark its
        ' own new lines.
        lsMsg = Replace(lsMsg, "|", vbCrLf, , , vbBinaryCompare)
        Me.Text = LocalizeMessage(":#54#:Codice di attivazione non valido", True)
        Me.txtMsg.Text = lsMsg
        Me.TopLevel = True
        ' Blocks here until the user closes the form; the caller then closes and disposes it.
        Me.ShowDialog()

    End Sub

End Class
