' Supplies the design-time smart tag for LabeledBovinSelector.
' LabeledBovinSelectorDesigner.ActionLists returns one LabeledBovinSelectorActionList wrapping the
' designed control. Unlike the BovinSelector list, this one casts the component once in its
' constructor and reads through that cached reference. Writes still go through TypeDescriptor
' property descriptors. All five entries, including ShowLabel and LabelText, sit under the single
' "Apparence" header.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design
Imports GallaTor.Winforms.KryptonToolkit.Controls

Namespace Controls.Belterex.Design

#Region "LabeledBovinSelectorActionList"

#Region "Public"

Public NotInheritable Class LabeledBovinSelectorActionList
    Inherits DesignerActionList

    ''' <summary>
    ''' The cast happens once, at construction. A component of any other type makes CType throw
    ''' there, before any property is shown.
    ''' </summary>
    Private ReadOnly _Control As LabeledBovinSelector

    Public Sub New(component As IComponent)
        MyBase.New(component)

        _Control = CType(component, LabeledBovinSelector)
    End Sub

    Public Property BackStyleType As BackStyleType
        Get
            Return _Control.BackStyleType
        End Get
        Set(value As BackStyleType)
            ' Reads go through _Control and writes through Component, but both refer to the same
            ' object. Writing via the descriptor lets the designer record the change for undo and
            ' code generation. The four setters below behave the same way.
            TypeDescriptor.GetProperties(Component)("BackStyleType").SetValue(Component, value)
        End Set
    End Property

    Public Property PaysBovinEnabled As Boolean
        Get
            Return _Control.PaysBovinEnabled
        End Get
        Set(value As Boolean)
            TypeDescriptor.GetProperties(Component)("PaysBovinEnabled").SetValue(Component, value)
        End Set
    End Property

    Public Property NumeroBovinEnabled As Boolean
        Get
            Return _Control.NumeroBovinEnabled
        End Get
        Set(value As Boolean)
            TypeDescriptor.GetProperties(Component)("NumeroBovinEnabled").SetValue(Component, value)
        End Set
    End Property

    Public Property ShowLabel As Boolean
        Get
            Return _Control.ShowLabel
        End Get
        Set(value As Boolean)
            TypeDescriptor.GetProperties(Component)("ShowLabel").SetValue(Component, value)
        End Set
    End Property

    Public Property LabelText As String
        Get
            Return _Control.LabelText
        End Get
        Set(value As String)
            TypeDescriptor.GetProperties(Component)("LabelText").SetValue(Component, value)
        End Set
    End Property

    ''' <summary>
    ''' Each item's first argument must match a property name on this action list. All five share
    ''' the "Apparence" category, so they appear under one header.
    ''' </summary>
    Public Overrides Function GetSortedActionItems() As DesignerActionItemCollection
        Dim items As New DesignerActionItemCollection()
        items.Add(New DesignerActionHeaderItem("Apparence", "Apparence"))
        items.Add(New DesignerActionPropertyItem("BackStyleType", "BackStyleType", "Apparence", "Définissez le style fond du contrôle"))
        items.Add(New DesignerActionPropertyItem("PaysBovinEnabled", "PaysBovinEnabled", "Apparence", "Définissez si le code pays est activé"))
        items.Add(New DesignerActionPropertyItem("NumeroBovinEnabled", "NumeroBovinEnabled", "Apparence", "Définissez si le numéro du bovin est activé"))
        items.Add(New DesignerActionPropertyItem("ShowLabel", "ShowLabel", "Apparence", "Définissez si le titre affiché"))
        items.Add(New DesignerActionPropertyItem("LabelText", "LabelText", "Apparence", "Titre affiché"))
        Return items
    End Function

End Class

#End Region

#End Region

    Public NotInheritable Class LabeledBovinSelectorDesigner
        Inherits ControlDesigner

        ''' <inheritdoc/>
        Public Overrides ReadOnly Property ActionLists As DesignerActionListCollection
            Get
                Dim Collection As New DesignerActionListCollection()
                ' Control is the LabeledBovinSelector under design, and it satisfies the cast in
                ' the action list's constructor.
                Collection.Add(New LabeledBovinSelectorActionList(Control))
                Return Collection
            End Get
        End Property

    End Class

End Namespace
