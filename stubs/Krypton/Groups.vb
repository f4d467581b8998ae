' Stand-in for the Krypton UI library, built from the calls the program makes; not the real library.
' Containers: the header group (heading bars with image and close buttons over an inner panel),
' the group box, the group, and the header-bar button specs.

Namespace ComponentFactory.Krypton.Toolkit

    ''' <summary>The inner panel of a group: the container that child controls are added to.</summary>
    Public Class KryptonGroupPanel
        Inherits Panel
        Implements ISupportInitialize
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A small button shown in a header bar; a click on it raises Click.</summary>
    Public Class ButtonSpecAny
        Inherits Component
        Private _enabled As ButtonEnabled = ButtonEnabled.True
        Private _type As PaletteButtonSpecStyle

        Public Event Click As EventHandler

        Public Sub New()
            Button = New SpecButton() With {.FlatStyle = FlatStyle.Flat, .TabStop = False, .BackColor = Color.Transparent}
            Button.FlatAppearance.BorderSize = 0
            AddHandler Button.Click, Sub(s, e) RaiseEvent Click(Me, e)
        End Sub

        ''' <summary>The on-screen button; the owning header group places it.</summary>
        Friend ReadOnly Property Button As SpecButton

        ''' <summary>Draws the spec's glyph: a cross for a close button, greyed when disabled.</summary>
        Friend Class SpecButton
            Inherits Button
            Public Close As Boolean

            ' The spec is drawn on its header, so a press on it is also a press on the header (the main window's header handles them by position).
            Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
                MyBase.OnMouseDown(e)
                Dim header As Control = Parent
                While header IsNot Nothing AndAlso TypeOf header IsNot KryptonHeaderGroup
                    header = header.Parent
                End While
                If header IsNot Nothing Then
                    Dim p As Point = header.PointToClient(PointToScreen(e.Location))
                    DirectCast(header, KryptonHeaderGroup).PressHeader(New MouseEventArgs(e.Button, e.Clicks, p.X, p.Y, e.Delta))
                End If
            End Sub
            Protected Overrides Sub OnPaint(e As PaintEventArgs)
                MyBase.OnPaint(e)
                If Not Close Then Return
                Dim r = Rectangle.Inflate(ClientRectangle, -4, -4)
                Using p As New Pen(If(Enabled, ForeColor, SystemColors.GrayText), 2)
                    e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                    e.Graphics.DrawLine(p, r.Left, r.Top, r.Right, r.Bottom)
                    e.Graphics.DrawLine(p, r.Left, r.Bottom, r.Right, r.Top)
                End Using
            End Sub
        End Class

        Public Property Enabled As ButtonEnabled
            Get
                Return _enabled
            End Get
            Set(v As ButtonEnabled)
                _enabled = v
                Button.Enabled = (v = ButtonEnabled.True)
            End Set
        End Property

        Public Property Type As PaletteButtonSpecStyle
            Get
                Return _type
            End Get
            Set(v As PaletteButtonSpecStyle)
                _type = v
                Button.Close = (v = PaletteButtonSpecStyle.Close)
                Button.Invalidate()
            End Set
        End Property

        Public Property UniqueName As String = ""

        ''' <summary>These specs are never check buttons, so there is no pressed state to clear.</summary>
        Public Sub ResetChecked()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Button.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class ButtonSpecHeaderGroup
        Inherits ButtonSpecAny
    End Class

    ''' <summary>
    ''' A panel with a primary heading bar (image, heading, button specs) at the top, an optional
    ''' secondary heading bar at the bottom, and the inner Panel filling the rest.
    ''' </summary>
    Public Class KryptonHeaderGroup
        Inherits Panel
        Implements ISupportInitialize

        Friend Sub PressHeader(e As MouseEventArgs)
            OnMouseDown(e)
        End Sub
        Private _secondaryVisible As Boolean = True
        Private Shared ReadOnly DefaultBar As Color = Color.FromArgb(214, 226, 242)

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
            StateNormal = New PaletteHeaderGroupState(AddressOf ApplyStyles)
            ValuesPrimary = New HeaderGroupValues(AddressOf Invalidate)
            ValuesSecondary = New HeaderGroupValues(AddressOf Invalidate)
            ButtonSpecs = New ItemList(Of ButtonSpecHeaderGroup)(
                Sub(i, spec)
                    Controls.Add(spec.Button)
                    LayoutSpecs()
                End Sub,
                Sub(spec) Controls.Remove(spec.Button))
            Panel = New KryptonGroupPanel() With {.Dock = DockStyle.Fill}
            Controls.Add(Panel)
            UpdateBars()
        End Sub

        Public ReadOnly Property Panel As KryptonGroupPanel
        Public ReadOnly Property ButtonSpecs As ItemList(Of ButtonSpecHeaderGroup)
        Public ReadOnly Property StateNormal As PaletteHeaderGroupState
        Public ReadOnly Property ValuesPrimary As HeaderGroupValues
        Public ReadOnly Property ValuesSecondary As HeaderGroupValues
        Public Property HeaderStylePrimary As HeaderStyle

        Public Property HeaderVisibleSecondary As Boolean
            Get
                Return _secondaryVisible
            End Get
            Set(v As Boolean)
                _secondaryVisible = v : UpdateBars()
            End Set
        End Property

        Private ReadOnly Property BarHeight As Integer
            Get
                Return Font.Height + 6
            End Get
        End Property

        Private Sub UpdateBars()
            Padding = New Padding(1, BarHeight, 1, If(_secondaryVisible, BarHeight, 1))
            LayoutSpecs()
            Invalidate()
        End Sub

        Private Sub ApplyStyles()
            If Not StateNormal.Back.Color1.IsEmpty Then Panel.BackColor = StateNormal.Back.Color1
            Invalidate()
        End Sub

        ''' <summary>Button specs sit right-aligned in the primary bar, the first one rightmost.</summary>
        Private Sub LayoutSpecs()
            Dim size = BarHeight - 4, x = Width - 3
            For Each spec In ButtonSpecs
                x -= size
                spec.Button.SetBounds(x, 2, size, size)
                spec.Button.BringToFront()
                x -= 2
            Next
        End Sub

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            LayoutSpecs()
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            UpdateBars()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim h = BarHeight
            Dim textRight = Width - 4 - ButtonSpecs.Count * (h - 2)
            DrawBar(e.Graphics, New Rectangle(0, 0, Width, h), StateNormal.HeaderPrimary, ValuesPrimary, textRight, True)
            If _secondaryVisible Then
                DrawBar(e.Graphics, New Rectangle(0, Height - h, Width, h), StateNormal.HeaderSecondary, ValuesSecondary, Width - 4, False)
            End If
            Dim borderColor = FirstColor(StateNormal.Border.Color1, SystemColors.ControlDark)
            Using p As New Pen(borderColor)
                e.Graphics.DrawRectangle(p, 0, 0, Width - 1, Height - 1)
            End Using
        End Sub

        Private Sub DrawBar(g As Graphics, bar As Rectangle, style As PaletteTriple, values As HeaderGroupValues, textRight As Integer, bold As Boolean)
            Using b As New SolidBrush(FirstColor(style.Back.Color1, DefaultBar))
                g.FillRectangle(b, bar)
            End Using
            Dim x = bar.Left + 5
            If values.Image IsNot Nothing Then
                Dim side = Math.Min(16, bar.Height - 4)
                g.DrawImage(values.Image, New Rectangle(x, bar.Top + (bar.Height - side) \ 2, side, side))
                x += side + 4
            End If
            Dim textColor = FirstColor(style.Content.ShortText.Color1, SystemColors.ControlText)
            Using f As New Font(Font, If(bold, FontStyle.Bold, FontStyle.Regular))
                TextRenderer.DrawText(g, values.Heading, f, New Rectangle(x, bar.Top, Math.Max(0, textRight - x), bar.Height), textColor,
                    TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis)
            End Using
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A framed box with a caption (Values.Heading); children go into its Panel.</summary>
    Public Class KryptonGroupBox
        Inherits GroupBox
        Public Sub New()
            Values = New GroupBoxValues(Me)
            Panel = New KryptonGroupPanel() With {.Dock = DockStyle.Fill}
            Controls.Add(Panel)
        End Sub
        Public ReadOnly Property Values As GroupBoxValues
        Public ReadOnly Property Panel As KryptonGroupPanel
    End Class

    ''' <summary>A framed panel; children go into its Panel.</summary>
    Public Class KryptonGroup
        Inherits Panel
        Public Sub New()
            BorderStyle = BorderStyle.FixedSingle
            Panel = New KryptonGroupPanel() With {.Dock = DockStyle.Fill}
            Controls.Add(Panel)
        End Sub
        Public ReadOnly Property Panel As KryptonGroupPanel
    End Class

End Namespace
