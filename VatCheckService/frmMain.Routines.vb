' Partial form code that drives a VAT-number check list: importing numbers into a local VistaDB
' table, showing them in a C1 TrueDBGrid, and checking each one against the VIES web service.
' DataRefresh reloads the grid from the VatData table through a shared data adapter and DataTable.
' VATCheck writes its outcome into the columns of the grid's current row and pushes it into the
' bound table. StatesRefresh fills mcStates, the list of admitted country codes.
' msCountriesExclude is a shared, comma-delimited list that VATCheck reads and extends.
' AppSharedSet and AppSharedSetValues are called right before a localized message whose {0}/{1}
' placeholders they appear to fill.
Imports DORVADEX.NetAppCore
Imports DORVADEX.NetAppIdentity
Imports VistaDB.Provider

Partial Public Class frmMain
  Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

#Region " Menu strumenti "

  ''' <summary>
  ''' Handles the tools menu by the clicked item's Tag, compared case-insensitively. Both accepted
  ''' actions close the application afterwards, because the message shown says the changes only take
  ''' effect after a restart.
  ''' </summary>
  Private Sub menuForm_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles menuForm.DropDownItemClicked
    Dim lsValue As String
    Dim lbExit As Boolean = False

    lsValue = CvStr(e.ClickedItem.Tag)
    lbExit = False

    Cursor = Cursors.WaitCursor
    Select Case lsValue.ToLower
      Case "settings"
        ' Only a confirmed settings dialog saves the app info and triggers the exit; a cancelled
        ' dialog leaves the form open.
        If LocalizeSettings(True, AppSettings.sLanguage, AppSettings.sDateFormat, AppSettings.sCurThousandSep) Then
          AppInfoWrite()
          lbExit = True
        End If
      Case "reset"
        If ShowMessage(AppMessageStyleEnum.YesNo_yes, ":#1003#:Ripristino le impostazioni del software azzerando tutti i parametri di configurazione.") Then
          AppInfoReset()
          lbExit = True
        End If
    End Select
    Cursor = Cursors.Default

    ' Reached with lbExit False when the user declines either prompt or picks an unknown tag, so
    ' nothing closes.
    If lbExit Then
      Cursor = Cursors.WaitCursor
      ShowMessageOk(":#1001#:L'applicativo ora si chiuderà, é necessario riattivare il programma affinchè le modifiche siano recepite.")
      Application.Exit()
    End If

  End Sub

#End Region

#Region " Strip dei record in grid "

  ''' <summary>
  ''' Dispatches the grid toolbar buttons by Tag. Each branch sets the wait cursor and restores it
  ''' itself; the confirmation branches change it only after the user answers Yes.
  ''' </summary>
  Private Sub stripData_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles stripData.ItemClicked
    Dim lsValue, lsMessage, lsSql As String
    Dim lbCheck As Boolean

    lsValue = CvStr(e.ClickedItem.Tag)

    Select Case lsValue.ToLower
      Case "movefirst"
        Cursor = Cursors.WaitCursor
        tgData.MoveFirst()
        Cursor = Cursors.Default

      Case "movelast"
        Cursor = Cursors.WaitCursor
        tgData.MoveLast()
        Cursor = Cursors.Default

      Case "refresh"
        Cursor = Cursors.WaitCursor
        DataRefresh()
        Cursor = Cursors.Default

      Case "print"
        Cursor = Cursors.WaitCursor
        ' The print date, in the configured date format, becomes the {0} of the report title.
        AppSharedSet(0, Format(Now, AppSettings.sDateFormat))
        lsMessage = LocalizeMessage(":#1050#:Verifica partite I.V.A. comunitarie - stampato il {0}")
        TGrid_Command(GridCommandEnum.DataPrint, tgData, Me, lsMessage)
        Cursor = Cursors.Default

      Case "group"
        Cursor = Cursors.WaitCursor
        With tgData
          lbCheck = False
          ' Toggles between a plain view and a view grouped by VatValue, the result text. The
          ' three flag columns are hidden while grouped (lbCheck False) and shown again on return
          ' to the normal view.
          If .DataView = C1.Win.C1TrueDBGrid.DataViewEnum.GroupBy Then
            .DataView = C1.Win.C1TrueDBGrid.DataViewEnum.Normal
            lbCheck = True
          Else
            .DataView = C1.Win.C1TrueDBGrid.DataViewEnum.GroupBy
            .GroupedColumns.Add(tgData.Columns.Item("VatValue"))
            .GroupByAreaVisible = False
          End If
          With .FocusedSplit.DisplayColumns
            .Item("VatChecked").Visible = lbCheck
            .Item("VatOk").Visible = lbCheck
            .Item("VatErr").Visible = lbCheck
          End With
        End With
        Cursor = Cursors.Default

      Case "export"
        Cursor = Cursors.WaitCursor
        TGrid_Command(GridCommandEnum.DataExport, tgData, Me)
        Cursor = Cursors.Default

      Case "clear"
        If ShowMessage(AppMessageStyleEnum.YesNo_yes, ":#1051#:Cancello il contenuto delle colonne relative all'esito della verifica.") Then
          Cursor = Cursors.WaitCursor
          ' Resets only the result columns on every row, keeping VatNumber, VatInfo, name and
          ' address, then reloads the grid.
          lsSql = "UPDATE VatData Set VatDate = NULL, VatChecked = 0, VatOk = 0, VatErr = 0, VatValue = '', VatRequestID = ''"
          If VistaDbExecute(lsSql, AppInfo.sAppFileVDB) Then
            DataRefresh()
          End If
          Cursor = Cursors.Default
        End If

      Case "delete"
        If ShowMessage(AppMessageStyleEnum.YesNo_yes, ":#1052#:Elimino l'intero contenuto dell'elenco") Then
          Cursor = Cursors.WaitCursor
          VatDataDelete()
          Cursor = Cursors.Default
        End If

      Case "shrink"
        Cursor = Cursors.WaitCursor
        ' Compacts the database file; the grid is not reloaded.
        VistaDbShrink(AppInfo.sAppFileVDB)
        Cursor = Cursors.Default

    End Select

  End Sub

#End Region

#Region " Routines "

  ''' <summary>
  ''' Checks one VAT number (two-letter country prefix plus number) and writes the outcome into the
  ''' grid's current row. pbCheckEx selects the approximate-match call, which also sends the
  ''' requester's country and VAT number and returns a request ID. The return value is False when
  ''' the check was stopped, either because the service was unavailable without retry or because the
  ''' user declined to continue. Otherwise it is True, including for invalid numbers, excluded
  ''' countries and most service errors.
  ''' </summary>
  Private Function VATCheck(ByVal psVatNumber As String, pbCheckEx As Boolean) As Boolean
    Dim lbReturn, lbData, lbError, lbOk As Boolean
    Dim lsInfo, lsName, lsAddress, lsRequestID, lsVatCountry, lsVatNumber, lsMessage As String
    Dim lsVatCompany, lsVatCompanyType As String
    Dim lnX As Integer
    Dim ldDate As Date
    Dim lbValid As Boolean

    lbReturn = True
    lsInfo = ""
    lsName = ""
    lsAddress = ""
    lsRequestID = ""
    lnX = 0

    ' An empty input skips the service entirely and is recorded as an error row.
    If Len(psVatNumber) Then
      '--- Scompongo la partita I.V.A. in provincia + numero e la salvo sulla tabella
      lsVatCountry = Strings.Left(psVatNumber, 2).ToUpper
      ' For example, "IT 01234567890" gives country "IT" and number "01234567890", because Mid
      ' takes from the third character and the space is trimmed.
      lsVatNumber = Mid(psVatNumber, 3).Trim
      lsMessage = ""

      '--- Messaggio di servizio in popup
      ShowMessagePopup(Me, psVatNumber)
      ' Lets the popup repaint before the possibly slow web call.
      My.Application.DoEvents()

      ' The exclusion list is stored as ",XX," tokens, so searching for ",DE," matches only the
      ' whole code DE and never part of another code.
      If InStr(msCountriesExclude, "," & lsVatCountry & ",", CompareMethod.Text) = 0 Then

        '--- Check sull'ammissibilità dello Stato.
        If mcStates.Contains(lsVatCountry) Then
          '--- LOOP Retry
          lnX = 0
          ' Retry loop. Every path leaves through the Exit Do at the bottom unless a branch
          ' explicitly issues Continue Do. lnX counts retries and is not reset per pass.
          Do
            '--- Setup e reset delle variabili - chiave 
            lbReturn = True
            lsMessage = ""
            ldDate = Nothing
            lbOk = False
            lbData = False
            lbError = False
            lsInfo = ""
            lsName = ""
            lsAddress = ""
            lsRequestID = ""

            ' Service faults surface as exceptions. Their message, plus any inner message, is the
            ' only signal the branches below inspect.
            Try
              '--- Esecuzione del check alla webservice del VIES
              If pbCheckEx Then
                lsVatCompany = ""
                lsVatCompanyType = ""
                Dim lsVatStreet, lsVatPostcode, lsVatAddress, lsVatCity As String
                Dim lnNameMatch, lnCompanyTypeMatch, lnStreetMatch, lnPostcodeMatch, lnCityMatch As Integer
                Dim lbNameMatchSpecified, lbCompanyTypeMatchSpecified, lbStreetMatchSpecified, lbPostcodeMatchSpecified, lbCityMatchSpecified As Boolean

                lsVatStreet = ""
                lsVatPostcode = ""
                lsVatCity = ""
                lsVatAddress = ""
                lnNameMatch = Nothing
                lnCompanyTypeMatch = Nothing
                lnStreetMatch = Nothing
                lnPostcodeMatch = Nothing
                lnCityMatch = Nothing
                lbNameMatchSpecified = False
                lbCompanyTypeMatchSpecified = False
                lbStreetMatchSpecified = False
                lbPostcodeMatchSpecified = False
                lbCityMatchSpecified = False

                ' The match indicators returned by this call are not used afterwards; only the
                ' validity flag, company name, address and request ID are kept.
                ldDate = moService.checkVatApprox(lsVatCountry, lsVatNumber,
                                                lsVatCompany, lsVatCompanyType, lsVatStreet, lsVatPostcode, lsVatCity,
                                                AppInfo.sRequesterCountryCode, AppInfo.sRequesterVatNumber,
                                                lbValid, lsVatAddress, lnNameMatch, lbNameMatchSpecified, lnCompanyTypeMatch, lbCompanyTypeMatchSpecified, lnStreetMatch, lbStreetMatchSpecified, lnPostcodeMatch, lbPostcodeMatchSpecified, lnCityMatch, lbCityMatchSpecified, lsRequestID)
                ' The service may return Nothing for name or address, so both are turned into
                ' empty strings before the trimming and replacing done later.
                lsName = IIf(lsVatCompany Is Nothing, "", lsVatCompany)
                lsAddress = IIf(lsVatAddress Is Nothing, "", lsVatAddress)
              Else
                '--- Esecuzione del check alla webservice del VIES (regular way --> retro compatibilità)
                ldDate = moService.checkVat(lsVatCountry, lsVatNumber,
                                            lbValid, lsName, lsAddress)
                lsName = IIf(lsName Is Nothing, "", lsName)
                lsAddress = IIf(lsAddress Is Nothing, "", lsAddress)
              End If

            Catch ex As Exception
              ' Faults are classified by searching the combined text for fault codes such as
              ' SERVICE_UNAVAILABLE, case-insensitively.
              lsMessage = ex.Message
              If Not ex.InnerException Is Nothing Then
                If ex.InnerException.Message <> "" Then
                  lsMessage = lsMessage & " " & ex.InnerException.Message
                End If
              End If
            End Try

            If Len(lsMessage) Then
              '--- Catturo e analizzo eventuali messaggi di ritorno
              If InStr(lsMessage, "SERVICE_UNAVAILABLE", CompareMethod.Text) Then
                ' With retry enabled, waits iRetryAfter and calls again. For example, with
                ' iRetryMax 3 the popups read 1/3, 2/3 and 3/3. A fourth failure falls through
                ' with lbReturn True and is recorded as an ERR row.
                If AppInfo.bRetryOnAllResponse Then
                  If lnX < AppInfo.iRetryMax Then
                    lnX += 1

                    AppSharedSet(0, lnX.ToString & "/" & AppInfo.iRetryMax.ToString)
                    ShowMessagePopup(Me, ":#1030#:SERVIZIO NON DISPONIBILE (riprovo {0})")
                    Application.DoEvents()
                    Delay(AppInfo.iRetryAfter)
                    Continue Do
                  End If
                Else
                  ' Without retry, the run is stopped at once: lbReturn is False and lsInfo
                  ' already holds the explanation, so the technical-error text below is not used.
                  ShowMessageOk(":#1031#:Il servizio WEB del VIES non è al momento disponibile, è possibile che esistano disfunzioni sulla rete, riprovare in un secondo momento.")
                  lsInfo = LocalizeMessage(":#1032#:(verifica interrotta per indisponibilità del servizio:")
                  lsInfo = lsInfo & " " & lsMessage & ")"
                  lbReturn = False
                End If

              ElseIf InStr(lsMessage, "MS_UNAVAILABLE", CompareMethod.Text) Then
                AppSharedSet(0, lsVatCountry)
                lsMessage = LocalizeMessage(":#1033#:Il servizio dello Stato Membro a cui la Partita I.V.A. appartiene non è al momento disponibile, è opportuno riprovare in un secondo momento con Partite I.V.A. che iniziano con {0}")
                ' With auto-exclusion, the country is added to msCountriesExclude so that later
                ' numbers with this prefix are marked excluded without any call. This number is
                ' still recorded with the localized message.
                If AppInfo.bAutoExclude Then
                  lbReturn = True
                  msCountriesExclude &= "," & lsVatCountry & ","
                Else
                  If AppInfo.bRetryOnAllResponse Then
                    If lnX < AppInfo.iRetryMax Then
                      lnX += 1

                      AppSharedSetValues(lsVatCountry, lnX.ToString & "/" & AppInfo.iRetryMax.ToString)
                      ShowMessagePopup(Me, ":#1034#:SERVIZIO STATO {0} NON DISPONIBILE (riprovo {1})")
                      Application.DoEvents()
                      Delay(AppInfo.iRetryAfter)
                      Continue Do
                    End If
                  Else
                    ' Without retry, the user chooses between excluding the country and continuing
                    ' (True), or stopping the whole check (False, with lsInfo naming the country).
                    AppSharedSet(0, lsVatCountry)
                    '--- Quando il service del pese di appartenenza non risponde propongo la possibilità di non verificare le I.V.A. di tale nazione
                    lbReturn = ShowMessage(AppMessageStyleEnum.YesNo_yes, AppMessageIconEnum.iconQuestion, ":#1035#:Il servizio dello Stato Membro ({0}) non è al momento disponibile.||Continuo escludendo le Partite I.V.A. che iniziano con {0}?||(rispondendo NO la verifica verrà interrotta)")
                    If lbReturn Then
                      msCountriesExclude &= "," & lsVatCountry & ","
                    Else
                      lsInfo = LocalizeMessage(":#1036#:(verifica interrotta per indisponibilità del servizio di uno stato membro:")
                      lsInfo = lsInfo & " " & lsVatCountry & ")"
                    End If
                  End If
                End If

              ElseIf InStr(lsMessage, "TIMEOUT", CompareMethod.Text) Then
                ' TIMEOUT retries like SERVICE_UNAVAILABLE when retry is enabled. Once retries are
                ' used up, the fault text is recorded as an ERR row.
                If AppInfo.bRetryOnAllResponse Then
                  If lnX < AppInfo.iRetryMax Then
                    lnX += 1

                    AppSharedSet(0, lnX.ToString & "/" & AppInfo.iRetryMax.ToString)
                    ShowMessagePopup(Me, ":#1037#:TIMEOUT DEL SERVER (riprovo {0})")
                    Application.DoEvents()
                    Delay(AppInfo.iRetryAfter)
                    Continue Do
                  End If
                Else
                  ' Without retry, answering Yes calls again immediately, with no delay and no
                  ' change to the counter. Answering No returns False.
                  lbReturn = ShowMessage(AppMessageStyleEnum.YesNo_yes, AppMessageIconEnum.iconWarning, ":#1038#:Il servizio WEB del VIES non ha risposto in tempo utile alla richiesta, è probabile che in questo momento non sia disponibile oppure che esistano disfunzioni sulla rete.")
                  If lbReturn Then
                    Continue Do
                  End If
                End If

              ElseIf InStr(lsMessage, "SERVER_BUSY", CompareMethod.Text) Then
                ' SERVER_BUSY always retries up to iRetryMax, whatever bRetryOnAllResponse says.
                If lnX < AppInfo.iRetryMax Then
                  lnX += 1

                  AppSharedSet(0, lnX.ToString & "/" & AppInfo.iRetryMax.ToString)
                  ShowMessagePopup(Me, ":#1039#:SERVER OCCUPATO (riprovo {0})")
                  Application.DoEvents()
                  Delay(AppInfo.iRetryAfter)
                Else
                  lbReturn = ShowMessage(AppMessageStyleEnum.YesNo_yes, AppMessageIconEnum.iconWarning, ":#1040#:Il servizio WEB del VIES segnala di essere troppo occupato per processare la richiesta. E' probabile che in questo momento la quantità di connessioni/richieste sia eccessiva.")
                  If Not lbReturn Then
                    Exit Do
                  End If
                  ' After the limit, a Yes answer resets the counter, so another full round of
                  ' iRetryMax delayed retries follows. A No answer leaves the loop with lbReturn
                  ' False.
                  lnX = 0
                End If
                ' Both the delayed retry and the user-confirmed new round come back here to call
                ' again.
                Continue Do

              ElseIf InStr(lsMessage, "INVALID_INPUT", CompareMethod.Text) Then
                ' Invalid input is not retried; the localized text is recorded as an ERR row and
                ' checking continues.
                lsMessage = LocalizeMessage(":#1041#:Codice dello Stato Membro non valido, oppure numero di Partita I.V.A. assente.")
                lbReturn = True
              End If
            End If

            ' Reached after success, after an unrecognized fault, or once retries are exhausted.
            Exit Do
          Loop

          ' Result mapping: valid sets VatChecked and VatOk; not valid with no fault sets only
          ' VatChecked; any fault text sets VatErr with "ERR: " plus the text.
          If lbReturn Then
            If lbValid Then
              lbOk = True
              lbData = True
              lsInfo = IIf(AppSettings.bLanguageIsITA, "valida", "valid")
            Else
              If Len(lsMessage) Then
                lbError = True
                lsInfo = "ERR: " & lsMessage
              Else
                lbData = True
                lsInfo = IIf(AppSettings.bLanguageIsITA, "NON VALIDA", "NOT VALID")
              End If
            End If
          Else
            ' A stop that has not already explained itself in lsInfo, such as declining after
            ' SERVER_BUSY or TIMEOUT, gets the generic technical-error text with the fault
            ' appended.
            If Len(lsInfo) = 0 Then
              lbError = True
              lsInfo = LocalizeMessage(":#1042#:ERR: verifica non eseguita per problemi tecnici.")
              lsInfo = lsInfo & " (" & lsMessage & ")"
            End If
          End If

        Else
          ' A prefix missing from mcStates is recorded as an error without calling the service.
          lbError = True
          AppSharedSet(0, lsVatCountry)
          lsInfo = LocalizeMessage(":#1043#:ERR: codice {0} non presente nella tabella degli stati membri.")
        End If

      Else
        ' Excluded countries get neither the error nor the checked flag.
        lsInfo = LocalizeMessage(":#1044#:Esclusa dalla verifica.")
      End If

    Else
      lbError = True
      lsInfo = LocalizeMessage(":#1045#:ERR: assente, non verificabile.")
    End If

    '--- Memorizzo lo stato di verifica della partita I.V.A.
    Try
      ' The result is written in every case, so even skipped or failed numbers get their row
      ' updated.
      TrimAllByRef(lsInfo)
      TrimAllByRef(lsName)
      TrimAllByRef(lsAddress)

      ' Single quotes become backticks, and lengths are capped at 4000 characters for the result
      ' text and 1024 for name and address.
      lsInfo = Replace(lsInfo, "'", "`")
      lsInfo = Strings.Left(lsInfo, 4000)
      lsName = Replace(lsName, "'", "`")
      ' Bare line feeds from the service become the platform newline for display in the grid
      ' cells.
      lsName = Replace(lsName, vbLf, vbNewLine)
      lsName = Strings.Left(lsName, 1024)
      lsAddress = Replace(lsAddress, "'", "`")
      lsAddress = Replace(lsAddress, vbLf, vbNewLine)
      lsAddress = Strings.Left(lsAddress, 1024)
      With tgData.Columns
        ' ldDate stays Nothing when no call succeeded.
        .Item("VatDate").Text = ldDate
        .Item("VatChecked").Value = lbData
        .Item("VatOk").Value = lbOk
        .Item("VatErr").Value = lbError
        .Item("VatValue").Text = lsInfo
        .Item("VatName").Text = lsName
        .Item("VatAddress").Text = lsAddress
        .Item("VatRequestID").Text = lsRequestID
      End With
      ' Commits the edited column values into the bound DataTable row.
      tgData.UpdateData()

    Catch ex As Exception
      ShowError(ex.Message)
    End Try

    My.Application.DoEvents()
    ' A second DoEvents lets the grid and popup repaint between numbers.
    Return lbReturn

  End Function

  ''' <summary>
  ''' Empties the whole VatData table and reloads the grid only if the delete succeeded.
  ''' </summary>
  Private Sub VatDataDelete()
    Dim lsSQL As String
    lsSQL = "DELETE VatData"
    If VistaDbExecute(lsSQL, AppInfo.sAppFileVDB) Then
      DataRefresh()
    End If
    My.Application.DoEvents()
  End Sub

  ''' <summary>
  ''' Imports one text line into VatData through the caller's open connection. The line holds the
  ''' VAT number, then an optional description separated by a space or tab. It returns False only
  ''' when an insert fails and the user chooses not to continue.
  ''' </summary>
  Private Function VatImport(ByRef poVdbConnection As VistaDBConnection, ByVal psVatRow As String) As Boolean
    Dim lsVatNumber, lsVatInfo, lsSQL As String
    Dim lnPos, lnRowCount As Integer
    Dim lbReturn As Boolean

    lsVatNumber = ""
    lsVatInfo = ""
    ' Deleting before inserting makes re-import replace an existing row, so a number imported
    ' twice ends up once, with its check results reset.
    lsSQL = "DELETE VatData WHERE VatNumber = @VatNumber; INSERT VatData(VatChecked, VatOk, VatErr, VatValue, VatNumber, VatInfo) VALUES(0, 0, 0, '', @VatNumber, @VatInfo);"
    lnPos = 0
    lnRowCount = 0
    lbReturn = True

    ' Blank lines are skipped and return True, so the import continues.
    If Len(psVatRow) Then
      '--- Scompongo la partita I.V.A. in provincia + numero e la salvo sulla tabella
      psVatRow = Replace(psVatRow, Microsoft.VisualBasic.vbTab, " ")
      TrimAllByRef(psVatRow)
      ' For example, "IT123<tab>Shop Ltd" gives number "IT123" and info "Shop Ltd". A line without
      ' a space becomes a number with empty info.
      lnPos = InStr(psVatRow, " ")
      If lnPos Then
        lsVatNumber = Strings.Left(psVatRow, lnPos - 1).Trim
        lsVatInfo = Mid(psVatRow, lnPos + 1).Trim
      Else
        lsVatNumber = psVatRow.Trim
        lsVatInfo = ""
      End If
      ' The number is capped at 32 characters and the info at 1024.
      lsVatNumber = Strings.Left(lsVatNumber, 32)
      TrimAllByRef(lsVatInfo)
      lsVatInfo = Replace(lsVatInfo, "'", "`")
      lsVatInfo = Strings.Left(lsVatInfo, 1024)

      ShowMessagePopup(Me, lsVatNumber)
      lbReturn = True
      ' Values are passed as parameters; a database error is shown and turned into the prompt
      ' below.
      Using oCmd As New VistaDBCommand(lsSQL, poVdbConnection)
        Try
          oCmd.Parameters.AddWithValue("@VatNumber", lsVatNumber)
          oCmd.Parameters.AddWithValue("@VatInfo", lsVatInfo)
          lnRowCount = oCmd.ExecuteNonQuery()
        Catch ex As Exception
          lbReturn = False
          ShowError(ex.Message)
        End Try
      End Using

      ' Answering Yes returns True so the import carries on; answering No returns False.
      If Not lbReturn Then
        lbReturn = ShowMessage(AppMessageStyleEnum.YesNo_yes, AppMessageIconEnum.iconExclamation, ":#1053#:Si è verificato un problema, continuo l'importazione dei dati?")
      End If
    End If

    Return lbReturn

  End Function

#End Region

#Region " Aggiornamento stati abilitati/pronti "

  ''' <summary>
  ''' Disables input controls and the grid while a run is in progress, and shows the stop button
  ''' only then. DoEvents makes the change visible immediately.
  ''' </summary>
  Private Sub CommandsEnable(ByVal pbEnabled As Boolean)
    cmdImport.Enabled = pbEnabled
    cmdCheck.Enabled = pbEnabled
    tgData.Enabled = pbEnabled
    stripData.Enabled = pbEnabled
    cmdStopElab.Visible = Not pbEnabled
    My.Application.DoEvents()
  End Sub

  ''' <summary>
  ''' Rebuilds the state lists for the current UI language. mcStates holds the upper-cased codes
  ''' that VATCheck checks prefixes against. cmbStates and RequesterCountryCode are filled in the
  ''' same order, with descriptions and codes respectively.
  ''' </summary>
  Private Sub StatesRefresh()
    Dim loReader As VistaDBDataReader = Nothing
    Dim lsSQL, lsItemID, lsItemDes As String

    mcStates = Nothing
    mcStates = New Collections.Specialized.StringCollection
    cmbStates.Items.Clear()
    RequesterCountryCode.Items.Clear()

    ' The language value has its quotes doubled before being placed inside the SQL literal.
    lsSQL = "Select * From [VatStates] Where Language = '" & Replace(AppSettings.sLanguage, "'", "''") & "' Order By StateID"
    If VistaDbReaderOpen(loReader, lsSQL, AppInfo.sAppFileVDB, False) Then
      Do While loReader.Read()
        lsItemID = CvStr(loReader("StateID"))
        lsItemDes = CvStr(loReader("StateInfo"))
        If Len(lsItemID) Then
          ' Rows with an empty StateID are skipped in all three lists, which keeps their indexes
          ' aligned.
          mcStates.Add(lsItemID.ToUpper)
          cmbStates.Items.Add(lsItemDes)
          RequesterCountryCode.Items.Add(lsItemID)
        End If
      Loop
    End If
    VistaDbReaderClose(loReader)

    ' When the list is not empty, the first item is preselected, and a stored requester code
    ' overrides the code combo's selection.
    If cmbStates.Items.Count Then
      cmbStates.SelectedIndex = 0
      RequesterCountryCode.SelectedIndex = 0
      If Len(AppInfo.sRequesterCountryCode) Then
        RequesterCountryCode.Text = AppInfo.sRequesterCountryCode
      End If
    End If

  End Sub

#End Region

#Region "Aggiornamento percorsi per importazione"

  ''' <summary>
  ''' Lists the import queries that have a non-empty ItemValue, shown as "ID: description", or "???"
  ''' when the description is empty. The first entry is preselected.
  ''' </summary>
  Private Sub ImportRefresh()
    Dim loReader As VistaDBDataReader = Nothing
    Dim lsSQL, lsItemDes As String
    Dim lnItemID As Integer

    cmbImport.Items.Clear()
    lsSQL = "Select ItemID, ItemDes From [AppQuery] Where IsNull(ItemValue, '') <> '' Order By ItemID"
    If VistaDbReaderOpen(loReader, lsSQL, AppInfo.sAppFileVDB, False) Then
      Do While loReader.Read()
        lnItemID = CvInt(loReader(0))
        lsItemDes = CvStr(loReader(1))
        If Len(lsItemDes) = 0 Then
          lsItemDes = "???"
        Else
          lsItemDes = lnItemID.ToString & ": " & lsItemDes
        End If
        cmbImport.Items.Add(lsItemDes)
      Loop
    End If
    VistaDbReaderClose(loReader)

    If cmbImport.Items.Count Then
      cmbImport.SelectedIndex = 0
    End If

  End Sub

#End Region

#Region " Aggiornamento dati da tabelle "

  ''' <summary>
  ''' Reloads VatData into the grid. The adapter and table are rebuilt while the grid itself is
  ''' kept, so its layout state survives the reload.
  ''' </summary>
  Private Sub DataRefresh()
    Dim lsVdbConnection, lsSql As String
    Dim lnRowCount As Integer

    Cursor = Cursors.WaitCursor

    lsVdbConnection = VistaDbConnect(AppInfo.sAppFileVDB)

    '--- Elimino solo tabella e DataAdapter per tenere in memoria lo stato della Grid
    If moDataAdapter IsNot Nothing Then
      ' Disposes the previous adapter and table before they are replaced, then unbinds the grid so
      ' it never points at a disposed table.
      moDataAdapter.Dispose()
      moDataAdapter = Nothing
    End If
    If moDataTable IsNot Nothing Then
      moDataTable.Dispose()
      moDataTable = Nothing
    End If
    tgData.DataSource = Nothing

    ' Rows without a VAT number are purged before every load, so they never appear in the grid.
    lsSql = "DELETE VatData Where IsNull(VatNumber, '') = ''"
    VistaDbExecute(lsSql, AppInfo.sAppFileVDB)

    lsSql = "SELECT * From VatData Order By VatNumber"
    moDataAdapter = New VistaDBDataAdapter(lsSql, lsVdbConnection)
    moDataTable = New DataTable

    Try
      ' The command builder attaches to the adapter and derives its insert, update and delete
      ' commands from the SELECT.
      Dim oCmdBuilder As New VistaDBCommandBuilder(moDataAdapter)
      '--- Carico la tabella interna partendo dal VistaDb
      moDataTable.Clear()
      lnRowCount = moDataAdapter.Fill(moDataTable)
      ' Binding comes before styling and the Allow flags, since TGrid_Style works on the bound
      ' columns.
      tgData.SetDataBinding(moDataTable, "", True)
      TGrid_Style(tgData, True)
      With tgData
        .AllowAddNew = True
        .AllowUpdate = True
        .AllowDelete = True
        .FetchRowStyles = True
      End With
      '--- Contatore record
      lnRowCount = CvInt(tgData.Bookmark)
      ' Shows the grid's current bookmark plus one as the record indicator, so bookmark 0 displays
      ' "1".
      lblRecord.Text = (lnRowCount + 1).ToString
    Catch ex As Exception
      ShowError(ex.Message)
    End Try

    Cursor = Cursors.Default

  End Sub

#End Region

End Class
