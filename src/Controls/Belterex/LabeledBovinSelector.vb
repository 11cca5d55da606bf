' Pairs a title label with a bovine identifier selector in one fixed-height row and exposes the
' selector's settings and value as its own. Every property that changes the layout calls
' MajControl to re-dock the two children, and the label-related ones also rerun OnResize so the
' minimum size is enforced again. The selector's change notification is re-raised from this
' control, so callers subscribe here rather than to the inner selector.
Imports System.ComponentModel
Imports Lordaren.Elevage.Objets.Belterex

Namespace Controls.Belterex
<Designer(GetType(Design.LabeledBovinSelectorDesigner))>
Public NotInheritable Class LabeledBovinSelector
  Inherits GallaTor.Winforms.KryptonToolkit.Controls.KryptonUserControl

#Region "Events"

  Public Event BovinChanged As EventHandler

  Private Sub OnBovinChanged(e As EventArgs)
    RaiseEvent BovinChanged(Me, e)
  End Sub

#End Region

#Region "Constructors"

  Public Sub New()
    InitializeComponent()
    _ShowLabel = True ' Init a true for backward compatibility
    MyBase.Enabled = True  ' Init a true for backward compatibility
    ' Pins the height to the label's height from the start; OnResize keeps it there afterwards.
    MyBase.Height = lblTitre.Height
    ' Runs only after _ShowLabel is set, so the initial docking reflects a visible label.
    MajControl()
  End Sub

#End Region

#Region "Overrides"

  ''' <summary>
  ''' Give focus to the BovinSelector.
  ''' </summary>
  Public Shadows Sub Focus()
    ctlBovin.Focus()
  End Sub

  Protected Overrides Sub OnResize(e As EventArgs)
    MyBase.OnResize(e)
    ' The height is always forced back to the label's height, while the width is only ever raised
    ' to the content minimum. For example, a 80-wide label and a 200-wide selector give at least
    ' 280, or 200 when the label is hidden.
    If MyBase.Height <> lblTitre.Height Then MyBase.Height = lblTitre.Height
    If _ShowLabel Then
      If MyBase.Width < (lblTitre.Width + ctlBovin.Width) Then
        MyBase.Width = lblTitre.Width + ctlBovin.Width
      End If
    Else
      If MyBase.Width < ctlBovin.Width Then
        MyBase.Width = ctlBovin.Width
      End If
    End If
  End Sub

  ''' <summary>
  ''' Still there for backward compatibily ... do not use or if strictly necessary ... set it early.
  ''' </summary>
  <Obsolete("Utiliser PaysBovinEnabled et NumeroBovinEnabled à la place de Enabled.")>
  Public Shadows Property Enabled As Boolean
    Get
      Return MyBase.Enabled
    End Get
    Set(value As Boolean)
      MyBase.Enabled = value
    End Set
  End Property

#End Region

#Region "Properties"

  ''' <summary>
  ''' Indicate if Paysselector is enabled.
  ''' </summary>
  <Browsable(True),
    Category("Apparence"),
    DefaultValue(True),
    Bindable(True)>
  Public Property PaysBovinEnabled As Boolean
    Get
      Return ctlBovin.PaysBovinEnabled
    End Get
    Set(value As Boolean)
      ctlBovin.PaysBovinEnabled = value
      MajControl()
    End Set
  End Property

  ''' <summary>
  ''' Indicate if NumBovinSelector is enabled.
  ''' </summary>
  <Browsable(True),
    Category("Apparence"),
    DefaultValue(True),
    Bindable(True)>
  Public Property NumeroBovinEnabled As Boolean
    Get
      Return ctlBovin.NumeroBovinEnabled
    End Get
    Set(value As Boolean)
      ctlBovin.NumeroBovinEnabled = value
      MajControl()
    End Set
  End Property

  Dim _ShowLabel As Boolean
  <Browsable(True),
    Category("Apparence"),
    DefaultValue(True),
    Bindable(True)>
  Public Property ShowLabel As Boolean
    Get
      Return _ShowLabel
    End Get
    Set(value As Boolean)
      _ShowLabel = value
      MajControl()
      ' Called directly because toggling the label does not resize the control, and the minimum
      ' width depends on whether the label counts.
      OnResize(EventArgs.Empty)
    End Set
  End Property

  ''' <summary>
  ''' Set or Get Label's Text.
  ''' </summary>
  <Browsable(True),
    Category("Apparence"),
    DefaultValue("Label"),
    Bindable(True)>
  Public Property LabelText As String
    Get
      Return lblTitre.Text
    End Get
    Set(value As String)
      lblTitre.Text = value
      MajControl()
      ' The label's width may change with its text, so the minimum width is rechecked.
      OnResize(EventArgs.Empty)
    End Set
  End Property

  ''' <summary>
  ''' Get or set Bovin Object
  ''' </summary>
  <Browsable(False),
    Category("Bovin"),
    Bindable(True),
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
  Public Property Bovin As IdentifiantBovin
    Get
      Return ctlBovin.Bovin
    End Get
    Set(value As IdentifiantBovin)
      ctlBovin.Bovin = value
    End Set
  End Property

  Public Sub ResetBovin()
    ctlBovin.ResetBovin()
  End Sub

#End Region

#Region "Methods"

  ''' <summary>
  ''' With the label shown, it docks left and the selector fills the remaining width. When hidden,
  ''' the label is undocked and invisible so the selector fills the whole control.
  ''' </summary>
  Private Sub MajControl()
    If _ShowLabel Then
      lblTitre.Dock = DockStyle.Left
      lblTitre.Visible = True
      ctlBovin.Dock = DockStyle.Fill
    Else
      lblTitre.Dock = DockStyle.None
      lblTitre.Visible = False
      ctlBovin.Dock = DockStyle.Fill
    End If
  End Sub

#End Region

#Region "Control Events"

  ''' <summary>
  ''' Re-raises with this control as sender, so handlers never see the inner selector.
  ''' </summary>
  Private Sub ctlBovin_BovinChanged(sender As Object, e As EventArgs) Handles ctlBovin.BovinChanged
    OnBovinChanged(e)
  End Sub

#End Region

End Class
End Namespace
