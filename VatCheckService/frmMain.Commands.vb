Imports System
Imports System.IO
Imports System.Net
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms

Imports VistaDB
Imports VistaDB.Provider

Imports System.Data.SqlClient
Imports System.Data.OleDb


Imports DORVADEX.NetAppCore
Imports DORVADEX.NetAppIdentity
Imports DORVADEX.NetAppOLEDB

Imports ComponentFactory.Krypton.Toolkit
Imports C1.Win.C1TrueDBGrid

Partial Public Class frmMain
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

#Region " Declarations "

    'gestione elaborazione
    Private mbStopElab As Boolean = False

    'definisce il numero massimo di "CHECK" effettuabili nella modalita demo
    Private miMaxDemoChecked As Integer = 3

    'modulo per WebService

    'Tabella [nella griglia] caricata dai dati del database

    'definisce gli stati esclusi nel caso si sia impostato <Escludi dopo prima verifica Ok>
    Private msCountriesExclude As String = ",,"

#End Region

#Region " Form "

    Public Sub New()

        ' La chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()

    End Sub

    '------------------------------------------------------------------------------
    ' Nome   : Me_Load
    ' Dexcr. : Inizializzazioni effettuate al caricamento della form
    '------------------------------------------------------------------------------
    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'versione dell'applicazione
        Dim oVersion As System.Version = My.Application.Info.Version

        'visualizza il cursore di attesa
        Me.Cursor = Cursors.WaitCursor

        'imposta lo stato iniziale della finestra
        Me.StartPosition = FormStartPosition.CenterScreen
        ' Without KeyPreview, Me_KeyDown would not fire while a child control has focus.
        Me.KeyPreview = True

        'determina le path utilizzate per la gestione delle informazioni e dei parametri
        With New AppInfo
            .sPathBin = My.Application.Info.DirectoryPath
            .sAppFileVDB = .sPathBin & "\System.vdb"
        End With

        'carica le informazioni relative alla applicazione che devo conoscere prima di leggere la 
        'chiave di sicurezza. Il resto verrà letto dopo se tutto a posto
        With New AppIdentityInfo
            'definisce le principali informazioni del prodotto
            .iServerID = 0

            'azzera lo stato (se non inizializzato tramite AppIdentityStatus non funziona)
            .eStatus = AppIdentityStatusEnum.appIsDemo

            'definisce le principali informazioni del prodotto
            .sAppName = "VatCheckService"
            .sAppRelease = oVersion.Major.ToString + "." + _
                           oVersion.Minor.ToString + "." + _
                           oVersion.Build.ToString
            .sAppGUID = "46331B20-EE1F-46FB-BE74-55A17D09CBA5"
            .sAppKeyFile = AppInfo.sPathBin & "\NetAppRun.sid"

            'imposta finestra di ACQUISTO prodotto
            .sAppWWW = "www.vatsoft.example"
            .sAppEmail = "info@vatsoft.example"
            .sAppBuyLinkITA = "https://www.paypal.com/cgi-bin/webscr?cmd=_xclick&" & _
                              "business=info%40vatsoft%2eexample&" & _
                              "item_name=VatCheckService&" & _
                              "item_number={CID}&amount=54%2e00&" & _
                              "no_shipping=1&no_note=1&currency_code=EUR&lc=IT&bn=PP%2dBuyNowBF&charset=UTF%2d8"
            .sAppBuyLinkOTHER = "https://www.paypal.com/cgi-bin/webscr?cmd=_xclick&" & _
                                "business=info%40vatsoft%2eexample&" & _
                                "item_name=VatCheckService&" & _
                                "item_number={CID}&amount=45%2e00&" & _
                                "no_shipping=1&no_note=1&currency_code=EUR&lc=IT&bn=PP%2dBuyNowBF&charset=UTF%2d8"

            'carica CID della macchina in uso
            .sRunCID = AppIdentityCID(.sAppGUID)
        End With

        'disabilita finché il DB non verrà aperto con successo
        cmbImport.Enabled = False

        'carica opzioni generali
        AppInfoRead()
        AppInfoProxyReadWrite(False)

        'carica informazioni sulla postazione
        KryptonINIT()                                                   'inizializza la "form" per l'utilizzo del "toolkit Krypton"
        ' An empty language means the application has never been set up. The block below then
        ' fills language, date format and thousands separator and writes them, so later starts
        ' skip it.
        AppSettings.sLanguage = AppSystemInfoDbRead("Language", AppConvertAsEnum.AsString)         'letto da DB (o ritornato Empty se non ancora mai impostato)

        'ricavo le impostazioni locali del pc
        'è la prima volta che viene avviata l'applicazione e definisco traduzione, formato date, ecc.
        If Len(AppSettings.sLanguage) = 0 Then
            LocalizeSettings(False, AppSettings.sLanguage, AppSettings.sDateFormat, AppSettings.sCurThousandSep)

            'Gestione proxy / scrive tutto
            AppInfoWrite()
        End If

        'prepara informazioni sulla lingua corrente
        AppSettings.bLanguageIsITA = (AppSettings.sLanguage = "ITA")    'flag per verificare la lingua (ITA = .TRUE. / ENG = .FALSE.)
        AppSettings.bLanguageIsNotITA = Not AppSettings.bLanguageIsITA  'flag per verificare la lingua (NON è ITA)

        'set controlli da file di configurazione
        RetryMax.Value = AppInfo.iRetryMax
        RetryAfter.Value = AppInfo.iRetryAfter
        AutoExclude.Checked = AppInfo.bAutoExclude
        RetryOnAllResponse.Checked = AppInfo.bRetryOnAllResponse

        'set controlli da file di configurazione
        RequesterVatNumber.Text = AppInfo.sRequesterVatNumber

        'Carica in griglia le partite iva
        StatesRefresh()
        DataRefresh()

        'nasconde i comandi non abilitati.
        cmdStopElab.Visible = False

        'gestisce differenza tra paco ITA / ENG
        If AppSettings.bLanguageIsNotITA Then
            'imposto il "culture" corretto
            My.Application.ChangeCulture("en-US")

            'carica i messaggi dal database
            LocalizeMessageLoad(1000 * 10)

            'Localizzo la form alla lingua richiesta
            LocalizeApply(AppSettings.sLanguage, Me, ToolTip1, menuTgData)
        End If

        'Impostazioni importazione dati
        With New AppInfo
            lblImport.Text = IIf(.sAppDataFrom = "FILE", "FILE", "QUERY")
            ' A value other than FILE or DATABASE matches neither branch, so the combo stays
            ' disabled as set above.
            Select Case AppInfo.sAppDataFrom
                Case "FILE"
                    cmbImport.Enabled = False
                    cmbImport.Items.Clear()
                    If Len(.sAppDataFile) <> 0 Then
                        cmbImport.Items.Add(.sAppDataFile)
                        cmbImport.SelectedIndex = 0
                    End If
                Case "DATABASE"
                    cmbImport.Enabled = True
                    ImportRefresh()
            End Select
        End With
    End Sub

    '------------------------------------------------------------------------------
    ' Nome   : Me_Shown
    ' Dexcr. : Inizializzazioni effettuate al caricamento della form (DOPO IL LOAD)
    '------------------------------------------------------------------------------
    Private Sub Me_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        'visualizza il cursore
        Me.Cursor = Cursors.WaitCursor
        ' The form stays disabled while the licence state is checked. Demo mode shows the About
        ' window and keeps running, while TerminateExecution closes the form.
        Me.Enabled = False
        Me.Refresh()

        'imposta lo stato di IDENTITY
        AppIdentityStatus()

        'controllo identity
        Select Case AppIdentityInfo.eStatus

            'Tutto ok: passo avanti
            Case AppIdentityStatusEnum.appIsOk
                Me.Cursor = Cursors.Default

                'Electronic Unlocked Key: non presente
            Case AppIdentityStatusEnum.appIsDemo

                'Programma rimane aperto 
                Me.Enabled = False
                AppIdentityAbout()
                Me.Enabled = True
                Me.Cursor = Cursors.Default

                'The program cannot be execute. Exit
            Case AppIdentityStatusEnum.appIsStopped
                Me.Enabled = False
                ShowMessageOk(":#1002#:Spiacente, non posso procedere!")
                Me.Close()

        End Select
        Me.Cursor = Cursors.Default
        Me.Enabled = True

    End Sub

    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Only Ctrl+Alt+Up or Ctrl+Alt+Down reaches LocalizeForm. Every other key leaves the
        ' handler at once.
        If (e.Control AndAlso e.Alt) Then
            Select Case e.KeyCode
                Case Keys.Up
                Case Keys.Down
                Case Else
                    Exit Sub
            End Select

            'processa variazione lingua
            Me.Cursor = Cursors.WaitCursor

            LocalizeForm(Me, Nothing, Nothing)
            Me.Cursor = Cursors.Default
        End If
    End Sub

#End Region

#Region " Bottoniera "

    '------------------------------------------------------------------------------
    ' Nome   : cmdHelp_Click
    ' Exec. : Chiede informazioni sulla procedura effettuata
    '------------------------------------------------------------------------------
    Private Sub cmdHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        Dim oProcess As Process
        Dim sURL As String

        'Apertura pagina HTML collegata al sito WWW. PLUGIN
        Me.Cursor = Cursors.WaitCursor
        Try
            ' Failures are ignored on purpose, for example when no browser can be started. Only
            ' the cursor is restored.
            sURL = "http://www.vatsoft.example/vatcheck" & IIf(AppSettings.bLanguageIsITA, ".asp", "_ENG.asp")
            oProcess = Process.Start(sURL)
        Catch oEx As Exception
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub linkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linkHelp.LinkClicked
        Me.Cursor = Cursors.WaitCursor
        ' The popup opens 30 pixels to the right of the mouse pointer and 30 pixels above it.
        ShowText(Me, 1001, False, False, 400, 300, MousePosition.X + 30, MousePosition.Y - 30)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub linkHelpRequester_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linkHelpRequester.LinkClicked
        Me.Cursor = Cursors.WaitCursor
        ShowText(Me, 1002, False, False, 360, 300, MousePosition.X + 30, MousePosition.Y - 30)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub linkDisclaimer_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linkDisclaimer.LinkClicked
        Me.Cursor = Cursors.WaitCursor
        ShowText(Me, 1000, True, True, 660, 660, -1, -1)
        Me.Cursor = Cursors.Default
    End Sub

    '------------------------------------------------------------------------------
    ' Nome   : cmdConfig_Click
    ' Excr. : Gestione profili
    '------------------------------------------------------------------------------
    Private Sub cmdConfig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdConfig.Click

        'visualizza cursore di attesa
        Me.Cursor = Cursors.WaitCursor

        'carica form e visualizza   
        Using oFrm As New frmConfig
            oFrm.StartPosition = FormStartPosition.CenterParent
            oFrm.ShowDialog(Me)

            'rilascio risorse allocate
            oFrm.Dispose()
        End Using

        ' This repeats the setup done at load, so the label and combo follow the AppInfo values as
        ' they are after the dialog closes.
        lblImport.Text = IIf(AppInfo.sAppDataFrom = "FILE", "FILE", "QUERY")
        With New AppInfo
            Select Case .sAppDataFrom
                Case "FILE"
                    cmbImport.Enabled = False
                    cmbImport.Items.Clear()
                    If Len(.sAppDataFile) <> 0 Then
                        cmbImport.Items.Add(.sAppDataFile)
                        cmbImport.SelectedIndex = 0
                    End If
                Case "DATABASE"
                    cmbImport.Enabled = True
                    ImportRefresh()
            End Select
        End With

        'termina visualizzazione cursore di attesa
        Me.Cursor = Cursors.Default
    End Sub

    '------------------------------------------------------------------------------
    ' Nome  : cmdImport_Click
    ' Excr. : Gestione importazione da file o da database
    '------------------------------------------------------------------------------
    Private Sub cmdImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdImport.Click

        'dichiarazione variabili
        Dim sVat As String = ""
        Dim sFileName As String
        Dim bResult As Boolean = True

        'apertura database
        Dim sConnString As String
        Dim oConn As VistaDBConnection

        'da file
        Dim oReader As StreamReader

        'da stringa di connessione
        Dim oDataReader As OleDbDataReader

        Dim sMacroID As String
        Dim sQuery As String

        'visualizza cursore di attesa
        Me.Cursor = Cursors.WaitCursor
        Call CommandsEnable(False)
        cmdStopElab.Visible = False

        '
        ' apertura database
        ' 
        sConnString = VistaDbConnect(AppInfo.sAppFileVDB)
        oConn = New VistaDBConnection(sConnString)

        'apertura database
        Try
            ' If the database cannot be opened, the import is skipped, but the close, shrink and
            ' grid reload below still run.
            Call oConn.Open()
        Catch oEx As Exception
            bResult = False
            Call ShowError(oEx.Message)
        End Try

        'elabora se tutto Ok
        If bResult Then

            '
            ' da file
            ' 
            If AppInfo.sAppDataFrom = "FILE" Then

                'inizializzazioni
                sFileName = AppInfo.sAppDataFile

                'verifica se esiste file
                If Len(sFileName) <> 0 Then
                    ' A configured file that no longer exists is reported, then sFileName is
                    ' cleared so the dialog below asks for a file.
                    bResult = My.Computer.FileSystem.FileExists(sFileName)
                    If bResult = False Then
                        AppSharedSet(0, sFileName)
                        Call ShowMessageOk(":#137#:Non trovo il file '{0}'")
                        sFileName = ""
                    End If
                End If

                'apro dialog per richiesta file 
                If Len(sFileName) = 0 Then
                    sFileName = DialogFileOpen(Me, ":#1010#:File contenente le Partite I.V.A.", "", ":#132#:Tutti i file (*.*)|*.*")
                    bResult = (Len(sFileName) > 0)
                End If

                'apertura file eseguita
                If bResult Then
                    ' This point is reached only with an existing file or a file picked in the
                    ' dialog. Cancelling the dialog leaves the loaded list untouched.
                    Dim sChar As String = ControlChars.Quote

                    'mostra informazione a video
                    Call ShowMessagePopup(Me, ":#138#:Operazione in corso ...")

                    'Cancella tutte le partite Iva caricate
                    Call VatDataDelete()

                    'apre file e processa
                    oReader = New StreamReader(sFileName)
                    ' Each line is treated as one VAT number.
                    Do Until oReader.EndOfStream
                        sVat = oReader.ReadLine
                        ' All double quotes are removed, so a quoted line such as "IT123" is
                        ' imported as IT123.
                        sVat = Replace(sVat, sChar, "")
                        bResult = VatImport(oConn, sVat)

                        'se errore termina
                        If bResult = False Then
                            ' An import failure ends the loop. Rows imported before it stay in the
                            ' table.
                            Exit Do
                        End If

                        'se premuto STOP interrompe
                        If mbStopElab Then
                            ' The flag is cleared before leaving the loop so the next run does not
                            ' stop at once.
                            mbStopElab = False
                            Call ShowMessageOk(":#139#:Operazione interrotta.")
                            Exit Do
                        End If
                    Loop

                    'chiude file se aperto
                    If Not oReader Is Nothing Then
                        oReader.Close()
                        oReader.Dispose()
                        oReader = Nothing
                    End If

                End If

                '
                ' da database
                ' 
            Else
                If Len(AppInfo.sAppDataConnect) <> 0 Then

                    ' Only the first character of the combo text is used as the query ID. For
                    ' example, "3 - Customers" gives ItemID 3. CInt(Val()) turns any non-digit
                    ' into 0, so the SQL text always receives an integer.
                    sMacroID = Strings.Left(cmbImport.Text, 1)
                    oDataReader = Nothing

                    sQuery = VistaDbRead("Select ItemValue From [AppQuery] Where ItemID = " & CInt(Val(sMacroID)).ToString, AppInfo.sAppFileVDB, AppConvertAsEnum.AsString)

                    If Len(sQuery) <> 0 Then
                        'mostra informazione a video
                        Call ShowMessagePopup(Me, ":#138#:Operazione in corso ...")
                        ' The stored list is replaced only once a query has been found. A missing
                        ' query leaves the previously imported numbers in place.
                        Call VatDataDelete()

                        'apre lettore
                        If OleDbReaderOpen(oDataReader, sQuery, AppInfo.sAppDataConnect, False) Then
                            ' Only column 0 of each row is read as the VAT number. Any other
                            ' columns are ignored.
                            Do While oDataReader.Read()
                                sVat = CvStr(oDataReader(0), False)
                                bResult = VatImport(oConn, sVat)

                                'se errore termina
                                If bResult = False Then
                                    Exit Do
                                End If

                                'se premuto STOP interrompe
                                If mbStopElab Then
                                    mbStopElab = False
                                    Call ShowMessageOk(":#139#:Operazione interrotta.")
                                    Exit Do
                                End If
                            Loop
                        End If
                        ' This is called whether or not the reader was opened.
                        Call OledbReaderClose(oDataReader)
                    Else
                        Call ShowMessageOk(":#1011#:La generazione dell'elenco delle partite I.V.A. prevede la lettura dei dati dal database ma non è stata fornita la query SQL. Intervenire sui parametri per configurare l'accesso ai dati.")
                    End If
                Else
                    Call ShowMessageOk(":#1012#:La generazione dell'elenco delle partite I.V.A. prevede la lettura dei dati dal database ma non è stata fornita la stringa di connessione. Intervenire sui parametri per configurare l'accesso ai dati.")
                End If
            End If
        End If

        '
        ' chiusura database
        ' 
        If Not oConn Is Nothing Then
            ' The connection is closed before the shrink below runs on the same database file.
            oConn.Close()
            oConn.Dispose()
        End If
        Call VistaDbShrink(AppInfo.sAppFileVDB, False, True)

        'carica informazioni in griglia
        DataRefresh()
        Call ShowMessagePopup(Me, "")
        Call CommandsEnable(True)

        'visualizza cursore originale
        Me.Cursor = Cursors.Default

    End Sub

    '------------------------------------------------------------------------------
    ' Nome  : cmdCheck_Click
    ' Excr. : Gestione verifica
    '------------------------------------------------------------------------------
    Private Sub cmdCheck_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCheck.Click
        Dim bContinue As Boolean = True
        Dim bCheckSelected As Boolean
        Dim bCheckAllItems As Boolean
        Dim bMaxDemoReach As Boolean
        Dim bRequesterVat As Boolean
        Dim iChecked As Integer
        Dim iRows As Integer
        Dim sMessage As String = ""
        Dim sQuery As String

        'reset variabili logiche
        bCheckAllItems = False
        bCheckSelected = False
        bMaxDemoReach = False
        bRequesterVat = False

        'contatori
        iChecked = 0
        ' Selected rows take precedence. If any row is selected, only those rows are checked and
        ' the results stored for the other rows are kept. With no selection every listed row is
        ' checked.
        iRows = tgData.SelectedRows.Count
        If iRows <> 0 Then
            bCheckSelected = True
            If iRows = 1 Then
                sMessage = ":#1020#:Verifico la Partita I.V.A. selezionata."
            Else
                Call AppSharedSet(0, iRows.ToString)
                sMessage = ":#1021#:Verifico le {0} Partite I.V.A. selezionate."
            End If
        Else
            iRows = moDataTable.Rows.Count
            If iRows <> 0 Then
                bCheckAllItems = True
                Call AppSharedSet(0, iRows.ToString)
                sMessage = ":#1022#:Verifico tutte le Partite I.V.A. elencate ({0})"
            Else
                bContinue = False
                Call ShowMessageOk(":#1023#:Non sono presenti Partite I.V.A. da verificare.")
            End If
        End If

        'chiede conferma all'utente
        If bContinue Then
            bContinue = ShowMessage(AppMessageStyleEnum.YesNo_yes, AppMessageIconEnum.iconQuestion, sMessage)
        End If

        'ricerco connessione esplizita
        If bContinue Then
            ' When no connection is detected, bContinue takes the answer to the prompt, so the
            ' user can still go on with the check.
            bContinue = InternetConnected()

            'se continuo chiedo se mi posso connettere esplizitamente?
            If bContinue = False Then
                bContinue = ShowMessage(AppMessageStyleEnum.OkUndo_ok, AppMessageIconEnum.iconExclamation, ":#1024#:La connessione internet non risulta attiva!||" & _
                                        "Verificare, attivare o ripristinare la connessione ad internet " & _
                                        "prima di procedere facendo click su 'Ok', altrimenti " & _
                                        "annullare l'operazione.")
            End If
        End If

        If bContinue Then

            'inizializzazione
            Me.Cursor = Cursors.WaitCursor

            'azzera valori su DB se non impostati
            If bCheckAllItems Then
                Call ShowMessagePopup(Me, ":#1025#:Azzero esiti precedenti ...")
                sQuery = "Update [VatData] Set VatDate = NULL, " & _
                         "VatChecked = 0, VatOk = 0, VatErr = 0, " & _
                         "VatValue = '', VatRequestID = ''"

                ' The grid is reloaded only if the reset succeeded, so the loop below reads the
                ' VAT numbers from a table that already shows the cleared state.
                If VistaDbExecute(sQuery, AppInfo.sAppFileVDB, True) Then
                    Call DataRefresh()
                End If
            End If

            'segnala che procedura in corso
            Call ShowMessagePopup(Me, ":#1026#:Verifica in corso ...")

            'modifica stato comandi
            Call CommandsEnable(False)

            'preleva le impostazioni a video
            AppInfo.iRetryMax = RetryMax.Value
            AppInfo.iRetryAfter = RetryAfter.Value
            AppInfo.bAutoExclude = AutoExclude.Checked
            AppInfo.bRetryOnAllResponse = RetryOnAllResponse.Checked
            AppInfo.sRequesterCountryCode = RequesterCountryCode.Text
            AppInfo.sRequesterVatNumber = RequesterVatNumber.Text.Trim

            'stato verifica richiedente
            If Len(AppInfo.sRequesterVatNumber) <> 0 Then
                bRequesterVat = True
                ' The country prefix is removed only when it matches the selected requester
                ' country. For example, with country IT, "IT12345678901" becomes "12345678901". A
                ' number with a different prefix is passed on unchanged.
                If Strings.Left(AppInfo.sRequesterVatNumber, 2) = AppInfo.sRequesterCountryCode Then
                    AppInfo.sRequesterVatNumber = Mid(AppInfo.sRequesterVatNumber, 3).Trim
                End If
            End If

            'crea Object che verrà utilizzato
            Try
                ' If the client cannot be created, moService stays Nothing and bContinue is False,
                ' so the proxy setup and the loops are skipped. The cleanup below still runs.
                moService = New VatCheckService.eu.europa.ec.checkVatService
            Catch oEx As Exception
                bContinue = False
                moService = Nothing
                Call ShowError(oEx.Message)
            End Try

            'imposta autenticazione proxy HTTP
            If (bContinue AndAlso AppInfo.iProxyUse > 0) Then
                Dim iProxyPort As Integer
                Dim sProxyURL As String
                Dim oProxyURL As Uri
                Dim oProxyNetwork As WebProxy

                'visualizza cursore di attesa
                Me.Cursor = Cursors.WaitCursor

                'segnala che procedura in corso
                Call ShowMessagePopup(Me, ":#1027#:Autenticazione proxy in corso ...")

                'predispone autenticazione proxy
                Try
                    ' Val reads the leading digits of the port. Empty or non-numeric text gives 0,
                    ' which falls back to 80. For example, "8080" gives 8080 and "" gives 80.
                    iProxyPort = Val(AppInfo.sProxyPort)
                    If iProxyPort <= 0 Then iProxyPort = 80

                    sProxyURL = "http://" & AppInfo.sProxyURL & ":" & iProxyPort.ToString
                    ' A malformed host makes the Uri constructor throw. The Catch below then
                    ' cancels the run before any number is checked.
                    oProxyURL = New Uri(sProxyURL)
                    oProxyNetwork = New WebProxy

                    'a seconda della richiesta rende estensibile a domino, oppure utilizza le credenziali di login di rete
                    If AppInfo.iProxyUse = 1 Then
                        oProxyNetwork.Credentials = New System.Net.NetworkCredential(AppInfo.sProxyUserID, AppInfo.sProxyPassword, AppInfo.sProxyDomain)
                    Else
                        oProxyNetwork.Credentials = System.Net.CredentialCache.DefaultCredentials
                    End If
                    oProxyNetwork.Address = oProxyURL
                    moService.Proxy = oProxyNetwork
                Catch oEx As Exception
                    bContinue = False
                    Call ShowError(oEx.Message)
                End Try
            End If

            If bContinue Then

                'processa
                Dim sVatNumber As String = ""
                Dim iCounter As Integer = 0

                'default nessuna nazione esclusa
                msCountriesExclude = ",,"

                'parsing elementi
                If bCheckSelected Then
                    For iCounter = 0 To (iRows - 1)
                        ' Setting the bookmark moves the grid to that row, so
                        ' Columns("VatNumber").Text returns that row's value.
                        tgData.Bookmark = tgData.SelectedRows(iCounter)
                        sVatNumber = CvStr(tgData.Columns("VatNumber").Text, False)

                        'la verifica non ha dato problemi, ma la limitazione demo?
                        If VATCheck(sVatNumber, bRequesterVat) Then
                            If AppIdentityInfo.eStatus = AppIdentityStatusEnum.appIsDemo Then
                                iChecked += 1
                                ' In demo mode only checks that succeed are counted, and the count
                                ' restarts at zero on every click. With miMaxDemoChecked = 3 the
                                ' run stops right after the third successful check, so a failed
                                ' check never uses up the allowance.
                                If iChecked >= miMaxDemoChecked Then
                                    bMaxDemoReach = True
                                    Exit For
                                End If
                            End If
                        Else
                            Exit For
                        End If
                    Next
                Else
                    Call tgData.MoveFirst()
                    For iCounter = 0 To (iRows - 1)
                        ' The bookmark here is the row position 0 to iRows - 1, so rows are
                        ' checked in the order the grid shows them.
                        tgData.Bookmark = iCounter
                        sVatNumber = CvStr(tgData.Columns("VatNumber").Text, False)

                        'la verifica non ha dato problemi, ma la limitazione demo?
                        If VATCheck(sVatNumber, bRequesterVat) Then
                            If AppIdentityInfo.eStatus = AppIdentityStatusEnum.appIsDemo Then
                                iChecked += 1
                                ' Same demo limit as the selected-rows loop: the third successful
                                ' check ends the run and sets bMaxDemoReach, which later triggers
                                ' the demo message and the About window.
                                If iChecked >= miMaxDemoChecked Then
                                    bMaxDemoReach = True
                                    Exit For
                                End If
                            End If

                            'appicica STOPall'esecuzione
                            If mbStopElab Then
                                mbStopElab = False
                                Call ShowMessageOk(":#1028#:Verifica interrotta.")
                                Exit For
                            End If
                        Else
                            Exit For
                        End If
                    Next
                End If
            End If

            'rilascia web services
            If Not (moService Is Nothing) Then
                moService.Dispose()
            End If
            moService = Nothing

            'carica informazioni in griglia
            Call DataRefresh()
            Call ShowMessagePopup(Me, "")
            Call CommandsEnable(True)

            'visualizza cursore originale
            Me.Cursor = Cursors.Default

            'raggiunto check Demo?
            If bMaxDemoReach Then

                'mostro messaggio forzato
                Call ShowMessageOk(":#1000#:Questa è una versione dimostrativa del software|" & _
                                   "e permette di verificare soltanto tre Partite I.V.A.||" & _
                                   "Se acquisti la chiave di attivazione non avrai più questo limite.")

                'mostra la form con le informazioni sulla procedura ...
                Call cmdAbout_Click(Nothing, Nothing)
            End If
        End If
    End Sub

    '------------------------------------------------------------------------------
    ' Nome  : cmdStopElab_Click
    ' Excr. : Interrompe l'elaborazione
    '------------------------------------------------------------------------------
    Private Sub cmdStopElab_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdStopElab.Click
        mbStopElab = True
    End Sub

    '------------------------------------------------------------------------------
    ' Nome   : cmdAbout_Click
    ' Excr. : Gestione licenza di utilizzo
    '------------------------------------------------------------------------------
    Private Sub cmdAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbout.Click
        Me.Cursor = Cursors.WaitCursor
        AppIdentityAbout()
        Me.Cursor = Cursors.Default
    End Sub

#End Region

#Region " TAB Data "

    Private Sub cmdApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdApply.Click

        'preleva le informazioni a video e le salva
        AppInfo.iRetryMax = RetryMax.Value
        AppInfo.iRetryAfter = RetryAfter.Value
        AppInfo.bAutoExclude = AutoExclude.Checked
        AppInfo.bRetryOnAllResponse = RetryOnAllResponse.Checked
        AppInfo.sRequesterCountryCode = RequesterCountryCode.Text
        AppInfo.sRequesterVatNumber = RequesterVatNumber.Text.Trim
        ' Apply saves the settings for the next start. A check run only copies them into AppInfo.
        AppInfoWrite()

    End Sub

#End Region

End Class
