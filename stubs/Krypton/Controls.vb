' Stand-in for the Krypton UI library, built from the calls the program makes; not the real library.
' The input and display controls: each is its Windows Forms base under the property names the
' program uses (Values.Text, StateNormal.Back.Color1 ...), plus the message box and the components.

Namespace ComponentFactory.Krypton.Toolkit

    Public Class KryptonButton
        Inherits Button
        Public Sub New()
            Values = New ButtonValues(Me)
            StateNormal = New PaletteTriple(AddressOf ApplyStyles)
            TextImageRelation = TextImageRelation.ImageBeforeText
        End Sub
        Public ReadOnly Property Values As ButtonValues
        Public ReadOnly Property StateNormal As PaletteTriple
        Private Sub ApplyStyles()
            If Not StateNormal.Back.Color1.IsEmpty Then BackColor = StateNormal.Back.Color1
        End Sub
    End Class

    Public Class KryptonCheckBox
        Inherits CheckBox
        Public Sub New()
            AutoSize = True
        End Sub
    End Class

    ''' <summary>A button that stays pressed while Checked.</summary>
    Public Class KryptonCheckButton
        Inherits CheckBox
        Public Sub New()
            Appearance = Appearance.Button
            TextAlign = ContentAlignment.MiddleCenter
        End Sub
    End Class

    Public Class KryptonRadioButton
        Inherits RadioButton
        Public Sub New()
            AutoSize = True
        End Sub
    End Class

    Public Class KryptonComboBox
        Inherits ComboBox
        Implements ISupportInitialize
        Public Sub New()
            StateCommon = New PaletteComboBoxState(AddressOf ApplyStyles)
            StateNormal = New PaletteComboBoxState(AddressOf ApplyStyles)
            ' The active state gets no callback, so its settings change nothing in this stub,
            ' unlike Krypton, which applies them while the control has focus.
            StateActive = New PaletteComboBoxState(Nothing)
        End Sub
        ''' <summary>
        ''' These three style properties are only stored and never read in this stub, unlike
        ''' Krypton, which draws the control by them.
        ''' </summary>
        Public Property DropButtonStyle As ButtonStyle
        Public Property InputControlStyle As InputControlStyle
        Public Property PaletteMode As PaletteMode
        Public ReadOnly Property StateCommon As PaletteComboBoxState
        Public ReadOnly Property StateNormal As PaletteComboBoxState
        Public ReadOnly Property StateActive As PaletteComboBoxState
        Private Sub ApplyStyles()
            Dim back = FirstColor(StateNormal.ComboBox.Back.Color1, StateCommon.ComboBox.Back.Color1)
            Dim fore = FirstColor(StateNormal.ComboBox.Content.Color1, StateCommon.ComboBox.Content.Color1)
            Dim f = FirstFont(StateNormal.Item.Content.ShortText.Font, StateCommon.Item.Content.ShortText.Font)
            If Not back.IsEmpty Then BackColor = back
            If Not fore.IsEmpty Then ForeColor = fore
            If f IsNot Nothing Then Font = f
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class KryptonDataGridView
        Inherits DataGridView
        Public ReadOnly Property GridStyles As New DataGridViewStyles()

        ' Mono selects a row it adds before it sets the row's values; the program's handlers expect them set, so they hear of it afterwards.
        Protected Overrides Sub OnSelectionChanged(e As EventArgs)
            If IsHandleCreated AndAlso CurrentRow IsNot Nothing AndAlso CurrentRow.Cells.Cast(Of DataGridViewCell)().All(Function(c) c.Value Is Nothing) Then
                BeginInvoke(New Action(Sub() MyBase.OnSelectionChanged(e)))
            Else
                MyBase.OnSelectionChanged(e)
            End If
        End Sub

        ' Windows Forms lists the cells of selected full rows from the row selected last on (Mono from the first); the program's handlers read and write that row's cells.
        Public Shadows ReadOnly Property SelectedCells As IList(Of DataGridViewCell)
            Get
                If SelectionMode <> DataGridViewSelectionMode.FullRowSelect Then Return MyBase.SelectedCells.Cast(Of DataGridViewCell)().ToList()
                Return SelectedRows.Cast(Of DataGridViewRow)().SelectMany(Function(r) r.Cells.Cast(Of DataGridViewCell)()).ToList()
            End Get
        End Property
    End Class

    Public Class KryptonDataGridViewTextBoxColumn
        Inherits DataGridViewTextBoxColumn
    End Class

    Public Class KryptonDataGridViewCheckBoxColumn
        Inherits DataGridViewCheckBoxColumn
    End Class

    Public Class KryptonDateTimePicker
        Inherits DateTimePicker
        Public Sub New()
            StateCommon = New PaletteTriple(AddressOf ApplyStyles)
            StateNormal = New PaletteTriple(AddressOf ApplyStyles)
            StateActive = New PaletteTriple(Nothing)
        End Sub
        Public Property DropButtonStyle As ButtonStyle
        Public ReadOnly Property StateCommon As PaletteTriple
        Public ReadOnly Property StateNormal As PaletteTriple
        Public ReadOnly Property StateActive As PaletteTriple
        Private Sub ApplyStyles()
            Dim back = FirstColor(StateNormal.Back.Color1, StateCommon.Back.Color1)
            Dim fore = FirstColor(StateNormal.Content.Color1, StateCommon.Content.Color1)
            If Not back.IsEmpty Then BackColor = back
            If Not fore.IsEmpty Then ForeColor = fore
        End Sub
    End Class

    Public Class KryptonLabel
        Inherits Label
        Public Sub New()
            AutoSize = True
            Values = New LabelValues(Me)
            StateNormal = New PaletteContent(AddressOf ApplyStyles)
        End Sub
        Public ReadOnly Property Values As LabelValues
        Public ReadOnly Property StateNormal As PaletteContent
        Private Sub ApplyStyles()
            Dim st = StateNormal.ShortText
            If st.Font IsNot Nothing Then Font = st.Font
            If Not st.Color1.IsEmpty Then ForeColor = st.Color1
            ' Only centred or left alignment results here; any other setting, such as far, falls
            ' back to left, unlike Krypton, which honours it.
            TextAlign = If(st.TextH = PaletteRelativeAlign.Center, ContentAlignment.MiddleCenter, ContentAlignment.MiddleLeft)
        End Sub
    End Class

    Public Class KryptonWrapLabel
        Inherits Label
    End Class

    Public Class KryptonLinkLabel
        Inherits LinkLabel
        Public Sub New()
            AutoSize = True
        End Sub
    End Class

    Public Class KryptonMaskedTextBox
        Inherits MaskedTextBox
    End Class

    Public Class KryptonRichTextBox
        Inherits RichTextBox
    End Class

    Public Class KryptonPanel
        Inherits Panel
    End Class

    Public Class KryptonTextBox
        Inherits TextBox
        Public Sub New()
            StateCommon = New PaletteTriple(AddressOf ApplyStyles)
            StateNormal = New PaletteTriple(AddressOf ApplyStyles)
        End Sub
        Public ReadOnly Property StateCommon As PaletteTriple
        Public ReadOnly Property StateNormal As PaletteTriple
        Private Sub ApplyStyles()
            Dim back = FirstColor(StateNormal.Back.Color1, StateCommon.Back.Color1)
            Dim fore = FirstColor(StateNormal.Content.Color1, StateCommon.Content.Color1)
            Dim f = FirstFont(StateNormal.Content.Font, StateCommon.Content.Font)
            If Not back.IsEmpty Then BackColor = back
            If Not fore.IsEmpty Then ForeColor = fore
            If f IsNot Nothing Then Font = f
        End Sub
    End Class

    ''' <summary>Message boxes shown with the standard Windows Forms message box.</summary>
    Public NotInheritable Class KryptonMessageBox
        Private Sub New()
        End Sub
        Public Shared Function Show(text As String) As DialogResult
            ' This shows the plain Windows Forms message box, unlike Krypton, which draws its own
            ' styled box.
            Return MessageBox.Show(Owner(), text)
        End Function
        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons) As DialogResult
            Return MessageBox.Show(Owner(), text, caption, buttons)
        End Function
        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
            Return MessageBox.Show(Owner(), text, caption, buttons, icon)
        End Function

        ' The box belongs to the form shown last, so it stays above it.
        Private Shared Function Owner() As IWin32Window
            For i As Integer = Application.OpenForms.Count - 1 To 0 Step -1
                If Application.OpenForms(i).Visible Then Return Application.OpenForms(i)
            Next
            Return Nothing
        End Function
    End Class

    ''' <summary>Colour scheme component of a form; the colours come from each control's State* settings.</summary>
    Public Class KryptonPalette
        Inherits Component
        ''' <summary>
        ''' The component holds no colour values in this stub, unlike Krypton's palette, whose
        ''' settings restyle the controls that use it.
        ''' </summary>
        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub
    End Class

    ''' <summary>Application-wide style manager; the controls here take their look from their own settings.</summary>
    Public Class KryptonManager
        Inherits Component
    End Class

    Public Class KryptonCommand
        Inherits Component
    End Class

End Namespace
