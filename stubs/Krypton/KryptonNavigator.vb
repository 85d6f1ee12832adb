' Stand-in for the ComponentFactory Krypton Navigator, written for this project: a tab control whose
' Pages are its tab pages; a page set Visible = False loses its tab until it is made visible again.

Namespace ComponentFactory.Krypton.Navigator

    Public Class KryptonNavigator
        Inherits TabControl
        Implements System.ComponentModel.ISupportInitialize
        ''' <summary>
        ''' NavigatorMode and PaletteMode are only stored here and do not change how the pages look,
        ''' as they do in Krypton.
        ''' </summary>
        Public Property NavigatorMode As NavigatorMode
        Public Property PaletteMode As ComponentFactory.Krypton.Toolkit.PaletteMode
        Public ReadOnly Property Button As New NavigatorButtons
        Public ReadOnly Property Pages As KryptonPageCollection

        Public Sub New()
            Pages = New KryptonPageCollection(Me)
        End Sub

        ''' <summary>Gives the page its tab, after the tabs of the visible pages before it, or takes it away.</summary>
        Friend Sub ShowPage(poPage As KryptonPage, pbShow As Boolean)
            If Not pbShow Then
                TabPages.Remove(poPage)
            ElseIf Not TabPages.Contains(poPage) Then
                Dim liIndex As Integer = 0
                For Each loPage As KryptonPage In Pages
                    If loPage Is poPage Then Exit For
                    If loPage.Visible Then liIndex += 1
                Next
                TabPages.Insert(liIndex, poPage)
            End If
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class KryptonPageCollection
        Inherits System.Collections.ObjectModel.Collection(Of KryptonPage)
        Private ReadOnly mOwner As KryptonNavigator

        Friend Sub New(poOwner As KryptonNavigator)
            mOwner = poOwner
        End Sub

        Public Sub AddRange(paPages() As KryptonPage)
            For Each loPage As KryptonPage In paPages
                Add(loPage)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As KryptonPage)
            MyBase.InsertItem(index, item)
            item.Navigator = mOwner
            mOwner.ShowPage(item, item.Visible)
        End Sub
    End Class

    Public Class KryptonPage
        Inherits TabPage
        Implements System.ComponentModel.ISupportInitialize
        Private mVisible As Boolean = True
        Friend Navigator As KryptonNavigator
        Public Property AutoHiddenSlideSize As Size
        Public Property Flags As Integer
        Public Property LastVisibleSet As Boolean
        Public Property ToolTipTitle As String
        Public Property ToolTipBody As String
        Public Property UniqueName As String
        Public ReadOnly Property StateNormal As New ComponentFactory.Krypton.Toolkit.PaletteValues

        ''' <summary>Whether the page has a tab in its navigator.</summary>
        Public Shadows Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                If Navigator IsNot Nothing Then Navigator.ShowPage(Me, value)
            End Set
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class NavigatorButtons
        Public Property ButtonDisplayLogic As ButtonDisplayLogic
        Public Property CloseButtonAction As CloseButtonAction
        Public Property CloseButtonDisplay As ButtonDisplay
    End Class

    Public Enum NavigatorMode
        BarRibbonTabGroup
    End Enum

    Public Enum ButtonDisplay
        Hide
    End Enum

    Public Enum ButtonDisplayLogic
        None
    End Enum

    Public Enum CloseButtonAction
        None
    End Enum

End Namespace
