' Helper routines for a desktop program. They keep settings and localized texts in two VistaDB
' files beside the executable, System.vdb and User.vdb. They also show message boxes and wait
' windows, style and drive C1TrueDBGrid grids, localize forms, convert loosely typed values and
' wrap the standard file dialogs. Everything shares state through the Shared fields of
' AppSettings: the system and user info dictionaries, the {n} shared values, the cached messages,
' the language flags and the database password. Text usually flows through LocalizeMessageByRef,
' which swaps a :#id#: marker for a translation and then fills {n} placeholders, and through
' ShowMessage, which strips leading icon and style tokens before calling ShowMsgBox. At startup,
' set the language fields first, then call LocalizeMessageLoad, then KryptonINIT, so the dialog
' button captions are translated.
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices
Imports C1.Win.C1TrueDBGrid

Public Class NetAppCore

#Region " Windows DllImports"
	''' <summary>
	''' Win32 call from wininet.dll used only by InternetConnected; it returns whether the machine
	''' has a connection and writes connection-type flags into lpdwFlags.
	''' </summary>
	<DllImport("wininet.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
	Private Shared Function InternetGetConnectedState(ByRef lpdwFlags As Int32, _
	ByVal dwReserved As Int32 _
	) As Boolean
	End Function
#End Region

	'Editors Section
	'================
	Friend Shared moMsgWaitBox As DORVADEX.frmMsgWaitBox
	''' <summary>
	''' The one wait-popup window, shared by ShowMessagePopup and the (WT) branch of ShowMessage, so
	''' a popup opened through one can be updated or closed through the other.
	''' </summary>
	Friend Shared moMsgWaitPopup As DORVADEX.frmMsgWaitPopup
	'=================================================================================
	' K R Y P T O N    I N I T
	'=================================================================================
	Public Shared Sub KryptonINIT()

		' Both Krypton options start True. On NT-family Windows, form chrome stays on only when
		' the major version is 5 or lower, so version 6 or 10 turns it off; other platforms keep
		' it on. ShowMsgBox later reads KryptonAllowFormChrome to choose between the Krypton box
		' and the standard MessageBox.
		NetAppCore.AppSettings.KryptonAllowFormChrome = True
		NetAppCore.AppSettings.KryptonApplyToolstrips = True

		If System.Environment.OSVersion.Platform = PlatformID.Win32NT Then
			NetAppCore.AppSettings.KryptonAllowFormChrome = (System.Environment.OSVersion.Version.Major <= 5)
		End If

		ComponentFactory.Krypton.Toolkit.KryptonManager.AllowFormChrome = NetAppCore.AppSettings.KryptonAllowFormChrome
		ComponentFactory.Krypton.Toolkit.KryptonManager.ApplyToolstrips = NetAppCore.AppSettings.KryptonApplyToolstrips

		' Button captions pass through LocalizeMessage. Call this after LocalizeMessageLoad:
		' before it, iLoadedMessageMaxID is 0 and the database fallback is off, so a non-Italian
		' language still gets the built-in text left after the :#id#: marker is stripped.
		With ComponentFactory.Krypton.Toolkit.KryptonManager.Strings
			.OK = LocalizeMessage(":#10#:Ok", True)
			.Cancel = LocalizeMessage(":#11#:Annulla", True)
			.Yes = LocalizeMessage(":#12#:Si", True)
			.No = LocalizeMessage(":#13#:No", True)
			.Retry = LocalizeMessage(":#14#:Riprova", True)
		End With

	End Sub

#Region " A P P T E X T F O R M "

	''' <summary> RETURN FORM DESCRIPTION text to table AppTextForm </summary>
	Public Shared Function AppTextFormRead(ByVal psItemID As String, ByVal psItemLanguage As String) As String

		Dim lsAnswer As String
		Dim lsSql As String

		' Form texts are kept in System.vdb in the program folder, keyed by item ID and language.
		Dim lsDatabaseFile As String = My.Application.Info.DirectoryPath & "\System.vdb"

		' Single quotes are doubled so each value stays inside its SQL string literal; for example
		' it's becomes it''s.
		lsSql = "Select ItemValue From [AppTextForm]" _
				& " Where ItemID ='" & Replace(psItemID, "'", "''") & "'" _
				& " And ItemLanguage = '" & Replace(psItemLanguage, "'", "''") & "'"

		' VistaDbRead returns the first column of the first row. With no row, the AsString
		' conversion gives an empty string through CvStr, and LocalizeApply treats that as nothing
		' to apply.
		lsAnswer = CStr(VistaDbRead(lsSql, lsDatabaseFile, AppConvertAsEnum.AsString))

		Return lsAnswer

	End Function

	''' <summary> SAVE FORM DESCRIPTION text to table AppTextForm </summary>
	Public Shared Function AppTextFormWrite(ByVal psItemID As String, ByVal psItemLanguage As String, ByVal psItemValues As String) As Boolean

		' The value is escaped once here; the two IDs are escaped inline in the statement below.
		psItemValues = Replace(psItemValues, "'", "''")

		Dim lbAnswer As Boolean
		Dim lsSql As String

		Dim lsDatabaseFile As String = My.Application.Info.DirectoryPath & "\System.vdb"

		' The delete and the insert run as one command batch, so saving again replaces the earlier
		' row for the same form and language instead of adding another.
		lsSql = "Delete [AppTextForm]" _
				& " Where ItemID = '" & Replace(psItemID, "'", "''") & "'" _
				& " And ItemLanguage = '" & Replace(psItemLanguage, "'", "''") & "'" _
				& ";Insert [AppTextForm](ItemID, ItemLanguage, ItemValue)" _
				& " Values('" & Replace(psItemID, "'", "''") & "','" & Replace(psItemLanguage, "'", "''") & "','" & psItemValues & "')"

		' Returns False, after VistaDbExecute has shown the database error, when the batch fails.
		lbAnswer = VistaDbExecute(lsSql, lsDatabaseFile)

		Return lbAnswer

	End Function

#End Region

#Region " A P P S E T T I N G S "

#Region " S Y S T E M   I N F O "

	''' <summary> GET APPLICATION SYSTEM INFO from dicitonary AppSettings.SystemInfo </summary>
	Public Shared Function AppSystemInfoValueGet(ByVal psItemID As String _
																						 , Optional ByVal peConvertAs As NetAppCore.AppConvertAsEnum = NetAppCore.AppConvertAsEnum.AsString _
																						 ) As Object

		' Reads the in-memory SystemInfo dictionary, not the database; fill it first with
		' AppSystemInfoDbReadAll or AppSystemInfoValueSet.
		Dim lxRtn As Object = Nothing

		If NetAppCore.AppSettings.SystemInfo.ContainsKey(psItemID) Then
			lxRtn = NetAppCore.AppSettings.SystemInfo.Item(psItemID)
			' Values are stored as strings, and CvAs turns them into the requested type; for
			' example '1' gives True with AsBoolean and 1 with AsInteger.
			lxRtn = NetAppCore.CvAs(lxRtn, peConvertAs)
		Else
			' A missing key shows an error box, and the caller gets Nothing rather than a default
			' value.
			ShowError("AppSystemInfoValueGet: ", psItemID, " not found in dictionary.")
		End If

		Return lxRtn

	End Function

	''' <summary> SET APPLICATION SYSTEM INFO in dicitonary AppSettings.SystemInfo </summary>
	Public Shared Sub AppSystemInfoValueSet(ByVal psItemID As String _
																					, ByVal poItemValue As Object _
																					)

		Dim lsDefaultValueAsString As String = ""

		' Adding an empty entry first lets the single assignment below handle both new and
		' existing keys.
		If Not (NetAppCore.AppSettings.SystemInfo.ContainsKey(psItemID)) Then
			NetAppCore.AppSettings.SystemInfo.Add(psItemID, lsDefaultValueAsString)
		End If
		' CvStr in non-invariant mode stores text: a Boolean True becomes 'True' and then '1',
		' False becomes '0', and Nothing or DBNull becomes an empty string.
		NetAppCore.AppSettings.SystemInfo.Item(psItemID) = CvStr(poItemValue, False)

	End Sub


	''' <summary> READ AppInfo table for single item making query to database; use AppSystemInfoValueGet to read application dictionary </summary>
	Public Shared Function AppSystemInfoDbRead(ByVal psItemID As String _
																						 , Optional ByVal peConvertAs As NetAppCore.AppConvertAsEnum = NetAppCore.AppConvertAsEnum.AsString _
																						 ) As Object

		Dim lxRtn As Object = Nothing
		Dim lsSql As String
		' Queries the AppInfo table directly and bypasses the dictionary, so unsaved changes in
		' SystemInfo are not seen here.
		Dim lsDatabaseFile As String = My.Application.Info.DirectoryPath & "\System.vdb"

		lsSql = "Select ItemValue From [AppInfo]" _
				& " Where ItemID='" & Replace(psItemID, "'", "''") & "'"
		' With no matching row the scalar is Nothing, and the default AsString conversion turns it
		' into an empty string.
		lxRtn = VistaDbRead(lsSql, lsDatabaseFile, peConvertAs)

		Return lxRtn

	End Function

	''' <summary> READ REPLACE VALUES for app infos; use each AppSystemInfoValueGet to read application dictionary </summary>
	Public Shared Sub AppSystemInfoDbReadAll()


		' Each AppInfo row adds or overwrites its key in SystemInfo. Keys that exist only in
		' memory are kept, so the table is merged into the dictionary rather than replacing it.
		Dim lsDatabaseFile As String = My.Application.Info.DirectoryPath & "\System.vdb"
		Dim lsSql As String = "Select ItemID, ItemValue From [AppInfo]"
		Dim loReader As VistaDB.Provider.VistaDBDataReader = Nothing
		Dim lsItemID As String
		Dim lsItemValue As String

		' VistaDbReaderOpen returns False both for an empty table and on error, so the loop is
		' skipped in either case.
		If VistaDbReaderOpen(loReader, lsSql, lsDatabaseFile) Then
			Do While loReader.Read

				lsItemID = CvStr(loReader.Item("ItemID"), False)
				lsItemValue = CvStr(loReader.Item("ItemValue"), False)

				If NetAppCore.AppSettings.SystemInfo.ContainsKey(lsItemID) Then
					NetAppCore.AppSettings.SystemInfo.Item(lsItemID) = lsItemValue
				Else
					NetAppCore.AppSettings.SystemInfo.Add(lsItemID, lsItemValue)
				End If

			Loop
		End If
		' The close sits outside the If because a reader opened on an empty table still exists and
		' must be closed; with Nothing the call does nothing.
		VistaDbReaderClose(loReader)

	End Sub

	''' <summary> WRITE AppInfo table for single item making query to database; use AppSystemInfoValueSet to write application dictionary </summary>
	Public Shared Sub AppSystemInfoDbWrite(ByVal psItemID As String)

		Dim lbAnswer As Boolean = False
		Dim lsVal As String
		Dim lsSql As String
		Dim lsDatabaseFile As String

		' Only keys present in SystemInfo are written. The UPDATE changes nothing, and raises no
		' error, when AppInfo has no row for the key.
		If NetAppCore.AppSettings.SystemInfo.ContainsKey(psItemID) Then

			lsDatabaseFile = My.Application.Info.DirectoryPath & "\System.vdb"
			lsVal = Replace(NetAppCore.AppSettings.SystemInfo.Item(psItemID), "'", "''")

			lsSql = "UPDATE [AppInfo]" _
					& " Set ItemValue='" & lsVal & "'" _
					& " Where ItemID='" & Replace(psItemID, "'", "''") & "'"

			' Failures surface through the message box that VistaDbExecute shows by default.
			lbAnswer = VistaDbExecute(lsSql, lsDatabaseFile)

		Else
			ShowError("AppSystemInfoDbWrite: ", psItemID, " not found in dictionary.")
		End If

	End Sub

	''' <summary> WRITE AppInfo table for single item making query to database; use AppSystemInfoValueSet to write application dictionary </summary>
	Public Shared Sub AppSystemInfoDbWrite(ByVal psItemID As String, ByVal psItemValue As String)

		Dim lbAnswer As Boolean = False
		Dim lsVal As String
		Dim lsSql As String
		Dim lsDatabaseFile As String = My.Application.Info.DirectoryPath & "\System.vdb"

		' Writes the given value straight to the table without checking or touching SystemInfo, so
		' the dictionary and the database can differ afterwards.
		lsVal = Replace(psItemValue, "'", "''")

		lsSql = "UPDATE [AppInfo]" _
				& " Set ItemValue='" & lsVal & "'" _
				& " Where ItemID='" & Replace(psItemID, "'", "''") & "'"

		lbAnswer = VistaDbExecute(lsSql, lsDatabaseFile)

	End Sub

	''' <summary> WRITE APPLICATION SYSTEM INFO values to AppInfo table in local destination </summary>
	Public Shared Sub AppSystemInfoDbWriteAll()

		Dim lbAnswer As Boolean = True
		Dim lsSql As String = ""

		Dim lsDatabaseFile As String = My.Application.Info.DirectoryPath & "\System.vdb"
		Dim lsValue As String = ""


		' One UPDATE per key, each on its own connection. The loop stops at the first failed
		' statement, and keys after it are not written.
		For Each lsItemID As String In NetAppCore.AppSettings.SystemInfo.Keys

			lsValue = Replace(NetAppCore.AppSettings.SystemInfo.Item(lsItemID), "'", "''")
			lsSql = "UPDATE [AppInfo]" _
					& " Set ItemValue='" & lsValue & "'" _
					& " Where ItemID='" & Replace(lsItemID, "'", "''") & "'"

			lbAnswer = VistaDbExecute(lsSql, lsDatabaseFile)
			If lbAnswer = False Then Exit For

		Next

	End Sub

#End Region

#Region " U S E R   I N F O "

	''' <summary> GET APPLICATION USER INFO from dicitonary AppSettings.UserInfo </summary>
	Public Shared Function AppUserInfoValueGet(ByVal psItemID As String _
																						 , Optional ByVal peConvertAs As NetAppCore.AppConvertAsEnum = NetAppCore.AppConvertAsEnum.AsString _
																						 ) As Object

		Dim lxRtn As Object = Nothing

		' Same lookup as AppSystemInfoValueGet, but over UserInfo; a missing key gives an error
		' box and Nothing.
		If NetAppCore.AppSettings.UserInfo.ContainsKey(psItemID) Then
			lxRtn = NetAppCore.AppSettings.UserInfo.Item(psItemID)
			lxRtn = NetAppCore.CvAs(lxRtn, peConvertAs)
		Else
			ShowError("AppUserInfoValueGet: ", psItemID, " not found in dictionary.")
		End If

		Return lxRtn

	End Function

	''' <summary> SET APPLICATION USER INFO in dicitonary AppSettings.UserInfo </summary>
	Public Shared Sub AppUserInfoValueSet(ByVal psItemID As String _
																					, ByVal poItemValue As Object _
																					)

		Dim lsDefaultValueAsString As String = ""

		' Creates the key with an empty value if needed, then stores the CvStr text form of
		' poItemValue.
		If Not (NetAppCore.AppSettings.UserInfo.ContainsKey(psItemID)) Then
			NetAppCore.AppSettings.UserInfo.Add(psItemID, lsDefaultValueAsString)
		End If
		NetAppCore.AppSettings.UserInfo.Item(psItemID) = CvStr(poItemValue, False)

	End Sub

	''' <summary> CREATE AppInfo table and INSERT VALUES of Application infos if not exists in destination database </summary>
	Public Shared Function AppUserInfoDbBuild() As Boolean

		Dim lbAnswer As Boolean = True
		Dim lsSql As String = ""
		' User settings live in User.vdb, separate from the System.vdb used by the system-info
		' methods.
		Dim lsDatabaseFile As String = My.Application.Info.DirectoryPath & "\User.vdb"
		Dim lsValue As String = ""

		'Check if file database exist
		If Not My.Computer.FileSystem.FileExists(lsDatabaseFile) Then
			' The file and its AppInfo table are created only when the file is missing; an
			' existing file goes straight to the row check below.
			lbAnswer = VistaDbCreate(lsDatabaseFile)
			If lbAnswer = True Then

				' ItemID is the primary key, so a second INSERT for the same ID would fail; the
				' existence check below inserts only absent IDs.
				lsSql = "CREATE TABLE [AppInfo]" _
						& "(" _
						& "[ItemID] VARCHAR (64) CODE PAGE 1252 NOT NULL PRIMARY KEY," _
						& "[ItemType] SMALLINT," _
						& "[ItemValue] VARCHAR (2048) CODE PAGE 1252" _
						& ");"
				lbAnswer = VistaDbExecute(lsSql, lsDatabaseFile)

			End If
		End If
		' Runs when the file already existed or was created successfully; a failed creation
		' returns False without touching any rows.
		If lbAnswer = True Then

			'Insert values if not exists
			lsValue = ""
			For Each lsItemID As String In NetAppCore.AppSettings.UserInfo.Keys
				lsSql = "Select ItemID From [AppInfo] Where ItemID = '" & Replace(lsItemID, "'", "''") & "'"
				' An empty result means no row has this ItemID, because the selected column is the
				' key itself. Only then is the in-memory value inserted, so values already in the
				' file are not overwritten by this method.
				If CStr(VistaDbRead(lsSql, lsDatabaseFile, AppConvertAsEnum.AsString)) = "" Then

					'Write new Info no exists
					lsValue = Replace(NetAppCore.AppSettings.UserInfo.Item(lsItemID), "'", "''")
					' The insert fills only ItemID and ItemValue; ItemType stays unset.
					lsSql = "INSERT [AppInfo](ItemID,ItemValue)" _
							& "VALUES('" & Replace(lsItemID, "'", "''") & "','" & lsValue & "')"

					lbAnswer = VistaDbExecute(lsSql, lsDatabaseFile)
					' Stops at the first failed insert and returns False.
					If lbAnswer = False Then Exit For

				End If
			Next

		End If

		Return lbAnswer

	End Function

	''' <summary> READ AppInfo table for single item making query to database; use AppUserInfoValueGet to read application dictionary </summary>
	Public Shared Function AppUserInfoDbRead(ByVal psItemID As String _
																						 , Optional ByVal peConvertAs As NetAppCore.AppConvertAsEnum = NetAppCore.AppConvertAsEnum.AsString _
																						 ) As Object

		Dim lxRtn As Object = Nothing
		Dim lsSql As String
		Dim lsDatabaseFile As String = My.Application.Info.DirectoryPath & "\User.vdb"

		lsSql = "Select ItemValue From [AppInfo]" _
				& " Where ItemID='" & Replace(psItemID, "'", "''") & "'"
		' Reads User.vdb directly; unsaved UserInfo changes are not seen. No matching row gives an
		' empty string with the default AsString.
		lxRtn = VistaDbRead(lsSql, lsDatabaseFile, peConvertAs)

		Return lxRtn

	End Function

	''' <summary> READ REPLACE VALUES for app infos; use each AppUserInfoValueGet to read application dictionary </summary>
	Public Shared Sub AppUserInfoDbReadAll()


		Dim lsDatabaseFile As String = My.Application.Info.DirectoryPath & "\User.vdb"
		Dim lsSql As String = "Select ItemID, ItemValue From [AppInfo]"
		Dim loReader As VistaDB.Provider.VistaDBDataReader = Nothing
		Dim lsItemID As String
		Dim lsItemValue As String

		' Merges every User.vdb AppInfo row into UserInfo; keys found only in memory are kept. An
		' empty table or an error skips the loop.
		If VistaDbReaderOpen(loReader, lsSql, lsDatabaseFile) Then
			Do While loReader.Read

				lsItemID = CvStr(loReader.Item("ItemID"), False)
				lsItemValue = CvStr(loReader.Item("ItemValue"), False)

				If NetAppCore.AppSettings.UserInfo.ContainsKey(lsItemID) Then
					NetAppCore.AppSettings.UserInfo.Item(lsItemID) = lsItemValue
				Else
					NetAppCore.AppSettings.UserInfo.Add(lsItemID, lsItemValue)
				End If

			Loop
		End If
		' Closed outside the If because a reader opened on an empty table still exists.
		VistaDbReaderClose(loReader)

	End Sub

	''' <summary> WRITE AppInfo table for single item making query to database; use AppUserInfoValueSet to write application dictionary </summary>
	Public Shared Sub AppUserInfoDbWrite(ByVal psItemID As String)

		Dim lbAnswer As Boolean = False
		Dim lsVal As String
		Dim lsSql As String
		Dim lsDatabaseFile As String

		' Only keys already in UserInfo are written, and only to an existing AppInfo row; a key
		' with no row is updated silently with no effect.
		If NetAppCore.AppSettings.UserInfo.ContainsKey(psItemID) Then

			lsDatabaseFile = My.Application.Info.DirectoryPath & "\User.vdb"
			lsVal = Replace(NetAppCore.AppSettings.UserInfo.Item(psItemID), "'", "''")

			lsSql = "UPDATE [AppInfo]" _
					& " Set ItemValue='" & lsVal & "'" _
					& " Where ItemID='" & Replace(psItemID, "'", "''") & "'"

			lbAnswer = VistaDbExecute(lsSql, lsDatabaseFile)

		Else
			ShowError("AppUserInfoDbWrite: ", psItemID, " not found in dictionary.")
		End If

	End Sub

	''' <summary> WRITE AppInfo table for single item making query to database; use AppUserInfoValueSet to write application dictionary </summary>
	Public Shared Sub AppUserInfoDbWrite(ByVal psItemID As String, ByVal psItemValue As String)

		Dim lbAnswer As Boolean = False
		Dim lsVal As String
		Dim lsSql As String
		Dim lsDatabaseFile As String

		' Unlike the system-info overload, this one requires the key to exist in UserInfo. It
		' writes psItemValue, though, and leaves the dictionary value unchanged.
		If NetAppCore.AppSettings.UserInfo.ContainsKey(psItemID) Then

			lsDatabaseFile = My.Application.Info.DirectoryPath & "\User.vdb"
			lsVal = Replace(psItemValue, "'", "''")

			lsSql = "UPDATE [AppInfo]" _
					& " Set ItemValue='" & lsVal & "'" _
					& " Where ItemID='" & Replace(psItemID, "'", "''") & "'"

			lbAnswer = VistaDbExecute(lsSql, lsDatabaseFile)

		Else
			ShowError("AppUserInfoDbWrite: ", psItemID, " not found in dictionary.")
		End If

	End Sub

	''' <summary> WRITE APPLICATION USER INFO values to AppInfo table in local destination </summary>
	Public Shared Sub AppUserInfoDbWriteAll()

		Dim lbAnswer As Boolean = True
		Dim lsSql As String = ""

		Dim lsDatabaseFile As String = My.Application.Info.DirectoryPath & "\User.vdb"
		Dim lsValue As String = ""


		' One UPDATE per user key; the loop stops at the first failure.
		For Each lsItemID As String In NetAppCore.AppSettings.UserInfo.Keys

			lsValue = Replace(NetAppCore.AppSettings.UserInfo.Item(lsItemID), "'", "''")
			lsSql = "UPDATE [AppInfo]" _
					& " Set ItemValue='" & lsValue & "'" _
					& " Where ItemID='" & Replace(lsItemID, "'", "''") & "'"

			lbAnswer = VistaDbExecute(lsSql, lsDatabaseFile)
			If lbAnswer = False Then Exit For

		Next

	End Sub

#End Region

#Region " S H A R E D   V A L U E S "
	''' <summary> store value for shared value, value can be inserted as {n} at index 0-999 </summary>
	Public Shared Sub AppSharedSet(ByVal piIndex As Integer, ByVal psValue As String)

		' The dictionary is created lazily here or in AppSharedSetValues, so the readers below
		' check for Nothing before using it.
		If NetAppCore.AppSettings.SharedValues Is Nothing Then
			NetAppCore.AppSettings.SharedValues = New Collections.Generic.Dictionary(Of Integer, String)
		End If

		If NetAppCore.AppSettings.SharedValues.ContainsKey(piIndex) = True Then
			NetAppCore.AppSettings.SharedValues.Item(piIndex) = psValue
		Else
			NetAppCore.AppSettings.SharedValues.Add(piIndex, psValue)
		End If

	End Sub

	''' <summary> store values for shared value, value can be inserted as {n} at index 0-999 </summary>
	Public Shared Sub AppSharedSetValues(ByVal ParamArray psValues() As String)

		Dim liIndex As Integer = 0

		If NetAppCore.AppSettings.SharedValues Is Nothing Then
			NetAppCore.AppSettings.SharedValues = New Collections.Generic.Dictionary(Of Integer, String)
		End If

		' Arguments fill indices from 0 upward; for example ('a.vdb', '12.5') sets {0} to 'a.vdb'
		' and {1} to '12.5'. Higher indices keep their older values, so call AppSharedClear first
		' if stale ones matter.
		For Each lsValue As String In psValues
			If NetAppCore.AppSettings.SharedValues.ContainsKey(liIndex) = True Then
				NetAppCore.AppSettings.SharedValues.Item(liIndex) = lsValue
			Else
				NetAppCore.AppSettings.SharedValues.Add(liIndex, lsValue)
			End If
			liIndex += 1
		Next

	End Sub

	''' <summary> return value of text to replace by shared index, value can be inserted as {n} at index 0-999</summary>
	Public Shared Function AppSharedGet(ByVal piIndex As Integer) As String

		Dim lsAnswer As String = ""

		' An unknown index, or a dictionary not yet created, gives an empty string, so
		' AppSharedReplace removes an unmatched {n} from the text instead of leaving it.
		If (NetAppCore.AppSettings.SharedValues IsNot Nothing) AndAlso NetAppCore.AppSettings.SharedValues.ContainsKey(piIndex) Then
			lsAnswer = NetAppCore.AppSettings.SharedValues.Item(piIndex)
		End If

		Return lsAnswer

	End Function

	''' <summary> clear all registered Shared values </summary>
	Public Shared Sub AppSharedClear()
		' Keeps the dictionary object and empties it; later calls to AppSharedSet reuse it.
		If NetAppCore.AppSettings.SharedValues IsNot Nothing Then
			NetAppCore.AppSettings.SharedValues.Clear()
		End If
	End Sub

	''' <summary> replaces in text all shared value numeric index {n} registered by NetAppCore.AppSharedSet() </summary>
	Public Shared Sub AppSharedReplace(ByRef psText As String)

		' The lazy match takes each brace pair on its own, so '{0} of {1}' yields '{0}' and '{1}'
		' rather than one span from the first brace to the last.
		Dim lsPattern As String = "(\{.*?\})"
		Dim newMatch As System.Text.RegularExpressions.Match
		Dim liIndex As Integer
		Dim lsValue As String
		Dim lsIndex As String
		Dim lsReplace As String = ""

		' Empty text, or text without '{', is returned unchanged and skips the regex work.
		If Len(psText) = 0 OrElse psText.Contains("{") = False Then Exit Sub

		' The matches are collected from the text as it was when Regex.Matches was called, so
		' reassigning psText inside the loop does not change which matches are visited.
		For Each newMatch In Regex.Matches(psText, lsPattern)
			lsValue = newMatch.Value
			lsIndex = lsValue.Replace("{", "")
			lsIndex = lsIndex.Replace("}", "")
			' Only numeric contents count, so '{abc}' and RTF groups such as '{\rtf1' stay
			' untouched. For example, with {0} set to '3', 'Delete {0} rows?' becomes 'Delete 3
			' rows?'.
			If IsNumeric(lsIndex) Then
				liIndex = CInt(lsIndex)
				lsReplace = AppSharedGet(liIndex)
				' Replace swaps every copy of the placeholder at once; a later duplicate match
				' then finds nothing left to replace.
				psText = Replace(psText, lsValue, lsReplace, , , vbTextCompare)
			End If
		Next

	End Sub

#End Region


#End Region

#Region " M E S S A G E S "

#Region " S H O W   T E X T "
	''' <summary> view message text in a form with rich text format </summary>
	Public Shared Sub ShowText(ByRef poOwnerForm As Form _
														 , ByVal psTitle As String _
														 , ByVal psText As String _
														 , Optional pbVScrollBar As Boolean = True _
														 , Optional pbHScrollBar As Boolean = False _
														 , Optional ByVal piFormWidth As Integer = -1 _
														 , Optional ByVal piFormHeight As Integer = -1 _
														 , Optional ByVal piFormLeft As Integer = -1 _
														 , Optional ByVal piFormTop As Integer = -1 _
														 )

		' The form exists only for this call; Using releases it after the modal dialog closes.
		Using loForm As New frmText
			With loForm
				'FORM POSITION
				'=============
				If piFormWidth > 0 Then .Width = piFormWidth
				If piFormHeight > 0 Then .Height = piFormHeight
				' Leaving both Left and Top at -1 centres the form on screen. Any other pair
				' switches to manual placement, where only values above 0 are applied, so 0 keeps
				' the form's default coordinate.
				If (piFormLeft = -1) AndAlso (piFormTop = -1) Then
					.StartPosition = FormStartPosition.CenterScreen
				Else
					.StartPosition = FormStartPosition.Manual
					If piFormLeft > 0 Then .Left = piFormLeft
					If piFormTop > 0 Then .Top = piFormTop
					' With an owner, a form that would extend past the owner's width or height is
					' shifted so its right or bottom edge meets the owner's bounds; for example,
					' owner Right 800 and form width 300 give Left 500.
					If poOwnerForm IsNot Nothing Then
						If (.Left + .Width) > poOwnerForm.Width Then .Left = poOwnerForm.Bounds.Right - .Width
						If (.Top + .Height) > poOwnerForm.Height Then .Top = poOwnerForm.Bounds.Bottom - .Height
					End If
				End If

				' Both flags give both bars, a single flag gives that bar alone, and neither flag
				' gives no scroll bars.
				If pbVScrollBar AndAlso pbHScrollBar = True Then
					.rtfText.ScrollBars = RichTextBoxScrollBars.Both
				ElseIf pbVScrollBar Then
					.rtfText.ScrollBars = RichTextBoxScrollBars.Vertical
				ElseIf pbHScrollBar Then
					.rtfText.ScrollBars = RichTextBoxScrollBars.Horizontal
				Else
					.rtfText.ScrollBars = RichTextBoxScrollBars.None
				End If

				.Text = psTitle

				'RICH TEXT BOX
				'=============
				With .rtfText
					' Text that starts with the RTF header is loaded as formatted content;
					' anything else is loaded as plain text.
					If psText.StartsWith("{\rtf") Then
						.Rtf = psText
					Else
						.Text = psText
					End If
					' Selecting all text first makes the tab stops apply to the whole content; the
					' caret then goes back to the start with nothing selected.
					.SelectAll()
					' 25 tab stops, one every 20 pixels, from 20 to 500.
					.SelectionTabs = New Integer() {20, 40, 60, 80, 100, 120, 140, 160, 180, 200, 220, 240, 260, 280, 300, 320, 340, 360, 380, 400, 420, 440, 460, 480, 500}
					.Select(0, 0)
				End With
				' Blocks until the user closes the dialog.
				.ShowDialog()
				.Close()
				.Dispose()
			End With
		End Using

	End Sub
	''' <summary> view message text in a form with rich text format, text is read from table AppText </summary>
	Public Shared Sub ShowText(ByRef poOwnerForm As Form _
													 , ByVal piTextID As Integer _
														 , Optional pbVScrollBar As Boolean = True _
														 , Optional pbHScrollBar As Boolean = False _
														 , Optional ByVal piFormWidth As Integer = -1 _
														 , Optional ByVal piFormHeight As Integer = -1 _
														 , Optional ByVal piFormLeft As Integer = -1 _
														 , Optional ByVal piFormTop As Integer = -1 _
														 )

		Dim lsItemTitle As String = ""
		Dim lsItemText As String = ""

		Dim loReader As VistaDB.Provider.VistaDBDataReader = Nothing
		Dim lsDatabaseFile As String = My.Application.Info.DirectoryPath & "\System.vdb"
		' Picks the AppText row by numeric ID and the current sLanguage in System.vdb.
		Dim lsSql As String = "Select ItemTitle, ItemText From dbo.[AppText] Where ItemID = " & piTextID.ToString _
											& " And ItemLanguage = '" & Replace(NetAppCore.AppSettings.sLanguage, "'", "''") & "'"

		' Only the first row is read. With no row the open reports False, and the title and text
		' stay empty, so an empty window is still shown.
		If VistaDbReaderOpen(loReader, lsSql, lsDatabaseFile) Then
			With loReader
				.Read()
				lsItemTitle = CvStr(.Item("ItemTitle"), False)
				lsItemText = CvStr(.Item("ItemText"), False)
			End With
		End If
		' Closed even when the open returned False for an empty result, because the reader exists
		' in that case.
		VistaDbReaderClose(loReader)

		' Hands the text to the string overload, so RTF detection, sizing and positioning work the
		' same way.
		ShowText(poOwnerForm, lsItemTitle, lsItemText, pbVScrollBar, pbHScrollBar, piFormWidth, piFormHeight, piFormLeft, piFormTop)

	End Sub
#End Region

	''' <summary> show a form for compose a string </summary>
	Public Shared Function ShowInputBox(ByVal psHelp As String, ByVal psTitle As String, ByVal psText As String, ByVal piMaxChars As Integer) As String

		Dim lsAnswer As String = ""

		' Passes the help text, title, initial text and maximum length to frmInputBox.Go, and
		' returns what it gives back.
		Using loForm As New frmInputBox
			lsAnswer = loForm.Go(psHelp, psTitle, psText, piMaxChars)
			loForm.Close()
			loForm.Dispose()
		End Using

		Return lsAnswer

	End Function

	''' <summary> Show error database like duplicate value and lock concurrence </summary>
	Public Shared Sub ShowErrorDataEx(ByVal ex As Exception)

		Dim lbAnswer As Boolean
		Dim lsErr As String = ex.Message
		' Database errors are recognised by words in their message text, compared
		' case-insensitively. A message containing ' duplicata ' or 'concorrenza' is replaced by a
		' fixed explanatory text; any other keeps its own wording.
		If InStr(lsErr, " duplicata ", CompareMethod.Text) Then
			lsErr = "Uno o più valori non duplicabili sono già presenti nell'archivio in gestione."
		ElseIf InStr(lsErr, "concorrenza", CompareMethod.Text) Then
			lsErr = "Non ho potuto salvare le variazioni perchè nel frattempo questi dati sono stati modificati da un'altra postazione, premere F3 per ottenere i dati aggiornati e, se necessario, riapplicare le variazioni."
		End If
		' The (!)(OK) prefix gives an exclamation icon and a single OK button through ShowMessage.
		lsErr = "(!)(OK)" + lsErr
		lbAnswer = ShowMessage(lsErr)

	End Sub

	''' <summary> show a messsage box for a error </summary>
	Public Shared Sub ShowError(ByVal ParamArray psMsgTokens() As String)
		Dim lbAnswer As Boolean
		' Tokens are joined with no separators, so callers supply their own spaces, as the
		' dictionary helpers do with ': ' and ' not found'.
		Dim lsMsg As String = String.Concat(psMsgTokens)
		lsMsg = "(!)(OK)" + lsMsg
		lbAnswer = ShowMessage(lsMsg)
	End Sub

	''' <summary> show a messsage box for a task completed </summary>
	Public Shared Sub ShowMessageOk(ByVal ParamArray psMsgTokens() As String)
		Dim lbAnswer As Boolean
		Dim lsMsg As String = String.Concat(psMsgTokens)
		' No icon token is added, so ShowMessage uses the information icon and its default title.
		lsMsg = "(OK)" + lsMsg
		lbAnswer = ShowMessage(lsMsg)
	End Sub

	''' <summary> show a wait popup around a form; message is given in tokens and localized, an empty message closes the popup </summary>
	Public Shared Sub ShowMessagePopup(ByRef poUseBoundsForm As Windows.Forms.Form, ByVal ParamArray psMsgTokens() As String)

		Dim lsText As String = String.Concat(psMsgTokens)
		Dim lsTitle As String = ""
		Dim liPos As Integer

		' The text is localized before the title is taken, so a translated text can bring its own
		' [title] prefix.
		LocalizeMessageByRef(lsText)

		' A leading '[Title]' becomes the window title; for example '[Export] writing file' gives
		' title 'Export' and text 'writing file'. Without a closing bracket the whole text is
		' kept.
		If lsText.StartsWith("[") Then
			liPos = InStr(lsText, "]")
			If liPos Then
				lsTitle = Mid(Left(lsText, liPos - 1), 2).Trim
				lsText = Mid(lsText, liPos + 1).Trim
			End If
		End If


		' A missing title falls back to a localized default.
		If Len(lsTitle) = 0 Then lsTitle = LocalizeMessage(":#22#:Attendere ...", True)
		' Non-empty text shows or updates the shared popup, placed by poUseBoundsForm. Empty text
		' hides, closes and releases it; setting the field to Nothing lets the next message build
		' a new window.
		If Len(lsText) Then
			If moMsgWaitPopup Is Nothing Then
				moMsgWaitPopup = New frmMsgWaitPopup
				moMsgWaitPopup.Go(lsText, lsTitle, poUseBoundsForm)
				' The half-second busy wait runs only after the popup is first created; later
				' updates return at once.
				Delay(0.5)
			Else
				moMsgWaitPopup.Go(lsText, lsTitle, poUseBoundsForm)
			End If
		Else
			If moMsgWaitPopup IsNot Nothing Then
				moMsgWaitPopup.Hide()
				moMsgWaitPopup.Close()
				moMsgWaitPopup.Dispose()
				moMsgWaitPopup = Nothing
			End If
		End If

	End Sub


#Region " S H O W   M E S S A G E "

	''' <summary> Show a localized message with tokens in standard style </summary>
	Public Shared Function ShowMessage(ByVal peMessageStyle As AppMessageStyleEnum _
																		 , ByVal ParamArray psTokens() As String _
																		 ) As Boolean
		' Delegates with iconDefault, which adds no icon token, so the icon follows the chosen
		' style's default in the token parser.
		Return ShowMessage(peMessageStyle, AppMessageIconEnum.iconDefault, psTokens)
	End Function

	''' <summary> Show a localized message with tokens in standard style </summary>
	Public Shared Function ShowMessage(ByVal peMessageStyle As AppMessageStyleEnum _
																		 , ByVal peMessageIcon As AppMessageIconEnum _
																		 , ByVal ParamArray psTokens() As String _
																		 ) As Boolean

		Dim lsMsgIcon As String = ""
		Dim lsMsgStyle As String = ""
		Dim lsMsg As String


		' Enum values are turned back into the text prefixes that the token parser reads;
		' iconDefault and any unlisted value add nothing.
		lsMsg = String.Concat(psTokens)
		Select Case peMessageIcon
			Case AppMessageIconEnum.iconInformation
				lsMsgIcon = "(i)"
			Case AppMessageIconEnum.iconQuestion
				lsMsgIcon = "(?)"
			Case AppMessageIconEnum.iconExclamation
				lsMsgIcon = "(!)"
			Case AppMessageIconEnum.iconWarning
				lsMsgIcon = "(x)"
		End Select

		' Each style maps to a two-letter token; for example OkUndo_undo becomes (UK), which the
		' parser shows as OK/Cancel with Cancel as the default button.
		Select Case peMessageStyle
			Case AppMessageStyleEnum.OK_ok
				lsMsgStyle = "(OK)"
			Case AppMessageStyleEnum.OK_ko
				lsMsgStyle = "(KO)"
			Case AppMessageStyleEnum.OkUndo_ok
				lsMsgStyle = "(KU)"
			Case AppMessageStyleEnum.OkUndo_undo
				lsMsgStyle = "(UK)"
			Case AppMessageStyleEnum.YesNo_yes
				lsMsgStyle = "(YN)"
			Case AppMessageStyleEnum.YesNo_no
				lsMsgStyle = "(NY)"
			Case AppMessageStyleEnum.RetryUndo_retry
				lsMsgStyle = "(RU)"
			Case AppMessageStyleEnum.RetryUndo_undo
				lsMsgStyle = "(UR)"
			Case AppMessageStyleEnum.WAIT_box
				lsMsgStyle = "(WB)"
			Case AppMessageStyleEnum.WAIT_popup
				lsMsgStyle = "(WT)"
		End Select

		' The icon must come before the style, because the parser checks for the three-character
		' icon token first and then the four-character style token. For example, iconQuestion with
		' YesNo_no gives '(?)(NY)Text'.
		lsMsg = lsMsgIcon + lsMsgStyle + lsMsg

		Return ShowMessage(lsMsg)

	End Function

	''' <summary> Show a localized message with tokens, message can start with icon style (i)(?)(!)(x) and type style as (OK)(KO)(YN)... before text, a leading ! is a KO message and a leading ? a NY question<br/>
	''' if message starts with ç:(WT):ç it is handled by wait popup<br/>
	''' use <br> or | for newline </summary>
	Public Shared Function ShowMessage(ByVal ParamArray psTokens() As String) As Boolean

		Dim lbAnswer As Boolean = True
		Dim lsMsgResponseDefault As String = "(KO)"
		Dim lsMsg As String = ""

		' Tokens are joined and trimmed of spaces and of control characters at both ends; an empty
		' result shows nothing and returns True.
		lsMsg = String.Concat(psTokens)
		TrimAllByRef(lsMsg)
		If Len(lsMsg) = 0 Then Return True

		Dim lsTitle As String = ""
		Dim lsMsgType As String = ""
		Dim lsMsgResponse As String = ""
		Dim liNextPos As Integer
		Dim ltStyle As AppMessageStyleEnum
		Dim ltIconStyle As AppMessageIconEnum
		Dim ltResponseStyle As AppMessageResponseEnum
		Dim lsToken As String = ""

		' Used when the text carries no tokens: OK style and the information icon.
		ltStyle = AppMessageStyleEnum.OK_ok
		ltIconStyle = AppMessageIconEnum.iconInformation
		ltResponseStyle = AppMessageResponseEnum.OkYesRetry

		'verify exists message from wait popup style: ç:(WT):ç
		lsToken = Left(lsMsg, 8)
		' The marker only changes the fallback style to the wait popup; an explicit style token
		' after it still takes priority.
		If (lsToken = "ç:(WT):ç") Then
			lsMsgResponseDefault = "(WT)"
			lsMsg = Mid(lsMsg, 9).Trim
		End If

		'verify exists icon style char else insert default icon
		lsToken = Left(lsMsg, 3).ToLower
		' The icon token is matched case-insensitively, so '(I)' also works; it is removed along
		' with the spaces after it.
		Select Case lsToken
			Case "(i)", "(?)", "(!)", "(x)"
				lsMsgType = lsToken
				lsMsg = Mid(lsMsg, 4).Trim
		End Select
		If Len(lsMsgType) Then
			Select Case lsMsgType
				Case "(i)"
					ltIconStyle = AppMessageIconEnum.iconInformation
				Case "(?)"
					ltIconStyle = AppMessageIconEnum.iconQuestion
				Case "(!)"
					ltIconStyle = AppMessageIconEnum.iconExclamation
				Case "(x)"
					ltIconStyle = AppMessageIconEnum.iconWarning
			End Select
		End If

		'verify exists type style char else insert default type, char used: (OK)(KO)(YN)(NY)(SN)(NS)(KU)(UK)(RU)(UR)(WB)(WT)(AT)(ER)
		lsToken = Left(lsMsg, 4).ToUpper
		' The style token is matched in upper case, and (SN) and (NS) behave like (YN) and (NY).
		' (AT) and (ER) are removed here, but no branch below handles them, so nothing is shown
		' and True is returned.
		Select Case lsToken
			Case "(OK)", "(KO)", "(YN)", "(NY)", "(SN)", "(NS)", "(KU)", "(UK)", "(RU)", "(UR)", "(WB)", "(WT)", "(AT)", "(ER)"
				lsMsgResponse = lsToken
				lsMsg = Mid(lsMsg, 5).Trim
		End Select

		'verify symple in first char for format yes or no style message
		If Len(lsMsgResponse) = 0 Then
			' Shorthand used only when no style token was found: '!' means (KO) and '?' means
			' (NY), so '?Save changes?' asks Yes/No with No as the default button.
			lsToken = Left(lsMsg, 1)
			Select Case lsToken
				Case "!"
					lsMsgResponse = "(KO)"
					lsMsg = Mid(lsMsg, 2).Trim
				Case "?"
					lsMsgResponse = "(NY)"
					lsMsg = Mid(lsMsg, 2).Trim
			End Select
		End If
		' Without any style, the fallback is (KO), or (WT) when the popup marker was present.
		If Len(lsMsgResponse) = 0 Then
			lsMsgResponse = lsMsgResponseDefault
		End If

		If Len(lsMsg) Then
			' Localization runs after the prefixes are removed, so the :#id#: marker sits at the
			' start of the body; this call also fills the {n} shared values.
			LocalizeMessageByRef(lsMsg)
		End If

		'verify exists title token: [title]
		If lsMsg.StartsWith("[") Then
			liNextPos = InStr(lsMsg, "]")
			If liNextPos Then
				lsTitle = Mid(Left(lsMsg, liNextPos - 1), 2).Trim
				lsMsg = Mid(lsMsg, liNextPos + 1).Trim
			End If
		End If

		' A pipe and a <br> tag in any letter case both become line breaks; for example
		' 'Line1|Line2' shows on two lines.
		lsMsg = Replace(lsMsg, "|", vbCrLf)
		lsMsg = Replace(lsMsg, "<br>", vbCrLf, , , vbTextCompare)

		Select Case lsMsgResponse
			' (OK) and (KO) both show a single OK button. The result depends only on the token:
			' (OK) returns True and (KO) returns False, whatever the user does.
			Case "(OK)", "(KO)"
				If Len(lsMsgType) = 0 Then ltIconStyle = AppMessageIconEnum.iconInformation
				If Len(lsTitle) = 0 Then lsTitle = LocalizeMessage(":#20#:Informazione", True)
				' OK_ok has no case in ShowMsgBox, so its buttons stay at the enum's zero value,
				' MessageBoxButtons.OK, the same as OK_ko.
				ltStyle = CType(IIf(lsMsgResponse = "(OK)", AppMessageStyleEnum.OK_ok, AppMessageStyleEnum.OK_ko), AppMessageStyleEnum)
				ltResponseStyle = ShowMsgBox(lsTitle, lsMsg, ltStyle, ltIconStyle)
				lbAnswer = (lsMsgResponse = "(OK)")
			Case "(YN)", "(NY)", "(SN)", "(NS)"
				' Question styles default to the question icon and a confirmation title. The
				' second letter picks the default button, so (NY) focuses No.
				If Len(lsMsgType) = 0 Then ltIconStyle = AppMessageIconEnum.iconQuestion
				If Len(lsTitle) = 0 Then lsTitle = LocalizeMessage(":#21#:Richiesta conferma", True)
				If (lsMsgResponse = "(YN)") OrElse (lsMsgResponse = "(SN)") Then
					ltStyle = AppMessageStyleEnum.YesNo_yes
				Else
					ltStyle = AppMessageStyleEnum.YesNo_no
				End If
				ltResponseStyle = ShowMsgBox(lsTitle, lsMsg, ltStyle, ltIconStyle)
				' True only when the user answers Yes.
				lbAnswer = (ltResponseStyle = AppMessageResponseEnum.OkYesRetry)
			Case "(KU)", "(UK)"
				If Len(lsMsgType) = 0 Then ltIconStyle = AppMessageIconEnum.iconQuestion
				If Len(lsTitle) = 0 Then lsTitle = LocalizeMessage(":#21#:Richiesta conferma", True)
				ltStyle = CType(IIf(lsMsgResponse = "(KU)", AppMessageStyleEnum.OkUndo_ok, AppMessageStyleEnum.OkUndo_undo), AppMessageStyleEnum)
				ltResponseStyle = ShowMsgBox(lsTitle, lsMsg, ltStyle, ltIconStyle)
				lbAnswer = (ltResponseStyle = AppMessageResponseEnum.OkYesRetry)
			Case "(RU)", "(UR)"
				If Len(lsMsgType) = 0 Then ltIconStyle = AppMessageIconEnum.iconQuestion
				If Len(lsTitle) = 0 Then lsTitle = LocalizeMessage(":#21#:Richiesta conferma", True)
				' Retry counts as True and Cancel as False; (UR) focuses Cancel.
				ltStyle = CType(IIf(lsMsgResponse = "(RU)", AppMessageStyleEnum.RetryUndo_retry, AppMessageStyleEnum.RetryUndo_undo), AppMessageStyleEnum)
				ltResponseStyle = ShowMsgBox(lsTitle, lsMsg, ltStyle, ltIconStyle)
				lbAnswer = (ltResponseStyle = AppMessageResponseEnum.OkYesRetry)
			Case "(WB)" 'Message box wait ... se esiste un messaggio impostalo, altrimenti spegnilo
				' Text shows or updates the shared wait box, and empty text closes it; the result
				' stays True in both cases.
				If Len(lsMsg) Then
					If moMsgWaitBox Is Nothing Then
						moMsgWaitBox = New frmMsgWaitBox
						moMsgWaitBox.Go(lsMsg)
						Delay(0.5)
					Else
						moMsgWaitBox.Go(lsMsg)
					End If
				Else
					If moMsgWaitBox IsNot Nothing Then
						moMsgWaitBox.Hide()
						moMsgWaitBox.Close()
						moMsgWaitBox.Dispose()
						moMsgWaitBox = Nothing
					End If
				End If
			Case "(WT)" 'Message popup wait ... se esiste un messaggio impostalo, altrimenti spegnilo
				' Same popup handling as ShowMessagePopup, but with no form for the bounds.
				If Len(lsTitle) = 0 Then lsTitle = LocalizeMessage(":#22#:Attendere ...", True)
				If Len(lsMsg) Then
					If moMsgWaitPopup Is Nothing Then
						moMsgWaitPopup = New frmMsgWaitPopup
						moMsgWaitPopup.Go(lsMsg, lsTitle, Nothing)
						Delay(0.5)
					Else
						moMsgWaitPopup.Go(lsMsg, lsTitle, Nothing)
					End If
				Else
					If moMsgWaitPopup IsNot Nothing Then
						moMsgWaitPopup.Hide()
						moMsgWaitPopup.Close()
						moMsgWaitPopup.Dispose()
						moMsgWaitPopup = Nothing
					End If
				End If
		End Select

		Return lbAnswer

	End Function
#End Region

	''' <summary> show a custom localized box attached to main form </summary>
	Public Shared Function ShowMsgBox(ByVal psTitle As String _
																		, ByVal psMessage As String _
																		, Optional ByVal peStyle As AppMessageStyleEnum = AppMessageStyleEnum.OK_ko _
																		, Optional ByVal peIcon As AppMessageIconEnum = AppMessageIconEnum.iconDefault _
																		) As AppMessageResponseEnum

		Dim ltButtons As Windows.Forms.MessageBoxButtons
		Dim ltMsgIcon As Windows.Forms.MessageBoxIcon
		' Starts as NoUndo, so any dialog result not listed at the end, such as Abort or Ignore,
		' counts as a refusal.
		Dim ltMsgResponse As AppMessageResponseEnum = AppMessageResponseEnum.NoUndo
		Dim ltDialogResponse As Windows.Forms.DialogResult
		' Button1 unless a style below asks for the second button.
		Dim ltButtonDefault As Windows.Forms.MessageBoxDefaultButton = Windows.Forms.MessageBoxDefaultButton.Button1

		' OK_ok, WAIT_box and WAIT_popup have no case here and keep the enum's zero value,
		' MessageBoxButtons.OK.
		Select Case peStyle
			Case AppMessageStyleEnum.OK_ko
				ltButtons = Windows.Forms.MessageBoxButtons.OK
			Case AppMessageStyleEnum.OkUndo_ok
				ltButtons = Windows.Forms.MessageBoxButtons.OKCancel
			Case AppMessageStyleEnum.OkUndo_undo
				ltButtons = Windows.Forms.MessageBoxButtons.OKCancel
				ltButtonDefault = Windows.Forms.MessageBoxDefaultButton.Button2
			Case AppMessageStyleEnum.YesNo_yes
				ltButtons = Windows.Forms.MessageBoxButtons.YesNo
			Case AppMessageStyleEnum.YesNo_no
				ltButtons = Windows.Forms.MessageBoxButtons.YesNo
				ltButtonDefault = Windows.Forms.MessageBoxDefaultButton.Button2
			Case AppMessageStyleEnum.RetryUndo_retry
				ltButtons = Windows.Forms.MessageBoxButtons.RetryCancel
			Case AppMessageStyleEnum.RetryUndo_undo
				ltButtons = Windows.Forms.MessageBoxButtons.RetryCancel
				ltButtonDefault = Windows.Forms.MessageBoxDefaultButton.Button2
		End Select
		' iconWarning shows the same Exclamation icon as iconExclamation.
		Select Case peIcon
			Case AppMessageIconEnum.iconDefault
				ltMsgIcon = Windows.Forms.MessageBoxIcon.Information
			Case AppMessageIconEnum.iconInformation
				ltMsgIcon = Windows.Forms.MessageBoxIcon.Information
			Case AppMessageIconEnum.iconExclamation
				ltMsgIcon = Windows.Forms.MessageBoxIcon.Exclamation
			Case AppMessageIconEnum.iconQuestion
				ltMsgIcon = Windows.Forms.MessageBoxIcon.Question
			Case AppMessageIconEnum.iconWarning
				ltMsgIcon = Windows.Forms.MessageBoxIcon.Exclamation
		End Select

		' The Krypton box is used when form chrome is enabled, and its message gets an extra line
		' holding '_'; otherwise the standard MessageBox is used. Both take AppSettings.MainForm
		' as the owner.
		If NetAppCore.AppSettings.KryptonAllowFormChrome Then
			psMessage += vbCrLf & "_"
			ltDialogResponse = ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show(NetAppCore.AppSettings.MainForm, psMessage, psTitle, ltButtons, ltMsgIcon, ltButtonDefault)
		Else
			ltDialogResponse = MessageBox.Show(NetAppCore.AppSettings.MainForm, psMessage, psTitle, ltButtons, ltMsgIcon, ltButtonDefault)
		End If

		' OK, Retry and Yes collapse to OkYesRetry; Cancel and No collapse to NoUndo.
		Select Case ltDialogResponse
			Case System.Windows.Forms.DialogResult.OK, System.Windows.Forms.DialogResult.Retry, System.Windows.Forms.DialogResult.Yes
				ltMsgResponse = AppMessageResponseEnum.OkYesRetry
			Case System.Windows.Forms.DialogResult.Cancel, System.Windows.Forms.DialogResult.No
				ltMsgResponse = AppMessageResponseEnum.NoUndo
		End Select

		Return ltMsgResponse

	End Function

#End Region


#Region " E D I T   B O X   E V E N T S "
	''' <summary> rende disponibile la keypress del texbox normalizzando la stringa inserita in base a NetAppCore.AppSettings.sEditFilter###...</summary>
	Public Shared Function TextKeyPress(ByVal peKey As System.Windows.Forms.KeyPressEventArgs, ByVal peEditType As EditTypeSimpleEnum) As String

		' Returns the typed character, or an empty string when the filter for the edit type
		' rejects it; for example 'a' gives '' for editInteger while '7' passes.
		Dim lsAnswer As String = CStr(peKey.KeyChar)

		' Codes 0 to 31, such as Backspace (8) and Enter (13), pass unfiltered, so editing keys
		' keep working.
		If Asc(lsAnswer) > 31 Then
			' bySystemType has no case here, so every printable character passes.
			Select Case peEditType
				Case EditTypeSimpleEnum.editInteger
					If NetAppCore.AppSettings.sEditFilterNumber.Contains(lsAnswer) = False Then lsAnswer = ""
				Case EditTypeSimpleEnum.editDecimal
					If NetAppCore.AppSettings.sEditFilterDecimal.Contains(lsAnswer) = False Then lsAnswer = ""
				Case EditTypeSimpleEnum.editDate
					If NetAppCore.AppSettings.sEditFilterDate.Contains(lsAnswer) = False Then lsAnswer = ""
				Case EditTypeSimpleEnum.editBit
					If NetAppCore.AppSettings.sEditFilterBit.Contains(lsAnswer) = False Then lsAnswer = ""
			End Select
		End If

		Return lsAnswer

	End Function

	''' <summary> rende disponibile la keypress dell'editor normalizzando la stringa inserita in base a NetAppCore.AppSettings.sEditFilter###...</summary>
	Public Shared Function GridKeyPress(ByRef poGrid As C1TrueDBGrid _
																			, ByVal peKey As System.Windows.Forms.KeyPressEventArgs _
																			, Optional ByVal peEditType As EditTypeSimpleEnum = EditTypeSimpleEnum.bySystemType _
																			) As String

		Dim lsAnswer As String = CStr(peKey.KeyChar)
		Dim ltTypeCode As TypeCode

		If Asc(lsAnswer) > 31 Then

			' bySystemType derives the filter from the data type of the current column in the
			' focused split. Text and object types stay unfiltered, Boolean uses the bit filter,
			' DateTime uses the date filter, floating and Decimal types use the decimal filter,
			' and every other type code uses the integer filter.
			If peEditType = EditTypeSimpleEnum.bySystemType Then
				ltTypeCode = Type.GetTypeCode(poGrid.FocusedSplit.DisplayColumns(poGrid.Col).DataColumn.DataType)
				Select Case ltTypeCode
					Case TypeCode.Empty, TypeCode.Object, TypeCode.DBNull, TypeCode.Char, TypeCode.String
					Case TypeCode.Boolean
						peEditType = EditTypeSimpleEnum.editBit
					Case TypeCode.DateTime
						peEditType = EditTypeSimpleEnum.editDate
					Case TypeCode.Single, TypeCode.Double, TypeCode.Decimal
						peEditType = EditTypeSimpleEnum.editDecimal
					Case Else
						peEditType = EditTypeSimpleEnum.editInteger
				End Select
			End If

			' Same character filters as TextKeyPress, once the edit type is known.
			Select Case peEditType
				Case EditTypeSimpleEnum.editInteger
					If NetAppCore.AppSettings.sEditFilterNumber.Contains(lsAnswer) = False Then lsAnswer = ""
				Case EditTypeSimpleEnum.editDecimal
					If NetAppCore.AppSettings.sEditFilterDecimal.Contains(lsAnswer) = False Then lsAnswer = ""
				Case EditTypeSimpleEnum.editDate
					If NetAppCore.AppSettings.sEditFilterDate.Contains(lsAnswer) = False Then lsAnswer = ""
				Case EditTypeSimpleEnum.editBit
					If NetAppCore.AppSettings.sEditFilterBit.Contains(lsAnswer) = False Then lsAnswer = ""
			End Select
		End If

		Return lsAnswer

	End Function

	''' <summary> Preciso il comportamento del return e down key all'interno del TextBox</summary>
	Public Shared Sub TextKeyDown(ByRef poTextBox As System.Windows.Forms.TextBox, ByRef peKey As System.Windows.Forms.KeyEventArgs)

		' Multiline boxes keep their normal Enter and arrow behaviour.
		If poTextBox.Multiline Then Exit Sub

		Dim lsSendKeys As String = ""

		' Enter and Down move to the next control and Up to the previous one, through SendKeys,
		' where '+' stands for Shift.
		Select Case peKey.KeyCode
			Case Windows.Forms.Keys.Return, Windows.Forms.Keys.Down
				lsSendKeys = "{TAB}"
			Case Windows.Forms.Keys.Up
				lsSendKeys = "+{TAB}"
		End Select

		If Len(lsSendKeys) Then
			peKey.SuppressKeyPress = True 'This removes the "ding" sound from a keydown' (use peKey.SuppressKeyPress = false to retain the "ding")
			SendKeys.Send(lsSendKeys)
			' Handled stops the control from processing the key any further.
			peKey.Handled = True
		End If

	End Sub

	''' <summary> Preciso il comportamento del return e down key all'interno del KryptonTextBox</summary>
	Public Shared Sub TextKeyDown(ByRef poTextBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox, ByRef peKey As System.Windows.Forms.KeyEventArgs)

		' Same navigation as the TextBox overload, for KryptonTextBox.
		If poTextBox.Multiline Then Exit Sub

		Dim lsSendKeys As String = ""

		Select Case peKey.KeyCode
			Case Windows.Forms.Keys.Return, Windows.Forms.Keys.Down
				lsSendKeys = "{TAB}"
			Case Windows.Forms.Keys.Up
				lsSendKeys = "+{TAB}"
		End Select

		If Len(lsSendKeys) Then
			peKey.SuppressKeyPress = True 'This removes the "ding" sound from a keydown' (use peKey.SuppressKeyPress = false to retain the "ding")
			SendKeys.Send(lsSendKeys)
			peKey.Handled = True
		End If

	End Sub

	''' <summary> workaroud per virtualizzare l'evento KeyDown nel c1TrueDBGrid </summary>
	Public Shared Function GridKeyDown(ByRef poGrid As C1TrueDBGrid, ByRef peKey As System.Windows.Forms.KeyEventArgs) As Boolean
		Dim lbAnswer As Boolean = False
		Dim liSelectionCount As Integer
		Dim li As Integer

		Select Case peKey.KeyCode
			' Enter is turned into Tab so the grid moves to the next cell; the function still
			' returns False.
			Case Windows.Forms.Keys.Return
				peKey.SuppressKeyPress = True
				SendKeys.Send("{TAB}")
				peKey.Handled = True

			Case Windows.Forms.Keys.Delete
				' Only a selection of two or more rows triggers the confirmed delete; a single row
				' falls through and returns False.
				liSelectionCount = poGrid.SelectedRows.Count()
				If liSelectionCount > 1 Then
					' The row count fills {0} in the confirmation text through the shared values.
					NetAppCore.AppSharedSet(0, liSelectionCount.ToString)
					If NetAppCore.ShowMessage(NetAppCore.AppMessageStyleEnum.YesNo_no, ":#120#:Elimino le {0} righe selezionate?") Then
						' A failure ends the loop with its message. Rows deleted before it stay
						' deleted, and the result remains False.
						Try
							' Rows are visited from the last selection entry to the first; each is
							' made current through Bookmark and then deleted.
							For li = liSelectionCount - 1 To 0 Step -1
								poGrid.Bookmark = poGrid.SelectedRows(li)
								poGrid.Delete()
							Next
							lbAnswer = True
						Catch ex As Exception
							ShowError(ex.Message)
						End Try
					End If
				End If
		End Select

		Return lbAnswer

	End Function

	''' <summary> open editor form for edit your text </summary>
	Public Shared Function EditorShowDialogA(ByRef poOwnerForm As Form _
																			 , ByVal psText As String _
																			 , ByVal psTitle As String _
																			 , Optional ByVal pbFixedFont As Boolean = False _
																			 ) As String

		' The starting value '{NULL}' is replaced by whatever frmTextEditor.GoDialog returns.
		Dim lsAnswer As String = "{NULL}"

		Using loForm As New frmTextEditor
			lsAnswer = loForm.GoDialog(poOwnerForm, psText, psTitle, pbFixedFont)
			loForm.Close()
			loForm.Dispose()
		End Using

		Return lsAnswer

	End Function
#End Region

#Region " G R I D   E V E N T S "

	''' <summary>
	''' Applies the common look and behaviour to a grid: filter bar, navigation, sorting, an
	''' Office2007 style with colours from the current Krypton palette, number formats by column
	''' type and alternating row colours. pbFilterButton sets the filter drop-down on every
	''' non-Boolean display column. It also clears each column's Tag, which is why ViewNormal reads
	''' the tags before calling it.
	''' </summary>
	Public Shared Sub TGrid_Style(ByRef poGrid As C1TrueDBGrid, ByVal pbFilterButton As Boolean)

		Dim loPalette As ComponentFactory.Krypton.Toolkit.IPalette = ComponentFactory.Krypton.Toolkit.KryptonManager.CurrentGlobalPalette

		With poGrid

			.FilterBar = True

			.AllowArrows = True
			.AllowColMove = True
			.AllowColSelect = True
			.AllowFilter = True
			.AllowHorizontalSplit = True
			.AllowRowSelect = True
			.AllowSort = True
			.AllowVerticalSplit = True
			.TabAction = TabActionEnum.GridNavigation
			.WrapCellPointer = True
			' With MoveNone, Enter alone does not move the cell pointer; GridKeyDown turns Enter
			' into Tab instead.
			.DirectionAfterEnter = DirectionAfterEnterEnum.MoveNone

			.Font = SystemFonts.DefaultFont
			.VisualStyle = VisualStyle.Office2007Blue
			.Style.GradientMode = GradientModeEnum.None
			' Background colours come from the current Krypton palette with fixed style and state
			' values, so the grid follows the active theme.
			.BackColor = loPalette.GetBackColor2(CType(57, ComponentFactory.Krypton.Toolkit.PaletteBackStyle), ComponentFactory.Krypton.Toolkit.PaletteState.Normal)
			.FooterStyle.BackColor = loPalette.GetBackColor1(CType(57, ComponentFactory.Krypton.Toolkit.PaletteBackStyle), ComponentFactory.Krypton.Toolkit.PaletteState.Normal)
			.SelectedStyle.BackColor = Color.Yellow
			.HighLightRowStyle.BackColor = Color.Honeydew
			.HighLightRowStyle.ForeColor = Color.Black
			.FilterBarStyle.BackColor = loPalette.GetBackColor2(CType(37, ComponentFactory.Krypton.Toolkit.PaletteBackStyle), CType(8194, ComponentFactory.Krypton.Toolkit.PaletteState))

			Dim loColM As C1DataColumn
			For Each loColM In .Columns
				With loColM
					.FilterEscape = ""
					' Clearing Tag erases the alignment codes saved by ViewInverted and ViewForm.
					.Tag = ""

					' SystemTypeIs is called with decimals kept apart. Date columns get
					' sDateFormat; floating and Decimal columns get two decimals with thousands
					' grouping, so 1234.5 shows as 1,234.50 under a culture using those
					' separators.
					Select Case SystemTypeIs(loColM.DataType, False, True)
						Case AppObjectTypeIsEnum.isDate
							.NumberFormat = NetAppCore.AppSettings.sDateFormat
						Case AppObjectTypeIsEnum.isDecimal
							.NumberFormat = "#,##0.00"
					End Select

					.EnableDateTimeEditor = False
				End With
			Next

			Dim loSplit As Split
			For Each loSplit In .Splits
				With loSplit
					' In every split, odd rows take a palette colour and even rows white.
					.OddRowStyle.BackColor = loPalette.GetBackColor1(CType(37, ComponentFactory.Krypton.Toolkit.PaletteBackStyle), CType(8194, ComponentFactory.Krypton.Toolkit.PaletteState))
					.EvenRowStyle.BackColor = Color.White
					.AlternatingRowStyle = True
					Dim loCol As C1DisplayColumn
					For Each loCol In .DisplayColumns
						' Boolean columns, recognised by type name in lower case, never get a
						' filter button.
						If loCol.DataColumn.DataType.Name.ToLower <> "boolean" Then
							loCol.FilterButton = pbFilterButton
						End If
					Next
				End With
			Next
		End With

	End Sub

	''' <summary> gestisce i comandi C1TRUEDBGRID su eventi drop down da toolbar o da menu </summary>
	Public Shared Sub TGrid_Command(ByVal peCommand As GridCommandEnum _
																		, ByRef poGrid As C1TrueDBGrid _
																		, ByRef poOwnerForm As Windows.Forms.Form _
																		, Optional ByVal psReportTitle As String = "" _
																		, Optional ByVal pbPreserveGridCaption As Boolean = False _
																		)

		Select Case peCommand

			Case GridCommandEnum.DataPrint, GridCommandEnum.DataExport, GridCommandEnum.DataPrintAndExport

				' The caption and its height are saved so the report can run without the grid
				' caption, then both are restored. With pbPreserveGridCaption, both stay as they
				' are.
				Dim liOldCaptionHeight As Integer = poGrid.CaptionHeight
				Dim lsOldCaption As String = poGrid.Caption

				If Not pbPreserveGridCaption Then
					poGrid.Caption = ""
				End If

				' frmDataReport.Go handles printing, exporting or both for the chosen command.
				Using loFormDataReport As New frmDataReport
					loFormDataReport.Go(peCommand, poGrid, psReportTitle)
					loFormDataReport.Close()
					loFormDataReport.Dispose()
				End Using

				If Not pbPreserveGridCaption Then
					poGrid.CaptionHeight = liOldCaptionHeight
					poGrid.Caption = lsOldCaption
				End If

			' Filtering is switched off first, then every column's filter text is emptied.
			Case GridCommandEnum.ClearFilterbar
				'workaround cancella filtri su c1Grid
				poGrid.FilterActive = False
				Dim loCol As C1DataColumn
				For Each loCol In poGrid.Columns
					If Len(loCol.FilterText) Then
						loCol.FilterText = ""
					End If
				Next

			' Skipped in Form view. Columns with zero width are left alone, so hidden columns stay
			' hidden.
			Case GridCommandEnum.ColsSizeAuto
				If poGrid.DataView <> DataViewEnum.Form Then
					Dim loCol As C1DisplayColumn
					For Each loCol In poGrid.FocusedSplit.DisplayColumns
						If loCol.Width Then
							loCol.AutoSize()
						End If
					Next
				End If

			' Every column with a non-zero width gets width 100.
			Case GridCommandEnum.ColsSizeEqual
				If poGrid.DataView <> DataViewEnum.Form Then
					Dim loCol As C1DisplayColumn
					For Each loCol In poGrid.FocusedSplit.DisplayColumns
						If loCol.Width Then
							loCol.Width = 100
						End If
					Next
				End If

			' DoEvents before and after lets pending window messages run around the modal font
			' dialog.
			Case GridCommandEnum.Font
				System.Windows.Forms.Application.DoEvents()
				Dim loDlg As System.Windows.Forms.FontDialog = New System.Windows.Forms.FontDialog

				Try
					loDlg.Font = poGrid.Font
					If loDlg.ShowDialog(poOwnerForm) = DialogResult.OK Then
						poGrid.Font = loDlg.Font
					End If
					loDlg.Dispose()
				Finally
					If loDlg IsNot Nothing Then
						loDlg.Dispose()
					End If
				End Try

				System.Windows.Forms.Application.DoEvents()

			' Clears the old selection, then selects every row index from 0 to RowCount - 1.
			Case GridCommandEnum.SelRows
				If poGrid.DataView <> DataViewEnum.Form Then
					Dim li As Integer
					poGrid.SelectedRows.Clear()
					For li = 0 To poGrid.RowCount - 1
						poGrid.SelectedRows.Add(li)
					Next
				End If

			Case GridCommandEnum.SelCols
				If poGrid.DataView <> DataViewEnum.Form Then
					Dim loCol As C1DataColumn
					poGrid.SelectedCols.Clear()
					For Each loCol In poGrid.Columns
						poGrid.SelectedCols.Add(loCol)
					Next

				End If

			' Hides the selected columns in the focused split only, then clears the selection.
			Case GridCommandEnum.HideSelCols
				If poGrid.DataView <> DataViewEnum.Form Then
					Dim loCol As C1DataColumn
					For Each loCol In poGrid.SelectedCols
						poGrid.FocusedSplit.DisplayColumns(loCol).Visible = False
					Next
					poGrid.SelectedCols.Clear()
				End If

			' Shows every column of the focused split whose width is not zero, in any view.
			Case GridCommandEnum.ColsOpenAll
				Dim loCol As C1DisplayColumn
				poGrid.SelectedCols.Clear()
				For Each loCol In poGrid.FocusedSplit.DisplayColumns
					If loCol.Width Then
						loCol.Visible = True
					End If
				Next

			Case GridCommandEnum.AllowSortOn
				poGrid.AllowSort = True
			Case GridCommandEnum.AllowSortOff
				poGrid.AllowSort = False

			Case GridCommandEnum.FieldsList
				ShowMessageOk("GridCommand FieldsList NOT AVAILABLE")

			Case GridCommandEnum.FieldsProperties
				ShowMessageOk("GridCommand FieldsProperties NOT AVAILABLE")

			Case GridCommandEnum.ViewNormal
				Dim lsTagData As String = ""
				Dim lbFilterButton As Boolean = False
				Dim lsValue As String

				' Restores alignments saved by ViewInverted or ViewForm. The Tag's first digit
				' sets the vertical and its last digit the horizontal alignment (1 Top/Near, 2
				' Center, 3 Bottom/Far), so '23' gives Center and Far. A one-digit tag feeds both
				' reads.
				For Each loCol As C1DisplayColumn In poGrid.FocusedSplit.DisplayColumns

					lsTagData = CvStr(loCol.DataColumn.Tag)
					' After the loop this holds the last column's FilterButton, which TGrid_Style
					' then applies to all columns.
					lbFilterButton = loCol.FilterButton

					'allineamento verticale: primo carattere
					lsValue = Left(lsTagData, 1)
					Select Case lsValue
						Case "1"
							loCol.Style.VerticalAlignment = AlignVertEnum.Top
						Case "2"
							loCol.Style.VerticalAlignment = AlignVertEnum.Center
						Case "3"
							loCol.Style.VerticalAlignment = AlignVertEnum.Bottom
					End Select

					'allineamento orizzontale: ultimo carattere
					lsValue = Right(lsTagData, 1)
					Select Case lsValue
						Case "1"
							loCol.Style.HorizontalAlignment = AlignHorzEnum.Near
						Case "2"
							loCol.Style.HorizontalAlignment = AlignHorzEnum.Center
						Case "3"
							loCol.Style.HorizontalAlignment = AlignHorzEnum.Far
					End Select
				Next

				poGrid.DataView = DataViewEnum.Normal


				' TGrid_Style must run after the tags are read, because it clears every column
				' Tag.
				TGrid_Style(poGrid, lbFilterButton)


			Case GridCommandEnum.ViewMultipleLines
				poGrid.DataView = DataViewEnum.MultipleLines

			Case GridCommandEnum.ViewMultipleLinesFixed
				' Sets one line per row before switching to the fixed multi-line view.
				poGrid.LinesPerRow = 1
				poGrid.DataView = DataViewEnum.MultipleLinesFixed

			Case GridCommandEnum.ViewInverted
				Dim lsTagData As String = ""

				' Before leaving Normal view, each column's alignment is saved as digits in its
				' data column Tag: vertical first, then horizontal, with 1, 2 and 3 for Top/Near,
				' Center and Bottom/Far. Center and Far give '23'. Horizontal alignment is then
				' forced to Near.
				For Each loCol As C1DisplayColumn In poGrid.FocusedSplit.DisplayColumns

					lsTagData = ""

					Select Case loCol.Style.VerticalAlignment
						Case AlignVertEnum.Top
							lsTagData = "1"
						Case AlignVertEnum.Center
							lsTagData = "2"
						Case AlignVertEnum.Bottom
							lsTagData = "3"
					End Select
					Select Case loCol.Style.HorizontalAlignment
						Case AlignHorzEnum.Near
							lsTagData &= "1"
						Case AlignHorzEnum.Center
							lsTagData &= "2"
						Case AlignHorzEnum.Far
							lsTagData &= "3"
					End Select

					loCol.DataColumn.Tag = lsTagData
					loCol.Style.HorizontalAlignment = AlignHorzEnum.Near

				Next
				poGrid.DataView = DataViewEnum.Inverted

			' Sets the caption and column widths, returns to Normal view and gives the focused
			' split gray and blue alternating rows.
			Case GridCommandEnum.ViewAlternate
				With poGrid
					.ViewCaptionWidth = 100
					.ViewColumnWidth = 120
					.DataView = DataViewEnum.Normal
					.FocusedSplit.OddRowStyle.BackColor = Color.LightGray
					.FocusedSplit.EvenRowStyle.BackColor = Color.LightBlue
					.FocusedSplit.AlternatingRowStyle = True
				End With

			' Saves the alignments the same way as ViewInverted, then switches to Form view
			' without alternating rows.
			Case GridCommandEnum.ViewForm
				Dim lsTagData As String = ""

				For Each loCol As C1DisplayColumn In poGrid.FocusedSplit.DisplayColumns

					lsTagData = ""

					Select Case loCol.Style.VerticalAlignment
						Case AlignVertEnum.Top
							lsTagData = "1"
						Case AlignVertEnum.Center
							lsTagData = "2"
						Case AlignVertEnum.Bottom
							lsTagData = "3"
					End Select
					Select Case loCol.Style.HorizontalAlignment
						Case AlignHorzEnum.Near
							lsTagData &= "1"
						Case AlignHorzEnum.Center
							lsTagData &= "2"
						Case AlignHorzEnum.Far
							lsTagData &= "3"
					End Select

					loCol.DataColumn.Tag = lsTagData
					loCol.Style.HorizontalAlignment = AlignHorzEnum.Near
				Next
				poGrid.DataView = DataViewEnum.Form
				poGrid.FocusedSplit.AlternatingRowStyle = False

			' The Italian drag hint is set only when the language is Italian. Sorting, column
			' selection and dragging are switched off for grouping.
			Case GridCommandEnum.ViewGroupBy
				With poGrid

					If NetAppCore.AppSettings.bLanguageIsITA Then
						.GroupByCaption = "trascinare qui l'intestazione di una o più colonne"
					End If

					.FocusedSplit.AlternatingRowStyle = False

					.AllowSort = False

					.AllowColSelect = False
					.AllowDrag = False
					.DataView = DataViewEnum.GroupBy
					.GroupByAreaVisible = True

				End With

			Case GridCommandEnum.GroupExpand
				If poGrid.DataView() = DataViewEnum.GroupBy Then
					Dim loColList As New Microsoft.VisualBasic.Collection
					Dim loCol As C1DataColumn

					' Each grouped column gets the new outline mode; the columns are then removed
					' and added back, so the grid rebuilds its groups with that mode.
					For Each loCol In poGrid.GroupedColumns
						loCol.GroupInfo.OutlineMode = OutlineModeEnum.StartExpanded
						loColList.Add(loCol)
					Next

					poGrid.GroupedColumns.Clear()

					For Each loCol In loColList
						Try
							' A column that cannot be grouped again is skipped without a message.
							poGrid.GroupedColumns.Add(loCol)
						Catch ex As Exception
						End Try
					Next

					loColList = Nothing
				End If

			' Same as GroupExpand, but with collapsed groups.
			Case GridCommandEnum.GroupCollapse
				If poGrid.DataView() = DataViewEnum.GroupBy Then
					Dim loColList As New Microsoft.VisualBasic.Collection
					Dim loCol As C1DataColumn

					For Each loCol In poGrid.GroupedColumns
						loCol.GroupInfo.OutlineMode = OutlineModeEnum.StartCollapsed
						loColList.Add(loCol)
					Next

					poGrid.GroupedColumns.Clear()

					For Each loCol In loColList
						Try
							poGrid.GroupedColumns.Add(loCol)
						Catch ex As Exception
						End Try
					Next

					loColList = Nothing

				End If

		End Select

	End Sub
#End Region

#Region " L O C A L I Z A T I O N "

	''' <summary> auto cerca tutti gli elementi del form e ne consente la localizzazione se contenuti in appTextForm <br/>
	''' </summary>
	''' <param name="poFormToolTip"> optional form tooltip control </param>
	Public Shared Function LocalizeForm(ByRef poForm As Form, Optional ByRef poFormToolTip As ToolTip = Nothing, Optional ByRef poFormContexMenu As ContextMenuStrip = Nothing) As Boolean

		Dim lbAnswer As Boolean = False

		' TopMost is switched off first, so the form does not stay in front of the localization
		' dialog opened next.
		If poForm.TopMost Then poForm.TopMost = False

		Using loForm As New frmLocalizeForm
			' frmLocalizeForm.Go works on poForm and its optional tooltip and context menu, and
			' its result is returned.
			lbAnswer = loForm.Go(poForm, poFormToolTip, poFormContexMenu)
			loForm.Close()
			loForm.Dispose()
		End Using

		Return lbAnswer

	End Function

	''' <summary> apply localization for form description, use table AppTextForm for get texts of form and controls</summary>
	Public Shared Sub LocalizeApply(ByVal psLanguage As String _
																	, ByRef poForm As Form _
																	, Optional ByRef poFormToolTip As ToolTip = Nothing _
																	, Optional ByRef poFormContexMenu As ContextMenuStrip = Nothing _
																	)

		Dim lsFormName As String = poForm.Name
		Dim lsFormData As String
		Dim lsSplitter As Char = ChrW(6)
		Dim lsSplitTokens As Char = ChrW(5)
		Dim lsKey As String
		Dim lsTraduction As String
		Dim lsToken As String

		' Reads the whole packed string for this form and language; an empty string leaves the
		' form unchanged.
		lsFormData = NetAppCore.AppTextFormRead(lsFormName, psLanguage)

		'each item is <control_name_in_lower_case><5>text<5>tooltip<5>description, items are separated by <6>

		If Len(lsFormData) Then

			Dim loTokens As New Microsoft.VisualBasic.Collection

			' Builds a lookup keyed by each item's first field in lower case. A key repeated in
			' the stored data makes Collection.Add raise an error, because Collection keys are
			' unique.
			For Each lsItem As String In lsFormData.Split(lsSplitter)
				lsToken = lsItem.Split(lsSplitTokens)(0).ToLower
				loTokens.Add(lsItem, lsToken)
			Next

			Dim lsTypeName As String = "Form"
			Dim lsText As String = poForm.Name.ToLower
			' The form caption uses the form name as its key, and field 1 holds the text; for
			' example 'frmmain<5>Main window' sets the title.
			If loTokens.Contains(lsText) Then
				lsTraduction = CStr(loTokens(lsText))
				lsText = lsTraduction.Split(lsSplitTokens)(1)
				'Apply only if not empty key
				If Len(lsText) Then poForm.Text = lsText
			End If

			'Get all form controls
			Dim loControls As Microsoft.VisualBasic.Collection = NetAppCore.FormControlsCollection(poForm)
			' Controls from every nesting level come from FormControlsCollection. Each branch
			' reads only the fields its control type uses, and an empty field keeps the designer
			' value.
			For Each loCtl As Control In loControls
				lsTypeName = loCtl.GetType.Name
				lsText = loCtl.Name.ToLower
				Select Case lsTypeName
					' Text-bearing controls take field 1 for Text and field 2 for the tooltip,
					' which is set only when a ToolTip was passed. Items used here need at least
					' three fields, because Split results are indexed directly.
					Case "KryptonLabel", "KryptonWrapLabel", "KryptonLinkLabel", "KryptonCheckBox", "KryptonRadioButton", "KryptonButton", "KryptonGroupBox", "Label", "WrapLabel", "LinkLabel", "CheckBox", "RadioButton", "Button", "GroupBox"
						If loTokens.Contains(lsText) Then
							lsTraduction = CStr(loTokens(lsText))
							lsText = lsTraduction.Split(lsSplitTokens)(1)
							lsToken = lsTraduction.Split(lsSplitTokens)(2)
							If Len(lsText) Then loCtl.Text = lsText
							If Len(lsToken) AndAlso (poFormToolTip IsNot Nothing) Then poFormToolTip.SetToolTip(loCtl, lsToken)
						End If
					' Lists and combo boxes take only a tooltip, from field 2.
					Case "KryptonComboBox", "KryptonListBox", "ComboBox", "ListBox"
						If loTokens.Contains(lsText) Then
							lsTraduction = CStr(loTokens(lsText))
							lsToken = lsTraduction.Split(lsSplitTokens)(2)
							If Len(lsToken) AndAlso (poFormToolTip IsNot Nothing) Then poFormToolTip.SetToolTip(loCtl, lsToken)
						End If
					' Headers take field 1 for the heading and field 3 for the description, so
					' their items need four fields.
					Case "KryptonHeader"
						If loTokens.Contains(lsText) Then
							Dim loHead As ComponentFactory.Krypton.Toolkit.KryptonHeader = CType(loCtl, ComponentFactory.Krypton.Toolkit.KryptonHeader)
							lsTraduction = CStr(loTokens(lsText))
							lsText = lsTraduction.Split(lsSplitTokens)(1)
							lsKey = lsTraduction.Split(lsSplitTokens)(3)
							If Len(lsText) Then loHead.Values.Heading = lsText
							If Len(lsKey) Then loHead.Values.Description = lsKey
						End If
					' Tool strip items are keyed by their own names and handled late-bound through
					' Object, with text and tooltip set on the item itself; separators are
					' skipped.
					Case "ToolStrip"
						Dim loCtlX As System.Windows.Forms.ToolStrip = CType(loCtl, System.Windows.Forms.ToolStrip)
						For Each loItem As System.Object In loCtlX.Items
							If TypeOf (loItem) Is System.Windows.Forms.ToolStripSeparator Then Continue For
							lsText = loItem.Name.ToString.ToLower
							If loTokens.Contains(lsText) Then
								lsTraduction = CStr(loTokens(lsText))
								lsText = lsTraduction.Split(lsSplitTokens)(1)
								lsToken = lsTraduction.Split(lsSplitTokens)(2)
								If Len(lsText) Then loItem.Text = lsText
								If Len(lsToken) Then loItem.ToolTipText = lsToken
							End If
						Next
					' Menus are handled two levels deep: each top item, then its drop-down items;
					' deeper submenus are not visited.
					Case "MenuStrip"
						Dim loCtlX As System.Windows.Forms.MenuStrip = CType(loCtl, System.Windows.Forms.MenuStrip)
						For Each loItem0 As System.Windows.Forms.ToolStripMenuItem In loCtlX.Items
							lsText = loItem0.Name.ToString.ToLower
							If loTokens.Contains(lsText) Then
								lsTraduction = CStr(loTokens(lsText))
								lsText = lsTraduction.Split(lsSplitTokens)(1)
								lsToken = lsTraduction.Split(lsSplitTokens)(2)
								If Len(lsText) Then loItem0.Text = lsText
								If Len(lsToken) Then loItem0.ToolTipText = lsToken
							End If
							If loItem0.HasDropDownItems Then
								For Each loItem As System.Object In loItem0.DropDownItems
									If TypeOf (loItem) Is System.Windows.Forms.ToolStripSeparator Then Continue For
									lsText = loItem.Name.ToString.ToLower
									If loTokens.Contains(lsText) Then
										lsTraduction = CStr(loTokens(lsText))
										lsText = lsTraduction.Split(lsSplitTokens)(1)
										lsToken = lsTraduction.Split(lsSplitTokens)(2)
										If Len(lsText) Then loItem.Text = lsText
										If Len(lsToken) Then loItem.ToolTipText = lsToken
									End If
								Next
							End If
						Next
					' The grid caption key is '<grid>.[caption]' and each column key is
					' '<grid>.<DataField>', all in lower case, for example 'tgrid.customername'.
					Case "C1TrueDBGrid"
						Dim loCtlX As C1TrueDBGrid = CType(loCtl, C1TrueDBGrid)

						lsText = (loCtlX.Name & ".[Caption]").ToLower
						If loTokens.Contains(lsText) Then
							lsTraduction = CStr(loTokens(lsText))
							lsText = lsTraduction.Split(lsSplitTokens)(1)
							If Len(lsText) Then loCtlX.Caption = lsText
						End If

						For Each loColX As C1DataColumn In loCtlX.Columns
							lsText = (loCtlX.Name & "." & loColX.DataField).ToLower
							If loTokens.Contains(lsText) Then
								lsTraduction = CStr(loTokens(lsText))
								lsText = lsTraduction.Split(lsSplitTokens)(1)
								If Len(lsText) Then loColX.Caption = lsText
							End If
						Next

					' Pages use '<navigator>.<page>' as the key, with field 2 as the page's
					' tooltip body.
					Case "KryptonNavigator"

						Dim loCtlX As ComponentFactory.Krypton.Navigator.KryptonNavigator = CType(loCtl, ComponentFactory.Krypton.Navigator.KryptonNavigator)

						For Each loPageX As ComponentFactory.Krypton.Navigator.KryptonPage In loCtlX.Pages
							lsText = (loCtlX.Name & "." & loPageX.Name).ToLower
							If loTokens.Contains(lsText) Then
								lsTraduction = CStr(loTokens(lsText))
								lsText = lsTraduction.Split(lsSplitTokens)(1)
								lsToken = lsTraduction.Split(lsSplitTokens)(2)
								If Len(lsText) Then loPageX.Text = lsText
								If Len(lsToken) Then loPageX.ToolTipBody = lsToken
							End If
						Next

				End Select
			Next

			'Apply during form localization also for menu context if not nothing and exists in database
			If poFormContexMenu IsNot Nothing Then
				' Context menu items share the form's lookup and are keyed by item name alone, so
				' their names must differ from control names to get their own texts.
				lsTypeName = "ContextMenuStrip"
				For Each loItem As System.Object In poFormContexMenu.Items
					If TypeOf (loItem) Is System.Windows.Forms.ToolStripSeparator Then Continue For
					lsText = loItem.Name.ToString.ToLower
					If loTokens.Contains(lsText) Then
						lsTraduction = CStr(loTokens(lsText))
						lsText = lsTraduction.Split(lsSplitTokens)(1)
						lsToken = lsTraduction.Split(lsSplitTokens)(2)
						If Len(lsText) Then loItem.Text = lsText
						If Len(lsToken) Then loItem.ToolTipText = lsToken
					End If
				Next
			End If

		End If

	End Sub

	''' <summary> show form localization settings data, return true if charge has modified,<br/>
	''' parameters for langauge is switched to new selection, datedormat is always set</summary>
	Public Shared Function LocalizeSettings(ByVal pbAllowUndo As Boolean _
																					, ByRef psLanguage As String _
																					, ByRef psDateFormat As String _
																					, ByRef psCurThousandSep As String _
																					) As Boolean

		Dim lbAnswer As Boolean = False

		Using loForm As New frmLocalizeSettings
			' The ByRef language, date format and thousand separator receive the values chosen in
			' the form; the Boolean result comes from frmLocalizeSettings.Go.
			lbAnswer = loForm.Go(pbAllowUndo, psLanguage, psDateFormat, psCurThousandSep)
			loForm.Close()
			loForm.Dispose()
		End Using

		Return lbAnswer

	End Function

	''' <summary> load texts in cache from database for localize fixed messages </summary>
	Public Shared Sub LocalizeMessageLoad(Optional ByVal piTextMaxID As Integer = 10000)

		Dim loReader As VistaDB.Provider.VistaDBDataReader = Nothing
		Dim lsDatabaseFile As String = My.Application.Info.DirectoryPath & "\System.vdb"
		' Only non-empty texts for the current language, with IDs up to piTextMaxID, are cached.
		Dim lsSql As String = "Select ItemID, ItemText From dbo.[AppTextMessage] Where ItemID <= " & piTextMaxID.ToString _
											& " And ItemLanguage = '" & Replace(NetAppCore.AppSettings.sLanguage, "'", "''") & "' And IsNull(ItemText, '') <> ''"

		Dim liItemId As Integer = 0
		Dim lsItemText As String = ""

		' Records the cached range and turns on the database fallback, so LocalizeMessageByRef
		' looks up larger IDs one at a time in System.vdb.
		NetAppCore.AppSettings.iLoadedMessageMaxID = piTextMaxID
		NetAppCore.AppSettings.bMessageSystemVdbUse = True
		' The cache is created once and emptied on each call, so reloading after a language change
		' drops the old texts.
		If NetAppCore.AppSettings.LoadedMessages Is Nothing Then
			NetAppCore.AppSettings.LoadedMessages = New Collections.Generic.Dictionary(Of Integer, String)
		End If
		NetAppCore.AppSettings.LoadedMessages.Clear()

		If VistaDbReaderOpen(loReader, lsSql, lsDatabaseFile) Then
			With loReader
				Do While .Read
					liItemId = NetAppCore.CvInt(.Item("ItemID"))
					lsItemText = NetAppCore.CvStr(.Item("ItemText"), False)
					NetAppCore.AppSettings.LoadedMessages.Add(liItemId, lsItemText)
				Loop
			End With
		End If
		NetAppCore.VistaDbReaderClose(loReader)

	End Sub

	''' <summary> cerca prima in cache se è stato caricato il testo e poi nella tabella dei testi per localizzazione </summary>
	Public Shared Function LocalizeMessage(ByVal psMsg As String, Optional ByVal pbConvertPipeToNewLine As Boolean = True) As String
		' Returns the localized copy; the caller's own string is unchanged because it is passed
		' ByVal.
		LocalizeMessageByRef(psMsg, pbConvertPipeToNewLine)
		Return psMsg
	End Function

	''' <summary> seach in message text format ":#id_msg#:" and replace with cultural message, for replace convert pipe "|" char with vbcrlf newline </summary>
	Public Shared Sub LocalizeMessageByRef(ByRef psMsg As String, Optional ByVal pbConvertPipeToNewLine As Boolean = True)

		'cerco nel testo se presente il simbolo di localizzazione "id_msg" nel formato :#id_msg#:
		'se trovato verifico che localizzare per la lingua attiva altrimenti lo cancello solamente
		'verifico in database se traduzione disponibile, in caso positivo la sostituisco a :#id_msg#: in psMsg e giro il testo così composto

		Dim liStart As Integer = InStr(psMsg, ":#")
		' Only the first ':#' and the first '#:' are used, so a message holds one marker. For
		' ':#10#:Ok' the start is 1 and the end is 5.
		Dim liEnd As Integer = InStr(psMsg, "#:")
		Dim lsMsgLocId As String

		If (liStart > 0) AndAlso (liEnd > 0) Then
			' The marker is cut out with its delimiters. The length end - start + 2 is 6 here,
			' giving ':#10#:' and leaving 'Ok' as the fallback text.
			lsMsgLocId = Mid(psMsg, liStart, liEnd - liStart + 2)
			psMsg = Replace(psMsg, lsMsgLocId, "")
			' When bLanguageIsNotITA is False, the text left after the marker is used unchanged.
			If (NetAppCore.AppSettings.bLanguageIsNotITA = True) Then
				lsMsgLocId = Replace(lsMsgLocId, ":#", "").Trim
				lsMsgLocId = Replace(lsMsgLocId, "#:", "").Trim
				If IsNumeric(lsMsgLocId) Then
					Dim liMsgLocId As Integer
					Dim lsMessage As String = ""
					liMsgLocId = CInt(lsMsgLocId)
					' IDs within the loaded range come only from the cache, so an uncached ID
					' keeps the fallback text. Larger IDs go to the database only after
					' LocalizeMessageLoad has enabled the fallback.
					If liMsgLocId <= NetAppCore.AppSettings.iLoadedMessageMaxID Then
						If NetAppCore.AppSettings.LoadedMessages.ContainsKey(liMsgLocId) Then
							lsMessage = NetAppCore.AppSettings.LoadedMessages.Item(liMsgLocId)
						End If
					ElseIf NetAppCore.AppSettings.bMessageSystemVdbUse Then
						Dim lsDatabaseFile As String = My.Application.Info.DirectoryPath & "\System.vdb"
						Dim lsSql As String = "Select ItemText From dbo.[AppTextMessage] Where ItemID = " & lsMsgLocId _
															& " And ItemLanguage = '" & Replace(NetAppCore.AppSettings.sLanguage, "'", "''") & "'"
						lsMessage = CStr(VistaDbRead(lsSql, lsDatabaseFile, AppConvertAsEnum.AsString))
					End If
					' A translation found here replaces the whole message, not just the marker, so
					' any text around the marker is dropped.
					If Len(lsMessage) <> 0 Then
						If pbConvertPipeToNewLine = True Then
							'- text contain pipe characters "|" for newline instead vbcr+vblf
							'- text contain <br> tag for newline instead vbcr+vblf
							lsMessage = Replace(lsMessage, "|", vbCr + vbLf)
							lsMessage = Replace(lsMessage, "<br>", vbCr + vbLf, , , vbTextCompare)
						End If
						psMsg = lsMessage
					End If
				End If
			End If
		End If

		' The {n} shared values are filled in every case, with or without a marker or a
		' translation.
		AppSharedReplace(psMsg)

	End Sub

	''' <summary> return a collection of all named controls of the form, also in containers, keyed by lower case name </summary>
	Public Shared Function FormControlsCollection(ByVal poForm As Form) As Microsoft.VisualBasic.Collection

		Dim loCollection As Microsoft.VisualBasic.Collection
		Dim lsName As String = ""

		loCollection = New Microsoft.VisualBasic.Collection

		' Walks the form's controls depth-first, keyed by lower-case name. A control with an empty
		' name is skipped together with all its children, and a repeated name makes Add raise an
		' error because Collection keys are unique.
		For Each loCtl As Control In poForm.Controls
			lsName = loCtl.Name
			If Len(lsName) Then
				loCollection.Add(loCtl, loCtl.Name.ToLower)
				If loCtl.HasChildren Then
					FormControlsInContainer(loCtl, loCollection)
				End If
			End If
		Next

		Return loCollection

	End Function

	''' <summary> add to collection all named controls of the container and of its children </summary>
	Private Shared Sub FormControlsInContainer(ByVal poContainer As Control, ByRef poCollection As Microsoft.VisualBasic.Collection)

		Dim lsName As String = ""

		For Each loCtl As Control In poContainer.Controls
			lsName = loCtl.Name
			If Len(lsName) Then
				poCollection.Add(loCtl, lsName.ToLower)
				If loCtl.HasChildren Then
					FormControlsInContainer(loCtl, poCollection)
				End If
			End If
		Next

	End Sub

#End Region

#Region " V I S T A    D A T A B A S E "

	''' <summary> create a database </summary>
	Public Shared Function VistaDbCreate(ByVal psDatabaseFile As String) As Boolean

		Dim lbAnswer As Boolean = True
		Dim lsSql As String
		Dim lsFileName As String = FileNameToken(psDatabaseFile)

		' Builds CREATE DATABASE with the path quoted, adding a PASSWORD clause when DbPassword is
		' set, so the same password must be in DbPassword when VistaDbConnect opens the file
		' later. The options set page size 1 and case-insensitive comparison.
		lsSql = String.Concat("CREATE DATABASE '", Replace(psDatabaseFile, "'", "''"), "'", CStr(IIf(Len(NetAppCore.AppSettings.DbPassword), ", PASSWORD '" & Replace(NetAppCore.AppSettings.DbPassword, "'", "''") & "'", "")), ", PAGE SIZE 1, CASE SENSITIVE FALSE;")

		Using loConn As New VistaDB.Provider.VistaDBConnection
			Using loCmd As New VistaDB.Provider.VistaDBCommand
				loCmd.Connection = loConn
				loCmd.CommandText = lsSql
				Try
					loCmd.ExecuteNonQuery()
				Catch ex As Exception
					lbAnswer = False
					ShowMessageOk(ex.Message)
				End Try
			End Using
		End Using

		Return lbAnswer

	End Function

	''' <summary> return connection string for the database </summary>
	Public Shared Function VistaDbConnect(ByVal psDatabaseFile As String) As String

		Dim lsAnswer As String = ""
		Dim lsFileName As String = FileNameToken(psDatabaseFile)

		' Pooled, non-exclusive read-write connection using the shared DbPassword; every database
		' helper below builds its connection string here.
		With New VistaDB.Provider.VistaDBConnectionStringBuilder
			.Pooling = True
			.DataSource = psDatabaseFile
			.OpenMode = VistaDB.VistaDBDatabaseOpenMode.NonexclusiveReadWrite
			.Password = NetAppCore.AppSettings.DbPassword
			lsAnswer = .ConnectionString
		End With

		Return lsAnswer

	End Function

	''' <summary> open a database to check password and file status </summary>
	Public Shared Function VistaDbOpen(ByVal psDatabaseFile As String) As Boolean

		Dim lbAnswer As Boolean = True
		Dim lsConnectionString As String = VistaDbConnect(psDatabaseFile)
		Dim loCmd As VistaDB.Provider.VistaDBCommand = Nothing
		Dim loResponse As Object
		Dim lsMsg As String = ""

		'Apro il database
		Using loConn As New VistaDB.Provider.VistaDBConnection(lsConnectionString)
			' A trivial 'Select 1' shows that the file opens with the current password; any
			' failure is shown and returns False.
			Try
				loConn.Open()
				loCmd = New VistaDB.Provider.VistaDBCommand("Select 1", loConn)
				loResponse = loCmd.ExecuteScalar
			Catch ex As Exception
				lbAnswer = False
				lsMsg = ex.Message
				ShowMessageOk(lsMsg)
			Finally
				If loCmd IsNot Nothing Then
					loCmd.Dispose()
					loCmd = Nothing
				End If
				If loConn IsNot Nothing Then
					loConn.Dispose()
				End If
			End Try
		End Using

		Return lbAnswer


	End Function
	''' <summary> open a database, create connection and execute the SQL command, return true if executed without errors </summary>
	Public Shared Function VistaDbExecute(ByVal psSql As String, ByVal psDatabaseFile As String, Optional ByVal pbShowError As Boolean = True) As Boolean

		Dim lbAnswer As Boolean = True

		' The shared results are reset on every call, so callers must read
		' DbExecuteRecordsAffected or DbExecuteErrorText before the next database call overwrites
		' them.
		AppSettings.DbExecuteRecordsAffected = 0
		AppSettings.DbExecuteErrorText = ""
		Dim loCmd As VistaDB.Provider.VistaDBCommand = Nothing
		Dim lsConnectionString As String = VistaDbConnect(psDatabaseFile)

		Using loConn As New VistaDB.Provider.VistaDBConnection(lsConnectionString)
			Try
				loConn.Open()
				loCmd = New VistaDB.Provider.VistaDBCommand(psSql, loConn)
				AppSettings.DbExecuteRecordsAffected = loCmd.ExecuteNonQuery
			Catch ex As Exception
				lbAnswer = False
				' With pbShowError False the error stays silent, and its text is stored in
				' DbExecuteErrorText instead.
				If pbShowError Then
					ShowMessageOk(ex.Message)
				Else
					AppSettings.DbExecuteErrorText = ex.Message
				End If
			Finally
				If loCmd IsNot Nothing Then
					loCmd.Dispose()
					loCmd = Nothing
				End If
				If loConn IsNot Nothing Then
					loConn.Dispose()
				End If
			End Try
		End Using

		Return lbAnswer

	End Function

	''' <summary> open a database, create connection and execute the SQL command to read a single value, convert value if requested </summary>
	Public Shared Function VistaDbRead(ByVal psSql As String _
																		 , ByVal psDatabaseFile As String _
																		 , Optional ByVal peDbValueAs As AppConvertAsEnum = AppConvertAsEnum.NoConvert _
																		 ) As Object

		Dim loObject As Object = Nothing
		Dim lsConnectionString As String = VistaDbConnect(psDatabaseFile)
		Dim loCmd As VistaDB.Provider.VistaDBCommand = Nothing

		Using loConn As New VistaDB.Provider.VistaDBConnection(lsConnectionString)
			Try
				loConn.Open()
				loCmd = New VistaDB.Provider.VistaDBCommand(psSql, loConn)
				' ExecuteScalar gives the first column of the first row, or Nothing when no row
				' matches.
				loObject = loCmd.ExecuteScalar
				' NoConvert returns the raw value, which can be DBNull; every other choice goes
				' through CvAs.
				If peDbValueAs <> AppConvertAsEnum.NoConvert Then
					loObject = NetAppCore.CvAs(loObject, peDbValueAs)
				End If
			Catch ex As Exception
				' On error the message is shown; a failure before the scalar is read leaves the
				' result as Nothing.
				ShowMessageOk(ex.Message)
			Finally
				If loCmd IsNot Nothing Then
					loCmd.Dispose()
					loCmd = Nothing
				End If
			End Try
		End Using

		Return loObject

	End Function

	''' <summary> open a database, create connection and execute the SQL command to read a row setting values of a Dictionary, return if command execution was with success</summary>
	Public Shared Function VistaDbReadValues(ByRef pDictionary As Specialized.StringDictionary _
																					 , ByVal psSql As String _
																					 , ByVal psDatabaseFile As String _
																					 , Optional ByVal pbIfEmptyReturn As Boolean = False _
																					 ) As Boolean

		Dim lbAnswer As Boolean = True
		Dim lsConnectionString As String = VistaDbConnect(psDatabaseFile)
		Dim loCmd As VistaDB.Provider.VistaDBCommand = Nothing
		Dim loReader As VistaDB.Provider.VistaDBDataReader = Nothing
		Dim li As Integer

		Using loConn As New VistaDB.Provider.VistaDBConnection(lsConnectionString)
			Try
				loConn.Open()
				loCmd = New VistaDB.Provider.VistaDBCommand(psSql, loConn)
				loReader = loCmd.ExecuteReader(System.Data.CommandBehavior.SingleRow)

				' By default an empty result returns False and leaves the dictionary alone; with
				' pbIfEmptyReturn True the method goes on to read the row.
				If pbIfEmptyReturn = False Then
					lbAnswer = loReader.HasRows
				End If

				If lbAnswer = True Then

					' A new StringDictionary replaces the caller's reference. The old one is
					' emptied first, so any other holder of it also sees it empty.
					If pDictionary IsNot Nothing Then
						pDictionary.Clear()
						pDictionary = Nothing
					End If

					pDictionary = New Specialized.StringDictionary
					With loReader
						.Read()
						' One entry per column, keyed by column name, with the value's ToString; a
						' DBNull becomes an empty string, and StringDictionary stores the keys in
						' lower case.
						For li = 0 To loReader.FieldCount - 1 Step 1
							pDictionary.Add(.GetName(li), .Item(li).ToString)
						Next
					End With

				End If

			Catch ex As Exception
				lbAnswer = False
				' Errors here use MsgBox rather than ShowMessageOk, so they skip localization and
				' Krypton styling.
				MsgBox(ex.Message)
			Finally
				If loReader IsNot Nothing Then
					If (loReader.IsClosed = False) Then loReader.Close()
					loReader = Nothing
				End If
				If loCmd IsNot Nothing Then
					loCmd = Nothing
				End If
			End Try
		End Using

		Return lbAnswer

	End Function

	''' <summary> open a database, create connection and execute the SQL command to open a reader, return true if reader has rows (or always if pbIfEmptyReturn) </summary>
	Public Shared Function VistaDbReaderOpen(ByRef poReaderReturn As VistaDB.Provider.VistaDBDataReader _
																					 , ByVal psSql As String _
																					 , ByVal psDatabaseFile As String _
																					 , Optional ByVal pbIfEmptyReturn As Boolean = False _
																					 ) As Boolean

		Dim lbAnswer As Boolean = True
		Dim lsConnectionString As String = VistaDbConnect(psDatabaseFile)
		Dim loConn As VistaDB.Provider.VistaDBConnection = Nothing
		Dim loCmd As VistaDB.Provider.VistaDBCommand = Nothing

		If lbAnswer Then
			Try
				loConn = New VistaDB.Provider.VistaDBConnection(lsConnectionString)
				loConn.Open()
				loCmd = New VistaDB.Provider.VistaDBCommand(psSql, loConn)
				' CloseConnection ties the connection to the reader: closing the reader through
				' VistaDbReaderClose also closes the connection, so the caller is responsible for
				' both.
				poReaderReturn = loCmd.ExecuteReader(System.Data.CommandBehavior.CloseConnection)
				' By default an empty result returns False while the reader stays open, which is
				' why callers close it outside their If.
				If pbIfEmptyReturn = False Then
					lbAnswer = poReaderReturn.HasRows
				End If
			Catch ex As Exception
				lbAnswer = False
				If loConn IsNot Nothing Then loConn.Close()
				ShowMessageOk(ex.Message)
			Finally
			End Try
		End If

		Return lbAnswer

	End Function

	''' <summary> close reader in poReader and set reference to nothing </summary>
	Public Shared Sub VistaDbReaderClose(ByRef poReader As VistaDB.Provider.VistaDBDataReader)
		' Setting the reference to Nothing makes a second call do nothing.
		If poReader IsNot Nothing Then
			If (poReader.IsClosed = False) Then poReader.Close()
			poReader = Nothing
		End If
	End Sub

	''' <summary>  open a database, create connection and execute the SQL command, return result as MemoryStream or Nothing if error </summary>
	Public Shared Function VistaDbStream(ByVal psSql As String, ByVal psDatabaseFile As String, Optional ByVal psPassword As String = "") As System.IO.MemoryStream

		Dim loStream As System.IO.MemoryStream = Nothing
		Dim lsConnectionString As String = VistaDbConnect(psDatabaseFile)
		Dim loCmd As VistaDB.Provider.VistaDBCommand = Nothing
		Dim lsValue As String

		Using loConn As New VistaDB.Provider.VistaDBConnection(lsConnectionString)
			Try

				loConn.Open()
				loCmd = New VistaDB.Provider.VistaDBCommand(psSql, loConn)
				' The scalar is read as text. An empty or missing value returns Nothing; otherwise
				' its UTF-8 bytes go into a new MemoryStream positioned at 0.
				lsValue = CType(loCmd.ExecuteScalar, String)

				If Len(lsValue) Then
					loStream = New System.IO.MemoryStream(System.Text.Encoding.UTF8.GetBytes(lsValue))
				End If

			Catch ex As Exception
				ShowError(ex.Message)
			Finally
				If loCmd IsNot Nothing Then
					loCmd.Dispose()
					loCmd = Nothing
				End If
				If loConn IsNot Nothing Then
					loConn.Dispose()
				End If
			End Try
		End Using

		Return loStream

	End Function

	''' <summary> shrink compact VistaDB database, if error not continue </summary>
	Public Shared Sub VistaDbShrink(ByVal psDatabaseFile As String _
																	, Optional ByVal pbShowMessageDialog As Boolean = True _
																	, Optional ByVal pbShowMessageProgress As Boolean = True _
																	)

		Dim lbAnswer As Boolean = True
		Dim ldKbOld As Decimal = 0
		Dim ldKbNew As Decimal
		Dim loFi As System.IO.FileInfo
		Dim loDdaRebuild As VistaDB.DDA.IVistaDBDDA
		Try
			' The file size is kept in KB rounded to two decimals, shown before and after packing;
			' for example 1536000 bytes give 1500 KB.
			loFi = My.Computer.FileSystem.GetFileInfo(psDatabaseFile)
			ldKbOld = Math.Round(CDec(loFi.Length) / 1024, 2)
		Catch ex As Exception
			lbAnswer = False
			ShowMessageOk(":#100#:Accesso al file non riuscito", ex.Message)
		End Try

		' With the dialog on, the user can cancel: the (KU) style returns False on Cancel, and the
		' method stops.
		If lbAnswer AndAlso pbShowMessageDialog Then
			' {0} receives the file path and {1} the old size for the confirmation text.
			AppSharedSetValues(psDatabaseFile, ldKbOld.ToString)
			lbAnswer = ShowMessage(AppMessageStyleEnum.OkUndo_ok, ":#101#:Compatto il database {0} (dimensione attuale: {1} KB). Attendere il messaggio di fine compattamento prima di compiere qualsiasi altra operazione.")
		End If

		If lbAnswer Then
			If pbShowMessageProgress Then
				ShowMessage(AppMessageStyleEnum.WAIT_box, ":#102#:... compattamento in corso ...")
			End If

			Try
				' Pooled connections are cleared before packing, since VistaDbConnect enables
				' pooling and a pooled connection can keep the file open.
				VistaDB.Provider.VistaDBConnection.ClearAllPools()
				loDdaRebuild = VistaDB.DDA.VistaDBEngine.Connections.OpenDDA()
				loDdaRebuild.PackDatabase(psDatabaseFile, Nothing, False, Nothing)
			Catch ex As Exception
				lbAnswer = False
				ShowError(ex.Message)
			End Try

			' The wait box is closed with an empty message whether packing worked or not.
			If pbShowMessageProgress Then
				ShowMessage(AppMessageStyleEnum.WAIT_box, "")
			End If
		End If

		'------------
		' FINE
		'------------

		If lbAnswer AndAlso pbShowMessageDialog Then
			' The new size is read only after a successful pack with the dialog on; the final
			' message reuses {0} and {1} for the old and new sizes.
			loFi = My.Computer.FileSystem.GetFileInfo(psDatabaseFile)
			ldKbNew = Math.Round(CDec(loFi.Length) / 1024, 2)
			AppSharedSetValues(ldKbOld.ToString, ldKbNew.ToString)
			ShowMessageOk(":#103#:Il database è stato compattato.||Dimensione precedente: {0} KB|Dimensione attuale: {1} KB")
		End If

	End Sub

#End Region

	''' <summary> controlla se type di sistema è di tipo numerico, dataora, stringa, booleano.<br/>
	''' i booleani possono essere restituiti come numerici e i decimali come decimali</summary>
	Public Shared Function SystemTypeIs(ByVal peSystemType As System.Type _
																			, Optional ByVal pbReturnBooleanAsNumeric As Boolean = False _
																			, Optional ByVal pbReturnDecimalAsDecimal As Boolean = False _
																			) As AppObjectTypeIsEnum

		Dim liTypeCode As TypeCode
		Dim ltReturn As AppObjectTypeIsEnum = AppObjectTypeIsEnum.isUnknown

		' Type.GetTypeCode classifies the type. Int32 gives isNumeric; Double gives isNumeric, or
		' isDecimal with pbReturnDecimalAsDecimal; Boolean gives isBoolean, or isNumeric with
		' pbReturnBooleanAsNumeric.
		liTypeCode = Type.GetTypeCode(peSystemType)
		Select Case liTypeCode
			Case TypeCode.Char, TypeCode.String
				ltReturn = AppObjectTypeIsEnum.isString
			Case TypeCode.Boolean '- Use Booleans for true/false values.
				ltReturn = CType(IIf(pbReturnBooleanAsNumeric, AppObjectTypeIsEnum.isNumeric, AppObjectTypeIsEnum.isBoolean), AppObjectTypeIsEnum)
			Case TypeCode.DateTime
				ltReturn = AppObjectTypeIsEnum.isDate
			' Types whose code is Object, DBNull or Empty, such as byte arrays or Guid, give
			' isUnknown; this method never returns isBinary.
			Case TypeCode.Empty, TypeCode.Object, TypeCode.DBNull '- Use Object for object references whose specific type is unimportant or unknown
				ltReturn = AppObjectTypeIsEnum.isUnknown
			' Every remaining code lands here: all integer types and the floating types.
			Case Else
				ltReturn = AppObjectTypeIsEnum.isNumeric
				If pbReturnDecimalAsDecimal Then
					Select Case liTypeCode
						Case TypeCode.Single, TypeCode.Double, TypeCode.Decimal
							ltReturn = AppObjectTypeIsEnum.isDecimal
					End Select
				End If
		End Select

		Return ltReturn

	End Function

	''' <summary> controlla se tipo object è di tipo numerico, dataora, stringa, booleano</summary>
	Public Shared Function ObjectTypeIs(ByVal poObject As Object _
																			, Optional ByVal pbReturnBooleanAsNumeric As Boolean = False _
																			) As AppObjectTypeIsEnum
		' poObject must not be Nothing, because its GetType is called. Decimals are not split out
		' here, so a Double reports isNumeric.
		Return SystemTypeIs(poObject.GetType, pbReturnBooleanAsNumeric)
	End Function

#Region " A P P C O N V E R T "

	''' <summary> versione avanzata della trasformazione in integer convertendo anche true in 1</summary>
	Public Shared Function Val_integer(ByVal psValue As String) As Integer
		Dim liAnswer As Integer = 0
		psValue = Trim(psValue)
		If Len(psValue) Then
			' 'true' in any letter case counts as 1.
			If psValue.ToLower = "true" Then
				liAnswer = 1
			Else
				' Every character other than a digit, '+' or '-' becomes 'A', so Val stops at the
				' first such character: '12,5' becomes '12A5' and gives 12, and '1.234' gives 1.
				psValue = Regex.Replace(psValue, "[^0-9+-]", "A")
				Try
					' Values outside the Integer range make the conversion fail and give 0; for
					' example '99999999999' returns 0.
					liAnswer = CType(Val(psValue), Integer)
				Catch ex As Exception
					liAnswer = 0
				End Try
			End If
		End If
		Return liAnswer
	End Function

	''' <summary> versione avanzata della trasformazione in decimal convertendo anche true in 1</summary>
	Public Shared Function Val_decimal(ByVal psValue As String) As Decimal
		Dim ldAnswer As Decimal = 0
		psValue = Trim(psValue)
		If Len(psValue) Then
			If psValue.ToLower = "true" Then
				ldAnswer = 1
			Else
				' Letters and spaces become 'A', so Val reads only the leading number, with '.' as
				' the decimal point whatever the culture; for example '3.75 EUR' becomes
				' '3.75AAAA' and gives 3.75.
				psValue = Regex.Replace(psValue, "[^0-9+-.]", "A")
				Try
					ldAnswer = CType(Val(psValue), Decimal)
				Catch ex As Exception
					ldAnswer = 0
				End Try
			End If
		End If
		Return ldAnswer
	End Function

	''' <summary> converts in boolean </summary>
	Public Shared Function CvBool(ByVal poValue As Object) As Boolean

		Dim lbAnswer As Boolean = False

		Try
			' Nothing and DBNull give False.
			If (poValue IsNot Nothing) AndAlso (poValue IsNot DBNull.Value) Then
				' Numeric input is converted to Integer and tested for non-zero, so 2 gives True
				' and 0 gives False.
				If IsNumeric(poValue) Then
					lbAnswer = (CType(poValue, Integer) <> 0)
				Else
					' Text accepts Italian and English yes words after upper-casing, such as 'Si'
					' or 'yes'; anything else is True only if Val_integer finds a non-zero leading
					' number, so 'no' gives False.
					Select Case poValue.ToString.ToUpper
						Case "TRUE", "VERO", "S", "SI", "Y", "YES", "1"
							lbAnswer = True
						Case Else
							lbAnswer = (Val_integer(poValue.ToString) <> 0)
					End Select
				End If
			End If
		Catch ex As Exception
			lbAnswer = False
		End Try

		Return lbAnswer

	End Function
	''' <summary>
	''' String overload with the same rules: numeric text is tested for non-zero, yes words in
	''' Italian or English give True, and other text goes through Val_integer; errors give False.
	''' </summary>
	Public Shared Function CvBool(ByVal psValue As String) As Boolean

		Dim lbAnswer As Boolean = False

		Try
			If (psValue IsNot Nothing) AndAlso (psValue IsNot DBNull.Value) Then
				If IsNumeric(psValue) Then
					lbAnswer = (CType(psValue, Integer) <> 0)
				Else
					Select Case psValue.ToUpper
						Case "TRUE", "VERO", "S", "SI", "Y", "YES", "1"
							lbAnswer = True
						Case Else
							lbAnswer = (Val_integer(psValue) <> 0)
					End Select
				End If
			End If
		Catch ex As Exception
			lbAnswer = False
		End Try

		Return lbAnswer

	End Function

	''' <summary> converts in integer </summary>
	Public Shared Function CvInt(ByVal poValue As Object) As Integer

		Dim liAnswer As Integer = 0

		Try
			If (poValue IsNot Nothing) AndAlso (poValue IsNot DBNull.Value) Then
				Dim lsDecimalAsString As String = poValue.ToString
				If IsNumeric(lsDecimalAsString) Then
					'If user want to insert separator every three number for separating thousand or millions remove it!
					lsDecimalAsString = lsDecimalAsString.Replace(NetAppCore.AppSettings.sCurThousandSep, "")
					' With separator '.', '1.234' becomes '1234' and gives 1234.
					liAnswer = CType(lsDecimalAsString, Integer)
				Else
					' Non-numeric text takes Val_integer's leading integer; for example '42 pcs'
					' becomes '42AAAA' and gives 42.
					liAnswer = Val_integer(lsDecimalAsString)
				End If
			End If
		Catch ex As Exception
			liAnswer = 0
		End Try

		Return liAnswer

	End Function
	''' <summary> converts in integer </summary>
	Public Shared Function CvInt(ByVal psValue As String) As Integer

		Dim liAnswer As Integer = 0

		Try
			' Same rules as the Object overload, applied to the string directly.
			If (psValue IsNot Nothing) AndAlso (psValue IsNot DBNull.Value) Then
				If IsNumeric(psValue) Then
					'If user want to insert separator every three number for separating thousand or millions remove it!
					psValue = psValue.Replace(NetAppCore.AppSettings.sCurThousandSep, "")
					liAnswer = CType(psValue, Integer)
				Else
					liAnswer = Val_integer(psValue)
				End If
			End If
		Catch ex As Exception
			liAnswer = 0
		End Try

		Return liAnswer

	End Function

	''' <summary> converts in decimal </summary>
	Public Shared Function CvDec(ByVal poValue As Object) As Decimal

		Dim ldAnswer As Decimal = 0

		Try
			If (poValue IsNot Nothing) AndAlso (poValue IsNot DBNull.Value) Then
				Dim lsDecimalAsString As String = poValue.ToString
				If IsNumeric(lsDecimalAsString) Then
					' The thousand separator is removed only when both '.' and ',' appear; for
					' example '1.234,5' with separator '.' becomes '1234,5'.
					If lsDecimalAsString.Contains(".") AndAlso lsDecimalAsString.Contains(",") Then
						lsDecimalAsString = lsDecimalAsString.Replace(NetAppCore.AppSettings.sCurThousandSep, "")
					End If
					' Text with a dot is parsed by Val_decimal with '.' as the decimal point, so
					' '12.5' gives 12.5 in any culture; text without a dot is left to CDec and the
					' current culture.
					If lsDecimalAsString.Contains(".") Then
						ldAnswer = Val_decimal(lsDecimalAsString)
					Else
						ldAnswer = CDec(lsDecimalAsString)
					End If
				Else
					' Non-numeric text falls back to Val_decimal's leading number.
					ldAnswer = Val_decimal(lsDecimalAsString)
				End If
			End If
		Catch ex As Exception
			ldAnswer = 0
		End Try

		Return ldAnswer

	End Function
	''' <summary> converts in decimal </summary>
	Public Shared Function CvDec(ByVal psValue As String) As Decimal

		Dim ldAnswer As Decimal = 0

		Try
			If (psValue IsNot Nothing) AndAlso (psValue IsNot DBNull.Value) Then
				If IsNumeric(psValue) Then
					' Same separator and dot rules as the Object overload.
					If psValue.Contains(".") AndAlso psValue.Contains(",") Then
						psValue = psValue.Replace(NetAppCore.AppSettings.sCurThousandSep, "")
					End If
					If psValue.Contains(".") Then
						ldAnswer = Val_decimal(psValue)
					Else
						ldAnswer = CDec(psValue)
					End If
				Else
					ldAnswer = Val_decimal(psValue)
				End If
			End If
		Catch ex As Exception
			ldAnswer = 0
		End Try

		Return ldAnswer

	End Function

	''' <summary> converts in string right </summary>
	Public Shared Function CvDecStr(ByVal psValue As String) As String
		Dim ldAnswer As Decimal = CvDec(psValue)
		' Str always writes '.' as the decimal point, plus a leading space for values that are not
		' negative, which Trim removes; so 12.5 gives '12.5'.
		Dim lsAnswer As String = Str(ldAnswer).Trim
		Return lsAnswer
	End Function
	''' <summary> converts in string right </summary>
	Public Shared Function CvDecStr(ByVal pdValue As Decimal) As String
		' Culture-independent text for a value that is already Decimal.
		Dim lsAnswer As String = Str(pdValue).Trim
		Return lsAnswer
	End Function
	''' <summary> converts in string right </summary>
	Public Shared Function CvDecStr(ByVal poValue As Object) As String
		' Object input is first normalized by CvDec, so non-numeric input gives '0'.
		Dim ldAnswer As Decimal = CvDec(poValue)
		Dim lsAnswer As String = Str(ldAnswer).Trim
		Return lsAnswer
	End Function

	''' <summary> converts in date </summary>
	Public Shared Function CvDate(ByVal poValue As Object) As String

		Dim lsAnswer As String = ""
		Dim lsFormat As String = NetAppCore.AppSettings.sDateFormat

		Try
			If (poValue IsNot Nothing) AndAlso (poValue IsNot DBNull.Value) Then
				' Returns text in sDateFormat, not a Date; input that cannot convert to Date gives
				' an empty string.
				lsAnswer = Format(CType(poValue, Date), lsFormat)
			End If
		Catch ex As Exception
			lsAnswer = ""
		End Try

		Return lsAnswer

	End Function
	''' <summary> converts in date </summary>
	Public Shared Function CvDate(ByVal psValue As String) As String

		Dim lsAnswer As String = ""
		Dim lsFormat As String = NetAppCore.AppSettings.sDateFormat

		Try
			If (psValue IsNot Nothing) AndAlso (psValue IsNot DBNull.Value) Then
				' String input is parsed as a date using the current culture, then formatted with
				' sDateFormat.
				lsAnswer = Format(CType(psValue, Date), lsFormat)
			End If
		Catch ex As Exception
			lsAnswer = ""
		End Try

		Return lsAnswer

	End Function

	''' <summary> converts in string right </summary>
	Public Shared Function CvStr(ByVal poValue As Object, Optional ByVal pbInvariantCulture As Boolean = False) As String

		Dim lsAnswer As String = ""

		' Nothing and DBNull give an empty string in both modes.
		If (poValue IsNot Nothing) AndAlso (poValue IsNot DBNull.Value) Then

			Try
				' Invariant mode chooses by runtime type. Strings also map "s", "si", "y", "yes",
				' "n" and "no"; dates use sDateFormat; numbers holding both "," and "." lose the
				' thousand separator; booleans give "1" or "0"; other objects give "".
				If pbInvariantCulture Then

					Dim ltObjectType As AppObjectTypeIsEnum = ObjectTypeIs(poValue)
					lsAnswer = poValue.ToString.TrimEnd()
					Select Case ltObjectType
						Case AppObjectTypeIsEnum.isString
							Select Case lsAnswer.ToLower
								Case "true", "vero", "s", "si", "y", "yes"
									lsAnswer = "1"
								Case "false", "falso", "n", "no"
									lsAnswer = "0"
								Case "null"
									lsAnswer = ""
							End Select
						Case AppObjectTypeIsEnum.isDate
							Dim lsFormat As String = NetAppCore.AppSettings.sDateFormat
							lsAnswer = Format(CType(poValue, Date), lsFormat)
						Case AppObjectTypeIsEnum.isNumeric
							'L'importo è sempre memorizzato, trasmesso e contabilizzato senza separatori di migliaia.
							'I decimali sono stati memorizzati, trasmessi e contabilizzati separati dall'importo da un punto.
							Dim ldAnswer As Decimal = 0
							' A comma-decimal culture renders 12.5 as '12,5'. With no dot, CType
							' parses it in that culture, and Str then gives '12.5'.
							If IsNumeric(lsAnswer) Then
								Dim lbHasDecimalComma As Boolean = lsAnswer.Contains(",")
								Dim lbHasDecimalDot As Boolean = lsAnswer.Contains(".")
								If lbHasDecimalComma Then
									If lbHasDecimalDot Then
										lsAnswer = lsAnswer.Replace(NetAppCore.AppSettings.sCurThousandSep, "")
									End If
								End If
								If lbHasDecimalDot Then
									ldAnswer = Val_decimal(lsAnswer)
								Else
									ldAnswer = CType((lsAnswer), Decimal)
								End If
							Else
								ldAnswer = Val_decimal(lsAnswer)
							End If
							lsAnswer = Str(ldAnswer).Trim
						Case AppObjectTypeIsEnum.isBoolean
							Dim lbAnswer As Boolean = False
							If IsNumeric(lsAnswer) Then
								lbAnswer = (CType(lsAnswer, Integer) <> 0)
							Else
								Select Case lsAnswer.ToLower
									Case "true", "vero", "s", "si", "y", "yes", "1"
										lbAnswer = True
									Case Else
										lbAnswer = (Val_integer(lsAnswer) <> 0)
								End Select
							End If
							lsAnswer = CType(IIf(lbAnswer, "1", "0"), String)
						Case AppObjectTypeIsEnum.isUnknown, AppObjectTypeIsEnum.isBinary
							lsAnswer = ""
					End Select

				Else
					' Default mode keeps the ToString text minus trailing spaces. It maps only
					' true/vero to '1', false/falso to '0' and 'null' to an empty string, all
					' case-insensitively, so a Boolean True becomes '1'.
					lsAnswer = poValue.ToString.TrimEnd
					Select Case lsAnswer.ToLower
						Case "true", "vero"
							lsAnswer = "1"
						Case "false", "falso"
							lsAnswer = "0"
						Case "null"
							lsAnswer = ""
					End Select
				End If

			Catch ex As Exception
				' Any conversion error gives an empty string.
				lsAnswer = ""
			End Try

		End If

		Return lsAnswer

	End Function

	''' <summary> converte in 0 o 1, eventuali valori falsi sono trasformati in 0 veri indipendentemente dal loro valore sono sempre 1</summary>
	Public Shared Function CvAs01(ByVal pbValue As Boolean) As Integer
		' Convert.ToInt32 maps True to 1 and False to 0.
		Dim liAnswer As Integer = Convert.ToInt32(pbValue)
		Return liAnswer
	End Function

	''' <summary> converte in 0 o 1, eventuali valori falsi sono trasformati in 0 veri indipendentemente dal loro valore sono sempre 1</summary>
	Public Shared Function CvAs01(ByVal poValue As Object) As Integer

		Dim liAnswer As Integer = 0

		Try
			If (poValue IsNot Nothing) AndAlso (poValue IsNot DBNull.Value) Then
				' Booleans map directly; anything else must parse as an Integer, so '5' gives 5,
				' while text such as 'abc' fails and gives 0.
				If TypeOf poValue Is Boolean Then
					If CType(poValue, Boolean) Then
						liAnswer = 1
					End If
				Else
					liAnswer = CType(poValue.ToString, Integer)
				End If
			End If
		Catch ex As Exception
			liAnswer = 0
		End Try

		' Any non-zero result, including a negative such as -3, becomes 1.
		If liAnswer Then liAnswer = 1 'forza all'uno

		Return liAnswer

	End Function

	''' <summary> convert object value as peValueAs value enumerator </summary>
	Public Shared Function CvAs(ByVal poValue As Object, ByVal peValueAs As AppConvertAsEnum) As Object

		' Starts from the input, so NoConvert, AsObject and unlisted values come back unchanged.
		Dim loAnswer As Object = poValue

		Select Case peValueAs
			Case AppConvertAsEnum.AsString
				loAnswer = NetAppCore.CvStr(poValue, False)
			Case AppConvertAsEnum.AsInteger
				loAnswer = NetAppCore.CvInt(poValue)
			Case AppConvertAsEnum.AsDecimal
				loAnswer = NetAppCore.CvDec(poValue)
			' AsDouble also returns a Decimal, from CvDec.
			Case AppConvertAsEnum.AsDouble
				loAnswer = NetAppCore.CvDec(poValue)
			' AsDate returns formatted text from CvDate, not a Date value.
			Case AppConvertAsEnum.AsDate
				loAnswer = NetAppCore.CvDate(poValue)
			Case AppConvertAsEnum.AsBoolean
				loAnswer = NetAppCore.CvBool(poValue)
			Case Else
		End Select

		Return loAnswer

	End Function

#End Region

#Region " B R O W S E "

	''' <summary> open a Windows font box and return font after choice </summary>
	Public Shared Sub DialogFont(ByRef oOwnerForm As Windows.Forms.IWin32Window, ByRef poFontSet As System.Drawing.Font)
		' DoEvents before and after the modal dialog lets pending window messages run.
		Application.DoEvents()
		Using loDlg As New System.Windows.Forms.FontDialog
			With loDlg
				.Font = poFontSet
				If .ShowDialog(oOwnerForm) = DialogResult.OK Then
					' The caller's font reference is replaced only when the user presses OK.
					poFontSet = .Font
				End If
				.Dispose()
			End With
		End Using
		Application.DoEvents()
	End Sub

	''' <summary> open a Windows open file and return selected file, psTitle, psFilter are localized, result string FileName </summary>
	Public Shared Function DialogFileOpen(ByRef oOwnerForm As Windows.Forms.IWin32Window _
																				, ByVal psTitle As String _
																				, ByVal psFileName As String _
																				, ByVal psFilter As String _
																				) As String

		Dim lsAnswer As String = ""
		Application.DoEvents()

		' The title gets normal localization. The filter is localized with pipe conversion off,
		' because the dialog filter syntax uses '|' between descriptions and patterns, as in
		' 'Database|*.vdb'.
		LocalizeMessageByRef(psTitle)
		LocalizeMessageByRef(psFilter, False)

		Using ldlg As New Windows.Forms.OpenFileDialog
			With ldlg
				.Title = psTitle
				.Filter = psFilter
				.FileName = psFileName
				' Only existing files can be chosen.
				.CheckFileExists = True
				.ValidateNames = True
				If .ShowDialog(oOwnerForm) = System.Windows.Forms.DialogResult.OK Then
					' Cancel leaves the result as an empty string.
					lsAnswer = ldlg.FileName
				End If
				.Dispose()
			End With
		End Using

		Application.DoEvents()

		Return lsAnswer

	End Function

	''' <summary> open a Windows multi file select open file and return collection of all selected files, title and filter are localized </summary>
	Public Shared Function DialogFileMultiOpen(ByRef oOwnerForm As Windows.Forms.IWin32Window _
																						 , ByVal psTitle As String _
																						 , ByVal psFilter As String _
																						 ) As Microsoft.VisualBasic.Collection

		' An empty collection means the dialog was cancelled; otherwise the paths are added in
		' FileNames order, starting at index 1.
		Dim loFiles As New Microsoft.VisualBasic.Collection
		Dim lsFileName As String

		Application.DoEvents()

		LocalizeMessageByRef(psTitle)
		LocalizeMessageByRef(psFilter, False)

		Using ldlg As New Windows.Forms.OpenFileDialog
			With ldlg
				.Title = psTitle
				.Filter = psFilter
				.CheckFileExists = True
				.ValidateNames = True
				.Multiselect = True
				If .ShowDialog(oOwnerForm) = System.Windows.Forms.DialogResult.OK Then
					For Each lsFileName In ldlg.FileNames
						loFiles.Add(lsFileName)
					Next
				End If
				.Dispose()
			End With
		End Using

		Application.DoEvents()

		Return loFiles

	End Function

	''' <summary> open a Windows save file and return selected file, psTitle, psFilter are localized</summary>
	Public Shared Function DialogFileSave(ByRef oOwnerForm As Windows.Forms.IWin32Window _
																				, ByVal psTitle As String _
																				, ByVal psFileName As String _
																				, ByVal psFilter As String _
																				, ByVal psDefaultExt As String _
																				, Optional ByVal sInitialDirectory As String = "" _
																				) As String

		Dim lsAnswer As String = ""

		Application.DoEvents()

		LocalizeMessageByRef(psTitle)
		LocalizeMessageByRef(psFilter, False)
		' An empty starting directory falls back to the user's documents folder.
		If Len(sInitialDirectory) = 0 Then sInitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments

		Using ldlg As New Windows.Forms.SaveFileDialog
			With ldlg
				.Title = psTitle
				.Filter = psFilter
				.FileName = psFileName
				.DefaultExt = psDefaultExt
				.InitialDirectory = sInitialDirectory
				' AddExtension appends psDefaultExt when the typed name has no extension, and
				' OverwritePrompt asks before an existing file is replaced.
				.AddExtension = True
				.OverwritePrompt = True
				.SupportMultiDottedExtensions = True
				.ValidateNames = True
				If .ShowDialog(oOwnerForm) = System.Windows.Forms.DialogResult.OK Then
					lsAnswer = ldlg.FileName
				End If
				.Dispose()
			End With
		End Using

		Application.DoEvents()

		Return lsAnswer

	End Function

	''' <summary> open a Windows folder browser and return selected path </summary>
	Public Shared Function DialogPathOpen(ByRef oOwnerForm As Windows.Forms.IWin32Window _
																				, ByVal psPathName As String _
																				, Optional ByVal pbShowNewFolderButton As Boolean = True _
																				) As String

		Dim lsAnswer As String = ""
		Application.DoEvents()

		Using ldlg As New Windows.Forms.FolderBrowserDialog
			With ldlg
				' Starts at psPathName and returns the chosen folder, or an empty string on
				' cancel.
				.SelectedPath = psPathName
				.ShowNewFolderButton = pbShowNewFolderButton
				If .ShowDialog(oOwnerForm) = System.Windows.Forms.DialogResult.OK Then
					lsAnswer = ldlg.SelectedPath
				End If
				.Dispose()
			End With
		End Using

		Application.DoEvents()

		Return lsAnswer

	End Function

#End Region

#Region " F I L E   C O N T R O L "

	''' <summary> sospende il processo per una durata di pdSeconds  tipicamente 0.30 </summary>
	Public Shared Sub Delay(ByVal pdSeconds As Double)
		Dim start As Double
		Dim dTempWaitDone As Double
		' Busy loop on the clock in seconds, which runs on past midnight. The thread spins for
		' pdSeconds and processes no window messages, so nothing repaints meanwhile.
		start = Date.UtcNow.Ticks / TimeSpan.TicksPerSecond
		' The end time is in seconds as a Double; for example the wait windows' start + 0.5 ends
		' half a second later.
		dTempWaitDone = start + pdSeconds
		Do
		Loop While (Date.UtcNow.Ticks / TimeSpan.TicksPerSecond < dTempWaitDone)
	End Sub

#Region " T R I M "

	''' <summary> Rimuove gli spazi all'inizio ed alla fine e 
	''' trasforma in spazi tutti i caratteri nella stringa che sono inferiori allo spazio </summary>
	Public Shared Function TrimAll(ByVal psText As String) As String
		TrimAllByRef(psText)
		Return psText
	End Function
	''' <summary> Rimuove gli spazi all'inizio ed alla fine e 
	''' trasforma in spazi tutti i caratteri nella stringa che sono inferiori allo spazio </summary>
	Public Shared Sub TrimAllByRef(ByRef psText As String)

		Dim lsSP As String = " "
		Dim li As Integer

		' Control characters become spaces only in the leading run and, after a trim, in the
		' trailing run; for example vbCrLf & 'abc' & vbTab becomes 'abc'. Control characters
		' between printable ones stay.
		If Len(psText) Then
			For li = 1 To Len(psText) Step 1
				If Asc(Mid(psText, li, 1)) >= 32 Then Exit For
				' Mid assignment overwrites one character in place.
				Mid(psText, li, 1) = lsSP
			Next
			psText = Trim(psText)
			If Len(psText) Then
				For li = Len(psText) To 1 Step -1
					If Asc(Mid(psText, li, 1)) >= 32 Then Exit For
					Mid(psText, li, 1) = lsSP
				Next
				psText = Trim(psText)
			End If
		End If

	End Sub

#End Region

	''' <summary> return path ending with a backslash, or without it when pbSlashRemove </summary>
	Public Shared Function PathSlash(ByVal psPath As String _
																	 , Optional ByVal pbSlashRemove As Boolean = False _
																	 ) As String
		' 'C:\data' becomes 'C:\data\', and with pbSlashRemove 'C:\data\' becomes 'C:\data'; only
		' one trailing backslash is added or removed.
		If pbSlashRemove Then
			If psPath.EndsWith("\") Then psPath = psPath.Remove(psPath.Length - 1)
		Else
			If psPath.EndsWith("\") = False Then psPath += "\"
		End If
		Return psPath
	End Function

	''' <summary> return file token defined in enum peTokenReturn </summary>
	Public Shared Function FileNameToken(ByVal psFullName As String _
																			 , Optional ByVal peTokenReturn As AppFileNameTokenEnum = AppFileNameTokenEnum.FileName _
																			 ) As String

		Dim lsAnswer As String = ""
		' FileInfo only parses the path here, and the file need not exist; 'C:\app\System.vdb'
		' gives 'System.vdb', 'vdb' or 'C:\app'.
		Dim loFileInfo As New System.IO.FileInfo(psFullName)

		Select Case peTokenReturn
			Case AppFileNameTokenEnum.FileName
				lsAnswer = loFileInfo.Name
			Case AppFileNameTokenEnum.FileExtension
				lsAnswer = loFileInfo.Extension
				If lsAnswer.StartsWith(".") Then lsAnswer = Mid(lsAnswer, 2)
			Case AppFileNameTokenEnum.DirectoryName
				lsAnswer = loFileInfo.DirectoryName
		End Select

		Return lsAnswer

	End Function


	''' <summary> verifica che il nome di un file non contenga caratteri non compatibili con il sistema opertativo</summary>
	Public Shared Function FileNameGood(ByVal psFileName As String) As Boolean
		Dim lbAnswer As Boolean = True
		Dim lsSpec = "\/:*?<>|""" 'caratteri non consentiti nel nome di un file
		Dim li As Integer
		' Any of the nine listed characters makes the name invalid, as in 'a:b.txt'; an empty name
		' passes.
		For li = 1 To Len(psFileName) Step 1
			If InStr(lsSpec, Mid(psFileName, li, 1)) Then
				lbAnswer = False
				Exit For
			End If
		Next
		Return lbAnswer
	End Function
	''' <summary> normalizza il nome di un file eliminando caratteri non compatibili con il sistema opertativo</summary>
	Public Shared Function FileNameNormalize(ByVal psFileName As String) As String
		Dim lsSpec = "\/:*?<>|""" 'caratteri non consentiti nel nome di un file
		Dim li As Integer
		' Each listed character becomes '_', so 'a/b?.txt' becomes 'a_b_.txt'.
		For li = 1 To Len(lsSpec) Step 1
			psFileName = Replace(psFileName, Mid(lsSpec, li, 1), "_")
		Next
		Return psFileName
	End Function

	''' <summary>
	''' Reads the whole file as UTF-8 through the encoding overload.
	''' </summary>
	Public Shared Function FileRead(ByVal psFileName As String) As String
		Dim lsAnswer As String = FileRead(psFileName, System.Text.Encoding.UTF8)
		Return lsAnswer
	End Function

	''' <summary>
	''' Returns the file's text in the given encoding, or UTF-8 when it is Nothing. A missing file
	''' returns an empty string with no message; a read error shows a message and also returns an
	''' empty string.
	''' </summary>
	Public Shared Function FileRead(ByVal psFileName As String, ByVal peEncoding As System.Text.Encoding) As String
		Dim lsAnswer As String = ""
		If My.Computer.FileSystem.FileExists(psFileName) Then
			Try
				If peEncoding Is Nothing Then peEncoding = System.Text.Encoding.UTF8
				lsAnswer = My.Computer.FileSystem.ReadAllText(psFileName, peEncoding)
			Catch ex As Exception
				ShowError(ex.Message)
			End Try
		End If
		Return lsAnswer
	End Function

	''' <summary>
	''' Writes the text as UTF-8 through the encoding overload, replacing the file unless pbAppend
	''' is True.
	''' </summary>
	Public Shared Function FileWrite(ByVal psFileName As String, ByVal psBuffer As String, Optional ByVal pbAppend As Boolean = False) As Boolean
		Dim lbAnswer As Boolean = FileWrite(psFileName, psBuffer, System.Text.Encoding.UTF8, pbAppend)
		Return lbAnswer
	End Function

	''' <summary>
	''' Encodes the buffer and writes the bytes, creating or replacing the file, or appending with
	''' pbAppend; Encoding.GetBytes adds no byte-order mark. On failure it shows an error box and
	''' returns False.
	''' </summary>
	Public Shared Function FileWrite(ByVal psFileName As String, ByVal psBuffer As String, ByVal peEncoding As System.Text.Encoding, Optional ByVal pbAppend As Boolean = False) As Boolean
		Dim lbAnswer As Boolean = True
		Try
			Dim laBytes As Byte() = peEncoding.GetBytes(psBuffer)
			My.Computer.FileSystem.WriteAllBytes(psFileName, laBytes, pbAppend)
		Catch ex As Exception
			lbAnswer = False
			ShowError(ex.Message)
		End Try
		Return lbAnswer
	End Function

	''' <summary> legge lo stato della connessione internet </summary>
	Public Shared Function InternetConnected() As Boolean
		Dim i As Integer = 0
		' Only the Boolean result is returned; the connection-type flags written into i are
		' dropped.
		Dim bRet As Boolean = InternetGetConnectedState(i, 0)
		Return bRet
	End Function

#End Region

	''' <summary>
	''' Holds the program-wide state in Shared fields: the owner form, the {n} shared values, cached
	''' messages, Krypton switches, language flags, the system and user info dictionaries, input
	''' filters and database settings. NetAppCore methods read and write these fields directly,
	''' without an instance.
	''' </summary>
	Public Structure AppSettings

#Region " V A R "

		''' <summary>
		''' Owner passed to both message box variants in ShowMsgBox.
		''' </summary>
		Public Shared MainForm As System.Windows.Forms.Form = Nothing 'Form is called by variable

		''' <summary> a structure needs an instance member </summary>
		Public z_dummy As Integer

#Region " S H A R E D "

		''' <summary>
		''' Created lazily by AppSharedSet or AppSharedSetValues; holds the texts that fill {n}
		''' placeholders.
		''' </summary>
		Public Shared SharedValues As Collections.Generic.Dictionary(Of Integer, String)
		''' <summary>
		''' Message cache filled by LocalizeMessageLoad, keyed by message ID.
		''' </summary>
		Public Shared LoadedMessages As Collections.Generic.Dictionary(Of Integer, String)

#End Region

#Region " K R Y P T O N "

		''' <summary>
		''' Set by KryptonINIT and read by ShowMsgBox to choose the Krypton box.
		''' </summary>
		Public Shared KryptonAllowFormChrome As Boolean = False
		Public Shared KryptonApplyToolstrips As Boolean = False

#End Region

#Region " L A N G U A G E S "

		''' <summary> current application window language </summary>
		Public Shared sLanguage As String = ""
		''' <summary> is language for windows is ITA ? </summary>
		Public Shared bLanguageIsITA As Boolean = False
		''' <summary> is language for windows is NOT ITA ? </summary>
		Public Shared bLanguageIsNotITA As Boolean = False
		''' <summary>
		''' Enabled by LocalizeMessageLoad; lets LocalizeMessageByRef query System.vdb for IDs above
		''' the cached range.
		''' </summary>
		Public Shared bMessageSystemVdbUse As Boolean = False
		''' <summary> loaded messages max id when language is NOT ITA </summary>
		Public Shared iLoadedMessageMaxID As Integer = 0

#End Region

#Region " A P P I N F O "

		''' <summary> infos by file system </summary>
		Public Shared SystemInfo As New Collections.Generic.Dictionary(Of String, String)
		''' <summary> infos by current user selection </summary>
		Public Shared UserInfo As New Collections.Generic.Dictionary(Of String, String)

#End Region

#Region " W I N D O W S "

		''' <summary> thousand separator </summary>
		Public Shared sCurThousandSep As String = "."
		''' <summary> date format </summary>
		Public Shared sDateFormat As String = "dd/MM/yyyy"
		''' <summary> machera di caratteri permessa in input </summary>
		Public Shared sEditFilterNumber As String = "- 0123456789"
		''' <summary>
		''' Decimal input allows digits, space, minus, and both '.' and ',' as separators.
		''' </summary>
		Public Shared sEditFilterDecimal As String = "- 0123456789.,"
		Public Shared sEditFilterDate As String = "0123456789 -/"
		''' <summary>
		''' Bit input accepts only '0', a space and '1'.
		''' </summary>
		Public Shared sEditFilterBit As String = "0 1"

#End Region

#Region " D A T A B A S E   V D B "
		''' <summary>
		''' Rows affected by the last VistaDbExecute; reset to 0 on each call.
		''' </summary>
		Public Shared DbExecuteRecordsAffected As Integer = 0
		''' <summary>
		''' Error text from the last VistaDbExecute run with pbShowError False.
		''' </summary>
		Public Shared DbExecuteErrorText As String = ""
		''' <summary> current database password </summary>
		Public Shared DbPassword As String = ""

#End Region

#End Region

	End Structure

#Region " E N U M "

	''' <summary>
	''' Target type for CvAs and VistaDbRead. NoConvert (-1) makes VistaDbRead skip CvAs, while
	''' AsObject passes through CvAs unchanged.
	''' </summary>
	Public Enum AppConvertAsEnum As Integer
		NoConvert = -1
		AsString = 1
		AsInteger = 2
		AsDecimal = 3
		AsDouble = 4
		AsDate = 5
		AsBoolean = 6
		AsObject = 7
	End Enum

	''' <summary>
	''' Part of a path returned by FileNameToken.
	''' </summary>
	Public Enum AppFileNameTokenEnum As Integer
		FileName = 0
		DirectoryName = 1
		FileExtension = 2
	End Enum

	''' <summary>
	''' Icon choice; ShowMessage turns each value into a prefix, and iconDefault into none.
	''' </summary>
	Public Enum AppMessageIconEnum As Integer
		iconDefault = 0
		iconInformation = 1
		iconQuestion = 2
		iconExclamation = 3
		iconWarning = 4
	End Enum

	''' <summary>
	''' Two-way result of ShowMsgBox: positive answers (OK, Yes, Retry) against everything else.
	''' </summary>
	Public Enum AppMessageResponseEnum As Integer
		NoUndo = 0
		OkYesRetry = 1
	End Enum

	Public Enum AppMessageStyleDefaultEnum As Integer
		defaultOK = 0
		defaultWAIT_popup = 1
		defaultALERT_popup = 2
	End Enum

	''' <summary>
	''' Each value maps to a two-letter token in ShowMessage; for the two-button styles, the part
	''' after the underscore names the default button.
	''' </summary>
	Public Enum AppMessageStyleEnum As Integer
		OK_ok = 0
		OK_ko = 1
		OkUndo_ok = 2
		OkUndo_undo = 3
		YesNo_yes = 4
		YesNo_no = 5
		RetryUndo_retry = 6
		RetryUndo_undo = 7
		WAIT_box = 8
		WAIT_popup = 9
	End Enum

	''' <summary>
	''' Result of SystemTypeIs and ObjectTypeIs; CvStr treats isUnknown and isBinary alike.
	''' </summary>
	Public Enum AppObjectTypeIsEnum As Integer
		isUnknown = 0
		isString = 1
		isNumeric = 2
		isDate = 3
		isBinary = 4
		isBoolean = 5
		isDecimal = 6
	End Enum

	''' <summary> named indexes of the shared values set by AppSharedSet: both are the {0} of the message that follows </summary>
	Public Enum AppSharedGetEnum As Integer
		appEmail = 0
		grid_ExportFile = 0
	End Enum

	''' <summary>
	''' Filter choice for TextKeyPress and GridKeyPress. bySystemType is resolved from the column
	''' type in GridKeyPress and lets everything through in TextKeyPress.
	''' </summary>
	Public Enum EditTypeSimpleEnum As Integer
		bySystemType = 0
		editInteger = 1
		editDecimal = 2
		editDate = 3
		editBit = 4
	End Enum

	Public Enum EditorLanguageEnum As Integer
		seSQL = 0
		seText = 1
	End Enum

	''' <summary>
	''' Commands handled by TGrid_Command, coming from a toolbar or a menu.
	''' </summary>
	Public Enum GridCommandEnum As Integer
		DataPrint = 0
		DataExport = 1
		DataPrintAndExport = 2
		ClearFilterbar = 3
		ColsSizeAuto = 4
		ColsSizeEqual = 5
		ColsOpenAll = 6
		Font = 7
		SelRows = 8
		SelCols = 9
		HideSelCols = 10
		AllowSortOn = 11
		AllowSortOff = 12
		FieldsList = 13
		FieldsProperties = 14
		ViewNormal = 15
		ViewInverted = 16
		ViewAlternate = 17
		ViewMultipleLines = 18
		ViewMultipleLinesFixed = 19
		ViewForm = 20
		ViewGroupBy = 21
		GroupExpand = 22
		GroupCollapse = 23
	End Enum

#End Region

End Class
