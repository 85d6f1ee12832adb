Public Class frmSplash

    ''' <summary>
    ''' The designer setup must run before the form is used.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

    End Sub

End Class
