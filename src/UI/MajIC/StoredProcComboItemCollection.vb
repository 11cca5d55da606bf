Imports GallaTor.UI.Core
Imports Lordaren.Elevage.Objets.MajIC

Namespace Global.Lordaren.UI.MajIC

    ''' <summary>
    ''' Combo items of procedures, whose id is the procedure's full name. The first, empty item
    ''' stands for no procedure.
    ''' </summary>
    Public NotInheritable Class StoredProcComboItemCollection
        Inherits ComboItemCollection(Of String, String, StoredProcComboItem)

        Public Sub New()
            MyBase.New(False)
            MyBase.Add(New StoredProcComboItem(String.Empty, String.Empty, Nothing))
        End Sub

        Public Overloads Sub Add(sp As StoredProcs)
            MyBase.Add(New StoredProcComboItem(sp.FullName, sp.FullName, sp))
        End Sub

    End Class

    Public NotInheritable Class StoredProcComboItem
        Inherits ComboItem(Of String, String)

        Public Sub New(id As String, description As String, model As StoredProcs)
            MyBase.New(id, description, model)
        End Sub

    End Class

End Namespace
