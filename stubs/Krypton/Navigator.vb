' Stand-in for the Krypton UI library, built from the calls the program makes; not the real library.
' The navigator shows its pages as tabs; a page whose Visible is False has no tab.

Imports ComponentFactory.Krypton.Toolkit

Namespace ComponentFactory.Krypton.Navigator

    ''' <summary>One page of a navigator. Visible tells whether its tab is shown (not whether it is the selected page).</summary>
    Public Class KryptonPage
        Inherits TabPage
        Private _shown As Boolean = True
        Friend Owner As KryptonNavigator

        Public Shadows Property Visible As Boolean
            Get
                Return _shown
            End Get
            Set(v As Boolean)
                If _shown = v Then Return
                _shown = v
                If Owner IsNot Nothing Then Owner.SyncTabs()
            End Set
        End Property
    End Class

    ''' <summary>A tab control over its Pages: the shown tabs are the visible pages, in Pages order.</summary>
    Public Class KryptonNavigator
        Inherits TabControl

        Public Sub New()
            ItemSize = New Size(0, 20) ' the tab row keeps its height when the tabs' texts are empty (Mono measures it from them)
            Pages = New ItemList(Of KryptonPage)(
                Sub(i, page)
                    page.Owner = Me
                    SyncTabs()
                End Sub,
                Sub(page)
                    page.Owner = Nothing
                    SyncTabs()
                End Sub)
        End Sub

        Public ReadOnly Property Pages As ItemList(Of KryptonPage)

        ''' <summary>The page whose tab is selected; setting a visible page switches to it.</summary>
        Public Property SelectedPage As KryptonPage
            Get
                Return TryCast(SelectedTab, KryptonPage)
            End Get
            Set(v As KryptonPage)
                If v IsNot Nothing AndAlso TabPages.Contains(v) Then SelectedTab = v
            End Set
        End Property

        ''' <summary>Makes the tabs the visible pages in Pages order, keeping the selection where it can.</summary>
        Friend Sub SyncTabs()
            Dim selected = If(SelectedIndex >= 0 AndAlso SelectedIndex < TabPages.Count, SelectedTab, Nothing) ' Mono keeps an index past the removed tabs
            Dim wanted = Pages.Where(Function(p) p.Visible).ToList()
            For i = TabPages.Count - 1 To 0 Step -1
                If Not wanted.Contains(TryCast(TabPages(i), KryptonPage)) Then TabPages.RemoveAt(i)
            Next
            For i = 0 To wanted.Count - 1
                If i < TabPages.Count AndAlso TabPages(i) Is wanted(i) Then Continue For
                If TabPages.Contains(wanted(i)) Then TabPages.Remove(wanted(i))
                TabPages.Insert(i, wanted(i))
            Next
            If selected IsNot Nothing AndAlso TabPages.Contains(selected) Then SelectedTab = selected
        End Sub
    End Class

End Namespace
