' Supplies the design-time smart tag for BovinSelector. BovinSelectorDesigner.ActionLists builds a
' new collection on each access, holding one BovinSelectorActionList around the control being
' designed. That list's getters read straight from the control, and each setter goes through the
' component's TypeDescriptor property descriptor. GetSortedActionItems arranges the entries under
' the "Apparence" and "Bovin" categories.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design
Imports GallaTor.Winforms.KryptonToolkit.Controls

Namespace Controls.Belterex.Design

#Region "BovinSelectorActionList"

#Region "Public"

''' <summary>
''' Each getter casts Component to BovinSelector on every call instead of caching the control.
''' </summary>
Public NotInheritable Class BovinSelectorActionList
    Inherits DesignerActionList

    Public Sub New(component As IComponent)
        MyBase.New(component)
    End Sub

    Public Property BackStyleType As BackStyleType
        Get
            Return CType(Component, BovinSelector).BackStyleType
        End Get
        Set(value As BackStyleType)
            ' PaysBovinEnabled, NumeroBovinEnabled, MaxLength and AllowLetterInNumBovin below
            ' follow the same pattern. Writing through the descriptor, rather than assigning the
            ' property, raises the designer's component-change notifications, so the edit is
            ' recorded for undo and saved into the form's generated code.
            TypeDescriptor.GetProperties(Component)("BackStyleType").SetValue(Component, value)
        End Set
    End Property

    Public Property PaysBovinEnabled As Boolean
        Get
            Return CType(Component, BovinSelector).PaysBovinEnabled
        End Get
        Set(value As Boolean)
            TypeDescriptor.GetProperties(Component)("PaysBovinEnabled").SetValue(Component, value)
        End Set
    End Property

    Public Property NumeroBovinEnabled As Boolean
        Get
            Return CType(Component, BovinSelector).NumeroBovinEnabled
        End Get
        Set(value As Boolean)
            TypeDescriptor.GetProperties(Component)("NumeroBovinEnabled").SetValue(Component, value)
        End Set
    End Property

    Public Property MaxLength As Integer
        Get
            Return CType(Component, BovinSelector).MaxLength
        End Get
        Set(value As Integer)
            TypeDescriptor.GetProperties(Component)("MaxLength").SetValue(Component, value)
        End Set
    End Property

    Public Property AllowLetterInNumBovin As Boolean
        Get
            Return CType(Component, BovinSelector).AllowLetterInNumBovin
        End Get
        Set(value As Boolean)
            TypeDescriptor.GetProperties(Component)("AllowLetterInNumBovin").SetValue(Component, value)
        End Set
    End Property

    ''' <summary>
    ''' The first argument of each property item must equal the name of a public property on this
    ''' action list, because the smart tag resolves it by reflection. The third argument places the
    ''' item under the header with the same category. "Gestion du bovin" is only a display name; its
    ''' category is "Bovin".
    ''' </summary>
    Public Overrides Function GetSortedActionItems() As DesignerActionItemCollection
        Dim items As New DesignerActionItemCollection()
        items.Add(New DesignerActionHeaderItem("Apparence", "Apparence"))
        items.Add(New DesignerActionPropertyItem("BackStyleType", "BackStyleType", "Apparence", "Définissez le style fond du contrôle"))
        items.Add(New DesignerActionPropertyItem("PaysBovinEnabled", "PaysBovinEnabled", "Apparence", "Définissez si le code pays du bovin est activé"))
        items.Add(New DesignerActionPropertyItem("NumeroBovinEnabled", "NumeroBovinEnabled", "Apparence", "Définissez si le numéro du bovin est activé"))
        items.Add(New DesignerActionHeaderItem("Gestion du bovin", "Bovin"))
        items.Add(New DesignerActionPropertyItem("MaxLength", "MaxLength", "Bovin", "Définissez la longueur maximum du numéro de bovin"))
        items.Add(New DesignerActionPropertyItem("AllowLetterInNumBovin", "AllowLetterInNumBovin", "Bovin", "Autoriser la saisie de lettres dans le numéro de bovin"))
        Return items
    End Function

End Class

#End Region

#End Region

    Public NotInheritable Class BovinSelectorDesigner
        Inherits ControlDesigner

        ''' <inheritdoc/>
        Public Overrides ReadOnly Property ActionLists As DesignerActionListCollection
            Get
                ' Control is the BovinSelector instance under design, and it becomes the action
                ' list's Component.
                Dim Collection As New DesignerActionListCollection()
                Collection.Add(New BovinSelectorActionList(Control))
                Return Collection
            End Get
        End Property

    End Class

End Namespace
