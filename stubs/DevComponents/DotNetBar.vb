''' <summary>
''' Stand-in for the commercial DevComponents.DotNetBar controls, which no package registry serves:
''' only the types, members and enum values that the MireTec forms use. Each control is the nearest
''' WinForms control, so it really works; style-only members are plain properties that change nothing.
''' </summary>
Namespace DevComponents.DotNetBar

    Public Enum eDotNetBarStyle
        OfficeXP
        Office2007
        StyleManagerControlled
    End Enum
    Public Enum eStyleTextAlignment
        Near
        Center
        Far
    End Enum
    Public Enum eShortcut
        None
    End Enum
    <Flags()> Public Enum eBorderSide
        None = 0
        Left = 1
        Right = 2
        Top = 4
        Bottom = 8
    End Enum
    Public Enum eStyleBorderType
        None
        Solid
    End Enum
    Public Enum eTabItemColor
        [Default]
        Blue
    End Enum
    Public Enum eCornerType
        Square
    End Enum
    Public Enum eColorSchemePart
        None
        TabItemText
    End Enum
    Public Enum eBorderType
        None
        SingleLine
    End Enum
    Public Enum eButtonColor
        OrangeWithBackground
    End Enum
    Public Enum eCheckBoxStyle
        CheckBox
        RadioButton
    End Enum
    Public Enum eTabStripStyle
        VS2005
    End Enum
    Public Enum eSliderFormatLabelVisibility
        OnlyWhenMouseOver
    End Enum

    ''' <summary>
    ''' Look of an element; kept, not drawn.
    ''' </summary>
    Public Class ElementStyle
        Public Property [Class] As String
        Public Property BackColor As Color
        Public Property BackColor2 As Color
        Public Property BackColorGradientAngle As Integer
        Public Property Border As eStyleBorderType
        Public Property BorderBottom As eStyleBorderType
        Public Property BorderLeft As eStyleBorderType
        Public Property BorderRight As eStyleBorderType
        Public Property BorderTop As eStyleBorderType
        Public Property BorderBottomWidth As Integer
        Public Property BorderLeftWidth As Integer
        Public Property BorderRightWidth As Integer
        Public Property BorderTopWidth As Integer
        Public Property BorderColor As Color
        Public Property BorderWidth As Integer
        Public Property CornerType As eCornerType
        Public Property PaddingBottom As Integer
        Public Property PaddingLeft As Integer
        Public Property PaddingRight As Integer
        Public Property PaddingTop As Integer
        Public Property TextAlignment As eStyleTextAlignment
    End Class

    Public Class ItemStyleColor
        Public Property Color As Color
        Public Property ColorSchemePart As eColorSchemePart
    End Class

    Public Class ItemStyle
        Public Property Alignment As StringAlignment
        Public ReadOnly Property BackColor1 As New ItemStyleColor
        Public ReadOnly Property BackColor2 As New ItemStyleColor
        Public ReadOnly Property BorderColor As New ItemStyleColor
        Public ReadOnly Property ForeColor As New ItemStyleColor
        Public Property Border As eBorderType
        Public Property BorderSide As eBorderSide
        Public Property GradientAngle As Integer
    End Class

    Public Class SuperTooltip : Inherits System.ComponentModel.Component
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public ReadOnly Property FooterStyle As New ElementStyle
        Public ReadOnly Property MessageStyle As New ElementStyle
        Public ReadOnly Property TitleStyle As New ElementStyle
    End Class

    Public Class ButtonX : Inherits Button
        Public Property ColorTable As eButtonColor
        Public Property Style As eDotNetBarStyle
        Public Property SuperTooltip As SuperTooltip
    End Class

    Public Class LabelX : Inherits Label
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public Property FieldSeparator As String
        Public Property SuperTooltip As SuperTooltip
        ''' <summary>
        ''' Horizontal alignment of the text, as the label's TextAlign.
        ''' </summary>
        Public Property TextAlignment As StringAlignment
            Get
                Return CType(If(TextAlign = ContentAlignment.MiddleRight, 2, If(TextAlign = ContentAlignment.MiddleCenter, 1, 0)), StringAlignment)
            End Get
            Set(ByVal value As StringAlignment)
                TextAlign = {ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight}(value)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A tab of a TabControl; choosing it shows its panel and raises Click.
    ''' </summary>
    Public Class TabItem : Inherits System.ComponentModel.Component
        Public Event Click As EventHandler
        Public Property Name As String
        Public Property PredefinedColor As eTabItemColor
        Friend Page As New TabPage

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            container.Add(Me)
        End Sub

        Public Property Text As String
            Get
                Return Page.Text
            End Get
            Set(ByVal value As String)
                Page.Text = value
            End Set
        End Property

        Friend Sub RaiseClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class TabControlPanel : Inherits Panel
        Public Property ColorSchemeStyle As eDotNetBarStyle
        Public ReadOnly Property Style As New ItemStyle
        Public Property TabItem As TabItem
    End Class

    ''' <summary>
    ''' A tab strip of TabItems above the TabControlPanel of the selected one.
    ''' </summary>
    Public Class TabControl : Inherits System.Windows.Forms.TabControl : Implements System.ComponentModel.ISupportInitialize
        Public ReadOnly Property Tabs As New TabItemCollection(Me)
        Public Property SelectedTabFont As Font
        Public Property SplitButtonFont As Font
        Public Property SplitButtonValue As Boolean
        Public Property Style As eTabStripStyle
        Public Property TabFont As Font

        Public Property SelectedTabIndex As Integer
            Get
                Return SelectedIndex
            End Get
            Set(ByVal value As Integer)
                If value < TabPages.Count Then SelectedIndex = value
            End Set
        End Property

        ''' <summary>
        ''' A TabControlPanel added to the control goes onto the page of its TabItem.
        ''' </summary>
        Protected Overrides Function CreateControlsInstance() As Control.ControlCollection
            Return New PanelCollection(Me)
        End Function

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            If SelectedIndex >= 0 AndAlso SelectedIndex < Tabs.Count Then Tabs(SelectedIndex).RaiseClick()
        End Sub

        Private Class PanelCollection : Inherits System.Windows.Forms.TabControl.ControlCollection
            Public Sub New(ByVal owner As TabControl)
                MyBase.New(owner)
            End Sub
            Public Overrides Sub Add(ByVal value As Control)
                Dim l_Panel = TryCast(value, TabControlPanel)
                If l_Panel Is Nothing Then
                    MyBase.Add(value)
                Else
                    Dim l_Owner = CType(Owner, TabControl)
                    l_Owner.m_Pending.Add(l_Panel)
                    l_Owner.PlacePanels()
                End If
            End Sub
        End Class

        Private ReadOnly m_Pending As New List(Of TabControlPanel)

        Friend Sub PlacePanels()
            For Each l_Panel In m_Pending.ToArray()
                If l_Panel.TabItem IsNot Nothing AndAlso TabPages.Contains(l_Panel.TabItem.Page) Then
                    l_Panel.Dock = DockStyle.Fill
                    l_Panel.TabItem.Page.Controls.Add(l_Panel)
                    m_Pending.Remove(l_Panel)
                End If
            Next
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            PlacePanels()
        End Sub

        Public Class TabItemCollection : Inherits System.Collections.ObjectModel.Collection(Of TabItem)
            Private ReadOnly m_Owner As TabControl
            Friend Sub New(ByVal owner As TabControl)
                m_Owner = owner
            End Sub
            Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As TabItem)
                MyBase.InsertItem(index, item)
                m_Owner.TabPages.Insert(index, item.Page)
                m_Owner.PlacePanels()
            End Sub
        End Class
    End Class

End Namespace

Namespace DevComponents.DotNetBar.Controls

    Public Class CheckBoxX : Inherits CheckBox
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        ''' <summary>
        ''' As a radio button it looks like one; the form still decides what it excludes.
        ''' </summary>
        Public Property CheckBoxStyle As eCheckBoxStyle
    End Class

    Public Class ReflectionLabel : Inherits Label
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public Property ReflectionEnabled As Boolean
        Public Property ReflectionOffset As Integer
        Public Property ReflectionOpacity As Integer
        Public Property TextAlignment As StringAlignment
        Public Property TextLineAlignment As StringAlignment
    End Class

    ''' <summary>
    ''' A button of a TextBoxX, shown while Visible.
    ''' </summary>
    Public Class TextBoxButton
        Friend ReadOnly Button As New Button With {.Visible = False}
        Private m_Visible As Boolean
        Public Property Shortcut As eShortcut

        Public Property Visible As Boolean
            Get
                Return m_Visible
            End Get
            Set(ByVal value As Boolean)
                m_Visible = value
                Button.Visible = value
            End Set
        End Property

        Public Property Text As String
            Get
                Return Button.Text
            End Get
            Set(ByVal value As String)
                Button.Text = value
            End Set
        End Property
    End Class

    Public Class TextBoxX : Inherits TextBox
        Public Event ButtonCustomClick As EventHandler
        Public ReadOnly Property Border As New ElementStyle
        ''' <summary>
        ''' The clear button and the second custom button are never put on a form in this stub, so
        ''' they never show or act. DotNetBar's TextBoxX draws its buttons inside the box, and its
        ''' clear button empties the text.
        ''' </summary>
        Public ReadOnly Property ButtonClear As New TextBoxButton
        Public ReadOnly Property ButtonCustom As New TextBoxButton
        Public ReadOnly Property ButtonCustom2 As New TextBoxButton

        Public Sub New()
            ButtonCustom.Button.TabStop = False
            AddHandler ButtonCustom.Button.Click, Sub(sender, e) RaiseEvent ButtonCustomClick(Me, e)
        End Sub

        ''' <summary>
        ''' The custom button sits just below the box, on the same parent.
        ''' </summary>
        Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
            MyBase.OnParentChanged(e)
            If Parent Is Nothing Then Exit Sub
            Parent.Controls.Add(ButtonCustom.Button)
            ButtonCustom.Button.Dock = DockStyle.None
            ' The bounds are set only when the parent changes, so a later move or resize of the
            ' box leaves the button where it was. In DotNetBar the custom button sits inside the
            ' text box, at its right edge.
            ButtonCustom.Button.SetBounds(Left, Bottom + 2, Width, 22)
        End Sub
    End Class

    Public Class ComboBoxEx : Inherits ComboBox
        Public Property Style As eDotNetBarStyle
    End Class

    Public Class Slider : Inherits TrackBar
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public Property LabelVisible As eSliderFormatLabelVisibility

        Public Sub New()
            Maximum = 100
            TickStyle = TickStyle.None
            AutoSize = False
        End Sub
    End Class

    Public Class GroupPanel : Inherits GroupBox
        Public ReadOnly Property Style As New ElementStyle
    End Class

    ''' <summary>
    ''' It adds nothing to DataGridView, so the grid keeps the plain WinForms look rather than
    ''' DotNetBar's styled drawing.
    ''' </summary>
    Public Class DataGridViewX : Inherits DataGridView
    End Class

End Namespace

Namespace DevComponents.Editors

    Public Class InputButton
        Public Property ShortcutKey As DevComponents.DotNetBar.eShortcut
    End Class

    Public Class IntegerInput : Inherits NumericUpDown
        Public ReadOnly Property BackgroundStyle As New DevComponents.DotNetBar.ElementStyle
        Public Property BorderWidth As Integer
        Public ReadOnly Property ButtonFreeText As New InputButton
        Public Property ShowUpDown As Boolean

        Public Sub New()
            Maximum = Integer.MaxValue
        End Sub

        Public Shadows Property Value As Integer
            Get
                Return CInt(MyBase.Value)
            End Get
            Set(ByVal v As Integer)
                MyBase.Value = v
            End Set
        End Property

        Public Property MaxValue As Integer
            Get
                Return CInt(Maximum)
            End Get
            Set(ByVal v As Integer)
                Maximum = v
            End Set
        End Property
    End Class

    Public Class DoubleInput : Inherits NumericUpDown
        Public ReadOnly Property BackgroundStyle As New DevComponents.DotNetBar.ElementStyle
        Public Property BorderWidth As Integer
        Public ReadOnly Property ButtonFreeText As New InputButton
        Public Property ShowUpDown As Boolean
        Public Property IncrementPrecision As Double

        Public Sub New()
            DecimalPlaces = 2
            Maximum = Decimal.MaxValue
        End Sub

        Public Shadows Property Value As Double
            Get
                Return CDbl(MyBase.Value)
            End Get
            Set(ByVal v As Double)
                MyBase.Value = CDec(v)
            End Set
        End Property

        Public Shadows Property Increment As Double
            Get
                Return CDbl(MyBase.Increment)
            End Get
            Set(ByVal v As Double)
                MyBase.Increment = CDec(v)
            End Set
        End Property
    End Class

End Namespace
