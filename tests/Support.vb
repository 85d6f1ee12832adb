<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary> What the tests share: a fresh database, the program's main form, modal windows answered in turn. </summary>
Friend Module Support

    ''' <summary> The program's folder: System.vdb, the key file and the stand-ins' files lie here. </summary>
    Friend ReadOnly Folder As String = IO.Path.GetDirectoryName(GetType(VatCheckService.frmMain).Assembly.Location)
    Friend ReadOnly DatabaseFile As String = IO.Path.Combine(Folder, "System.vdb")

    ''' <summary> Puts back the shipped System.vdb (a copy of the built one beside it), removes the key file and User.vdb, clears shared values. </summary>
    Friend Sub FreshStart(Optional ByVal psLanguage As String = "")
        Mono.Data.Sqlite.SqliteConnection.ClearAllPools()
        IO.File.Copy(DatabaseFile & ".shipped", DatabaseFile, True)
        IO.File.Delete(IO.Path.Combine(Folder, "NetAppRun.sid"))
        IO.File.Delete(IO.Path.Combine(Folder, "User.vdb"))
        If psLanguage <> "" Then Sql("UPDATE AppInfo SET ItemValue = '" & psLanguage & "' WHERE ItemID = 'Language'")
        AppSettings.sLanguage = ""
        AppSettings.bLanguageIsITA = False
        AppSettings.bLanguageIsNotITA = False
        AppSettings.bMessageSystemVdbUse = False
        AppSettings.iLoadedMessageMaxID = 0
        AppSettings.LoadedMessages = Nothing
        AppSharedClear()
    End Sub

    ''' <summary> Runs SQL on System.vdb directly (SQLite), for arranging and checking data. </summary>
    Friend Function Sql(ByVal psSql As String) As Object
        Using oConn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & DatabaseFile)
            oConn.Open()
            Using oCmd As New Mono.Data.Sqlite.SqliteCommand(psSql, oConn)
                Return oCmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Shows the program's main form as the program does (Load, then Shown), answering its start windows (the About
    ''' dialog of demo mode; on a first start the international settings before it).
    ''' </summary>
    Friend Function OpenMain(ByVal poAnswers As Answers, Optional ByVal pnWindows As Integer = 1) As VatCheckService.frmMain
        Dim oForm As New VatCheckService.frmMain
        Dim nSeen As Integer = poAnswers.Texts.Count + pnWindows
        oForm.Show()
        Pump(Function() Not oForm.Visible OrElse oForm.Enabled AndAlso poAnswers.Texts.Count >= nSeen)
        Return oForm
    End Function

    ''' <summary> Starts the main form (see OpenMain), answering the About dialog of demo mode. </summary>
    Friend Function StartMain() As VatCheckService.frmMain
        Using oAnswers As New Answers(Answers.Click("cmdOk"))
            Return OpenMain(oAnswers)
        End Using
    End Function

    ''' <summary> The DataGridView inside a grid of the program. </summary>
    Friend Function InnerGrid(ByVal poGrid As Control) As DataGridView
        Return Answers.AllControls(poGrid).OfType(Of DataGridView)().First()
    End Function

    ''' <summary> Types a value into a cell as the user does, and leaves the editor. </summary>
    Friend Sub TypeInCell(ByVal poGrid As DataGridView, ByVal piCol As Integer, ByVal piRow As Integer, ByVal psText As String)
        poGrid.CurrentCell = poGrid(piCol, piRow)
        poGrid.BeginEdit(False)
        poGrid.EditingControl.Text = psText
        poGrid.EndEdit()
    End Sub

    ''' <summary> Clicks a tool strip or menu item as the mouse does: its strip raises ItemClicked. </summary>
    Friend Sub ClickItem(ByVal poItem As ToolStripItem)
        CallPrivate(poItem.Owner, "OnItemClicked", New ToolStripItemClickedEventArgs(poItem))
        Application.DoEvents()
    End Sub

    ''' <summary> Processes window messages until the condition holds (at most 30 s). </summary>
    Friend Sub Pump(ByVal pCondition As Func(Of Boolean))
        Dim dEnd As Date = Now.AddSeconds(30)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop Until pCondition() OrElse Now > dEnd
        Application.DoEvents()
    End Sub

    ''' <summary> Calls a private member of the program's code, as its own handlers do. </summary>
    Friend Function CallPrivate(ByVal poTarget As Object, ByVal psName As String, ParamArray paArgs As Object()) As Object
        Dim oMethod As Reflection.MethodInfo = poTarget.GetType().GetMethod(psName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public)
        Return oMethod.Invoke(poTarget, paArgs)
    End Function

End Module

''' <summary>
''' Answers in order, by a timer on the test's thread, the modal windows the code under test opens (message boxes and
''' the program's dialogs), and keeps their texts. A window with no answer left is cancelled and marked unexpected.
''' </summary>
Friend Class Answers
    Implements IDisposable

    Private ReadOnly moTimer As New Timer With {.Interval = 50}
    Private ReadOnly moQueue As New Queue(Of Action(Of Form))
    Private ReadOnly moDone As New List(Of Form)
    Friend ReadOnly Texts As New List(Of String)

    Friend Sub New(ParamArray paAnswers As Action(Of Form)())
        For Each oAnswer As Action(Of Form) In paAnswers
            moQueue.Enqueue(oAnswer)
        Next
        AddHandler moTimer.Tick, AddressOf Answer
        moTimer.Start()
    End Sub

    ''' <summary> Queues more answers, after those still pending. </summary>
    Friend Sub Add(ParamArray paAnswers As Action(Of Form)())
        For Each oAnswer As Action(Of Form) In paAnswers
            moQueue.Enqueue(oAnswer)
        Next
    End Sub

    Friend ReadOnly Property Pending As Integer
        Get
            Return moQueue.Count
        End Get
    End Property

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        For Each oForm As Form In Application.OpenForms.Cast(Of Form).ToList()
            If oForm.Modal AndAlso oForm.Visible AndAlso Not moDone.Contains(oForm) Then
                moDone.Add(oForm)
                Texts.Add(TextOf(oForm))
                If moQueue.Count > 0 Then
                    moQueue.Dequeue()(oForm)
                Else
                    Texts.Add("(unexpected)")
                    oForm.DialogResult = DialogResult.Cancel
                End If
            End If
        Next
    End Sub

    ''' <summary> The window's caption and, for a message box, its message. </summary>
    Private Shared Function TextOf(ByVal poForm As Form) As String
        Dim sText As String = poForm.Text
        For Each oField As Reflection.FieldInfo In poForm.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            If oField.FieldType Is GetType(String) AndAlso oField.DeclaringType Is poForm.GetType() Then sText &= " | " & CStr(oField.GetValue(poForm))
        Next
        Return sText
    End Function

    ''' <summary> Presses the button that gives this result (a message box's OK, Yes, No, ...). </summary>
    Friend Shared Function Press(ByVal peResult As DialogResult) As Action(Of Form)
        Return Sub(oForm)
                   For Each oButton As Button In AllControls(oForm).OfType(Of Button)()
                       If oButton.DialogResult = peResult Then oButton.PerformClick() : Return
                   Next
                   oForm.DialogResult = peResult
               End Sub
    End Function

    ''' <summary> Runs a step posted on the answered window's own loop, so the windows it opens get answered too. </summary>
    Friend Shared Function Later(ByVal pStep As Action(Of Form)) As Action(Of Form)
        Return Sub(oForm) oForm.BeginInvoke(Sub() pStep(oForm))
    End Function

    ''' <summary> Clicks the named button of a dialog, after an optional preparation. </summary>
    Friend Shared Function Click(ByVal psButton As String, Optional ByVal pPrepare As Action(Of Form) = Nothing) As Action(Of Form)
        Return Sub(oForm)
                   If pPrepare IsNot Nothing Then pPrepare(oForm)
                   CType(oForm.Controls.Find(psButton, True)(0), Button).PerformClick()
               End Sub
    End Function

    Friend Shared Function AllControls(ByVal poParent As Control) As IEnumerable(Of Control)
        Return poParent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    Friend Sub Dispose() Implements IDisposable.Dispose
        moTimer.Dispose()
    End Sub

End Class
