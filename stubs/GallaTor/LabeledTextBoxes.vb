' Stand-in for the GallaTor framework, written for this project: labeled text boxes (plain, decimal, file path).

Imports KryptonTextBox = Krypton.Toolkit.KryptonTextBox

Namespace GallaTor.Winforms.KryptonToolkit.Controls

    ''' <summary>A label at the left and a text box filling the rest; Text is the box's text.</summary>
    Public Class LabeledTextBox
        Inherits LabeledControl

        Private ReadOnly _Box As KryptonTextBox
        Private _TextBackColor As Color = Color.Empty

        Public Sub New()
            _Box = New KryptonTextBox()
            AddInput(_Box)
            AddHandler _Box.TextChanged, Sub(sender, e) OnTextChanged(EventArgs.Empty)
        End Sub

        Public Property LabelText As String
            Get
                Return Caption
            End Get
            Set(value As String)
                Caption = value
            End Set
        End Property

        ''' <summary>Text of the inner box; edits there raise this control's TextChanged.</summary>
        <Bindable(True), Browsable(True), EditorBrowsable(EditorBrowsableState.Always),
         DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Overrides Property Text As String
            Get
                If _Box Is Nothing Then Return MyBase.Text
                Return _Box.Text
            End Get
            Set(value As String)
                If _Box Is Nothing Then
                    MyBase.Text = value
                Else
                    _Box.Text = value
                End If
            End Set
        End Property

        Public Property MaxLength As Integer
            Get
                Return _Box.MaxLength
            End Get
            Set(value As Integer)
                _Box.MaxLength = value
            End Set
        End Property

        ''' <summary>Back colour of the box; Color.Empty keeps the default one.</summary>
        Public Property TextBackColor As Color
            Get
                Return _TextBackColor
            End Get
            Set(value As Color)
                _TextBackColor = value
                If value.IsEmpty Then
                    _Box.ResetBackColor()
                Else
                    _Box.BackColor = value
                End If
            End Set
        End Property

        Public Property TextEnabled As Boolean
            Get
                Return _Box.Enabled
            End Get
            Set(value As Boolean)
                _Box.Enabled = value
            End Set
        End Property

        ''' <summary>A multiline box takes the height given to the control, the label stays at the top left.</summary>
        Public Property Multiline As Boolean
            Get
                Return _Box.Multiline
            End Get
            Set(value As Boolean)
                _Box.Multiline = value
                FitHeight()
            End Set
        End Property

        Public Property ScrollBars As ScrollBars
            Get
                Return _Box.ScrollBars
            End Get
            Set(value As ScrollBars)
                _Box.ScrollBars = value
            End Set
        End Property

        Public Property [ReadOnly] As Boolean
            Get
                Return _Box.ReadOnly
            End Get
            Set(value As Boolean)
                _Box.ReadOnly = value
            End Set
        End Property

        Public Property TextAlign As HorizontalAlignment
            Get
                Return _Box.TextAlign
            End Get
            Set(value As HorizontalAlignment)
                _Box.TextAlign = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' A label and a text box holding a decimal. Typing updates Value when the text parses ("," or
    ''' "." as separator); the box takes the error colours while the value is out of range, has too
    ''' many decimals or the text does not parse.
    ''' </summary>
    Public Class LabeledDecimalTextBox
        Inherits LabeledControl

        Private ReadOnly _Box As KryptonTextBox
        Private _Value As Decimal
        Private _MinimumValue As Decimal = Decimal.MinValue
        Private _MaximumValue As Decimal = Decimal.MaxValue
        Private _MaximumDecimales As Integer = 2
        Private _ShowZero As Boolean = True
        Private _ContentBackColor As Color = Color.Empty
        Private _TextColor As Color = Color.Empty
        Private _ErrorContentBackColor As Color = Color.Empty
        Private _ErrorTextColor As Color = Color.Empty
        Private _SettingText As Boolean

        Public Event ValueChanged As EventHandler

        Public Sub New()
            _Box = New KryptonTextBox() With {.TextAlign = HorizontalAlignment.Right}
            AddInput(_Box)
            AddHandler _Box.TextChanged, AddressOf Box_TextChanged
            ShowValue()
        End Sub

        Public Property LabelText As String
            Get
                Return Caption
            End Get
            Set(value As String)
                Caption = value
            End Set
        End Property

        <Bindable(True)>
        Public Property Value As Decimal
            Get
                Return _Value
            End Get
            Set(value As Decimal)
                Dim changed As Boolean = (value <> _Value)
                _Value = value
                ShowValue()
                If changed Then OnValueChanged(EventArgs.Empty)
            End Set
        End Property

        Public Property MinimumValue As Decimal
            Get
                Return _MinimumValue
            End Get
            Set(value As Decimal)
                _MinimumValue = value
                Validate()
            End Set
        End Property

        Public Property MaximumValue As Decimal
            Get
                Return _MaximumValue
            End Get
            Set(value As Decimal)
                _MaximumValue = value
                Validate()
            End Set
        End Property

        Public Property MaximumDecimales As Integer
            Get
                Return _MaximumDecimales
            End Get
            Set(value As Integer)
                _MaximumDecimales = Math.Max(0, value)
                Validate()
            End Set
        End Property

        Public Property MaxLength As Integer
            Get
                Return _Box.MaxLength
            End Get
            Set(value As Integer)
                _Box.MaxLength = value
            End Set
        End Property

        ''' <summary>When False a zero value shows as an empty box.</summary>
        Public Property ShowZero As Boolean
            Get
                Return _ShowZero
            End Get
            Set(value As Boolean)
                _ShowZero = value
                ShowValue()
            End Set
        End Property

        Public Property ContentBackColor As Color
            Get
                Return _ContentBackColor
            End Get
            Set(value As Color)
                _ContentBackColor = value
                Validate()
            End Set
        End Property

        Public Property TextColor As Color
            Get
                Return _TextColor
            End Get
            Set(value As Color)
                _TextColor = value
                Validate()
            End Set
        End Property

        Public Property ErrorContentBackColor As Color
            Get
                Return _ErrorContentBackColor
            End Get
            Set(value As Color)
                _ErrorContentBackColor = value
                Validate()
            End Set
        End Property

        Public Property ErrorTextColor As Color
            Get
                Return _ErrorTextColor
            End Get
            Set(value As Color)
                _ErrorTextColor = value
                Validate()
            End Set
        End Property

        Public Property TextEnabled As Boolean
            Get
                Return _Box.Enabled
            End Get
            Set(value As Boolean)
                _Box.Enabled = value
            End Set
        End Property

        ''' <summary>Checks the text and value (parse, range, decimals), applies the colours and tells whether it is valid.</summary>
        Public Shadows Function Validate() As Boolean
            Dim parsed As Decimal
            Dim valid As Boolean = TryParse(_Box.Text, parsed) AndAlso
                                   parsed >= _MinimumValue AndAlso parsed <= _MaximumValue AndAlso
                                   Decimal.Round(parsed, Math.Min(_MaximumDecimales, 28)) = parsed
            ApplyColors(valid)
            Return valid
        End Function

        Protected Overridable Sub OnValueChanged(e As EventArgs)
            RaiseEvent ValueChanged(Me, e)
        End Sub

        Private Sub ShowValue()
            Dim shown As String
            If _Value = 0D AndAlso Not _ShowZero Then
                shown = String.Empty
            ElseIf _MaximumDecimales > 0 Then
                shown = _Value.ToString("0." & New String("#"c, Math.Min(_MaximumDecimales, 28)), System.Globalization.CultureInfo.CurrentCulture)
            Else
                shown = _Value.ToString("0", System.Globalization.CultureInfo.CurrentCulture)
            End If
            _SettingText = True
            Try
                _Box.Text = shown
            Finally
                _SettingText = False
            End Try
            Validate()
        End Sub

        Private Sub Box_TextChanged(sender As Object, e As EventArgs)
            If Not _SettingText Then
                Dim parsed As Decimal
                If TryParse(_Box.Text, parsed) AndAlso parsed <> _Value Then
                    _Value = parsed
                    OnValueChanged(EventArgs.Empty)
                End If
            End If
            Validate()
        End Sub

        ''' <summary>An empty text is zero; "," and "." are both taken as the decimal separator.</summary>
        Private Shared Function TryParse(text As String, ByRef result As Decimal) As Boolean
            Dim t As String = If(text, String.Empty).Trim()
            If t.Length = 0 Then
                result = 0D
                Return True
            End If
            Return Decimal.TryParse(t.Replace(","c, "."c),
                                    System.Globalization.NumberStyles.AllowLeadingSign Or System.Globalization.NumberStyles.AllowDecimalPoint,
                                    System.Globalization.CultureInfo.InvariantCulture, result)
        End Function

        Private Sub ApplyColors(valid As Boolean)
            Dim back As Color = _ContentBackColor
            Dim fore As Color = _TextColor
            If Not valid Then
                If Not _ErrorContentBackColor.IsEmpty Then back = _ErrorContentBackColor
                If Not _ErrorTextColor.IsEmpty Then fore = _ErrorTextColor
            End If
            _Box.BackColor = If(back.IsEmpty, SystemColors.Window, back)
            _Box.ForeColor = If(fore.IsEmpty, SystemColors.WindowText, fore)
        End Sub

    End Class

    ''' <summary>A label, a text box with a file path and a "..." button that picks the file.</summary>
    Public Class LabeledOpenFileTextBox
        Inherits LabeledControl

        Private ReadOnly _Box As KryptonTextBox
        Private ReadOnly _Button As Button

        Public Sub New()
            _Box = New KryptonTextBox()
            _Button = New Button() With {.Text = "...", .Font = New Font(FontFamily.GenericSansSerif, 6.75F), .UseVisualStyleBackColor = True}
            AddInput(_Box, _Button)
            AddHandler _Button.Click, AddressOf Button_Click
        End Sub

        Public Property LabelText As String
            Get
                Return Caption
            End Get
            Set(value As String)
                Caption = value
            End Set
        End Property

        ''' <summary>The path in the box.</summary>
        Public Property NomFichier As String
            Get
                Return _Box.Text
            End Get
            Set(value As String)
                _Box.Text = value
            End Set
        End Property

        Public Property TextEnabled As Boolean
            Get
                Return _Box.Enabled
            End Get
            Set(value As Boolean)
                _Box.Enabled = value
                _Button.Enabled = value
            End Set
        End Property

        Private Sub Button_Click(sender As Object, e As EventArgs)
            Using dialog As New OpenFileDialog()
                dialog.Filter = "Fichiers SQL (*.sql)|*.sql|Tous les fichiers (*.*)|*.*"
                If dialog.ShowDialog(Me) = DialogResult.OK Then _Box.Text = dialog.FileName
            End Using
        End Sub

    End Class

End Namespace
