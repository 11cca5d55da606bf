' Stand-in for the GallaTor framework, written for this project: the base form with a banner and a status strip.

Namespace GallaTor.Winforms.KryptonToolkit.Forms

    ''' <summary>
    ''' A form with a white banner docked at the top (80 px: title, text, image at the right) and a
    ''' status strip docked at the bottom. Derived forms place their own controls below the banner.
    ''' </summary>
    Public Class BaseForm
        Inherits Form

        Private ReadOnly _Services As IServiceProvider
        Private ReadOnly _Banner As BannerPanel
        Private ReadOnly _StatusStrip As StatusStrip
        Private _ShowBanniere As Boolean = True
        Private _ShowStatusStrip As Boolean = True

        Public Sub New()
            Me.New(Nothing)
        End Sub

        Public Sub New(services As IServiceProvider)
            _Services = services
            _Banner = New BannerPanel() With {.Dock = DockStyle.Top, .Height = 80}
            _StatusStrip = New StatusStrip() With {.Dock = DockStyle.Bottom, .AutoSize = False, .Height = 22}
            SuspendLayout()
            Controls.Add(_StatusStrip)
            Controls.Add(_Banner)
            ResumeLayout(False)
        End Sub

        Public ReadOnly Property Services As IServiceProvider
            Get
                Return _Services
            End Get
        End Property

        Public Property BanniereImage As Image
            Get
                Return _Banner.Image
            End Get
            Set(value As Image)
                _Banner.Image = value
                _Banner.Invalidate()
            End Set
        End Property

        Public Property BanniereTitre As String
            Get
                Return _Banner.Titre
            End Get
            Set(value As String)
                _Banner.Titre = value
                _Banner.Invalidate()
            End Set
        End Property

        Public Property BanniereTexte As String
            Get
                Return _Banner.Texte
            End Get
            Set(value As String)
                _Banner.Texte = value
                _Banner.Invalidate()
            End Set
        End Property

        Public Property ShowBanniere As Boolean
            Get
                Return _ShowBanniere
            End Get
            Set(value As Boolean)
                _ShowBanniere = value
                _Banner.Visible = value
            End Set
        End Property

        Public Property ShowStatusStrip As Boolean
            Get
                Return _ShowStatusStrip
            End Get
            Set(value As Boolean)
                _ShowStatusStrip = value
                _StatusStrip.Visible = value
            End Set
        End Property

        Public Property ShowSizeGrip As Boolean
            Get
                Return _StatusStrip.SizingGrip
            End Get
            Set(value As Boolean)
                _StatusStrip.SizingGrip = value
            End Set
        End Property

        ''' <summary>Shows the form modally, centred on the owner or on the screen.</summary>
        Public Overloads Function ShowDialog(position As Global.GallaTor.Winforms.Core.InitialFormPosition, owner As IWin32Window) As DialogResult
            If position = Global.GallaTor.Winforms.Core.InitialFormPosition.CenterScreen Then
                StartPosition = FormStartPosition.CenterScreen
            Else
                Dim ownerForm As Form = TryCast(owner, Form)
                If ownerForm IsNot Nothing Then
                    StartPosition = FormStartPosition.Manual
                    Location = New Point(ownerForm.Left + (ownerForm.Width - Width) \ 2,
                                         ownerForm.Top + (ownerForm.Height - Height) \ 2)
                Else
                    StartPosition = FormStartPosition.CenterParent
                End If
            End If
            Return MyBase.ShowDialog(owner)
        End Function

        Private NotInheritable Class BannerPanel
            Inherits Panel

            Public Image As Image
            Public Titre As String = String.Empty
            Public Texte As String = String.Empty

            Public Sub New()
                BackColor = Color.White
                SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or
                         ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            End Sub

            Protected Overrides Sub OnPaint(e As PaintEventArgs)
                MyBase.OnPaint(e)
                Dim g As Graphics = e.Graphics
                Dim right As Integer = ClientSize.Width - 8
                If Image IsNot Nothing Then
                    Dim side As Integer = Math.Min(Image.Height, ClientSize.Height - 8)
                    Dim w As Integer = If(Image.Height > 0, CInt(Image.Width * side / Image.Height), side)
                    right -= w
                    g.DrawImage(Image, New Rectangle(right, (ClientSize.Height - side) \ 2, w, side))
                    right -= 8
                End If
                Dim textWidth As Integer = Math.Max(0, right - 12)
                Using titleFont As New Font(Font.FontFamily, Font.Size + 1.0F, FontStyle.Bold)
                    TextRenderer.DrawText(g, If(Titre, String.Empty), titleFont, New Rectangle(12, 10, textWidth, titleFont.Height + 2),
                                          Color.Black, TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis)
                    TextRenderer.DrawText(g, If(Texte, String.Empty), Font, New Rectangle(24, 16 + titleFont.Height, Math.Max(0, textWidth - 12), ClientSize.Height - 20 - titleFont.Height),
                                          Color.Black, TextFormatFlags.WordBreak Or TextFormatFlags.EndEllipsis)
                End Using
                g.DrawLine(SystemPens.ControlDark, 0, ClientSize.Height - 1, ClientSize.Width, ClientSize.Height - 1)
            End Sub

        End Class

    End Class

End Namespace
