' Shows a modal dialog for choosing an interface language, date format and thousands separator. Go
' fills defaults for empty inputs, loads visible language codes and descriptions from the
' AppLanguage table, presets the controls and waits on ShowDialog. The OK and Undo buttons record
' the outcome in mbReturnOk and hide the form, and Go writes the choices back through its ByRef
' arguments only after OK.
Imports System.Windows.Forms

Public Class frmLocalizeSettings

    ''' <summary>
    ''' Set only by the OK and Undo buttons; closing the window another way leaves its previous
    ''' value.
    ''' </summary>
    Private mbReturnOk As Boolean = False
    ''' <summary>
    ''' Maps language code to description: keys fill the list and values feed the description label.
    ''' </summary>
    Private mdLanguages As Dictionary(Of String, String)

    Function Go(ByVal pbAllowUndo As Boolean, _
                ByRef psLanguage As String, _
                ByRef psDateFormat As String, _
                ByRef psCurThousandSep As String) As Boolean

        Dim sDBFile As String = My.Application.Info.DirectoryPath & "\System.vdb"
        Dim sSql As String = "Select ItemID, ItemValue From dbo.[AppLanguage] Where IsNull(ItemVisible, 0) <> 0 Order By ItemSort"
        Dim dr As VistaDB.Provider.VistaDBDataReader = Nothing

        Me.StartPosition = FormStartPosition.CenterScreen
        Me.TopMost = True

        cmdUndo.Visible = pbAllowUndo
        psLanguage = IIf(psLanguage = "", "ENG", psLanguage)
        psDateFormat = IIf(psDateFormat = "", "dd/MM/yyyy", psDateFormat)
        psCurThousandSep = IIf(psCurThousandSep = "", ".", psCurThousandSep)

        mdLanguages = New Dictionary(Of String, String)

        If VistaDbReaderOpen(dr, sSql, sDBFile, False) Then
            While dr.Read
                ' A repeated ItemID makes Add throw.
                mdLanguages.Add(dr.Item("ItemID"), dr.Item("ItemValue"))
            End While
        End If
        VistaDbReaderClose(dr)

        'Carica listino 1 con tutte le lingue
        LanguageID.Items.Clear()
        For Each sCode As String In mdLanguages.Keys
            LanguageID.Items.Add(sCode)
        Next

        'Lingua
        LanguageID.Text = psLanguage

        'Date Format
        radioDMY.Checked = True
        ' Any other format, compared case-insensitively, selects month-first, so "yyyy-MM-dd"
        ' comes back as "MM/dd/yyyy" after OK.
        If psDateFormat.ToLower <> "dd/mm/yyyy" Then radioMDY.Checked = True

        'Thousand separator
        radioDecimalComma.Checked = True
        ' Only "," selects decimal point; a decimal comma pairs with "." as thousands separator.
        If psCurThousandSep = "," Then radioDecimalPoint.Checked = True

        ' Returns once a button hides the form, and hiding keeps the controls readable below.
        Me.ShowDialog()

        If mbReturnOk Then
            psLanguage = LanguageID.Text
            psDateFormat = IIf(radioDMY.Checked, "dd/MM/yyyy", "MM/dd/yyyy")
            psCurThousandSep = IIf(radioDecimalComma.Checked, ".", ",")
        End If

        Return mbReturnOk

    End Function

    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        mbReturnOk = True
        Me.Hide()
    End Sub

    Private Sub cmdUndo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUndo.Click
        mbReturnOk = False
        Me.Hide()
    End Sub

    Private Sub LanguageID_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LanguageID.SelectedIndexChanged
        ' The lookup throws if the text is not a loaded code.
        LanguagueDes.Text = mdLanguages.Item(LanguageID.Text)
    End Sub

End Class
