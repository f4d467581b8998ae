' Stand-in for the Krypton UI library, built from the calls the program makes; not the real library.
' The ribbon: a strip docked at the top with one tab per ribbon tab; each tab shows its groups side
' by side (caption underneath), each group its triples, each triple its buttons (large image above
' two lines of text). The ribbon items are components; each owns the on-screen control it stands
' for and keeps it up to date when its text, image, Enabled or Visible change.

Imports ComponentFactory.Krypton.Toolkit

Namespace ComponentFactory.Krypton.Ribbon

    Public Class KryptonRibbon
        Inherits Panel
        Private ReadOnly _tabs As New TabControl() With {.Dock = DockStyle.Fill}

        Public Sub New()
            Dock = DockStyle.Top
            Height = 128
            Controls.Add(_tabs)
            RibbonTabs = New ItemList(Of KryptonRibbonTab)(
                Sub(i, tab) _tabs.TabPages.Insert(i, tab.Page),
                Sub(tab) _tabs.TabPages.Remove(tab.Page))
        End Sub

        Public ReadOnly Property RibbonTabs As ItemList(Of KryptonRibbonTab)

        Public Property SelectedTab As KryptonRibbonTab
            Get
                Return RibbonTabs.FirstOrDefault(Function(t) t.Page Is _tabs.SelectedTab)
            End Get
            Set(v As KryptonRibbonTab)
                If v IsNot Nothing AndAlso _tabs.TabPages.Contains(v.Page) Then _tabs.SelectedTab = v.Page
            End Set
        End Property
    End Class

    Public Class KryptonRibbonTab
        Inherits Component
        Private ReadOnly _row As New FlowLayoutPanel() With {.Dock = DockStyle.Fill, .WrapContents = False, .Padding = New Padding(2)}

        Public Sub New()
            Page = New TabPage()
            Page.Controls.Add(_row)
            Groups = New ItemList(Of KryptonRibbonGroup)(
                Sub(i, g)
                    _row.Controls.Add(g.Box)
                    _row.Controls.SetChildIndex(g.Box, i)
                End Sub,
                Sub(g) _row.Controls.Remove(g.Box))
        End Sub

        Friend ReadOnly Property Page As TabPage
        Public ReadOnly Property Groups As ItemList(Of KryptonRibbonGroup)

        Public Property Text As String
            Get
                Return Page.Text
            End Get
            Set(v As String)
                Page.Text = v
            End Set
        End Property

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Page.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class KryptonRibbonGroup
        Inherits Component
        Private ReadOnly _flow As New FlowLayoutPanel() With {.AutoSize = True, .WrapContents = False, .Margin = Padding.Empty}
        Private ReadOnly _caption As New Label() With {.Dock = DockStyle.Bottom, .TextAlign = ContentAlignment.MiddleCenter,
            .ForeColor = SystemColors.GrayText, .AutoSize = False, .Height = 16}

        Public Sub New()
            Box = New Panel() With {.Margin = New Padding(0, 0, 4, 0), .BackColor = Color.FromArgb(232, 238, 247)}
            Box.Controls.Add(_flow)
            Box.Controls.Add(_caption)
            AddHandler _flow.Layout, Sub(s, e) FitBox()
            Items = New ItemList(Of KryptonRibbonGroupTriple)(
                Sub(i, t)
                    _flow.Controls.Add(t.Flow)
                    _flow.Controls.SetChildIndex(t.Flow, i)
                End Sub,
                Sub(t) _flow.Controls.Remove(t.Flow))
            FitBox()
        End Sub

        ''' <summary>The group is as wide as its buttons or its caption, with the caption underneath.</summary>
        Private Sub FitBox()
            Dim captionWidth = TextRenderer.MeasureText(_caption.Text, _caption.Font).Width + 8
            Dim buttons = _flow.PreferredSize
            _flow.Size = buttons
            Box.Size = New Size(Math.Max(buttons.Width, captionWidth), buttons.Height + _caption.Height)
        End Sub

        Friend ReadOnly Property Box As Panel
        Public ReadOnly Property Items As ItemList(Of KryptonRibbonGroupTriple)

        ''' <summary>The group's caption, shown under its buttons.</summary>
        Public Property TextLine1 As String
            Get
                Return _caption.Text
            End Get
            Set(v As String)
                _caption.Text = v : FitBox()
            End Set
        End Property

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Box.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class KryptonRibbonGroupTriple
        Inherits Component

        Public Sub New()
            Flow = New FlowLayoutPanel() With {.AutoSize = True, .WrapContents = False, .Margin = Padding.Empty}
            Items = New ItemList(Of KryptonRibbonGroupButton)(
                Sub(i, b)
                    Flow.Controls.Add(b.Button)
                    Flow.Controls.SetChildIndex(b.Button, i)
                End Sub,
                Sub(b) Flow.Controls.Remove(b.Button))
        End Sub

        Friend ReadOnly Property Flow As FlowLayoutPanel
        Public ReadOnly Property Items As ItemList(Of KryptonRibbonGroupButton)

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Flow.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>A ribbon button: a large image above TextLine1 and TextLine2; a click raises Click.</summary>
    Public Class KryptonRibbonGroupButton
        Inherits Component
        Private _line1 As String = "", _line2 As String = ""
        Private _large, _small As Image
        Private _enabled As Boolean = True, _visible As Boolean = True

        Public Event Click As EventHandler

        Public Sub New()
            Button = New Button() With {.FlatStyle = FlatStyle.Flat, .TextImageRelation = TextImageRelation.ImageAboveText,
                .TextAlign = ContentAlignment.BottomCenter, .ImageAlign = ContentAlignment.TopCenter, .TabStop = False,
                .Margin = New Padding(1), .BackColor = Color.Transparent}
            Button.FlatAppearance.BorderSize = 0
            AddHandler Button.Click, Sub(s, e) RaiseEvent Click(Me, e)
            Refresh()
        End Sub

        Friend ReadOnly Property Button As Button

        Public Property TextLine1 As String
            Get
                Return _line1
            End Get
            Set(v As String)
                _line1 = If(v, "") : Refresh()
            End Set
        End Property

        Public Property TextLine2 As String
            Get
                Return _line2
            End Get
            Set(v As String)
                _line2 = If(v, "") : Refresh()
            End Set
        End Property

        Public Property ImageLarge As Image
            Get
                Return _large
            End Get
            Set(v As Image)
                _large = v : Refresh()
            End Set
        End Property

        Public Property ImageSmall As Image
            Get
                Return _small
            End Get
            Set(v As Image)
                _small = v : Refresh()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(v As Boolean)
                _enabled = v : Button.Enabled = v
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(v As Boolean)
                _visible = v : Button.Visible = v
            End Set
        End Property

        ''' <summary>Shows the current text and image and sizes the button to fit them.</summary>
        Private Sub Refresh()
            Dim text = If(_line2 = "", _line1, _line1 & vbLf & _line2)
            ' The button always takes its large form here, and ImageSmall is shown only when no
            ' ImageLarge is set. The library instead shows ImageSmall when the button is drawn at
            ' its small or medium size.
            Dim img = If(_large, _small)
            Button.Text = text
            Button.Image = img
            Dim textSize = TextRenderer.MeasureText(If(text = "", " ", text), Button.Font)
            Dim imgH = If(img Is Nothing, 0, img.Height)
            Dim imgW = If(img Is Nothing, 0, img.Width)
            Button.Size = New Size(Math.Max(52, Math.Max(textSize.Width, imgW) + 12), Math.Max(72, imgH + textSize.Height + 12))
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Button.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
