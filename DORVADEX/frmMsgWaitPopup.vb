''' <summary>
''' Small popup that shows a title and message. It takes its size from its background image and sits
''' at the bottom-right corner of a given form, or of the screen working area when no form is given.
''' Go stores that form and shows the popup, and Load then places it. The close label clears the
''' shared moMsgWaitPopup reference, then closes and disposes the popup.
''' </summary>
Friend Class frmMsgWaitPopup

    Dim moUseBoundsForm As Form = Nothing

    Public Sub New()
        Me.InitializeComponent()
    End Sub


    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Sizing must come first, because both placements subtract Me.Width and Me.Height.
        Me.Height = Me.BackgroundImage.Height
        Me.Width = Me.BackgroundImage.Width

        Dim loBound As Rectangle
        If moUseBoundsForm Is Nothing Then
            loBound = Screen.GetWorkingArea(loBound)
            Me.SetBounds(loBound.Right - Me.Width - 16, loBound.Bottom - Me.Height, Me.Width, Me.Height)
        Else
            loBound = moUseBoundsForm.Bounds
            Me.SetBounds(loBound.Right - Me.Width - 4, loBound.Bottom - Me.Height - 4, Me.Width, Me.Height)
        End If
    End Sub


    Public Overloads Sub Go(ByVal psText As String, ByVal psTitle As String, Optional ByRef poUseBoundsForm As Form = Nothing)
        moUseBoundsForm = poUseBoundsForm
        If Len(psTitle) = 0 Then
            psTitle = LocalizeMessage(":#23#:Elaborazione in corso ...", True)
        End If
        lblTitle.Text = psTitle
        lblMessage.Text = psText
        Me.Show()
        Me.Refresh()
    End Sub

    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.Click
        moMsgWaitPopup = Nothing
        Me.Close()
        Me.Dispose()
    End Sub

End Class
