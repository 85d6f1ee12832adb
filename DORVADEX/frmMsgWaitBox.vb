' Wait box that shows a message, pumping pending events before showing and repainting itself.
Option Explicit On
Option Strict On

Public Class frmMsgWaitBox

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub Go(ByVal psText As String)
        lblMessage.Text = psText
        Application.DoEvents()
        Me.Show()
        Me.Refresh()
    End Sub

End Class
