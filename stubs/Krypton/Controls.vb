' Stand-in for the Krypton Toolkit, written for this project: simple controls over the standard Windows Forms ones.

Namespace Krypton.Toolkit

    Public Enum PaletteRelativeAlign
        Inherit
        Near
        Center
        Far
    End Enum

    Public Enum PaletteBackStyle
        GridBackgroundList
        GridBackgroundSheet
    End Enum

    Public Enum InheritBool
        Inherit
        [True]
        [False]
    End Enum

    ''' <summary>Values of a label or check box: the text is the owner's Text.</summary>
    Public Class TextValues

        Protected ReadOnly Owner As Control

        Friend Sub New(owner As Control)
            Me.Owner = owner
        End Sub

        Public Property Text As String
            Get
                Return Owner.Text
            End Get
            Set(value As String)
                Owner.Text = value
            End Set
        End Property

    End Class

    ''' <summary>Values of a button: text and image of the button, the arrow colour is only kept.</summary>
    Public Class ButtonValues
        Inherits TextValues

        Friend Sub New(owner As ButtonBase)
            MyBase.New(owner)
        End Sub

        Public Property Image As Image
            Get
                Return DirectCast(Owner, ButtonBase).Image
            End Get
            Set(value As Image)
                DirectCast(Owner, ButtonBase).Image = value
            End Set
        End Property

        Public Property DropDownArrowColor As Color

    End Class

    Public Class KryptonButton
        Inherits Button

        Private ReadOnly _Values As ButtonValues

        Public Sub New()
            _Values = New ButtonValues(Me)
            ImageAlign = ContentAlignment.MiddleLeft
            TextImageRelation = TextImageRelation.ImageBeforeText
        End Sub

        Public ReadOnly Property Values As ButtonValues
            Get
                Return _Values
            End Get
        End Property

    End Class

    Public Class LabelShortTextStyle
        Public Property TextV As PaletteRelativeAlign
    End Class

    ''' <summary>StateCommon of a label: the padding goes to the label (negative sides count as 0).</summary>
    Public Class LabelStyle

        Private ReadOnly _Owner As Label
        Private _Padding As Padding
        Private ReadOnly _ShortText As New LabelShortTextStyle()

        Friend Sub New(owner As Label)
            _Owner = owner
            _Padding = owner.Padding
        End Sub

        Public Property Padding As Padding
            Get
                Return _Padding
            End Get
            Set(value As Padding)
                _Padding = value
                ' Krypton treats -1 on a side as taking the palette's padding; this stub draws any
                ' negative side as 0 instead.
                _Owner.Padding = New Padding(Math.Max(0, value.Left), Math.Max(0, value.Top),
                                             Math.Max(0, value.Right), Math.Max(0, value.Bottom))
            End Set
        End Property

        Public ReadOnly Property ShortText As LabelShortTextStyle
            Get
                Return _ShortText
            End Get
        End Property

    End Class

    Public Class KryptonLabel
        Inherits Label

        Private ReadOnly _Values As TextValues
        Private ReadOnly _StateCommon As LabelStyle

        Public Sub New()
            AutoSize = True
            _Values = New TextValues(Me)
            _StateCommon = New LabelStyle(Me)
        End Sub

        Public ReadOnly Property Values As TextValues
            Get
                Return _Values
            End Get
        End Property

        Public ReadOnly Property StateCommon As LabelStyle
            Get
                Return _StateCommon
            End Get
        End Property

    End Class

    Public Class KryptonCheckBox
        Inherits CheckBox

        Private ReadOnly _Values As TextValues

        Public Sub New()
            _Values = New TextValues(Me)
        End Sub

        Public ReadOnly Property Values As TextValues
            Get
                Return _Values
            End Get
        End Property

    End Class

    Public Class KryptonTextBox
        Inherits TextBox
    End Class

    Public Class KryptonNumericUpDown
        Inherits NumericUpDown
    End Class

    Public Class KryptonPanel
        Inherits Panel
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
