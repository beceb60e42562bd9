' Stand-in for the Janus.Windows.EditControls and Janus.Windows.GridEX edit controls, which no
' package registry serves: the members that the program calls, built on the standard Windows
' Forms controls.
Namespace Janus.Windows.EditControls

    Public Enum ImageHorizontalAlignment
        Near
        Center
        Far
    End Enum

    Public Enum TextAlignment
        Near
        Center
        Far
    End Enum

    Public Class UIButton
        Inherits Button

        Private m_ImageHorizontalAlignment As ImageHorizontalAlignment = ImageHorizontalAlignment.Center
        Private m_TextHorizontalAlignment As TextAlignment = TextAlignment.Center

        ''' <summary>
        ''' When False, the button is not drawn as the default button even while it is the form's
        ''' accept button.
        ''' </summary>
        Public Property HighlightActiveButton() As Boolean = True

        Public Property ImageHorizontalAlignment() As ImageHorizontalAlignment
            Get
                Return m_ImageHorizontalAlignment
            End Get
            Set(ByVal value As ImageHorizontalAlignment)
                m_ImageHorizontalAlignment = value
                ImageAlign = MiddleAlignment(value)
            End Set
        End Property

        Public Property TextHorizontalAlignment() As TextAlignment
            Get
                Return m_TextHorizontalAlignment
            End Get
            Set(ByVal value As TextAlignment)
                m_TextHorizontalAlignment = value
                TextAlign = MiddleAlignment(value)
            End Set
        End Property

        Public Overrides Sub NotifyDefault(ByVal value As Boolean)
            MyBase.NotifyDefault(value AndAlso HighlightActiveButton)
        End Sub

        ' Near, Center and Far, in that order, on the middle line.
        Private Shared Function MiddleAlignment(ByVal alignment As Integer) As Drawing.ContentAlignment
            Return New Drawing.ContentAlignment() {Drawing.ContentAlignment.MiddleLeft, Drawing.ContentAlignment.MiddleCenter, Drawing.ContentAlignment.MiddleRight}(alignment)
        End Function
    End Class

    Public Class UICheckBox
        Inherits CheckBox

        Public Property ShowFocusRectangle() As Boolean = True

        Protected Overrides ReadOnly Property ShowFocusCues() As Boolean
            Get
                Return ShowFocusRectangle AndAlso MyBase.ShowFocusCues
            End Get
        End Property
    End Class

    Public Class UIRadioButton
        Inherits RadioButton
    End Class

    Public Class UIGroupBox
        Inherits GroupBox
        Implements ComponentModel.ISupportInitialize

        Public Sub BeginInit() Implements ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class UIComboBoxItem
        Public Sub New(ByVal text As String)
            Me.Text = text
        End Sub

        Public Property Text() As String

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    ''' <summary>
    ''' The items that a UIComboBox shows, found by position or by their text.
    ''' </summary>
    Public Class UIComboBoxItemCollection
        Implements IEnumerable

        Private ReadOnly m_Items As ComboBox.ObjectCollection

        Friend Sub New(ByVal items As ComboBox.ObjectCollection)
            m_Items = items
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return m_Items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As UIComboBoxItem
            Get
                Return CType(m_Items(index), UIComboBoxItem)
            End Get
        End Property

        ''' <summary>
        ''' The first item whose text is the given text, or Nothing.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal text As String) As UIComboBoxItem
            Get
                For Each comboItem As UIComboBoxItem In m_Items
                    If comboItem.Text = text Then
                        Return comboItem
                    End If
                Next
                Return Nothing
            End Get
        End Property

        Public Function Contains(ByVal text As String) As Boolean
            Return Item(text) IsNot Nothing
        End Function

        Public Function Add(ByVal comboItem As UIComboBoxItem) As Integer
            Return m_Items.Add(comboItem)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal comboItem As UIComboBoxItem)
            m_Items.Insert(index, comboItem)
        End Sub

        Public Sub Remove(ByVal comboItem As UIComboBoxItem)
            m_Items.Remove(comboItem)
        End Sub

        Public Sub RemoveAt(ByVal index As Integer)
            m_Items.RemoveAt(index)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_Items.GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' Raises TextChanged whenever its text changes, a change of selection included.
    ''' </summary>
    Public Class UIComboBox
        Inherits ComboBox

        Private ReadOnly m_Items As UIComboBoxItemCollection
        Private m_RaisedText As String = ""

        Public Sub New()
            m_Items = New UIComboBoxItemCollection(MyBase.Items)
        End Sub

        Public Shadows ReadOnly Property Items() As UIComboBoxItemCollection
            Get
                Return m_Items
            End Get
        End Property

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            m_RaisedText = Text
            MyBase.OnTextChanged(e)
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            If Text <> m_RaisedText Then
                OnTextChanged(EventArgs.Empty)
            End If
        End Sub
    End Class

End Namespace

Namespace Janus.Windows.GridEX

    Public Enum VisualStyle
        Standard
        Office2007
    End Enum

End Namespace

Namespace Janus.Windows.GridEX.EditControls

    Public Enum EditButtonStyle
        NoButton
        Image
    End Enum

    ''' <summary>
    ''' A text box with a button at its right edge, shown while ButtonStyle is Image. Pressing the
    ''' button raises ButtonClick while ButtonEnabled.
    ''' </summary>
    Public Class EditBox
        Inherits TextBox

        Private WithEvents m_Button As New Button
        Private m_ButtonStyle As EditButtonStyle = EditButtonStyle.NoButton
        Private m_ButtonImageSize As Drawing.Size

        Public Event ButtonClick As EventHandler

        Public Sub New()
            m_Button.Dock = DockStyle.Right
            m_Button.Cursor = Cursors.Default
            m_Button.Visible = False
            Controls.Add(m_Button)
        End Sub

        ''' <summary>
        ''' VisualStyle is only stored and changes nothing drawn, unlike the Janus EditBox, which
        ''' paints itself in the chosen style.
        ''' </summary>
        Public Property VisualStyle() As Janus.Windows.GridEX.VisualStyle

        Public Property ButtonStyle() As EditButtonStyle
            Get
                Return m_ButtonStyle
            End Get
            Set(ByVal value As EditButtonStyle)
                m_ButtonStyle = value
                m_Button.Visible = (value = EditButtonStyle.Image)
            End Set
        End Property

        Public Property ButtonEnabled() As Boolean
            Get
                Return m_Button.Enabled
            End Get
            Set(ByVal value As Boolean)
                m_Button.Enabled = value
            End Set
        End Property

        Public Property ButtonImage() As Drawing.Image
            Get
                Return m_Button.Image
            End Get
            Set(ByVal value As Drawing.Image)
                m_Button.Image = value
            End Set
        End Property

        Public Property ButtonImageSize() As Drawing.Size
            Get
                Return m_ButtonImageSize
            End Get
            Set(ByVal value As Drawing.Size)
                m_ButtonImageSize = value
                m_Button.Width = value.Width + 6
            End Set
        End Property

        Private Sub m_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles m_Button.Click
            If ButtonEnabled Then
                RaiseEvent ButtonClick(Me, e)
            End If
        End Sub
    End Class

End Namespace
