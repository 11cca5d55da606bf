Namespace Global.Lordaren.Elevage.Objets.MajIC

    ''' <summary>
    ''' A programme of the IC update, as the grid displays it.
    ''' </summary>
    Public NotInheritable Class RefProgramme
        Public Property IdProgramme As Integer
    End Class

    ''' <summary>
    ''' An element scheduled for a programme.
    ''' </summary>
    Public NotInheritable Class Programmation

        Private _Supprime As Boolean

        Public Property CodeElement As Integer
        Public Property CodeProgramme As Integer

        ''' <summary>
        ''' Marks the programmation; its row goes at the next SaveToDatabase.
        ''' </summary>
        Public Function Delete() As Boolean
            _Supprime = True
            Return True
        End Function

        ''' <summary>
        ''' Inserts the (element, programme) row, or deletes it after Delete.
        ''' </summary>
        Public Sub SaveToDatabase()
            Dim sql As String = If(_Supprime,
                "DELETE FROM ic_programmation WHERE code_element = @element AND code_programme = @programme",
                "INSERT INTO ic_programmation (code_element, code_programme) VALUES (@element, @programme) ON CONFLICT DO NOTHING")
            Using cnx = BaseMajIC.Ouvrir(), cmd = BaseMajIC.Commande(cnx, Nothing, sql, "element", CodeElement, "programme", CodeProgramme)
                cmd.ExecuteNonQuery()
            End Using
        End Sub

    End Class

End Namespace
