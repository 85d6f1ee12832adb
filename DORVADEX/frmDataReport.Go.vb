' Sets up and shows a modal report dialog whose print or export page is chosen by a grid command.
' Go stores the grid, title, computer name and a new print document in form fields, refreshes
' printers, localizes when needed and then blocks in ShowDialog. The undo buttons hide the form,
' and closing it disposes both print documents.
Imports System.Drawing.Printing

Partial Public Class frmDataReport
	Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

#Region "Controls"
#End Region

#Region "Menu Commands"
	Public Sub Go( _
				ByVal peCommand As NetAppCore.GridCommandEnum, _
				ByRef poGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid, _
				ByVal psReportTitle As String)

		Me.StartPosition = FormStartPosition.CenterScreen
		Me.MinimizeBox = False
		Me.ShowInTaskbar = False
		Me.TopLevel = True
		Me.KeyPreview = True
		Me.Text = "Report"
		RptPrintCopies.Value = 1

		' Print hides page 1 and export hides page 0. Print-and-export keeps both pages and opens
		' on page 0. Any other command leaves the navigator as it was.
		Select Case peCommand
			Case NetAppCore.GridCommandEnum.DataPrint
				Me.navBack.SelectedIndex = 0
				Me.navBack.Pages(1).Visible = False
			Case NetAppCore.GridCommandEnum.DataExport
				Me.navBack.SelectedIndex = 1
				Me.navBack.Pages(0).Visible = False
			Case NetAppCore.GridCommandEnum.DataPrintAndExport
				Me.navBack.SelectedIndex = 0
		End Select

		moGrid = poGrid
		msReportTitle = psReportTitle
		msComputerName = My.Computer.Name
		mcPrintDocument = New PrintDocument

		Me.RefreshPrinters()

		If NetAppCore.AppSettings.bLanguageIsNotITA Then
			NetAppCore.LocalizeApply(NetAppCore.AppSettings.sLanguage, Me, Nothing, Nothing)
		End If

		' Blocks until the form is hidden or closed.
		Me.ShowDialog()

	End Sub

	Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		' Ctrl+Alt+Up or Down localizes the form again, with a wait cursor shown during the call.
		If e.Control AndAlso e.Alt Then
			Select Case e.KeyCode
				Case Keys.Up, Keys.Down
					Me.Cursor = Cursors.WaitCursor
					NetAppCore.LocalizeForm(Me, Nothing, Nothing)
					Me.Cursor = Cursors.Default
			End Select
		End If
	End Sub

	Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		' Any exception from either Dispose is swallowed, so closing never fails on an unset
		' document.
		Try
			mcPrintDocument.Dispose()
			mcC1PrintDocument.Dispose()
		Catch ex As Exception
			' do nothing, just avoid exception
		End Try
	End Sub

	Private Sub cmdUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUndo1.Click, cmdUndo2.Click
		' Hiding a modal form makes ShowDialog in Go return.
		Me.Hide()
	End Sub

#End Region

#Region "Variables"
#End Region

End Class
