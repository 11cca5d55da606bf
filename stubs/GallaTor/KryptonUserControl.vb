' Stand-in for the GallaTor framework, written for this project: the base user control, the grid and the row layout of the labeled controls.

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

    ''' <summary>Places the label at the left, an optional button at the right and the input between.</summary>
    Friend Module LabeledLayout

        Private Const Gap As Integer = 3
        Private Const ButtonWidth As Integer = 26

        Friend Sub Arrange(host As Control, label As Label, showLabel As Boolean, input As Control, button As Control, fillHeight As Boolean)
            Dim area As Rectangle = host.ClientRectangle
            Dim x As Integer = 0
            If showLabel Then
                Dim labelSize As Size = label.PreferredSize
                Dim top As Integer = If(fillHeight, Gap, Math.Max(0, (area.Height - labelSize.Height) \ 2))
                label.SetBounds(0, top, labelSize.Width, labelSize.Height)
                x = labelSize.Width + Gap
            End If
            Dim right As Integer = area.Width
            If button IsNot Nothing Then
                button.SetBounds(area.Width - ButtonWidth, 0, ButtonWidth, area.Height)
                right -= ButtonWidth + 1
            End If
            Dim width As Integer = Math.Max(0, right - x)
            If fillHeight Then
                input.SetBounds(x, 0, width, area.Height)
            Else
                input.SetBounds(x, Math.Max(0, (area.Height - input.Height) \ 2), width, input.Height)
            End If
        End Sub

        ''' <summary>Height of one line: the input's preferred height, or the label's when taller.</summary>
        Friend Function LineHeight(label As Label, inputHeight As Integer) As Integer
            Return Math.Max(inputHeight, label.PreferredSize.Height)
        End Function

    End Module

End Namespace
