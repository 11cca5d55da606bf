' Stand-in for the Krypton Toolkit, written for this project: a header group drawn with plain Windows Forms.

Namespace Krypton.Toolkit

    ''' <summary>Heading, description and image of one header; a change repaints the header.</summary>
    Public Class HeaderGroupValues

        Private ReadOnly _Changed As Action
        Private _Heading As String = String.Empty
        Private _Description As String = String.Empty
        Private _Image As Image

        Friend Sub New(changed As Action)
            _Changed = changed
        End Sub

        Public Property Heading As String
            Get
                Return _Heading
            End Get
            Set(value As String)
                _Heading = value
                _Changed()
            End Set
        End Property

        Public Property Description As String
            Get
                Return _Description
            End Get
            Set(value As String)
                _Description = value
                _Changed()
            End Set
        End Property

        Public Property Image As Image
            Get
                Return _Image
            End Get
            Set(value As Image)
                _Image = value
                _Changed()
            End Set
        End Property

    End Class

    ''' <summary>
    ''' A bordered container: a primary header at the top (image, heading, description at the
    ''' right), an optional secondary header at the bottom and a panel filling the rest.
    ''' </summary>
    Public Class KryptonHeaderGroup
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _Panel As KryptonPanel
        Private ReadOnly _Primary As HeaderStrip
        Private ReadOnly _Secondary As HeaderStrip
        Private ReadOnly _ValuesPrimary As HeaderGroupValues
        Private ReadOnly _ValuesSecondary As HeaderGroupValues
        Private _HeaderVisibleSecondary As Boolean = True

        Public Sub New()
            _ValuesPrimary = New HeaderGroupValues(Sub() _Primary?.Invalidate())
            _ValuesSecondary = New HeaderGroupValues(Sub() _Secondary?.Invalidate())
            _Primary = New HeaderStrip(_ValuesPrimary, True) With {.Dock = DockStyle.Top}
            _Secondary = New HeaderStrip(_ValuesSecondary, False) With {.Dock = DockStyle.Bottom}
            _Panel = New KryptonPanel() With {.Dock = DockStyle.Fill, .BackColor = SystemColors.Control}
            BackColor = SystemColors.ControlDark
            SuspendLayout()
            ' The fill panel comes first so that it is laid out after both headers.
            Controls.Add(_Panel)
            Controls.Add(_Primary)
            Controls.Add(_Secondary)
            ResumeLayout(False)
        End Sub

        ''' <summary>One pixel inside the edges, so that the back colour shows as a border.</summary>
        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Return New Rectangle(1, 1, Math.Max(0, ClientSize.Width - 2), Math.Max(0, ClientSize.Height - 2))
            End Get
        End Property

        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(200, 150)
            End Get
        End Property

        ''' <summary>The panel that holds the group's content.</summary>
        Public ReadOnly Property Panel As KryptonPanel
            Get
                Return _Panel
            End Get
        End Property

        Public ReadOnly Property ValuesPrimary As HeaderGroupValues
            Get
                Return _ValuesPrimary
            End Get
        End Property

        Public ReadOnly Property ValuesSecondary As HeaderGroupValues
            Get
                Return _ValuesSecondary
            End Get
        End Property

        Public Property HeaderVisibleSecondary As Boolean
            Get
                Return _HeaderVisibleSecondary
            End Get
            Set(value As Boolean)
                _HeaderVisibleSecondary = value
                _Secondary.Visible = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Private NotInheritable Class HeaderStrip
            Inherits Control

            Private ReadOnly _Values As HeaderGroupValues
            Private ReadOnly _IsPrimary As Boolean

            Public Sub New(values As HeaderGroupValues, isPrimary As Boolean)
                _Values = values
                _IsPrimary = isPrimary
                SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or
                         ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
                Height = If(isPrimary, 24, 20)
            End Sub

            Protected Overrides Sub OnPaint(e As PaintEventArgs)
                Dim g As Graphics = e.Graphics
                Dim r As Rectangle = ClientRectangle
                If r.Width <= 0 OrElse r.Height <= 0 Then Return
                ' The header is painted in fixed colours here, unlike Krypton, which takes the
                ' header's colours, border and fonts from its palette.
                Using back As New Drawing2D.LinearGradientBrush(r, Color.FromArgb(222, 232, 246), Color.FromArgb(190, 208, 234), Drawing2D.LinearGradientMode.Vertical)
                    g.FillRectangle(back, r)
                End Using
                Dim x As Integer = 4
                Dim img As Image = _Values.Image
                If img IsNot Nothing Then
                    Dim side As Integer = Math.Min(img.Height, r.Height - 4)
                    Dim w As Integer = If(img.Height > 0, CInt(img.Width * side / img.Height), side)
                    g.DrawImage(img, New Rectangle(x, (r.Height - side) \ 2, w, side))
                    x += w + 4
                End If
                Dim flags As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis
                Dim descWidth As Integer = 0
                If Not String.IsNullOrEmpty(_Values.Description) Then
                    descWidth = TextRenderer.MeasureText(_Values.Description, Font).Width + 4
                    TextRenderer.DrawText(g, _Values.Description, Font, New Rectangle(r.Width - descWidth - 2, 0, descWidth, r.Height), SystemColors.ControlText, flags Or TextFormatFlags.Right)
                End If
                If Not String.IsNullOrEmpty(_Values.Heading) Then
                    Using headingFont As New Font(Font, If(_IsPrimary, FontStyle.Bold, FontStyle.Regular))
                        TextRenderer.DrawText(g, _Values.Heading, headingFont, New Rectangle(x, 0, Math.Max(0, r.Width - x - descWidth - 4), r.Height), SystemColors.ControlText, flags)
                    End Using
                End If
            End Sub

        End Class

    End Class

End Namespace
