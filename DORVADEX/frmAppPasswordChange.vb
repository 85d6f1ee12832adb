''' <summary>
''' Modal dialog that checks the current password and collects a new one typed twice. Go resets the
''' form, shows it modally and, once Ok or Undo hides it, reads mbReturnOk to decide its return
''' value. Only on success does it write txtPassword1 to the ByRef argument. Ok is enabled only
''' while both new boxes match, or after the no-password box is toggled.
''' </summary>
Public Class frmAppPasswordChange
    ''' <summary>
    ''' Written by the Ok and Undo handlers and read by Go after ShowDialog returns.
    ''' </summary>
    Private mbReturnOk As Boolean = False
    Private msPasswordNow As String = ""
    Public Function Go(ByVal psFormTitle As String, ByVal psPasswordNow As String, ByRef psPasswordNew_return As String) As Boolean
        Me.KeyPreview = True
        ' Stays disabled until the TextChanged handler sees matching new passwords.
        Me.cmdOk.Enabled = False
        msPasswordNow = psPasswordNow
        Me.Text = psFormTitle
        cmdOk.Text = NetAppCore.LocalizeMessage(":#10#:Ok", True)
        cmdUndo.Text = NetAppCore.LocalizeMessage(":#11#:Annulla", True)
        txtPassword.Text = ""
        txtPassword1.Text = ""
        txtPassword2.Text = ""
        If NetAppCore.AppSettings.bLanguageIsNotITA Then
            NetAppCore.LocalizeApply(NetAppCore.AppSettings.sLanguage, Me, Nothing, Nothing)
        End If
        ' Blocks until a handler calls Hide, which ends the modal loop.
        Me.ShowDialog()
        If mbReturnOk Then
            ' Otherwise the caller's variable is left unchanged.
            psPasswordNew_return = txtPassword1.Text
        End If
        Return mbReturnOk
    End Function

    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Ctrl+Alt+Up or Ctrl+Alt+Down re-runs form localization.
        If e.Control AndAlso e.Alt Then
            If e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down Then
                Me.Cursor = Cursors.WaitCursor
                NetAppCore.LocalizeForm(Me, Nothing, Nothing)
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        ' ctrl passw attuale
        Dim sActual As String = txtPassword.Text.Trim
        ' Both the typed and the stored password are compared trimmed.
        If sActual = msPasswordNow.Trim Then
            mbReturnOk = True
            ' Hiding returns control to Go with mbReturnOk already set.
            Me.Hide()
        Else
            NetAppCore.ShowMessageOk(":#61#:La password attuale non è valida, per cambiare la password devi conoscere la password precedente.")
            txtPassword.Focus()
            txtPassword.SelectAll()
        End If
    End Sub

    Private Sub cmdUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUndo.Click
        mbReturnOk = False
        Me.Hide()
    End Sub

    Private Sub txtPassword2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword1.TextChanged, txtPassword2.TextChanged
        ' Edits in either new-password box re-check the match.
        Me.cmdOk.Enabled = txtPassword1.Text = txtPassword2.Text
    End Sub

    Private Sub chkShowChars_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowChars.CheckedChanged
        ' One value is applied to all three boxes so they are masked or shown together.
        Dim sChar As String = IIf(chkShowChars.Checked, "", "*")
        txtPassword.PasswordChar = sChar
        txtPassword1.PasswordChar = sChar
        txtPassword2.PasswordChar = sChar
    End Sub

    Private Sub chkNoPassword_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNoPassword.CheckedChanged
        ' This runs on both checking and unchecking, and forces Ok on, so accepting returns an
        ' empty new password.
        txtPassword1.Text = ""
        txtPassword2.Text = ""
        Me.cmdOk.Enabled = True
    End Sub
End Class
