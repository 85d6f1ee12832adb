' Stand-in for the ComponentFactory Krypton Toolkit's KryptonManager, its palette and KryptonMessageBox,
' written for this project.

Namespace ComponentFactory.Krypton.Toolkit

    ''' <summary>Global settings: kept as set. CurrentGlobalPalette answers the back colours the code asks for.</summary>
    Public Class KryptonManager
        Public Shared Property AllowFormChrome As Boolean = True
        Public Shared Property ApplyToolstrips As Boolean = True
        Public Shared ReadOnly Property Strings As New KryptonManagerStrings
        Public Shared ReadOnly Property CurrentGlobalPalette As IPalette = New KryptonPalette
    End Class

    ''' <summary>Captions for message box buttons; kept as set.</summary>
    Public Class KryptonManagerStrings
        Public Property OK As String = "OK"
        Public Property Cancel As String = "Cancel"
        Public Property Yes As String = "Yes"
        Public Property No As String = "No"
        Public Property Retry As String = "Retry"
    End Class

    Public Interface IPalette
        Function GetBackColor1(style As PaletteBackStyle, state As PaletteState) As Color
        Function GetBackColor2(style As PaletteBackStyle, state As PaletteState) As Color
    End Interface

    ''' <summary>A light blue palette: Color1 is the deeper and Color2 the paler colour of a back's gradient;
    ''' the Normal state gives panel and header tones, other states the paler tones of list rows.</summary>
    Friend Class KryptonPalette
        Implements IPalette

        Public Function GetBackColor1(style As PaletteBackStyle, state As PaletteState) As Color Implements IPalette.GetBackColor1
            Return If(state = PaletteState.Normal, Color.FromArgb(207, 221, 238), Color.FromArgb(233, 240, 250))
        End Function

        Public Function GetBackColor2(style As PaletteBackStyle, state As PaletteState) As Color Implements IPalette.GetBackColor2
            Return If(state = PaletteState.Normal, Color.FromArgb(233, 240, 250), Color.FromArgb(250, 252, 255))
        End Function
    End Class

    Public Class KryptonMessageBox
        Public Shared Function Show(owner As IWin32Window, text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon, defaultButton As MessageBoxDefaultButton) As DialogResult
            Return MessageBox.Show(owner, text, caption, buttons, icon, defaultButton)
        End Function
    End Class

End Namespace
