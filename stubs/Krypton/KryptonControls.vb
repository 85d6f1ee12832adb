' Stand-in for the ComponentFactory Krypton Toolkit controls, written for this project: each control is
' the WinForms control it stands for, with the Krypton members the project's forms set.

Namespace ComponentFactory.Krypton.Toolkit

    Public Class KryptonForm
        Inherits Form
        Public Property PaletteMode As PaletteMode

        ''' <summary>
        ''' As on Windows, hiding a modal form ends its ShowDialog and gives the other windows back: Mono left them
        ''' disabled, so the hide ends the dialog through DialogResult (Cancel when the form set none).
        ''' </summary>
        Protected Overrides Sub SetVisibleCore(value As Boolean)
            If Not value AndAlso Modal AndAlso Visible Then
                If DialogResult = DialogResult.None Then DialogResult = DialogResult.Cancel
                Return
            End If
            MyBase.SetVisibleCore(value)
        End Sub

        ''' <summary>
        ''' As on Windows, a new border keeps the client size: Mono left out the caption of a tool window whose
        ''' ControlBox was already off, so it is switched on while the border changes.
        ''' </summary>
        Public Shadows Property FormBorderStyle As FormBorderStyle
            Get
                Return MyBase.FormBorderStyle
            End Get
            Set(value As FormBorderStyle)
                Dim oClient As Size = ClientSize
                Dim bControlBox As Boolean = ControlBox
                ControlBox = True
                MyBase.FormBorderStyle = value
                ClientSize = oClient
                ControlBox = bControlBox
            End Set
        End Property
    End Class

    ''' <summary>A panel; StateCommon.Color1 and StateCommon.Image become its back colour and image.</summary>
    Public Class KryptonPanel
        Inherits Panel
        Implements System.ComponentModel.ISupportInitialize
        Public Property PaletteMode As PaletteMode
        Public Property PanelBackStyle As PaletteBackStyle
        Public ReadOnly Property StateCommon As New PaletteValues

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            If Not StateCommon.Color1.IsEmpty Then BackColor = StateCommon.Color1
            If StateCommon.Image IsNot Nothing Then
                BackgroundImage = StateCommon.Image
                BackgroundImageLayout = If(StateCommon.ImageStyle = PaletteImageStyle.CenterMiddle, ImageLayout.Center, ImageLayout.Tile)
            End If
            MyBase.OnHandleCreated(e)
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class KryptonButton
        Inherits Button
        Public ReadOnly Property StateCommon As New PaletteValues
        Public ReadOnly Property StateNormal As New PaletteValues
        Public ReadOnly Property Values As KryptonValues

        Public Sub New()
            Values = New KryptonValues(Me)
        End Sub
    End Class

    ''' <summary>A label sized to its text unless docked; StateNormal/StateCommon ShortText colour and alignment are shown.</summary>
    Public Class KryptonLabel
        Inherits Label
        Public Property LabelStyle As LabelStyle
        Public Property PaletteMode As PaletteMode
        Public ReadOnly Property StateCommon As New PaletteValues
        Public ReadOnly Property StateNormal As New PaletteValues
        Public ReadOnly Property Values As KryptonValues

        Public Sub New()
            Values = New KryptonValues(Me)
            AutoSize = True
            BackColor = Color.Transparent
            TextAlign = ContentAlignment.MiddleLeft
        End Sub

        ''' <summary>A docked label takes the size the layout gives it.</summary>
        Protected Overrides Sub OnDockChanged(e As EventArgs)
            If Dock <> DockStyle.None Then AutoSize = False
            MyBase.OnDockChanged(e)
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            Dim lText As PaletteValues = StateNormal.ShortText, lCommon As PaletteValues = StateCommon.ShortText
            Dim lColor As Color = If(lText.Color1.IsEmpty, lCommon.Color1, lText.Color1)
            If Not lColor.IsEmpty Then ForeColor = lColor
            Dim lH As PaletteRelativeAlign = If(lText.TextH = PaletteRelativeAlign.Inherit, lCommon.TextH, lText.TextH)
            Dim lV As PaletteRelativeAlign = If(lText.TextV = PaletteRelativeAlign.Inherit, lCommon.TextV, lText.TextV)
            If lH <> PaletteRelativeAlign.Inherit OrElse lV <> PaletteRelativeAlign.Inherit Then
                Dim lCol As Integer = If(lH = PaletteRelativeAlign.Center, 1, 0)
                Dim lRow As Integer = If(lV = PaletteRelativeAlign.Near, 0, 1)
                TextAlign = CType(1 << (lRow * 4 + lCol), ContentAlignment)
            End If
            MyBase.OnHandleCreated(e)
        End Sub
    End Class

    Public Class KryptonWrapLabel
        Inherits Label
        Public Property LabelStyle As LabelStyle
        Public ReadOnly Property StateNormal As New PaletteValues

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            If Not StateNormal.TextColor.IsEmpty Then ForeColor = StateNormal.TextColor
            MyBase.OnHandleCreated(e)
        End Sub
    End Class

    Public Class KryptonLinkLabel
        Inherits LinkLabel
        Public ReadOnly Property StateCommon As New PaletteValues
        Public ReadOnly Property StateNormal As New PaletteValues
        Public ReadOnly Property Values As KryptonValues

        Public Sub New()
            Values = New KryptonValues(Me)
            AutoSize = True
            BackColor = Color.Transparent
        End Sub
    End Class

    Public Class KryptonCheckBox
        Inherits CheckBox
        Public Property LabelStyle As LabelStyle
        Public ReadOnly Property Values As KryptonValues

        Public Sub New()
            Values = New KryptonValues(Me)
            AutoSize = True
        End Sub
    End Class

    Public Class KryptonRadioButton
        Inherits RadioButton
        Public Property LabelStyle As LabelStyle
        Public ReadOnly Property Values As KryptonValues

        Public Sub New()
            Values = New KryptonValues(Me)
            AutoSize = True
        End Sub
    End Class

    ''' <summary>A text box; its ButtonSpecs show as small buttons at its right edge.</summary>
    Public Class KryptonTextBox
        Inherits TextBox
        Public ReadOnly Property StateDisabled As New PaletteValues
        Public ReadOnly Property ButtonSpecs As ButtonSpecCollection

        Public Sub New()
            ButtonSpecs = New ButtonSpecCollection(Me)
        End Sub
    End Class

    Public Class ButtonSpecCollection
        Private ReadOnly mOwner As Control

        Friend Sub New(poOwner As Control)
            mOwner = poOwner
        End Sub

        Public Sub AddRange(paSpecs() As ButtonSpecAny)
            For Each loSpec As ButtonSpecAny In paSpecs
                mOwner.Controls.Add(loSpec.Button)
            Next
        End Sub
    End Class

    ''' <summary>A button shown inside a KryptonTextBox; Click is raised with the spec as sender.</summary>
    Public Class ButtonSpecAny
        Inherits System.ComponentModel.Component
        Friend ReadOnly Button As New Button With {.Dock = DockStyle.Right, .Width = 20, .TabStop = False, .Cursor = Cursors.Default}
        Private mType As PaletteButtonSpecStyle
        Public Event Click As EventHandler
        Public Property Style As PaletteButtonStyle
        Public Property Tag As Object
        Public Property UniqueName As String

        Public Sub New()
            AddHandler Button.Click, Sub(sender, e) RaiseEvent Click(Me, e)
            Type = PaletteButtonSpecStyle.DropDown
        End Sub

        Public Property Type As PaletteButtonSpecStyle
            Get
                Return mType
            End Get
            Set(value As PaletteButtonSpecStyle)
                mType = value
                ' The glyph is drawn: a cross for Close, a down arrow for DropDown.
                Dim lGlyph As New Bitmap(9, 9)
                Using g As Graphics = Graphics.FromImage(lGlyph)
                    If value = PaletteButtonSpecStyle.Close Then
                        g.DrawLine(Pens.Black, 1, 1, 7, 7)
                        g.DrawLine(Pens.Black, 7, 1, 1, 7)
                    Else
                        g.FillPolygon(Brushes.Black, {New Point(0, 2), New Point(9, 2), New Point(4, 7)})
                    End If
                End Using
                Button.Image = lGlyph
            End Set
        End Property
    End Class

    Public Class KryptonComboBox
        Inherits ComboBox
        Implements System.ComponentModel.ISupportInitialize
        Public ReadOnly Property StateNormal As New PaletteValues

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class KryptonListBox
        Inherits ListBox
    End Class

    Public Class KryptonNumericUpDown
        Inherits NumericUpDown
        Public ReadOnly Property StateCommon As New PaletteValues
    End Class

    ''' <summary>A group box whose children go on .Panel; the heading is drawn on the top or left edge (CaptionEdge).</summary>
    Public Class KryptonGroupBox
        Inherits GroupBox
        Implements System.ComponentModel.ISupportInitialize
        Private mCaptionEdge As VisualOrientation
        Public ReadOnly Property Panel As New KryptonPanel
        Public ReadOnly Property Values As KryptonValues

        Public Sub New()
            Values = New KryptonValues(Me)
            Controls.Add(Panel)
            PlacePanel()
        End Sub

        Public Property CaptionEdge As VisualOrientation
            Get
                Return mCaptionEdge
            End Get
            Set(value As VisualOrientation)
                mCaptionEdge = value
                PlacePanel()
            End Set
        End Property

        ''' <summary>The heading band's depth: one font height for each line of the heading.</summary>
        Private ReadOnly Property CaptionSize As Integer
            Get
                Return Font.Height * Math.Max(1, Text.Split(ChrW(10)).Length) + 6
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                If mCaptionEdge = VisualOrientation.Left Then
                    Return New Rectangle(CaptionSize + 1, 1, Math.Max(0, Width - CaptionSize - 2), Math.Max(0, Height - 2))
                End If
                Return New Rectangle(1, CaptionSize + 1, Math.Max(0, Width - 2), Math.Max(0, Height - CaptionSize - 2))
            End Get
        End Property

        ''' <summary>The panel fills the area inside the border and heading, whether or not layout is suspended.</summary>
        Private Sub PlacePanel()
            Panel.Bounds = DisplayRectangle
            Invalidate()
        End Sub

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            PlacePanel()
        End Sub

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            PlacePanel()
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            PlacePanel()
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            PlacePanel()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            Dim lLeft As Boolean = (mCaptionEdge = VisualOrientation.Left)
            Dim lBand As New Rectangle(0, 0, If(lLeft, CaptionSize + 1, Width), If(lLeft, Height, CaptionSize + 1))
            Using lBack As New SolidBrush(KryptonManager.CurrentGlobalPalette.GetBackColor1(PaletteBackStyle.Inherit, PaletteState.Normal)),
                  lFont As New Font(Font, FontStyle.Bold), lFormat As New StringFormat With {.LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter}
                g.FillRectangle(lBack, lBand)
                If lLeft Then
                    ' The heading reads bottom to top along the left edge.
                    g.TranslateTransform(0, Height)
                    g.RotateTransform(-90)
                    g.DrawString(Text, lFont, Brushes.Black, New RectangleF(6, 0, Height - 12, lBand.Width), lFormat)
                    g.ResetTransform()
                Else
                    g.DrawString(Text, lFont, Brushes.Black, New RectangleF(6, 0, Width - 12, lBand.Height), lFormat)
                End If
            End Using
            g.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1)
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        ''' <summary>Names the panel after the group, so walks through named containers reach the group's children.</summary>
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            If Panel.Name = "" Then Panel.Name = Name & "Panel"
        End Sub
    End Class

    ''' <summary>A heading with its description drawn at the right.</summary>
    Public Class KryptonHeader
        Inherits Label
        Public ReadOnly Property Values As KryptonValues

        Public Sub New()
            Values = New KryptonValues(Me)
            TextAlign = ContentAlignment.MiddleLeft
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            TextRenderer.DrawText(e.Graphics, Values.Description, Font, ClientRectangle, ForeColor, TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
        End Sub
    End Class

    ''' <summary>A split container whose Panel1 and Panel2 are KryptonPanels filling the two halves.</summary>
    Public Class KryptonSplitContainer
        Inherits SplitContainer
        Implements System.ComponentModel.ISupportInitialize
        Public Property SeparatorStyle As SeparatorStyle
        Public Shadows ReadOnly Property Panel1 As New KryptonPanel With {.Dock = DockStyle.Fill}
        Public Shadows ReadOnly Property Panel2 As New KryptonPanel With {.Dock = DockStyle.Fill}

        Public Sub New()
            MyBase.Panel1.Controls.Add(Panel1)
            MyBase.Panel2.Controls.Add(Panel2)
        End Sub

        Public Shadows Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
            MyBase.BeginInit()
        End Sub

        ''' <summary>Names the halves after the container, as KryptonGroupBox does its panel.</summary>
        Public Shadows Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            If Panel1.Name = "" Then
                MyBase.Panel1.Name = Name & "Panel1Base" : Panel1.Name = Name & "Panel1"
                MyBase.Panel2.Name = Name & "Panel2Base" : Panel2.Name = Name & "Panel2"
            End If
            MyBase.EndInit()
        End Sub
    End Class

End Namespace
