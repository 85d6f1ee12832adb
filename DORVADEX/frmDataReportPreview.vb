' Shows a report document in a C1 preview control, and either prints it at once or opens it as a
' maximized modal dialog. Go is the only entry point: it configures the preview, applies
' localization, then prints or shows the form, and finally closes it. PreviewPrint reads the
' document and printer settings back from the preview control that Go filled in. The menu handlers
' and the Ctrl+Alt key handler change the view only after the form is shown.
Imports C1.C1Report
Imports C1.C1Preview
Imports C1.Win.C1Preview
Imports System.Drawing.Printing

Public Class frmDataReportPreview


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public Sub Go(ByVal poDocument As Object, _
                   ByRef pPrinterSettings As PrinterSettings, _
                   pbPrintSoon As Boolean, _
                   psErrorInfoEx As String _
                  )
        Dim bNoError As Boolean = True

        Me.WindowState = FormWindowState.Maximized
        ' Key preview lets Me_KeyDown receive keystrokes before the preview control does.
        Me.KeyPreview = True


        Try

            With C1Preview
                .StatusBarVisible = False
                .TextSearchPanelVisible = False
                .NavigationPanelVisible = False

                .PreviewPane.ShowRulers = 0
                .PreviewPane.ZoomMode = CType(4, C1.Win.C1Preview.ZoomModeEnum)
                .PreviewPane.ZoomFactor = 0.75

                ' The printer settings are stored on the pane because PreviewPrint reads them back
                ' from there rather than from the parameter.
                .PreviewPane.PrinterSettings = pPrinterSettings

                ' Set the preview control to the report document.
                .Document = poDocument

            End With

        Catch ex As Exception
            ' A setup failure skips both printing and the dialog, so the form just closes.
            bNoError = False
            ShowMessage(AppMessageStyleEnum.WAIT_box, "")
            ShowError(ex.Message, psErrorInfoEx)
        End Try

        If AppSettings.bLanguageIsNotITA Then
            LocalizeApply(AppSettings.sLanguage, Me, Nothing, Nothing)
        End If

        ' The wait box call runs on every path, so after a failure it runs twice.
        ShowMessage(AppMessageStyleEnum.WAIT_box, "")

        If bNoError Then

            If pbPrintSoon Then

                ' Print Report
                PreviewPrint()

            Else
                Me.MinimizeBox = False
                Me.ShowInTaskbar = False

                Me.TopLevel = True

                ' ShowDialog blocks until the user closes the form, and only then does Close run.
                Me.ShowDialog()
            End If
        End If

        Me.Close()
    End Sub
    Private Sub Me_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Only Ctrl+Alt with Up or Down localizes the form again.
        If e.Control AndAlso e.Alt Then
            Select Case e.KeyCode
                Case Keys.Up, Keys.Down
                    Me.Cursor = Cursors.WaitCursor
                    LocalizeForm(Me, Nothing, Nothing)
                    Me.Cursor = Cursors.Default
            End Select
        End If

    End Sub

    Private Sub PreviewPrint()
        Dim PrintManager As C1PrintManager

        Try

            PrintManager = New C1PrintManager

            With PrintManager

                ' The print uses whatever document and print options the preview holds.
                .Document = C1Preview.Document

                .PrintOptions = C1Preview.PreviewPane.PrintOptions

                .Print(C1Preview.PreviewPane.PrinterSettings, _
                       C1Preview.PreviewPane.PrinterSettings.DefaultPageSettings)
            End With

        Catch ex As Exception
            ShowError(ex.Message)
        End Try

    End Sub
    Private Sub menuOutLine_Click(sender As Object, e As EventArgs) Handles menuOutLine.Click
        menuOutLine.Checked = Not menuOutLine.Checked
        C1Preview.NavigationPanelVisible = menuOutLine.Checked
    End Sub
    Private Sub menuRules_Click(sender As Object, e As EventArgs) Handles menuRules.Click
        menuRules.Checked = Not menuRules.Checked
        ' Checked has already been flipped, so it gives the new state.
        If menuRules.Checked Then
            C1Preview.PreviewPane.ShowRulers = 3
        Else
            C1Preview.PreviewPane.ShowRulers = 0
        End If
    End Sub

End Class
