'=========================================================================================================================
'
' Module		:   modVatCheckService.vb
'
' Description	:	This module contains specific VAT application functions like read/write of the application settings
'                   and of the vat retry and proxy settings, all stored in the application database file
'
'=========================================================================================================================

Imports VistaDB.Provider
Imports VistaDB

Imports DORVADEX.NetAppCore
Imports DORVADEX.NetAppCore.AppSettings


''' <summary>
''' Keeps the application's settings in process-wide shared fields and moves them to and from a
''' VistaDB file whose path must already be in AppInfo.sAppFileVDB before any routine here runs.
''' General settings live as ItemID/ItemValue rows in the AppInfo table, and proxy settings live in
''' a single AppProxy row with ProxyID 1. AppInfoRead loads the rows into the fields and then
''' applies fallback values. AppInfoWrite replaces every row with the current field values in one
''' batch, and AppInfoReset restores defaults and then writes them. AppInfoProxyReadWrite either
''' loads or saves the proxy row, depending on its flag.
''' </summary>
Module modVatCheckService


    ''' <summary>
    ''' Every setting is Shared, so the fields behave as globals read and written as AppInfo.name
    ''' without creating an instance; iDummy is the only instance member.
    ''' </summary>
    Structure AppInfo
        Dim iDummy As Integer
        Public Shared sPathBin As String = ""
        '
        Public Shared sConnServer As String = ""
        Public Shared sRequesterCountryCode As String = ""      'CountryCodeRecord.sEuCountryCode
        Public Shared sRequesterVatNumber As String = ""        'TwoVatIDRecord.TwoVatID.sAll

        '
        Public Shared sAppFileVDB As String = ""
        '
        Public Shared sAppDataFrom As String = ""
        Public Shared sAppDataFile As String = ""               'TFILE
        Public Shared sAppDataConnect As String = ""            'COLDB
        Public Shared sAppDataQueryID As String = ""            'APP_WORK.AppFilesVDB.CarData
        '
        Public Shared sAppSqlServer As String = ""
        Public Shared sAppSqlDatabase As String = ""
        Public Shared sAppSqlUser As String = ""
        Public Shared sAppSqlPassword As String = ""
        '
        Public Shared iRetryMax As Integer = 5
        ''' <summary>
        ''' When nothing is loaded, retries default to 5 and 5, and AppInfoRead also falls back to 5
        ''' for any stored value of zero or less.
        ''' </summary>
        Public Shared iRetryAfter As Integer = 5
        Public Shared bRetryOnAllResponse As Boolean = False
        Public Shared bAutoExclude As Boolean = True
        '
        Public Shared iProxyUse As Integer = 0
        Public Shared sProxyURL As String = ""
        Public Shared sProxyPort As String = ""
        Public Shared sProxyUserID As String = ""
        Public Shared sProxyPassword As String = ""
        Public Shared sProxyDomain As String = ""
    End Structure

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a '...' SQL literal; for example it's
    ''' becomes it''s.
    ''' </summary>
    Private Function SqlText(ByVal psValue As String) As String
        Return Replace(psValue, "'", "''")
    End Function

    ''' <summary>
    ''' Rows are mapped to fields by their ItemID, and IDs not listed are ignored. An ID missing
    ''' from the table leaves its field at the value it already had, which is the declared default
    ''' on a first call.
    ''' </summary>
    Public Sub AppInfoRead()
        Dim vValue As Object
        Dim oDRc As VistaDBDataReader = Nothing
        Dim sSql As String = ""
        Dim sID As String

        sSql = "Select ItemID, ItemValue From [AppInfo] Order By ItemID"
        If VistaDbReaderOpen(oDRc, sSql, AppInfo.sAppFileVDB, False) Then
            Do While oDRc.Read()
                sID = CvStr(oDRc(0), False)
                ' Each value is read as text here and converted to the field's type in its Case
                ' branch.
                vValue = CvStr(oDRc(1), False)
                '
                Select Case sID
                    Case "Language" : AppSettings.sLanguage = CvStr(vValue, False)
                    Case "DateFormat" : AppSettings.sDateFormat = CvStr(vValue, False)
                    Case "CurThousandSep" : AppSettings.sCurThousandSep = CvStr(vValue, False)
                        '
                    Case "DataFrom" : AppInfo.sAppDataFrom = CvStr(vValue, False)
                    Case "DataFile" : AppInfo.sAppDataFile = CvStr(vValue, False)
                    Case "DataConnect" : AppInfo.sAppDataConnect = CvStr(vValue, False)
                    Case "DataQueryID" : AppInfo.sAppDataQueryID = CvStr(vValue, False)
                        '
                    Case "SqlServer" : AppInfo.sAppSqlServer = CvStr(vValue, False)
                    Case "SqlDatabase" : AppInfo.sAppSqlDatabase = CvStr(vValue, False)
                    Case "SqlUser" : AppInfo.sAppSqlUser = CvStr(vValue, False)
                    Case "SqlPassword" : AppInfo.sAppSqlPassword = CvStr(vValue, False)

                    ' The numbers are stored as the text made by Integer.ToString in AppInfoWrite,
                    ' and CvInt turns that text back into an Integer.
                    Case "RetryMax" : AppInfo.iRetryMax = CvInt(vValue)
                    Case "RetryAfter" : AppInfo.iRetryAfter = CvInt(vValue)

                    ' AppInfoWrite stores these flags as "1" or "0".
                    Case "AutoExclude" : AppInfo.bAutoExclude = CvBool(vValue)
                    Case "RetryOnAllResponse" : AppInfo.bRetryOnAllResponse = CvBool(vValue)

                    Case "RequesterCountryCode" : AppInfo.sRequesterCountryCode = CvStr(vValue, False)
                    Case "RequesterVatNumber" : AppInfo.sRequesterVatNumber = CvStr(vValue, False)

                End Select
            Loop
        End If
        ' Runs whether or not the reader opened, so the post-adjust steps below also run when the
        ' open fails.
        VistaDbReaderClose(oDRc)

        ' post adjust
        AppInfo.sAppDataFrom = CType(IIf(AppInfo.sAppDataFrom = "", "FILE", AppInfo.sAppDataFrom), String)

        ' DataFrom falls back to "FILE" when empty, and retry values of zero or less become 5; for
        ' example a stored RetryMax of "0" gives CvInt 0, which is replaced by 5.
        AppInfo.iRetryMax = CType(IIf(AppInfo.iRetryMax <= 0, 5, AppInfo.iRetryMax), Integer)
        AppInfo.iRetryAfter = CType(IIf(AppInfo.iRetryAfter <= 0, 5, AppInfo.iRetryAfter), Integer)
    End Sub

    ''' <summary>
    ''' Builds one semicolon-separated batch that deletes all AppInfo rows and inserts one row for
    ''' each of the 17 settings. Each ItemID here must match a Case label in AppInfoRead, or that
    ''' value will not load back.
    ''' </summary>
    Public Sub AppInfoWrite()
        Dim sSql As String
        Dim bRc As Boolean

        sSql = "DELETE [AppInfo]"

        sSql &= ";INSERT [AppInfo](ItemID,ItemValue)VALUES('Language','" & SqlText(AppSettings.sLanguage) & "')"
        sSql &= ";INSERT [AppInfo](ItemID,ItemValue)VALUES('DateFormat','" & SqlText(AppSettings.sDateFormat) & "')"
        sSql &= ";INSERT [AppInfo](ItemID,ItemValue)VALUES('CurThousandSep','" & SqlText(AppSettings.sCurThousandSep) & "')"

        sSql &= ";INSERT [AppInfo](ItemID,ItemValue)VALUES('DataFrom','" & SqlText(AppInfo.sAppDataFrom) & "')"
        sSql &= ";INSERT [AppInfo](ItemID,ItemValue)VALUES('DataFile','" & SqlText(AppInfo.sAppDataFile) & "')"
        sSql &= ";INSERT [AppInfo](ItemID,ItemValue)VALUES('DataConnect','" & SqlText(AppInfo.sAppDataConnect) & "')"
        sSql &= ";INSERT [AppInfo](ItemID,ItemValue)VALUES('DataQueryID','" & SqlText(AppInfo.sAppDataQueryID) & "')"

        sSql &= ";INSERT [AppInfo](ItemID,ItemValue)VALUES('SqlServer','" & SqlText(AppInfo.sAppSqlServer) & "')"
        sSql &= ";INSERT [AppInfo](ItemID,ItemValue)VALUES('SqlDatabase','" & SqlText(AppInfo.sAppSqlDatabase) & "')"
        sSql &= ";INSERT [AppInfo](ItemID,ItemValue)VALUES('SqlUser','" & SqlText(AppInfo.sAppSqlUser) & "')"
        sSql &= ";INSERT [AppInfo](ItemID,ItemValue)VALUES('SqlPassword','" & SqlText(AppInfo.sAppSqlPassword) & "')"

        ' These values do not go through SqlText, because Integer.ToString yields only digits and
        ' a sign.
        sSql &= ";INSERT [AppInfo](ItemID,ItemValue)VALUES('RetryMax','" & AppInfo.iRetryMax.ToString & "')"
        sSql &= ";INSERT [AppInfo](ItemID,ItemValue)VALUES('RetryAfter','" & AppInfo.iRetryAfter.ToString & "')"

        ' IIf picks "1" or "0", the form AppInfoRead passes to CvBool.
        sSql &= ";INSERT [AppInfo](ItemID,ItemValue)VALUES('AutoExclude','" & IIf(AppInfo.bAutoExclude, "1", "0") & "')"
        sSql &= ";INSERT [AppInfo](ItemID,ItemValue)VALUES('RetryOnAllResponse','" & IIf(AppInfo.bRetryOnAllResponse, "1", "0") & "')"

        sSql &= ";INSERT [AppInfo](ItemID,ItemValue)VALUES('RequesterCountryCode','" & SqlText(AppInfo.sRequesterCountryCode) & "')"
        sSql &= ";INSERT [AppInfo](ItemID,ItemValue)VALUES('RequesterVatNumber','" & SqlText(AppInfo.sRequesterVatNumber) & "')"
        '
        bRc = VistaDbExecute(sSql, AppInfo.sAppFileVDB, True)
    End Sub

    ''' <summary>
    ''' Proxy fields are not touched here. The defaults are written to the file straight away
    ''' through AppInfoWrite.
    ''' </summary>
    Public Sub AppInfoReset()
        AppSettings.sLanguage = ""
        AppSettings.sDateFormat = "dd/MM/yyyy"
        AppSettings.sCurThousandSep = "."
        '
        AppInfo.sAppDataFrom = "FILE"
        AppInfo.sAppDataFile = ""
        AppInfo.sAppDataConnect = ""
        AppInfo.sAppDataQueryID = ""
        '
        AppInfo.sAppSqlServer = ""
        AppInfo.sAppSqlDatabase = ""
        AppInfo.sAppSqlUser = ""
        AppInfo.sAppSqlPassword = ""
        '
        AppInfo.bAutoExclude = True
        AppInfo.bRetryOnAllResponse = False
        '
        AppInfo.sRequesterCountryCode = ""
        AppInfo.sRequesterVatNumber = ""

        AppInfo.iRetryMax = 5
        AppInfo.iRetryAfter = 5
        AppInfoWrite()
    End Sub

    ''' <summary>
    ''' When pbWrite is True the row is saved, and otherwise it is loaded. Only the row with ProxyID
    ''' 1 is used, so the write deletes that row first to keep a single proxy row.
    ''' </summary>
    Public Sub AppInfoProxyReadWrite(ByVal pbWrite As Boolean)
        Dim sSql As String = ""
        Dim bRc As Boolean = False
        Dim oDRc As VistaDBDataReader

        'ProxyID		ProxyUse 	ProxyURL 	ProxyPort	ProxyUserID	ProxyPassword	ProxyDomain
        '1	           0					  8080

        If pbWrite Then
            sSql = "DELETE AppProxy Where ProxyID = 1"

            sSql &= "; INSERT AppProxy("
            sSql &= " ProxyID, ProxyUse, ProxyURL, ProxyPort, ProxyUserID, ProxyPassword, ProxyDomain)"

            sSql &= " VALUES(1,"
            ' ProxyUse goes into the SQL unquoted as a number, while ProxyPort and the other
            ' fields go in as quoted text.
            sSql &= AppInfo.iProxyUse.ToString & ",'"
            sSql &= SqlText(AppInfo.sProxyURL) & "','"
            sSql &= SqlText(AppInfo.sProxyPort) & "','"
            sSql &= SqlText(AppInfo.sProxyUserID) & "','"
            sSql &= SqlText(AppInfo.sProxyPassword) & "','"
            sSql &= SqlText(AppInfo.sProxyDomain) & "')"
            bRc = VistaDbExecute(sSql, AppInfo.sAppFileVDB, True)
        Else
            oDRc = Nothing
            sSql = "Select * From AppProxy Where ProxyID = 1"
            ' Columns are read by name, so their order in the AppProxy table does not matter to
            ' this code.
            If VistaDbReaderOpen(oDRc, sSql, AppInfo.sAppFileVDB, False) Then
                With oDRc
                    .Read()
                    AppInfo.iProxyUse = CvInt(.Item("ProxyUse"))
                    AppInfo.sProxyURL = CvStr(.Item("ProxyURL"), False)
                    AppInfo.sProxyPort = CvStr(.Item("ProxyPort"), False)
                    AppInfo.sProxyUserID = CvStr(.Item("ProxyUserID"), False)
                    AppInfo.sProxyPassword = CvStr(.Item("ProxyPassword"), False)
                    AppInfo.sProxyDomain = CvStr(.Item("ProxyDomain"), False)
                End With
            End If
            ' Runs for both the open and the failed-open case of the read branch.
            VistaDbReaderClose(oDRc)
        End If

    End Sub


End Module
