' Stand-in for the Krypton Toolkit, written for this project: the data grid view and its column.

Namespace Krypton.Toolkit

    Public Class KryptonDataGridView
        Inherits System.Windows.Forms.DataGridView

        Private ReadOnly _StateCommon As GridStyle

        Public Sub New()
            _StateCommon = New GridStyle(Me)
        End Sub

        Public ReadOnly Property StateCommon As GridStyle
            Get
                Return _StateCommon
            End Get
        End Property

    End Class

    ''' <summary>
    ''' An empty subclass, so cells edit in a plain WinForms text box, unlike Krypton, whose column
    ''' uses its own Krypton text box cells.
    ''' </summary>
    Public Class KryptonDataGridViewTextBoxColumn
        Inherits DataGridViewTextBoxColumn
    End Class

    ''' <summary>StateCommon of the grid: the back style is only kept.</summary>
    Public Class GridStyle

        Private ReadOnly _DataCell As GridCellStyle

        Friend Sub New(grid As System.Windows.Forms.DataGridView)
            _DataCell = New GridCellStyle(grid)
        End Sub

        Public Property BackStyle As PaletteBackStyle = PaletteBackStyle.GridBackgroundList

        Public ReadOnly Property DataCell As GridCellStyle
            Get
                Return _DataCell
            End Get
        End Property

    End Class

    Public Class GridCellStyle

        Private ReadOnly _Content As GridContentStyle

        Friend Sub New(grid As System.Windows.Forms.DataGridView)
            _Content = New GridContentStyle(grid)
        End Sub

        Public ReadOnly Property Content As GridContentStyle
            Get
                Return _Content
            End Get
        End Property

    End Class

    ''' <summary>Cell content: True/False set the grid's default wrap mode, MultiLineH is only kept.</summary>
    Public Class GridContentStyle

        Private ReadOnly _Grid As System.Windows.Forms.DataGridView
        Private _MultiLine As InheritBool = InheritBool.Inherit

        Friend Sub New(grid As System.Windows.Forms.DataGridView)
            _Grid = grid
        End Sub

        Public Property MultiLine As InheritBool
            Get
                Return _MultiLine
            End Get
            Set(value As InheritBool)
                _MultiLine = value
                ' Inherit leaves the last wrap mode in place, unlike Krypton, where Inherit takes
                ' the palette's value again.
                Select Case value
                    Case InheritBool.True
                        _Grid.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                    Case InheritBool.False
                        _Grid.DefaultCellStyle.WrapMode = DataGridViewTriState.False
                End Select
            End Set
        End Property

        Public Property MultiLineH As PaletteRelativeAlign = PaletteRelativeAlign.Inherit

    End Class

End Namespace
