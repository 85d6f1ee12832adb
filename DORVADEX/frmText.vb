' Text viewer form whose toolbar zooms a rich text box and saves its contents to a file. Buttons
' are told apart by their Tag string, compared in lower case. Their tooltips are set in Italian or
' English when the form is built.
Option Explicit On
Option Strict On

Public Class frmText

    Private Sub stripText_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles stripText.ItemClicked
        Dim lsFnz As String = CvStr(e.ClickedItem.Tag, False)
        Select Case lsFnz.ToLower
            Case "font"
                ' Zoom grows by 0.1 while below 1.5 and otherwise returns to 1. For example, 1.45
                ' becomes 1.55, and the next click resets it to 1.
                rtfText.ZoomFactor = CSng(IIf(rtfText.ZoomFactor < 1.5, rtfText.ZoomFactor + 0.1, 1))

            Case "save"
                Dim lsFileName As String = DialogFileSave(Me, ":#131#:Salva su file", "", ":#133#:File RTF (*.rtf)|*.rtf|File di testo (*.txt)|*.txt|Tutti i file (*.*)|*.*", ".rtf", "")
                If Len(lsFileName) <> 0 Then
                    Me.Cursor = Cursors.WaitCursor
                    ' Only a name ending in .rtf, in any letter case, keeps the formatting; any
                    ' other name is written as plain text.
                    If lsFileName.ToLower.EndsWith(".rtf") Then
                        rtfText.SaveFile(lsFileName, RichTextBoxStreamType.RichText)
                    Else
                        rtfText.SaveFile(lsFileName, RichTextBoxStreamType.PlainText)
                    End If
                    AppSharedSet(0, lsFileName)
                    ShowMessageOk(":#116#:Salvataggio su file {0} eseguito.")
                    Me.Cursor = Cursors.Default
                End If
        End Select
    End Sub


    Public Sub New()
        InitializeComponent()
        stripButton1.ToolTipText = CStr(IIf(AppSettings.bLanguageIsITA, "Aumenta dimensione font", "Font size"))
        stripButton2.ToolTipText = CStr(IIf(AppSettings.bLanguageIsITA, "Salva su file", "Save to file"))
    End Sub
End Class
