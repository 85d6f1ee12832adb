' Stand-in for the ComponentFactory Krypton Toolkit's Values and palette-state objects and its enums,
' written for this project. Appearance values are kept as set; the controls show the few noted there.

Namespace ComponentFactory.Krypton.Toolkit

    ''' <summary>A control's Values: Text and Heading are its Text, Image its Image; ExtraText and Description are kept.</summary>
    Public Class KryptonValues
        Private ReadOnly mOwner As Control
        Private mDescription As String = ""

        Friend Sub New(poOwner As Control)
            mOwner = poOwner
        End Sub

        Public Property Text As String
            Get
                Return mOwner.Text
            End Get
            Set(value As String)
                mOwner.Text = value
            End Set
        End Property

        Public Property Heading As String
            Get
                Return mOwner.Text
            End Get
            Set(value As String)
                mOwner.Text = value
            End Set
        End Property

        Public Property Description As String
            Get
                Return mDescription
            End Get
            Set(value As String)
                mDescription = value
                mOwner.Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' ExtraText reads and writes Description here, so setting either one changes the other; in
        ''' Krypton they are separate values.
        ''' </summary>
        Public Property ExtraText As String
            Get
                Return Description
            End Get
            Set(value As String)
                Description = value
            End Set
        End Property

        ''' <summary>The owner's Image (the owner is a button, radio button or label); buttons show it before their text, check and radio buttons next to their box.</summary>
        Public Property Image As Image
            Get
                If TypeOf mOwner Is ButtonBase Then Return CType(mOwner, ButtonBase).Image
                Return CType(mOwner, Label).Image
            End Get
            Set(value As Image)
                ' Setting Image also overwrites the owner's TextImageRelation and, except on a
                ' plain Button, its ImageAlign, which Krypton's Values do not touch.
                If TypeOf mOwner Is ButtonBase Then
                    CType(mOwner, ButtonBase).Image = value
                    CType(mOwner, ButtonBase).TextImageRelation = TextImageRelation.ImageBeforeText
                    If Not TypeOf mOwner Is Button Then CType(mOwner, ButtonBase).ImageAlign = ContentAlignment.MiddleLeft
                Else
                    CType(mOwner, Label).Image = value
                End If
            End Set
        End Property
    End Class

    ''' <summary>StateCommon, StateNormal, StateDisabled and their parts (Back, Page, Item, ShortText, LongText).</summary>
    Public Class PaletteValues
        Private mParts As New Dictionary(Of String, Object)

        Public Property Color1 As Color
        Public Property Color2 As Color
        Public Property ColorStyle As PaletteColorStyle
        Public Property Image As Image
        Public Property ImageStyle As PaletteImageStyle
        Public Property Padding As Padding = New Padding(-1)
        Public Property TextColor As Color
        Public Property TextH As PaletteRelativeAlign
        Public Property TextV As PaletteRelativeAlign
        Public Property MultiLine As InheritBool
        Public Property MultiLineH As PaletteRelativeAlign
        Public Property Prefix As PaletteTextHotkeyPrefix

        ''' <summary>
        ''' Each part is another PaletteValues (or a PaletteContent), made on first read and reused
        ''' after that, so any property can be set on any part, unlike Krypton's separate typed part
        ''' objects.
        ''' </summary>
        Private Function Part(Of T As New)(psName As String) As T
            If Not mParts.ContainsKey(psName) Then mParts(psName) = New T
            Return CType(mParts(psName), T)
        End Function

        Public ReadOnly Property Back As PaletteValues
            Get
                Return Part(Of PaletteValues)("Back")
            End Get
        End Property

        Public ReadOnly Property Page As PaletteValues
            Get
                Return Part(Of PaletteValues)("Page")
            End Get
        End Property

        Public ReadOnly Property Item As PaletteValues
            Get
                Return Part(Of PaletteValues)("Item")
            End Get
        End Property

        Public ReadOnly Property ShortText As PaletteValues
            Get
                Return Part(Of PaletteValues)("ShortText")
            End Get
        End Property

        Public ReadOnly Property LongText As PaletteValues
            Get
                Return Part(Of PaletteValues)("LongText")
            End Get
        End Property

        Public ReadOnly Property Content As PaletteContent
            Get
                Return Part(Of PaletteContent)("Content")
            End Get
        End Property
    End Class

    Public Class PaletteContent
        Public Property Padding As Padding = New Padding(-1)
        Public ReadOnly Property Image As New PaletteContentImage
        Public ReadOnly Property ShortText As New PaletteValues
    End Class

    Public Class PaletteContentImage
        Public Property ImageH As PaletteRelativeAlign
    End Class

    Public Enum PaletteMode
        Inherit
        Office2007Black
        Office2007Blue
        Office2007Silver
        Office2010Blue
    End Enum

    Public Enum LabelStyle
        NormalControl
        AlternateControl
        BoldControl
        BoldPanel
        ItalicControl
        TitleControl
        TitlePanel
        GroupBoxCaption
        SuperTip
    End Enum

    Public Enum PaletteRelativeAlign
        Inherit
        Near
        Center
    End Enum

    Public Enum PaletteImageStyle
        Inherit
        CenterMiddle
        TileFlipY
    End Enum

    Public Enum PaletteTextHotkeyPrefix
        Inherit
        Show
    End Enum

    Public Enum InheritBool
        Inherit
        [True]
    End Enum

    Public Enum PaletteColorStyle
        Inherit
    End Enum

    Public Enum PaletteBackStyle
        Inherit
    End Enum

    Public Enum PaletteState
        Normal = 2
    End Enum

    Public Enum VisualOrientation
        Top
        Left
    End Enum

    Public Enum SeparatorStyle
        HighProfile
    End Enum

    Public Enum PaletteButtonStyle
        Standalone
    End Enum

    Public Enum PaletteButtonSpecStyle
        DropDown
        Close
    End Enum

End Namespace
