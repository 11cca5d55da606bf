Namespace Global.Lordaren.Elevage.Objets.Belterex

    ''' <summary>
    ''' A cattle identifier: a country code and a national number. Serializable, because a
    ''' designer stores one in its resources.
    ''' </summary>
    <Serializable>
    Public NotInheritable Class IdentifiantBovin

        Public Sub New()
            Me.New(String.Empty, String.Empty)
        End Sub

        Public Sub New(codePays As String, numeroNational As String)
            Me.CodePays = codePays
            Me.NumeroNational = numeroNational
        End Sub

        Public ReadOnly Property CodePays As String
        Public ReadOnly Property NumeroNational As String

        Public Function Copy() As IdentifiantBovin
            Return New IdentifiantBovin(CodePays, NumeroNational)
        End Function

    End Class

End Namespace
