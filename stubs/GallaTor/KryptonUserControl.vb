' Stand-in for the GallaTor framework, written for this project: the base user control, the grid and the base of the labeled controls (label and row layout).

Namespace GallaTor.Winforms.KryptonToolkit.Controls

    Public Enum BackStyleType
        Panel
        Form
        Transparent
    End Enum

    Public Class KryptonUserControl
        Inherits UserControl
        Implements ISupportInitialize

        Private _BackStyleType As BackStyleType = BackStyleType.Panel

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        ''' <summary>Background: Panel = control colour, Form = window colour, Transparent.</summary>
        <Browsable(True), Category("Appearance")>
        Public Property BackStyleType As BackStyleType
            Get
                Return _BackStyleType
            End Get
            Set(value As BackStyleType)
                _BackStyleType = value
                Select Case value
                    Case BackStyleType.Form
                        BackColor = SystemColors.Window
                    Case BackStyleType.Transparent
                        BackColor = Color.Transparent
                    Case Else
                        BackColor = SystemColors.Control
                End Select
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

    Public Class DataGridView
        Inherits Global.Krypton.Toolkit.KryptonDataGridView

        Private _HideOuterBorders As Boolean

        Public Property DisableContextMenu As Boolean

        Public Property DisableTopLeftMenu As Boolean

        Public Property HideOuterBorders As Boolean
            Get
                Return _HideOuterBorders
            End Get
            Set(value As Boolean)
                _HideOuterBorders = value
                BorderStyle = If(value, BorderStyle.None, BorderStyle.FixedSingle)
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Base of the labeled controls: a label at the left, the input of the derived control, and an
    ''' optional button at the right. The control keeps the height of one line, unless its input is
    ''' a multiline text box, which takes the height given to the control.
    ''' </summary>
    Public MustInherit Class LabeledControl
        Inherits KryptonUserControl

        Private Const Gap As Integer = 3
        Private Const ButtonWidth As Integer = 26

        Private ReadOnly _Label As Global.Krypton.Toolkit.KryptonLabel
        Private _Input As Control
        Private _Button As Control
        Private _ShowLabel As Boolean = True

        Protected Sub New()
            _Label = New Global.Krypton.Toolkit.KryptonLabel()
        End Sub

        ''' <summary>Adds the input, and the button when there is one, before the label, and takes the height of one line.</summary>
        Protected Sub AddInput(input As Control, Optional button As Control = Nothing)
            _Input = input
            _Button = button
            SuspendLayout()
            Controls.Add(input)
            If button IsNot Nothing Then Controls.Add(button)
            Controls.Add(_Label)
            ResumeLayout(False)
            Height = LineHeight()
        End Sub

        Public Property ShowLabel As Boolean
            Get
                Return _ShowLabel
            End Get
            Set(value As Boolean)
                _ShowLabel = value
                _Label.Visible = value
                PerformLayout()
            End Set
        End Property

        ''' <summary>Text of the label, which each control shows under its own name.</summary>
        Protected Property Caption As String
            Get
                Return _Label.Text
            End Get
            Set(value As String)
                _Label.Text = value
                PerformLayout()
            End Set
        End Property

        ''' <summary>Takes the height of one line again, unless the input fills the height, and lays the row out.</summary>
        Protected Sub FitHeight()
            If _Input Is Nothing Then Return
            If Not FillsHeight() Then Height = LineHeight()
            PerformLayout()
        End Sub

        Private Function FillsHeight() As Boolean
            Dim box As TextBoxBase = TryCast(_Input, TextBoxBase)
            Return box IsNot Nothing AndAlso box.Multiline
        End Function

        ''' <summary>Height of one line: the input's (a text box's preferred one), or the label's when taller.</summary>
        Private Function LineHeight() As Integer
            Dim box As TextBoxBase = TryCast(_Input, TextBoxBase)
            Dim inputHeight As Integer = If(box IsNot Nothing, box.PreferredHeight, _Input.Height)
            Return Math.Max(inputHeight, _Label.PreferredSize.Height)
        End Function

        Protected Overrides Sub SetBoundsCore(x As Integer, y As Integer, width As Integer, height As Integer, specified As BoundsSpecified)
            If _Input IsNot Nothing AndAlso Not FillsHeight() Then height = LineHeight()
            MyBase.SetBoundsCore(x, y, width, height, specified)
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            FitHeight()
        End Sub

        ''' <summary>Places the label at the left, the button at the right and the input between.</summary>
        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            If _Input Is Nothing Then Return
            Dim area As Rectangle = ClientRectangle
            Dim fillHeight As Boolean = FillsHeight()
            Dim x As Integer = 0
            If _ShowLabel Then
                Dim labelSize As Size = _Label.PreferredSize
                Dim top As Integer = If(fillHeight, Gap, Math.Max(0, (area.Height - labelSize.Height) \ 2))
                _Label.SetBounds(0, top, labelSize.Width, labelSize.Height)
                x = labelSize.Width + Gap
            End If
            Dim right As Integer = area.Width
            If _Button IsNot Nothing Then
                _Button.SetBounds(area.Width - ButtonWidth, 0, ButtonWidth, area.Height)
                right -= ButtonWidth + 1
            End If
            Dim width As Integer = Math.Max(0, right - x)
            If fillHeight Then
                _Input.SetBounds(x, 0, width, area.Height)
            Else
                _Input.SetBounds(x, Math.Max(0, (area.Height - _Input.Height) \ 2), width, _Input.Height)
            End If
        End Sub

    End Class

End Namespace
