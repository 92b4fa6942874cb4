' Stand-in: plain Windows Forms replacements for the maker's controls that the dialog uses, with
' only the members that its files call. The maker's library is served by no registry.
Namespace VoluSoft.Controls

    Public Enum eTextBoxDataType
        TextValue
        LongValue
    End Enum

    ''' <summary>A user control with a label on its left.</summary>
    Public MustInherit Class VSControleEtiquete
        Inherits UserControl

        Protected ReadOnly _label As New Label With {.AutoSize = True, .Location = New Point(0, 3)}

        Public Property LabelText As String
            Get
                Return _label.Text
            End Get
            Set(value As String)
                _label.Text = value
                PerformLayout()
            End Set
        End Property

        Public Property LabelFont As Font
            Get
                Return _label.Font
            End Get
            Set(value As Font)
                _label.Font = value
            End Set
        End Property

    End Class

    ''' <summary>A label, a text box at BoxLeft, and a left and a right image button.</summary>
    Public Class VSTextBox
        Inherits VSControleEtiquete

        Private ReadOnly _box As New TextBox
        Private ReadOnly _lbtn As New Button With {.Visible = False}
        Private ReadOnly _rbtn As New Button With {.Visible = False}
        Private _boxLeft As Integer
        Private _boxWidth As Integer = 100

        Public Event LeftButtonClick As EventHandler
        Public Event RightButtonClick As EventHandler

        Public Sub New()
            Controls.AddRange(New Control() {_label, _lbtn, _box, _rbtn})
            AddHandler _lbtn.Click, Sub(s, e) RaiseEvent LeftButtonClick(Me, e)
            AddHandler _rbtn.Click, Sub(s, e) RaiseEvent RightButtonClick(Me, e)
        End Sub

        Public Property Autoscaling As Boolean
        Public Property LabelUnderLine As Boolean
        Public Property MinValue As Long
        Public Property ShowTooltipOnText As Boolean
        Public Property ToolTipLButton As String
        Public Property ToolTipRButton As String
        Public Property ToolTipRButton2 As String
        Public Property BoxDataType As eTextBoxDataType

        Public Property BoxLeft As Integer
            Get
                Return _boxLeft
            End Get
            Set(value As Integer)
                _boxLeft = value
                PerformLayout()
            End Set
        End Property

        Public Property BoxWidth As Integer
            Get
                Return _boxWidth
            End Get
            Set(value As Integer)
                _boxWidth = value
                PerformLayout()
            End Set
        End Property

        Public Property BoxText As String
            Get
                Return _box.Text
            End Get
            Set(value As String)
                _box.Text = value
            End Set
        End Property

        Public WriteOnly Property Value As Decimal
            Set(value As Decimal)
                _box.Text = value.ToString
            End Set
        End Property

        Public Property [ReadOnly] As Boolean
            Get
                Return _box.ReadOnly
            End Get
            Set(value As Boolean)
                _box.ReadOnly = value
            End Set
        End Property

        Public Property TextAlign As HorizontalAlignment
            Get
                Return _box.TextAlign
            End Get
            Set(value As HorizontalAlignment)
                _box.TextAlign = value
            End Set
        End Property

        Public Property LbtnImage As Image
            Get
                Return _lbtn.Image
            End Get
            Set(value As Image)
                _lbtn.Image = value
            End Set
        End Property

        Public Property LbtnVisible As Boolean
            Get
                Return _lbtn.Visible
            End Get
            Set(value As Boolean)
                _lbtn.Visible = value
                PerformLayout()
            End Set
        End Property

        Public Property RbtnImage As Image
            Get
                Return _rbtn.Image
            End Get
            Set(value As Image)
                _rbtn.Image = value
            End Set
        End Property

        Public Property RbtnVisible As Boolean
            Get
                Return _rbtn.Visible
            End Get
            Set(value As Boolean)
                _rbtn.Visible = value
                PerformLayout()
            End Set
        End Property

        ''' <summary>The box is BoxWidth wide but kept inside the control, beside the buttons.</summary>
        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim l_hauteur As Integer = Height
            _lbtn.Bounds = New Rectangle(Math.Max(0, _boxLeft - l_hauteur), 0, l_hauteur, l_hauteur)
            Dim l_reste As Integer = Width - _boxLeft - If(_rbtn.Visible, l_hauteur, 0)
            _box.Bounds = New Rectangle(_boxLeft, 0, Math.Max(0, Math.Min(_boxWidth, l_reste)), l_hauteur)
            _rbtn.Bounds = New Rectangle(_box.Right, 0, l_hauteur, l_hauteur)
        End Sub

    End Class

    ''' <summary>A label and a date picker; DateTime.MinValue shows as an empty box.</summary>
    Public Class VSDateTimeBox
        Inherits VSControleEtiquete

        Private ReadOnly _picker As New DateTimePicker

        Public Sub New()
            Controls.AddRange(New Control() {_label, _picker})
        End Sub

        Public Property CalShowWeekNumbers As Boolean
        Public Property Creneau As Short
        Public Property TimeBtnVisible As Boolean

        Public Property [ReadOnly] As Boolean
            Get
                Return Not _picker.Enabled
            End Get
            Set(value As Boolean)
                _picker.Enabled = Not value
            End Set
        End Property

        Public Property BoxDate As Date
            Get
                Return If(_picker.Format = DateTimePickerFormat.Custom, Date.MinValue, _picker.Value)
            End Get
            Set(value As Date)
                If value = Date.MinValue Then
                    _picker.Format = DateTimePickerFormat.Custom
                    _picker.CustomFormat = " "
                Else
                    _picker.Format = DateTimePickerFormat.Short
                    _picker.Value = value
                End If
            End Set
        End Property

        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim l_gauche As Integer = _label.PreferredWidth + 5
            _picker.Bounds = New Rectangle(l_gauche, 0, Math.Max(0, Width - l_gauche), Height)
        End Sub

    End Class

End Namespace
