''' <summary>
''' Lets the user edit a connection string as a name/value grid and returns the rebuilt string. Go
''' splits the string into grid rows, shows the form modally and, once it is hidden, returns
''' msReturn. OK rebuilds the string from the grid, Undo restores the "{UNDO}" marker, and Test
''' tries an OLE DB connection with the rebuilt string. The grid handlers commit edits and deletions
''' so that StringBuild reads current values.
''' </summary>
Public Class frmConnectionString
    ''' <summary>
    ''' Starts as "{UNDO}", so closing the dialog without OK on a fresh form returns the marker
    ''' rather than a string.
    ''' </summary>
    Dim msReturn As String = "{UNDO}"

    '
    ' *****************************************************************************
    ' SubName     : Go
    ' Description : Carica gestore stringhe passando la stringa da decodificare
    ' *****************************************************************************
    '
    Friend Function Go(ByVal psCaption As String, ByVal psConnect As String, ByVal psInfo As String) As String
        ' Lets the form see Ctrl+Alt+Up/Down in Me_KeyDown even when a grid cell has focus.
        Me.KeyPreview = True
        Me.Text = psCaption
        txtInfo.Text = psInfo

        'Applica setting grid
        NetAppCore.TGrid_Style(tgData, False)
        tgData.EmptyRows = False

        tgData.FilterBar = False

        'Suddivide la stringa di connessione passata in una tabella a due
        'colonne formate da campo/valore che verranno mostrate tramite
        'la griglia.
        StringSplit(psConnect)

        '
        ' Lingua
        '
        If NetAppCore.AppSettings.bLanguageIsNotITA = True Then
            NetAppCore.LocalizeApply(NetAppCore.AppSettings.sLanguage, Me, ToolTip1, Nothing)
        End If

        'Visualizza gestore stringhe
        Me.ShowDialog()

        ' ShowDialog blocks until cmdOk or cmdUndo hides the form, so this reads the value those
        ' handlers set.
        Return msReturn
    End Function

    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.Control = True AndAlso e.Alt = True Then
            Select Case e.KeyCode
                ' Only Up or Down with Ctrl+Alt reaches LocalizeForm; every other key exits.
                Case Keys.Up, Keys.Down
                Case Else
                    Exit Sub
            End Select
            Me.Cursor = Cursors.WaitCursor
            NetAppCore.LocalizeForm(Me, Nothing, Nothing)
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        msReturn = Me.StringBuild
        Me.Hide()
    End Sub

    Private Sub cmdUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUndo.Click
        msReturn = "{UNDO}"
        Me.Hide()
    End Sub

    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click
        Me.Cursor = Cursors.WaitCursor

        ' Tests the string as currently edited in the grid, not psConnect; only success shows a
        ' message here.
        If NetAppOLEDB.OleDbConnOk(Me.StringBuild) Then
            NetAppCore.ShowMessageOk(":#300#:Connessione riuscita.")
        End If

        Me.Cursor = Cursors.Default
    End Sub

    '
    ' *****************************************************************************
    ' Private SubName     : Me.StringSplit(ByVal psString As String)
    ' Description  : Suddivide la stringa di connessione ed inserisce le
    '                informazioni nella griglia di gestione.
    ' *****************************************************************************
    '
    Private Sub StringSplit(ByVal psString As String)
        Dim lsPairs() As String
        Dim i As Integer
        Dim lsPair As String

        Me.tgData.SetDataBinding()
        ' For example, "Provider=X;Data Source=db;" yields "Provider=X", "Data Source=db" and a
        ' trailing empty piece.
        lsPairs = psString.Split(";"c)
        For i = 0 To lsPairs.Length - 1
            lsPair = lsPairs(i)
            ' Len returns a nonzero Integer, which counts as True, so empty pieces from ";;" or a
            ' trailing ";" add no row.
            If Len(lsPair) Then
                Me.tgData.AddRow(lsPair, "="c)
            End If
        Next
        tgData.Rebind(True)
    End Sub

    Private Function StringBuild() As String
        Dim i As Integer
        Dim lsRet As String = ""
        Dim lsName As String = ""
        Dim lsValue As String = ""
        '
        ' Legge la griglia e riconcatena la stringa dei comandi
        ' rispettando lo standard.
        '
        For i = 0 To Me.tgData.RowCount - 1
            ' Both cells are trimmed, so " User ID " and " sa" rebuild as "User ID=sa;".
            lsName = NetAppCore.CvStr(tgData.Item(i, 0), False).Trim
            lsValue = NetAppCore.CvStr(tgData.Item(i, 1), False).Trim
            ' Rows with a blank name are dropped, even if they hold a value.
            If Len(lsName) Then
                ' Each pair gets its own trailing ";", so two rows give "A=1;B=2;".
                lsRet = lsRet & lsName & "=" & lsValue & ";"
            End If
        Next
        StringBuild = lsRet
    End Function

    Private Sub tgData_AfterColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles tgData.AfterColUpdate
        ' Commits the edited cell so StringBuild reads the new value.
        tgData.UpdateData()
    End Sub

    Private Sub tgData_AfterDelete(ByVal sender As Object, ByVal e As System.EventArgs) Handles tgData.AfterDelete
        tgData.UpdateData()
    End Sub
End Class
