Imports System.IO
Imports System.Text
Imports Npgsql

Namespace Global.Lordaren.Elevage.Objets.MajIC

    ''' <summary>
    ''' Replays the SQL statements of a file against the database, in batches that each run in
    ''' their own transaction. The first batch that fails is rolled back and ends the run.
    ''' </summary>
    Public NotInheritable Class TraitementFichierSql

        ''' <summary>Statements of the file.</summary>
        Public Property NombreInstructions As Integer
        ''' <summary>Statements of the committed batches.</summary>
        Public Property NombreExecutees As Integer
        ''' <summary>Number of the batch that failed, from 1; 0 when every batch passed.</summary>
        Public Property LotEnErreur As Integer
        Public Property Erreur As String

        Public Shared Function Executer(cheminFichier As String, tailleLot As Integer) As TraitementFichierSql
            Dim instructions As List(Of String) = Decouper(File.ReadAllText(cheminFichier))
            Dim resultat As New TraitementFichierSql With {.NombreInstructions = instructions.Count}
            Using cnx = BaseMajIC.Ouvrir()
                For debut As Integer = 0 To instructions.Count - 1 Step tailleLot
                    Dim lot = instructions.Skip(debut).Take(tailleLot).ToList()
                    Using tr = cnx.BeginTransaction()
                        Try
                            For Each sql As String In lot
                                Using cmd = BaseMajIC.Commande(cnx, tr, sql)
                                    cmd.ExecuteNonQuery()
                                End Using
                            Next
                            tr.Commit()
                        Catch ex As NpgsqlException
                            tr.Rollback()
                            resultat.LotEnErreur = debut \ tailleLot + 1
                            resultat.Erreur = ex.Message
                            Return resultat
                        End Try
                    End Using
                    resultat.NombreExecutees += lot.Count
                Next
            End Using
            Return resultat
        End Function

        ''' <summary>
        ''' Splits the text at the semicolons that stand outside quotes; blank statements drop.
        ''' </summary>
        Private Shared Function Decouper(texte As String) As List(Of String)
            Dim instructions As New List(Of String)
            Dim courante As New StringBuilder
            Dim dansChaine As Boolean = False
            For Each c As Char In texte
                If c = "'"c Then dansChaine = Not dansChaine
                If c = ";"c AndAlso Not dansChaine Then
                    instructions.Add(courante.ToString())
                    courante.Clear()
                Else
                    courante.Append(c)
                End If
            Next
            instructions.Add(courante.ToString())
            Return instructions.Where(Function(i) Not String.IsNullOrWhiteSpace(i)).Select(Function(i) i.Trim()).ToList()
        End Function

    End Class

End Namespace
