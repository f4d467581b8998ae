' Stand-in for the Krypton UI library, built from the calls the program makes; not the real library.
' Enums, style holders ("StateNormal.Back.Color1" ...), value holders ("Values.Text" ...) and the
' collections with Add/AddRange that the designer code fills.

Namespace ComponentFactory.Krypton.Toolkit

    ''' <summary>
    ''' These enums hold only the members the program uses. The library's enums have more;
    ''' PaletteMode, for example, offers many palettes beyond Office2007Black, and ButtonStyle
    ''' offers many styles beyond LowProfile.
    ''' </summary>
    Public Enum ButtonEnabled
        [True]
        [False]
    End Enum

    Public Enum ButtonStyle
        LowProfile
    End Enum

    Public Enum DataGridViewStyle
        Mixed
    End Enum

    Public Enum HeaderStyle
        Secondary
    End Enum

    Public Enum InheritBool
        Inherit
        [True]
        [False]
    End Enum

    Public Enum InputControlStyle
        Ribbon
    End Enum

    Public Enum PaletteBackStyle
        GridBackgroundSheet
    End Enum

    Public Enum PaletteButtonSpecStyle
        Generic
        Close
    End Enum

    Public Enum PaletteColorStyle
        Solid
    End Enum

    <Flags>
    Public Enum PaletteDrawBorders
        None = 0
        Top = 1
        Bottom = 2
        Left = 4
        Right = 8
    End Enum

    Public Enum PaletteMode
        Office2007Black
    End Enum

    Public Enum PaletteRectangleAlign
        Control
        Local
    End Enum

    Public Enum PaletteRelativeAlign
        Near
        Center
    End Enum

    ''' <summary>A list that tells its owner when an item comes or goes; AddRange for designer code.</summary>
    Public Class ItemList(Of T)
        Inherits System.Collections.ObjectModel.Collection(Of T)
        Private ReadOnly _added As Action(Of Integer, T)
        Private ReadOnly _removed As Action(Of T)

        Friend Sub New(added As Action(Of Integer, T), removed As Action(Of T))
            _added = added : _removed = removed
        End Sub

        Public Sub AddRange(items As T())
            For Each x In items : Add(x) : Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            MyBase.InsertItem(index, item) : _added(index, item)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim item = Me(index) : MyBase.RemoveItem(index) : _removed(item)
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As T)
            RemoveItem(index) : InsertItem(index, item)
        End Sub

        Protected Overrides Sub ClearItems()
            Dim old = Me.ToList() : MyBase.ClearItems()
            For Each x In old : _removed(x) : Next
        End Sub
    End Class

    ''' <summary>Base of the style holders: every change calls the owner back so it can repaint/apply.</summary>
    Public MustInherit Class StyleHolder
        Private ReadOnly _changed As Action
        Friend Sub New(changed As Action)
            _changed = changed
        End Sub
        Protected Sub Changed()
            If _changed IsNot Nothing Then _changed()
        End Sub
    End Class

    Public Class PaletteBack
        Inherits StyleHolder
        Private _c1, _c2 As Color
        Private _style As PaletteColorStyle
        Private _align As PaletteRectangleAlign
        Private _draw As InheritBool
        Friend Sub New(changed As Action)
            MyBase.New(changed)
        End Sub
        Public Property Color1 As Color
            Get
                Return _c1
            End Get
            Set(v As Color)
                _c1 = v : Changed()
            End Set
        End Property
        Public Property Color2 As Color
            Get
                Return _c2
            End Get
            Set(v As Color)
                _c2 = v : Changed()
            End Set
        End Property
        Public Property ColorStyle As PaletteColorStyle
            Get
                Return _style
            End Get
            Set(v As PaletteColorStyle)
                _style = v : Changed()
            End Set
        End Property
        Public Property ColorAlign As PaletteRectangleAlign
            Get
                Return _align
            End Get
            Set(v As PaletteRectangleAlign)
                _align = v : Changed()
            End Set
        End Property
        Public Property Draw As InheritBool
            Get
                Return _draw
            End Get
            Set(v As InheritBool)
                _draw = v : Changed()
            End Set
        End Property
    End Class

    Public Class PaletteBorder
        Inherits StyleHolder
        Private _c1 As Color
        Private _borders As PaletteDrawBorders
        Friend Sub New(changed As Action)
            MyBase.New(changed)
        End Sub
        Public Property Color1 As Color
            Get
                Return _c1
            End Get
            Set(v As Color)
                _c1 = v : Changed()
            End Set
        End Property
        Public Property DrawBorders As PaletteDrawBorders
            Get
                Return _borders
            End Get
            Set(v As PaletteDrawBorders)
                _borders = v : Changed()
            End Set
        End Property
    End Class

    ''' <summary>ShortText / LongText: colour, font, horizontal alignment.</summary>
    Public Class PaletteText
        Inherits StyleHolder
        Private _c1, _c2 As Color
        Private _font As Font
        Private _textH As PaletteRelativeAlign
        Friend Sub New(changed As Action)
            MyBase.New(changed)
        End Sub
        Public Property Color1 As Color
            Get
                Return _c1
            End Get
            Set(v As Color)
                _c1 = v : Changed()
            End Set
        End Property
        Public Property Color2 As Color
            Get
                Return _c2
            End Get
            Set(v As Color)
                _c2 = v : Changed()
            End Set
        End Property
        Public Property Font As Font
            Get
                Return _font
            End Get
            Set(v As Font)
                _font = v : Changed()
            End Set
        End Property
        Public Property TextH As PaletteRelativeAlign
            Get
                Return _textH
            End Get
            Set(v As PaletteRelativeAlign)
                _textH = v : Changed()
            End Set
        End Property
    End Class

    ''' <summary>Content: its own colour and font plus ShortText and LongText.</summary>
    Public Class PaletteContent
        Inherits PaletteText
        Friend Sub New(changed As Action)
            MyBase.New(changed)
            ShortText = New PaletteText(changed)
            LongText = New PaletteText(changed)
        End Sub
        Public ReadOnly Property ShortText As PaletteText
        Public ReadOnly Property LongText As PaletteText
    End Class

    ''' <summary>Back, Border and Content of one state (StateNormal, StateCommon, StateActive).</summary>
    Public Class PaletteTriple
        Inherits StyleHolder
        Friend Sub New(changed As Action)
            MyBase.New(changed)
            Back = New PaletteBack(changed)
            Border = New PaletteBorder(changed)
            Content = New PaletteContent(changed)
        End Sub
        Public ReadOnly Property Back As PaletteBack
        Public ReadOnly Property Border As PaletteBorder
        Public ReadOnly Property Content As PaletteContent
    End Class

    ''' <summary>Header group state: the group's own Back/Border plus both header bars.</summary>
    Public Class PaletteHeaderGroupState
        Inherits PaletteTriple
        Friend Sub New(changed As Action)
            MyBase.New(changed)
            HeaderPrimary = New PaletteTriple(changed)
            HeaderSecondary = New PaletteTriple(changed)
        End Sub
        Public ReadOnly Property HeaderPrimary As PaletteTriple
        Public ReadOnly Property HeaderSecondary As PaletteTriple
    End Class

    ''' <summary>Combo box state: the edit part, the drop-down items and the drop-down back.</summary>
    Public Class PaletteComboBoxState
        Inherits StyleHolder
        Friend Sub New(changed As Action)
            MyBase.New(changed)
            ComboBox = New PaletteTriple(changed)
            Item = New PaletteTriple(changed)
            DropBack = New PaletteBack(changed)
        End Sub
        Public ReadOnly Property ComboBox As PaletteTriple
        Public ReadOnly Property Item As PaletteTriple
        Public ReadOnly Property DropBack As PaletteBack
    End Class

    ''' <summary>GridStyles of the data grid: plain settable holders.</summary>
    Public Class DataGridViewStyles
        Public Property Style As DataGridViewStyle
        Public Property StyleBackground As PaletteBackStyle
    End Class

    ''' <summary>Values of a button: Text and Image are the button's own.</summary>
    Public Class ButtonValues
        Private ReadOnly _owner As ButtonBase
        Friend Sub New(owner As ButtonBase)
            _owner = owner
        End Sub
        Public Property Text As String
            Get
                Return _owner.Text
            End Get
            Set(v As String)
                _owner.Text = v
            End Set
        End Property
        Public Property Image As Image
            Get
                Return _owner.Image
            End Get
            Set(v As Image)
                _owner.Image = v
            End Set
        End Property
    End Class

    ''' <summary>Values of a label: Text is the label's own.</summary>
    Public Class LabelValues
        Private ReadOnly _owner As Control
        Friend Sub New(owner As Control)
            _owner = owner
        End Sub
        Public Property Text As String
            Get
                Return _owner.Text
            End Get
            Set(v As String)
                _owner.Text = v
            End Set
        End Property
    End Class

    ''' <summary>Values of a group box: Heading is the box's caption.</summary>
    Public Class GroupBoxValues
        Private ReadOnly _owner As Control
        Friend Sub New(owner As Control)
            _owner = owner
        End Sub
        Public Property Heading As String
            Get
                Return _owner.Text
            End Get
            Set(v As String)
                _owner.Text = v
            End Set
        End Property
    End Class

    ''' <summary>Values of one header bar of a header group: Heading and Image, drawn by the group.</summary>
    Public Class HeaderGroupValues
        Inherits StyleHolder
        Private _heading As String = ""
        Private _image As Image
        Friend Sub New(changed As Action)
            MyBase.New(changed)
        End Sub
        Public Property Heading As String
            Get
                Return _heading
            End Get
            Set(v As String)
                _heading = If(v, "") : Changed()
            End Set
        End Property
        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(v As Image)
                _image = v : Changed()
            End Set
        End Property
    End Class

    Friend Module StyleHelp
        ''' <summary>The first colour that was set (Normal before Common), or Empty.</summary>
        Friend Function FirstColor(ParamArray colors As Color()) As Color
            For Each c In colors
                If Not c.IsEmpty Then Return c
            Next
            Return Color.Empty
        End Function

        Friend Function FirstFont(ParamArray fonts As Font()) As Font
            Return fonts.FirstOrDefault(Function(f) f IsNot Nothing)
        End Function
    End Module

End Namespace
