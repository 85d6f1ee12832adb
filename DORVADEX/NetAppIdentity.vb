Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Net
Imports System.Management

Public Class NetAppIdentity

    <DllImport("kernel32.dll", EntryPoint:="GetVolumeInformation")> _
    Private Shared Function GetVolumeInformation(ByVal lpRootPathName As String, ByVal lpVolumeNameBuffer As String, ByVal nVolumeNameSize As Integer, _
                                                 ByRef lpVolumeSerialNumber As Integer, ByRef lpMaximumComponentLength As Integer, ByRef lpFileSystemFlags As Integer, _
                                                 ByVal lpFileSystemNameBuffer As String, ByVal nFileSystemNameSize As Integer) As Boolean
    End Function

    Structure AppIdentityInfo
        Shared eStatus As AppIdentityStatusEnum
        Shared sAppName As String
        Shared sAppRelease As String
        Shared sAppGUID As String
        Shared sAppBuyLinkTextITA As String
        Shared sAppBuyLinkITA As String
        Shared sAppBuyLinkOTHER As String
        Shared sAppKeyFile As String
        Shared sAppWWW As String
        Shared sAppEmail As String
        Shared sRunCID As String
        Shared sCID As String
        Shared sKEY As String
        Shared iServerID As Integer
        Dim zDummy As Integer
    End Structure

    Public Enum AppIdentityStatusEnum As Integer
        appIsDemo
        appIsOk
        appIsStopped
    End Enum

    Friend Enum KeyTypeGenEnum As Integer
        keyTypeNumeric = 1
        keyTypeAlfa = 2
        keyTypeHex = 3
    End Enum

    Friend Enum WebLogReasonEnum As Integer
        byStatus
        byBuyClick
        byKeyReg
    End Enum

    Public Shared Sub AppIdentityStatus()
        '-----------------------------------------------------------------------------------------------------------
        ' inizializza le variabili per verificare la correttezza del codice di attivazione
        '-----------------------------------------------------------------------------------------------------------

        '-------------------------------------------------
        ' legge le informazioni necessarie a verificare
        ' la correttezza dell'attivazione
        '-------------------------------------------------
        IdentityRead()

        '-------------------------------------------------
        ' verifica la correttezza dell'attivaziione
        '-------------------------------------------------
        Select Case AppIdentityInfo.eStatus

            Case AppIdentityStatusEnum.appIsStopped
                ' l'applicazione non deve neppure iniziare

            Case AppIdentityStatusEnum.appIsDemo
                ' applicazione in modalità demo senza limiti

            Case AppIdentityStatusEnum.appIsOk
                ' una licenza valida c'è ma vediamo se
                ' non si tratta di un'applicazione duplicata
                ' su diversi computer in rete
                If AppIdentityInfo.sCID <> AppIdentityInfo.sRunCID Then
                    IdentityWrite(True)
                    ShowHacker()
                Else
                    Dim lsKEY As String
                    If Len(AppIdentityInfo.sKEY) Then
                        lsKEY = IdentityBuild(AppIdentityInfo.sAppGUID, AppIdentityInfo.sRunCID, KeyTypeGenEnum.keyTypeHex)
                        If AppIdentityInfo.sKEY <> lsKEY Then
                            IdentityWrite(True)
                        End If
                    End If
                End If

        End Select

        '-------------------------------------------------
        ' segnala l'utilizzo del programma al masteer
        ' server, seve che ci sia internet
        '-------------------------------------------------
        IdentityLog(WebLogReasonEnum.byStatus)

    End Sub

    Public Shared Sub AppIdentityAbout()
        '-----------------------------------------------------------------------------------------------------------
        ' visualizza la form about application
        '-----------------------------------------------------------------------------------------------------------
        IdentityRead()
        Using n As New frmAbout
            If n.Go Then
                IdentityWrite(False)
            End If
            n.Close()
        End Using

    End Sub

    Public Shared Function AppIdentityCID(ByVal psAppGUID As String) As String
        '-----------------------------------------------------------------------------------------------------------
        ' genera un codice unico per il computer sumatrice di serial number NTFS o FAT delle unità
        ' cercando la prima disponibile C:, D:, E: ecc.
        '-----------------------------------------------------------------------------------------------------------
        Dim lsCID As String = ""

        '-------------------------------------------------
        ' qualora WMI disponibile tenta di leggere il serial number NTFS
        '-------------------------------------------------
        Try
            For Each o As String In "C:|D:|E:|F:".Split("|")
                Dim s1 As String = "Win32_LogicalDisk.DeviceID=""" & o & """"
                Dim man As New ManagementObject(s1)
                Dim data As PropertyData = man.Properties("VolumeSerialNumber")
                If Not data Is Nothing Then
                    If Not data.Value Is Nothing Then
                        lsCID = data.Value.ToString
                        If Len(lsCID) Then
                            Exit For
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            lsCID = ""
        End Try

        '-------------------------------------------------
        ' ricorre direttamente alla API tradizionale se WMI non è disponibile
        '-------------------------------------------------
        If Len(lsCID) = 0 Then

            Dim lrSerialNum As Integer
            Dim lrVolNameSize As Integer
            Dim lsVolNameBuff As String
            Dim lsFileSysNameBuff As String
            Dim lsBuff As String
            Dim lsDrive As String
            Dim lsDrives As String
            Dim lsFoundDrive As String

            '-------------------------------------------------
            ' cerca la prima unità fissa disponibile
            '-------------------------------------------------
            lrVolNameSize = 0
            lrSerialNum = 0
            lsVolNameBuff = Space(255)
            lsBuff = lsVolNameBuff
            lsFileSysNameBuff = lsVolNameBuff

            lsDrives = "C:\|D:\|E:\|F:\"
            lsFoundDrive = ""
            For Each lsDrive In lsDrives.Split("|")
                If My.Computer.FileSystem.DirectoryExists(lsDrive) Then
                    lsFoundDrive = lsDrive
                    Exit For
                End If
            Next

            '-------------------------------------------------
            ' se l'ha trovata la sfrutta per ottenere il VolumeSerialNumber
            '-------------------------------------------------
            If Len(lsFoundDrive) Then
                Try
                    lrVolNameSize = CInt(GetVolumeInformation(lsFoundDrive, lsBuff, 255, lrSerialNum, 0, 0, lsFileSysNameBuff, 255))
                    lrSerialNum = Math.Abs(lrSerialNum)
                    lsCID = lrSerialNum.ToString
                Catch ex As Exception
                    lsCID = ""
                End Try
            End If

        End If

        '-------------------------------------------------
        ' se non è riuscito a determinare nessun serial in
        ' forma numerica ci mette qualcosa comunque
        ' poco male in quanto serve solo a differenziare
        ' tra computer, il problema di uno stesso
        ' file system non si ha mai
        '-------------------------------------------------
        If Len(lsCID) = 0 Then
            lsCID = Mid(My.Resources.ResourceManager.GetString("FC63385ABC7F"), CInt(Mid(My.Resources.ResourceManager.GetString("B2CCB60768DG"), 30, 2)), 8)
        End If

        '-------------------------------------------------
        ' almeno è un seriale NTFS + CODICE APPLICAZIONE
        ' mescolati concorrono a formare il Computer ID
        '-------------------------------------------------
        lsCID = IdentityBuild(psAppGUID, lsCID, KeyTypeGenEnum.keyTypeAlfa)
        lsCID = Left(lsCID, 4) & "-" & Mid(lsCID, 5)

        Return lsCID

    End Function

    Public Shared Function AppIdentityWebDate() As String
        '-----------------------------------------------------------------------------------------------------------
        ' legge la data corrente presso il web
        '-----------------------------------------------------------------------------------------------------------
        Dim lsURL As String
        Dim lsDate As String

        '-------------------------------------------------
        ' verifica che internet sia connesso
        '-------------------------------------------------
        lsDate = ""
        If InternetConnected() Then

            '-------------------------------------------------
            ' prova a prelevarla dall'host remoto
            '-------------------------------------------------
            lsURL = "http://www.vendor-site.example/getdate.asp"
            Try
                Using wclient As WebClient = New WebClient
                    lsDate = wclient.DownloadString(lsURL)
                End Using
            Catch ex As Exception
                lsDate = ""
            End Try
        End If

        '-------------------------------------------------
        ' se c'è qualche anomalia usa il data corrente del computer [e me possit]
        '-------------------------------------------------
        If Len(lsDate) = 0 OrElse IsDate(lsDate) = False Then
            lsDate = Format(Now, "yyyy-MM-dd")
        End If

        Return lsDate

    End Function

    Friend Shared Sub IdentityRead()
        '-----------------------------------------------------------------------------------------------------------
        ' legge il file che rappresenta la chiave per attivare l'applicazione
        '-----------------------------------------------------------------------------------------------------------
        Dim lbReady As Boolean = True
        Dim liPos As Integer
        Dim lsKeyText As String = ""
        Dim lsKeyTest As String
        Dim lsKeyCode As String

        '-------------------------------------------------
        ' legge il file chiave e lo protegge delle
        ' manomissioni esterne grazie all'aggiunta
        ' di una semplice impronta alfabetica
        '-------------------------------------------------
        If My.Computer.FileSystem.FileExists(AppIdentityInfo.sAppKeyFile) Then
            lsKeyText = My.Computer.FileSystem.ReadAllText(AppIdentityInfo.sAppKeyFile)
            lbReady = (Len(lsKeyText) > 0)

            '-------------------------------------------------
            ' verifica che ogni cosa sia andata bene fin'ora
            '-------------------------------------------------
            If lbReady Then
                liPos = InStr(lsKeyText, "+")
                lbReady = (liPos > 0)
            End If
            If lbReady Then
                lsKeyTest = Left(lsKeyText, liPos - 1)
                lsKeyText = Mid(lsKeyText, liPos + 1)
                lsKeyCode = IdentityBuild(AppIdentityInfo.sAppGUID, lsKeyText, KeyTypeGenEnum.keyTypeAlfa)
                lbReady = (lsKeyTest = lsKeyCode)
            End If

            '-------------------------------------------------
            ' se il file è corretto verifica la chiave di attivazione
            '-------------------------------------------------
            If lbReady Then

                '-------------------------------------------------
                ' decodifica il contenuto del file
                '-------------------------------------------------
                lsKeyText = StrHex(lsKeyText, True)

                '-------------------------------------------------
                ' imposta i vari componenti
                '-------------------------------------------------
                Dim mss As String() = lsKeyText.Split("|")
                Try
                    AppIdentityInfo.eStatus = AppIdentityStatusEnum.appIsOk
                    AppIdentityInfo.iServerID = CInt(Val(mss(0)))
                    AppIdentityInfo.sCID = mss(1)
                    AppIdentityInfo.sKEY = mss(2)
                    If Len(AppIdentityInfo.sKEY) = 0 Then
                        AppIdentityInfo.eStatus = AppIdentityStatusEnum.appIsDemo
                    End If
                Catch ex As Exception
                    ' in caso di impostazione non valida imposta control ID indecifrabile
                    ' (verrà verificata in AppIdentityStatus)
                    IdentityWrite(True)
                End Try
            Else
                ' impone identità non decodificabile
                ' (verrà verificata in AppIdentityStatus)
                IdentityWrite(True)
                ShowHacker()
            End If
        Else
            IdentityWrite(True)
        End If
    End Sub

    Friend Shared Sub IdentityWrite(ByVal pbIsDemo As Boolean)
        '-----------------------------------------------------------------------------------------------------------
        ' scrive il file che rappresenta la chiave per attivare l'applicazione
        '-----------------------------------------------------------------------------------------------------------
        Dim lbReady As Boolean = True
        Dim lsKeyText As String = ""
        Dim lsKeyCode As String = ""

        '-------------------------------------------------
        ' modifica l'identità in modalità demo
        '-------------------------------------------------
        If pbIsDemo Then
            AppIdentityInfo.eStatus = AppIdentityStatusEnum.appIsDemo
            AppIdentityInfo.sCID = AppIdentityInfo.sRunCID
            AppIdentityInfo.sKEY = ""
        End If

        '-------------------------------------------------
        ' codifica id, cid e key in hex
        '-------------------------------------------------
        lsKeyText = AppIdentityInfo.iServerID.ToString & "|" & AppIdentityInfo.sCID & "|" & AppIdentityInfo.sKEY
        lsKeyText = StrHex(lsKeyText)

        '-------------------------------------------------
        ' aggiunge in testa l'impronta di controllo
        ' calcolata sul contenuto codificato
        '-------------------------------------------------
        lsKeyCode = IdentityBuild(AppIdentityInfo.sAppGUID, lsKeyText, KeyTypeGenEnum.keyTypeAlfa)
        lsKeyText = lsKeyCode & "+" & lsKeyText

        '-------------------------------------------------
        ' scrive il file
        '-------------------------------------------------
        Try
            My.Computer.FileSystem.WriteAllText(AppIdentityInfo.sAppKeyFile, lsKeyText, False)
        Catch ex As Exception
            Call ShowMessage(AppMessageStyleEnum.OK_ok, AppMessageIconEnum.iconExclamation, ":#204#:Non riesco a scrivere un file indispensabile per l'esecuzione, verificare che la cartella di installazione non sia protetta da scrittura.")
            AppIdentityInfo.eStatus = AppIdentityStatusEnum.appIsStopped
        End Try

    End Sub

    Friend Shared Function IdentityBuild(ByVal psAppGUID As String, ByVal psAppCID As String, _
                                            Optional ByVal peKeyType As KeyTypeGenEnum = KeyTypeGenEnum.keyTypeHex) As String
        '-----------------------------------------------------------------------------------------------------------
        ' funzione usata sia per la scrittura che per la lettura che crea un impronta usata sia per
        ' formare il codice computer che il codice di verifica che viene
        ' aggiunto in testa al file della chiave di attivazione
        '-----------------------------------------------------------------------------------------------------------
        Dim lbFirstLetter As Boolean
        Dim liNum_A As Integer
        Dim liNum_0 As Integer
        Dim lrKeyA() As Integer
        Dim lrKeyB() As Integer
        Dim lrKeyM() As Integer
        Dim lrKeyU As Integer
        Dim lrKeyV As Integer
        Dim liLasKey As Integer
        Dim liLenAppGUID As Integer
        Dim liLenCID As Integer
        Dim liTotKeyA As Integer
        Dim liTotKeyB As Integer
        Dim liSumKeyA As Integer
        Dim liSumKeyC As Integer
        Dim liElement As Integer
        Dim liBoundary As Integer
        Dim liScrambleKey As Integer
        Dim liSwap As Integer
        Dim lrEncodeKey() As Integer
        Dim lrIndexMode() As Integer
        Dim liIndexMode As Integer
        Dim lsAppCID As String
        Dim lsKeyCode As String

        '-------------------------------------------------
        ' inizializza
        '-------------------------------------------------
        lsKeyCode = ""
        ReDim lrKeyA(8)
        ReDim lrKeyB(8)
        ReDim lrEncodeKey(512)
        ReDim lrKeyM(8)
        ReDim lrIndexMode(512)
        liScrambleKey = 0
        liNum_A = 65
        liNum_0 = 48
        lrKeyU = 18
        lrKeyV = 25

        '-------------------------------------------------
        ' il codice del computer lo forma a partire dal seriale NTFS
        ' del computer e dal codice applicazione, passato come parametro
        ' in questo modo è univoco per PC e per prodotto
        '-------------------------------------------------
        lsAppCID = psAppCID & Mid(My.Resources.ResourceManager.GetString("FC63385ABC7F"), CInt(Mid(My.Resources.ResourceManager.GetString("B2CCB60768DG"), 89, 2)), 32)

        '-------------------------------------------------
        ' inizializza KEY A, KEY B e la base di manipolazione KEY M
        '-------------------------------------------------
        liLasKey = 0
        lrKeyM(1) = 0
        lrKeyM(2) = 0
        lrKeyM(3) = 0
        lrKeyM(4) = 0
        lrKeyM(5) = 0
        lrKeyM(6) = 0
        lrKeyM(7) = 0
        lrKeyM(8) = 0

        '-------------------------------------------------
        ' permuta ogni riga di IndexEncode prima
        ' del suo utilizzo finale per codificare
        '-------------------------------------------------
        For liElement = 0 To 512
            lrIndexMode(liElement) = liElement
        Next
        For liElement = 0 To 512
            liLasKey = (liScrambleKey + liLasKey + liElement) Mod 256
            liSwap = lrIndexMode(liElement)
            lrIndexMode(liElement) = lrIndexMode(liLasKey)
            lrIndexMode(liLasKey) = liSwap
        Next

        '-------------------------------------------------
        ' ora prepara l'array di codifica in base 
        ' alle modalità scelta: numeric o alfanumeric
        '-------------------------------------------------
        If peKeyType = KeyTypeGenEnum.keyTypeNumeric Then
            ' solo numeri
            liSumKeyC = 0
            For liElement = 0 To 512
                lrEncodeKey(lrIndexMode(liElement)) = liNum_0 + liSumKeyC
                liSumKeyC = liSumKeyC + 1
                If liSumKeyC = 10 Then
                    liSumKeyC = 0
                End If
            Next
            lsKeyCode = Space(8)
        ElseIf peKeyType = KeyTypeGenEnum.keyTypeAlfa Then
            ' alfanumeric
            liSumKeyC = 0
            liSumKeyA = 0
            lbFirstLetter = False
            For liElement = 0 To 512
                If lbFirstLetter Then
                    lrEncodeKey(lrIndexMode(liElement)) = liNum_0 + liSumKeyC
                    liSumKeyC = liSumKeyC + 1
                    If liSumKeyC = 10 Then
                        liSumKeyC = 0
                    End If
                    lbFirstLetter = False
                Else
                    lrEncodeKey(lrIndexMode(liElement)) = liNum_A + liSumKeyA
                    liSumKeyA = liSumKeyA + 1
                    If liSumKeyA = 26 Then
                        liSumKeyA = 0
                    End If
                    lbFirstLetter = True
                End If
            Next
            lsKeyCode = Space(8)
        Else
            ' esadecimale
            lsKeyCode = Space(19)
        End If

        '-------------------------------------------------
        ' forgia chiave A e ne fa la somma
        '-------------------------------------------------
        liLenAppGUID = Len(psAppGUID)
        liLenCID = Len(lsAppCID)
        liSumKeyC = 1
        For liElement = 1 To liLenAppGUID
            lrKeyA(liSumKeyC) = (lrKeyA(liSumKeyC) + Asc(Mid(psAppGUID, liElement, 1))) Xor lrKeyU
            liTotKeyA = liTotKeyA + lrKeyA(liSumKeyC)
            liSumKeyC = liSumKeyC + 1
            If liSumKeyC = 9 Then
                liSumKeyC = 1
            End If
        Next

        '-------------------------------------------------
        ' ora forgia chiave B e ne fa la somma
        '-------------------------------------------------
        For liElement = 1 To liLenCID
            lrKeyB(liSumKeyC) = (lrKeyB(liSumKeyC) + Asc(Mid(lsAppCID, liElement, 1))) Xor lrKeyV
            liTotKeyB = liTotKeyB + lrKeyB(liSumKeyC)
            liSumKeyC = liSumKeyC + 1
            If liSumKeyC = 9 Then
                liSumKeyC = 1
            End If
        Next

        '-------------------------------------------------
        ' ultima fase, inizia a combinare la chiave A e la chiave B
        ' per rendere unica ogni sequenza
        '-------------------------------------------------
        liBoundary = (liTotKeyA + liTotKeyB) Mod 512
        liSumKeyC = 1
        liSumKeyA = 1
        For liElement = 1 To 8

            '-------------------------------------------------
            ' mescola la chiave B con la base M
            '-------------------------------------------------
            lrKeyB(liElement) = lrKeyB(liElement) Xor lrKeyM(liElement)

            '-------------------------------------------------
            ' cerca sempre nel solito indice numerico
            '-------------------------------------------------
            liIndexMode = Math.Abs((lrKeyA(liElement) Xor lrKeyB(liElement)) Mod 512 - liBoundary)
            If peKeyType = KeyTypeGenEnum.keyTypeHex Then
                ' esadecimali
                If liIndexMode < 16 Then
                    Mid(lsKeyCode, liSumKeyC, 2) = "0" & Hex(liIndexMode)
                Else
                    Mid(lsKeyCode, liSumKeyC, 2) = Hex(liIndexMode)
                End If
                If liSumKeyA = 2 And liSumKeyC < 18 Then
                    liSumKeyC = liSumKeyC + 1
                    Mid(lsKeyCode, liSumKeyC + 1, 1) = "-"
                End If
                liSumKeyC = liSumKeyC + 2
                liSumKeyA = liSumKeyA + 1
                If liSumKeyA = 3 Then
                    liSumKeyA = 1
                End If
            Else
                ' numeriche o alfa
                Mid(lsKeyCode, liElement, 1) = Chr(lrEncodeKey(liIndexMode))
            End If

        Next

        Return lsKeyCode

    End Function

    Friend Shared Sub IdentityLog(ByVal peWebLogReason As WebLogReasonEnum)
        '-----------------------------------------------------------------------------------------------------------
        ' comunica via web la generazione ed il seriale del pc corrente
        ' a questo punto può restituire un nuovo serverid che così può essere cambiato
        '-----------------------------------------------------------------------------------------------------------

        '-------------------------------------------------
        ' test se internet è connesso
        '-------------------------------------------------
        If Not InternetConnected() Then
            Exit Sub
        End If

        Dim lrRequest As HttpWebRequest
        Dim lrResponse As HttpWebResponse
        Dim lrStreamReader As StreamReader
        Dim lsResponse As String = ""
        Dim lsParam As String
        Dim lsHostName As String = My.Computer.Name
        Dim lsURL As String
        Dim lbVerifyResponse As Boolean = True
        Dim liLogBuyClick As String = "0"
        Dim liLogKeyReg As String = "0"

        '-------------------------------------------------
        ' eventualmente annota il motivo per cui è stata lanciata la procedura
        '-------------------------------------------------
        Select Case peWebLogReason

            Case WebLogReasonEnum.byStatus
                ' nulla da aggiungere

            Case WebLogReasonEnum.byBuyClick
                liLogBuyClick = "1"
                lbVerifyResponse = False

            Case WebLogReasonEnum.byKeyReg
                liLogKeyReg = "1"
                lbVerifyResponse = False

        End Select

        '-------------------------------------------------
        ' invia i parametri
        '-------------------------------------------------
        lsParam = AppIdentityInfo.iServerID.ToString & "|" & AppIdentityInfo.sAppName & "|" & _
                    AppIdentityInfo.sCID & "|" & AppIdentityInfo.sKEY & "|" & _
                    lsHostName & "|" & liLogBuyClick & "|" & liLogKeyReg

        '-------------------------------------------------
        ' interroga il server
        '-------------------------------------------------
        lsURL = "http://www.vendor-site.example/netapp_log.asp?a=" & lsParam
        lrRequest = HttpWebRequest.Create(lsURL)
        lrResponse = Nothing
        lrStreamReader = Nothing
        Try
            lrResponse = lrRequest.GetResponse
            lrStreamReader = New StreamReader(lrResponse.GetResponseStream)
            lsResponse = lrStreamReader.ReadToEnd
        Catch ex As Exception
            lsResponse = ""
        Finally
            If Not lrStreamReader Is Nothing Then
                lrStreamReader.Close()
                lrStreamReader.Dispose()
            End If
            lrStreamReader = Nothing
            If Not lrResponse Is Nothing Then
                lrResponse.Close()
            End If
            lrResponse = Nothing
        End Try

        '-------------------------------------------------
        ' estrapola il numero del computer se lo riceve
        '-------------------------------------------------
        If lbVerifyResponse AndAlso Len(lsResponse) > 0 Then
            If IsNumeric(lsResponse) Then
                ' aggiorna
                AppIdentityInfo.iServerID = CInt(lsResponse)
                IdentityWrite(False)
            ElseIf lsResponse = "OK" Then
                ' nulla - tutto ok
            ElseIf lsResponse = "DEMO" Then
                ' modalità demo
                IdentityWrite(True)
            ElseIf lsResponse = "STOP" Then
                ' fermato, nessun server disponibile
                IdentityWrite(True)
                AppIdentityInfo.eStatus = AppIdentityStatusEnum.appIsStopped
            ElseIf Left(lsResponse, 4) = "MSG:" Then
                lsResponse = Mid(lsResponse, 5).Trim
                Call ShowMessageOk(lsResponse)
            ElseIf Left(lsResponse, 4) = "MSG!" Then
                lsResponse = Mid(lsResponse, 5).Trim
                Call ShowMessage(AppMessageStyleEnum.OK_ok, AppMessageIconEnum.iconExclamation, lsResponse)
                IdentityWrite(True)
                AppIdentityInfo.eStatus = AppIdentityStatusEnum.appIsStopped
            End If
        End If
    End Sub

    Private Shared Sub ShowHacker()
        '-----------------------------------------------------------------------------------------------------------
        ' visualizza il messaggio di attivazione non valida
        '-----------------------------------------------------------------------------------------------------------
        Using n As New frmHacker
            n.Go(AppIdentityInfo.sAppEmail)
            n.Close()
        End Using
    End Sub

    Private Shared Function StrHex(ByVal psText As String, _
                                   Optional pbDecode As Boolean = False) As String
        '-----------------------------------------------------------------------------------------------------------
        ' codifica il testo e lo converte in esadecimale, o viceversa
        '-----------------------------------------------------------------------------------------------------------
        Dim i As Integer
        Dim j As Integer
        Dim lsByte As String = ""
        Dim lsText As String = ""

        '-------------------------------------------------
        ' dall'esadecimale ad ascii
        '-------------------------------------------------
        If pbDecode Then

            '-------------------------------------------------
            ' converte da esadecimal a ascii
            '-------------------------------------------------
            For i = 1 To Len(psText) Step 2
                lsByte = Mid(psText, i, 2)
                lsText = lsText & Chr(CInt(Val("&H" & lsByte)))
            Next

            '-------------------------------------------------
            ' decodifica
            '-------------------------------------------------
            lsText = StrEncode(lsText)

        Else
            '-------------------------------------------------
            ' codifica
            '-------------------------------------------------
            psText = StrEncode(psText)

            '-------------------------------------------------
            ' da ascii ad esadecimale
            '-------------------------------------------------
            For j = 1 To Len(psText)
                lsByte = Hex(Asc(Mid(psText, j, 1)))
                If Len(lsByte) = 1 Then
                    lsByte = "0" & lsByte
                End If
                lsText = lsText & lsByte
            Next
        End If

        Return lsText

    End Function

    Private Shared Function StrEncode(ByVal psText As String) As String
        '-----------------------------------------------------------------------------------------------------------
        ' codifica o decodifica il testo in xor
        '-----------------------------------------------------------------------------------------------------------
        Dim liCod As Integer
        Dim liChr As Integer
        Dim liOff As Integer
        Dim liTxt As Integer
        Dim i As Integer
        Dim lsCod As String

        '-------------------------------------------------
        ' genera il codice
        '-------------------------------------------------
        lsCod = Mid(My.Resources.ResourceManager.GetString("FC63385ABC7F"), CInt(Mid(My.Resources.ResourceManager.GetString("B2CCB60768DG"), 92, 3)), 32)
        liTxt = Len(psText)
        Do While Len(lsCod) < liTxt
            lsCod = lsCod & lsCod
        Loop
        liOff = Len(lsCod)

        '-------------------------------------------------
        ' genera il testo
        '-------------------------------------------------
        For i = 1 To liTxt
            liCod = Asc(Mid(lsCod, (i Mod liOff) - (liOff * CInt(((i Mod liOff) = 0))), 1))
            liChr = Asc(Mid(psText, i, 1))
            Mid(psText, i, 1) = Chr(liCod Xor liChr)
        Next

        Return (psText)

    End Function

End Class
