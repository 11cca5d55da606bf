Imports Npgsql

Namespace Global.Lordaren.Elevage.Objets.MajIC

    ''' <summary>
    ''' The database of the IC update. The host sets the connection string from its setting; the
    ''' environment variable MAJIC_CONNECTION gives it otherwise.
    ''' </summary>
    Public NotInheritable Class BaseMajIC

        Private Sub New()
        End Sub

        Public Shared Property ChaineConnexion As String = If(Environment.GetEnvironmentVariable("MAJIC_CONNECTION"), "Host=localhost;Database=majic;Username=majic;Password=majic")

        Friend Shared Function Ouvrir() As NpgsqlConnection
            Dim cnx As New NpgsqlConnection(ChaineConnexion)
            cnx.Open()
            Return cnx
        End Function

        ''' <summary>
        ''' Builds a command whose parameters are given as name, value pairs.
        ''' </summary>
        Friend Shared Function Commande(cnx As NpgsqlConnection, tr As NpgsqlTransaction, sql As String, ParamArray parametres() As Object) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand(sql, cnx, tr)
            For i As Integer = 0 To parametres.Length - 1 Step 2
                cmd.Parameters.AddWithValue(CStr(parametres(i)), If(parametres(i + 1), DBNull.Value))
            Next
            Return cmd
        End Function

    End Class

End Namespace
