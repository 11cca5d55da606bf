Imports GallaTor.Objets.Core
Imports Lordaren.Elevage.Objets.MajIC

Namespace Forms.MajIC
''' <summary>
''' Evènement de mise à jour d'une table de la publication IC
''' </summary>
Public NotInheritable Class TableUpdatedEventArgs
    Inherits EventArgs

#Region "Variables internes"

    ''' <summary>
    ''' Both fields are set only in the constructor, and the properties have no setter.
    ''' </summary>
    Private _CurrentTable As Table
    Private _Action As ActionRealiseSurObjet

#End Region

#Region "Constructeurs"

    ''' <summary>
    ''' Initialise la table mise à jour
    ''' </summary>
    ''' <param name="currentTable">Table mise à jour</param>
    ''' <param name="action">Action effectuée sur la table</param>
    Public Sub New(ByVal currentTable As Table, ByVal action As ActionRealiseSurObjet)

        ' A missing table is rejected here, before Copy is called on it.
        If currentTable Is Nothing Then Throw New ArgumentNullException(NameOf(currentTable))

        ' Handlers get the object returned by Copy, not the instance passed in; action is stored
        ' unchecked.
        _CurrentTable = currentTable.Copy()
        _Action = action

    End Sub

#End Region

#Region "Propriétés"

    ''' <summary>
    ''' Obtient la table mise à jour
    ''' </summary>
    Public ReadOnly Property CurrentTable As Table
        Get
            Return _CurrentTable
        End Get
    End Property

    ''' <summary>
    ''' Obtient l'action effectuée sur la table
    ''' </summary>
    Public ReadOnly Property Action As ActionRealiseSurObjet
        Get
            Return _Action
        End Get
    End Property

#End Region

End Class
End Namespace
