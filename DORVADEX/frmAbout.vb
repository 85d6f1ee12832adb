' Shows the modal about and activation dialog and reports whether a key was registered while it
' was open. Go fills the controls from AppIdentityInfo, switching between demo and activated
' layouts, then blocks in ShowDialog. Its return value is mbReturn, which only cmdKeyReg_Click
' sets to True, after the typed key matches the one built from the app GUID and CID. cmdOk_Click
' routes any key typed in demo mode through that same handler. The link handlers open web or buy
' pages, and tmrFlash blinks the demo label.
Imports ComponentFactory.Krypton.Toolkit

Friend Class frmAbout
    ''' <summary>
    ''' Result handed back by Go; True only after a successful key registration in this showing.
    ''' </summary>
    Private mbReturn As Boolean = False

    Friend Function Go() As Boolean
        ' The second buy link is shown only when its address is non-empty.
        Dim bShowBuyB2B = (Len(AppIdentityInfo.sAppBuyLinkOTHER) > 0)
        Dim bIsDemo = (AppIdentityInfo.eStatus = AppIdentityStatusEnum.appIsDemo)
        Dim sMsg As String = ""

        Me.StartPosition = FormStartPosition.CenterScreen
        Me.KeyPreview = True
        ' Reset on each call so a reused form instance does not report an earlier registration.
        mbReturn = False

        ' Personalizzo il messaggio nella parte bassa circa le azioni che un utente
        ' può fare a proposito di questa applicazione
        Dim sLink As String = AppIdentityInfo.sAppBuyLinkITA
        If sLink.ToLower.StartsWith("mailto:") Then

        Else
            AppSharedSet(AppSharedGetEnum.appEmail, AppIdentityInfo.sAppEmail)
            If bIsDemo Then
                ' Proponi di acquistare entro 48 ore a distanza di scadenza
                sMsg = ":#50#:Puoi acquistare il codice di attivazione on-line, pagando con CARTA di CREDITO o tramite PAYPAL.  Riceverai il codice all'indirizzo e-mail da te indicato entro pochi minuti dall'avvenuto pagamento. Se entro 48 ore non ti fosse pervenuto, scrivi a {0}. Per pagare tramite BONIFICO BANCARIO, per favore scrivere a {0}."
            Else
                sMsg = ":#51#:Il software è correttamente attivato. Se ti serve assistenza tecnica, desideri suggerire un miglioramento oppure vuoi segnalare un malfunzionamento, scrivi a {0}"
            End If
            LocalizeMessageByRef(sMsg, True)
        End If
        linkWWW.Text = AppIdentityInfo.sAppWWW
        IsDemo.Visible = bIsDemo
        AppKEY.ReadOnly = Not bIsDemo
        cmdKeyReg.Enabled = bIsDemo
        ' The frame is 120 high in demo mode, leaving room for the key entry, and 70 once
        ' activated.
        GroupBox3.Height = IIf(bIsDemo, 120, 70)
        linkBuyOTHER.Visible = bShowBuyB2B
        If Len(AppIdentityInfo.sAppBuyLinkTextITA) <> 0 Then
            linkBuyITA.Text = AppIdentityInfo.sAppBuyLinkTextITA
        End If
        tmrFlash.Enabled = bIsDemo

        ' Carichiamo su maschera i campi con i valori delle proprietà appCorrente
        AppName.Text = AppIdentityInfo.sAppName
        AppRelease.Text = AppIdentityInfo.sAppRelease
        AppCID.Text = AppIdentityInfo.sCID
        ' The "*" prefix matches the CID*ServerID form that linkBuy_Click sends in buy links.
        AppServerID.Text = "*" & AppIdentityInfo.iServerID.ToString
        AppKEY.Text = AppIdentityInfo.sKEY

        If AppSettings.bLanguageIsNotITA Then LocalizeApply(AppSettings.sLanguage, Me, Nothing, Nothing)
        ' AppHelp is set after LocalizeApply, so the composed message replaces whatever the
        ' localization pass put into this control.
        AppHelp.Text = sMsg
        Me.TopMost = True
        ' Blocks until a handler hides the form, which ends the modal loop and lets Go return
        ' mbReturn.
        Me.ShowDialog()

        Return mbReturn

    End Function

    ''' <summary>
    ''' Ctrl+Alt+Up or Down reruns form localization.
    ''' </summary>
    Private Sub Me_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Control AndAlso e.Alt Then
            Select Case e.KeyCode
                Case Keys.Up, Keys.Down
                    Me.Cursor = Cursors.WaitCursor
                    LocalizeForm(Me, Nothing, Nothing)
                    Me.Cursor = Cursors.Default
            End Select
        End If
    End Sub

    Private Sub linkWWW_Click(sender As System.Object, e As System.EventArgs) Handles linkWWW.Click
        Me.Cursor = Cursors.WaitCursor
        ' TopMost is cleared so the opened browser can come in front of the dialog.
        Me.TopMost = False
        Try
            Process.Start("http://" & linkWWW.Text)
        Catch ex As Exception
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub linkBuy_Click(sender As System.Object, e As System.EventArgs) Handles linkBuyITA.Click, linkBuyOTHER.Click
        Me.Cursor = Cursors.WaitCursor
        Dim sLink As String
        ' A Tag of "1" selects the OTHER link; any other Tag falls back to the ITA link.
        Dim sWhat = CvStr(sender.Tag, False)
        Dim sCID = AppIdentityInfo.sCID & "*" & AppIdentityInfo.iServerID.ToString

        ' Carico il link in funzione del tipo di richiesta
        sLink = IIf(sWhat = "1", AppIdentityInfo.sAppBuyLinkOTHER, AppIdentityInfo.sAppBuyLinkITA)
        ' For example, CID "ABC" with server ID 7 turns "{CID}" into "ABC*7".
        sLink = Replace(sLink, "{CID}", sCID)

        ' Utile per: eseguire logging (in web log e file log) della richiesta
        ' Alla ricezione in web server - eseguire pre-assegnazione del codice di attivazione
        ' in caso di acquisto annullato dal cliente
        IdentityLog(WebLogReasonEnum.byBuyClick)

        Me.TopMost = False
        Try
            Process.Start(sLink)
        Catch ex As Exception
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub cmdOk_Click(sender As System.Object, e As System.EventArgs) Handles cmdOk.Click
        Dim bExit As Boolean = True
        If (AppIdentityInfo.eStatus = AppIdentityStatusEnum.appIsDemo) Then
            Dim sMyKey = AppKEY.Text.Trim
            ' An empty key lets a demo user close without registering; any non-zero length counts
            ' as True.
            If Len(sMyKey) Then
                cmdKeyReg_Click(cmdKeyReg, Nothing)
                ' The dialog closes only if registration stored this exact key. After a mismatch
                ' sKEY is unchanged, so the form stays open on the error message.
                bExit = (sMyKey = AppIdentityInfo.sKEY)
            End If
        End If
        If bExit Then
            tmrFlash.Stop()
            tmrFlash.Enabled = False
            Me.Hide()
        End If
    End Sub

    Private Sub cmdKeyReg_Click(sender As Object, e As System.EventArgs) Handles cmdKeyReg.Click
        Dim sCID = AppCID.Text.Trim
        Dim sKEY = AppKEY.Text.Trim
        If Len(sCID) Then
            If Len(sKEY) Then
                Dim sComposite = ""
                Me.Cursor = Cursors.WaitCursor
                ' The expected key is built from the app GUID and the CID in the text box, then
                ' compared case-sensitively with the typed key, separators included.
                sComposite = IdentityBuild(AppIdentityInfo.sAppGUID, sCID, KeyTypeGenEnum.keyTypeHex)
                Me.Cursor = Cursors.Default
                If sKEY = sComposite Then
                    Me.Cursor = Cursors.WaitCursor
                    ShowMessageOk(":#200#:Il codice di attivazione è stato correttamente registrato, grazie.")
                    ' Updating the shared identity is what lets cmdOk_Click's comparison succeed
                    ' and turns later Go calls into the activated layout.
                    AppIdentityInfo.sKEY = sComposite
                    AppIdentityInfo.eStatus = AppIdentityStatusEnum.appIsOk
                    ' Registra su log quando avviene la trasformazione del KEY in Identity.Key
                    IdentityLog(WebLogReasonEnum.byKeyReg)
                    Me.Cursor = Cursors.Default
                    mbReturn = True
                    Me.Hide()
                Else
                    ShowMessage(AppMessageStyleEnum.OK_ok, AppMessageIconEnum.iconExclamation, ":#201#:Il codice di attivazione non è valido. Verificare di aver digitato il codice esattamente come ricevuto, caratteri di separazione compresi.")
                    AppKEY.Focus()
                End If
            Else
                ShowMessage(AppMessageStyleEnum.OK_ok, AppMessageIconEnum.iconWarning, ":#202#:Digitare nella casella il codice di attivazione ricevuto.")
            End If
        Else
            ShowMessage(AppMessageStyleEnum.OK_ok, AppMessageIconEnum.iconExclamation, ":#203#:Non posso registrare il codice di attivazione in assenza del codice di installazione (CID)")
        End If
    End Sub

    Private Sub tmrFlash_Tick(sender As System.Object, e As System.EventArgs) Handles tmrFlash.Tick
        ' Each tick flips visibility to blink the label; the timer runs only in demo mode and is
        ' stopped in cmdOk_Click.
        IsDemo.Visible = Not IsDemo.Visible
    End Sub

End Class
