' Edits an IdentifiantBovin through two text boxes: a country code in txtPaysBovin and a national
' number in txtNumBovin. Key handlers filter and uppercase what is typed, and the TextChanged
' handlers tab forward once a box is full. When either box loses focus, its trimmed text is
' compared with the stored identifier, and a new identifier is built if they differ. MajControl
' then rewrites both boxes, sets the number limit from the country code and truncates the number
' to it. It raises BovinChanged only when a Leave handler has flagged a change. Assigning Bovin
' from code refreshes the boxes without raising the event.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Windows.Forms.Design
Imports System.Windows.Forms.VisualStyles
Imports Lordaren.Elevage.Objets.Belterex
Imports GallaTor.Winforms.KryptonToolkit.Controls

Namespace Controls.Belterex
Public NotInheritable Class BovinSelector
    Inherits KryptonUserControl

#Region "Événements"

    Public Event BovinChanged As EventHandler

    Private Sub OnBovinChanged(e As EventArgs)
        RaiseEvent BovinChanged(Me, e)
    End Sub

#End Region

#Region "Bovin"
    ''' <summary>
    ''' Edits never change the stored identifier's fields; a new IdentifiantBovin replaces it
    ''' instead.
    ''' </summary>
    Private _Bovin As IdentifiantBovin
    ''' <summary>
    ''' Recomputed by MajControl: 10 when CodePays is "FR", 12 otherwise. It drives
    ''' txtNumBovin.MaxLength and the auto-tab threshold.
    ''' </summary>
    Private _MaxLength As Integer
    ''' <summary>
    ''' Set only by the Leave handlers when the text differs, then cleared by MajControl right after
    ''' raising the event. Programmatic assignments therefore never fire BovinChanged.
    ''' </summary>
    Private _RaiseChangedEvent As Boolean

    Public Sub New()
        InitializeComponent()
        ' The control's height is pinned to the country box; OnResize restores it whenever the
        ' layout changes it.
        Height = txtPaysBovin.Height

        AllowLetterInNumBovin = False

        ' MajControl is not called here, so the boxes show their designer text until Bovin is
        ' assigned or a box is left.
        _Bovin = New IdentifiantBovin("FR", String.Empty)
        _MaxLength = 10
        _RaiseChangedEvent = False
    End Sub

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)

        ' Setting Height raises another resize; this check stops the recursion once the heights
        ' match.
        If Height <> txtPaysBovin.Height Then
            Height = txtPaysBovin.Height
        End If
    End Sub

    Public Property AllowLetterInNumBovin As Boolean

    Public Property PaysBovinEnabled As Boolean
        Get
            Return txtPaysBovin.Enabled
        End Get
        Set(value As Boolean)
            txtPaysBovin.Enabled = value
        End Set
    End Property

    Public Property NumeroBovinEnabled As Boolean
        Get
            Return txtNumBovin.Enabled
        End Get
        Set(value As Boolean)
            txtNumBovin.Enabled = value
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property Bovin() As IdentifiantBovin
        Get
            Return _Bovin
        End Get
        Set
            ' The flag is false here, so MajControl refreshes the boxes without raising
            ' BovinChanged.
            _Bovin = If(Value Is Nothing, New IdentifiantBovin(), Value.Copy())
            MajControl()
        End Set
    End Property

    Public ReadOnly Property MaxLength As Integer
        Get
            Return _MaxLength
        End Get
    End Property

    Private Sub txtPaysBovin_Enter(sender As Object, e As EventArgs) Handles txtPaysBovin.Enter
        txtPaysBovin.SelectAll()
    End Sub

    Private Sub txtPaysBovin_Leave(sender As Object, e As EventArgs) Handles txtPaysBovin.Leave
        ' If the trimmed text already matches, no event is raised, but MajControl still rewrites
        ' the box with the stored code, dropping any surrounding spaces.
        If _Bovin.CodePays <> txtPaysBovin.Text.Trim Then
            _RaiseChangedEvent = True
            _Bovin = New IdentifiantBovin(txtPaysBovin.Text.Trim(), _Bovin.NumeroNational)
        End If

        MajControl()
    End Sub

    Private Sub txtPaysBovin_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPaysBovin.KeyPress
        ' Letters and control keys such as Backspace pass; digits, punctuation, symbols and spaces
        ' are swallowed.
        If Char.IsDigit(e.KeyChar) Or
           Char.IsPunctuation(e.KeyChar) Or
           Char.IsSymbol(e.KeyChar) Or
           Char.IsWhiteSpace(e.KeyChar) Then
            e.Handled = True
        End If

        ' Uppercasing makes "fr" become "FR", which is the exact value MajControl tests to choose
        ' the 10-character limit.
        e.KeyChar = Char.ToUpper(e.KeyChar, CultureInfo.CurrentCulture)
    End Sub

    Private Sub txtPaysBovin_TextChanged(sender As Object, e As EventArgs) Handles txtPaysBovin.TextChanged
        ' The Focused check stops the jump when MajControl sets Text programmatically.
        If txtPaysBovin.Text.Length >= 2 And txtPaysBovin.Focused Then
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub txtNumBovin_Enter(sender As Object, e As EventArgs) Handles txtNumBovin.Enter
        txtNumBovin.SelectAll()
    End Sub

    Private Sub txtNumBovin_Leave(sender As Object, e As EventArgs) Handles txtNumBovin.Leave
        If _Bovin.NumeroNational <> txtNumBovin.Text.Trim Then
            _RaiseChangedEvent = True
            _Bovin = New IdentifiantBovin(_Bovin.CodePays, txtNumBovin.Text.Trim())
        End If

        MajControl()
    End Sub

    Private Sub txtNumBovin_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNumBovin.KeyPress
        ' Digits always pass; letters pass only when AllowLetterInNumBovin is True.
        If (Char.IsLetter(e.KeyChar) And Not AllowLetterInNumBovin) Or
           Char.IsPunctuation(e.KeyChar) Or
           Char.IsSymbol(e.KeyChar) Or
           Char.IsWhiteSpace(e.KeyChar) Then
            e.Handled = True
        End If

        e.KeyChar = Char.ToUpper(e.KeyChar, CultureInfo.CurrentCulture)
    End Sub

    Private Sub txtNumBovin_TextChanged(sender As Object, e As EventArgs) Handles txtNumBovin.TextChanged
        ' With country "FR", typing the tenth character moves focus to the next control.
        If txtNumBovin.Text.Length >= _MaxLength And txtNumBovin.Focused Then
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub MajControl()
        ' Example: a 12-character number entered under "BE" keeps its length; changing the country
        ' to "FR" drops the limit to 10, and the next line keeps only the first 10 characters.
        _MaxLength = If(_Bovin.CodePays = "FR", 10, 12)

        txtNumBovin.MaxLength = _MaxLength
        txtPaysBovin.Text = _Bovin.CodePays

        If _Bovin.NumeroNational.Length > _MaxLength Then _Bovin = New IdentifiantBovin(_Bovin.CodePays, _Bovin.NumeroNational.Substring(0, _MaxLength))
        txtNumBovin.Text = _Bovin.NumeroNational

        ' The event fires only after both boxes hold the final values, so handlers read consistent
        ' text.
        If _RaiseChangedEvent Then
            OnBovinChanged(EventArgs.Empty)
            _RaiseChangedEvent = False
        End If
    End Sub

    ''' <summary>
    ''' The change flag is normally already cleared here, so resetting raises no event. Focusing the
    ''' number box triggers its Enter handler, which selects all its text.
    ''' </summary>
    Public Sub ResetBovin()
        _Bovin = New IdentifiantBovin("FR", String.Empty)
        MajControl()
        txtNumBovin.Focus()
    End Sub

#End Region

End Class
End Namespace
