Imports Npgsql

Namespace Global.Lordaren.Elevage.Objets.MajIC

    ''' <summary>
    ''' One SQL instruction that reloads a table, run in its order on its connection.
    ''' </summary>
    Public NotInheritable Class InstructionSql
        Inherits ObjetMajIC

        ''' <summary>
        ''' Tells the bindings that the "soit …" text follows a new time-out.
        ''' </summary>
        Public Event TimeOutInfoChanged As EventHandler

        ''' <summary>
        ''' The default of 21600 seconds (6 h) lies inside the 3600–86400 range that Validate
        ''' accepts.
        ''' </summary>
        Private _TimeOutSeconds As Integer = 21600

        Public Property IdInstuctionSql As Integer
        Public Property CodeTable As Integer
        Public Property Ordre As Integer = 1
        Public Property CodeConnexion As ConnexionRechargement
        Public Property RequeteSql As String = String.Empty
        Public Property AvecDepartement As Boolean
        Public Property Departement As String = String.Empty

        ''' <summary>
        ''' The setter raises TimeOutInfoChanged on every assignment, even when the value is
        ''' unchanged, so bound "soit …" text is refreshed.
        ''' </summary>
        Public Property TimeOutSeconds As Integer
            Get
                Return _TimeOutSeconds
            End Get
            Set(value As Integer)
                _TimeOutSeconds = value
                RaiseEvent TimeOutInfoChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>
        ''' The time-out in hours, for the "soit …" box and the grid.
        ''' </summary>
        Public ReadOnly Property TimeOutInfo As String
            Get
                ' Division with / is floating-point, and the invariant culture gives a decimal
                ' point. 21600 gives "6 h", 5400 gives "1.5 h", and 4000 gives "1.11 h".
                Return (_TimeOutSeconds / 3600).ToString("0.##", Globalization.CultureInfo.InvariantCulture) & " h"
            End Get
        End Property

        ''' <summary>
        ''' Maps the base class's Id onto IdInstuctionSql for EstPersistant and for the id reset
        ''' after a failed save.
        ''' </summary>
        Protected Friend Overrides Property Id As Integer
            Get
                Return IdInstuctionSql
            End Get
            Set(value As Integer)
                IdInstuctionSql = value
            End Set
        End Property

        ''' <summary>
        ''' A shallow clone is enough because every field is a value or a string. The event's
        ''' handler list is copied too, so handlers attached to the original also fire when the
        ''' copy's time-out changes.
        ''' </summary>
        Public Function Copy() As InstructionSql
            Return DirectCast(MemberwiseClone(), InstructionSql)
        End Function

        ''' <summary>
        ''' Checks run in order, and the first failure shows its message and stops. The time-out
        ''' bounds are inclusive, from 1 h to 24 h.
        ''' </summary>
        Public Function Validate() As Boolean
            If String.IsNullOrWhiteSpace(RequeteSql) Then Return Refuser("La requête SQL est obligatoire.")
            If CodeConnexion = ConnexionRechargement.Inconnu Then Return Refuser("La connexion Infocentre n'est pas définie.")
            If TimeOutSeconds < 3600 OrElse TimeOutSeconds > 86400 Then Return Refuser("Le time out doit être compris entre 3600 et 86400 secondes.")
            If AvecDepartement AndAlso String.IsNullOrEmpty(Departement) Then Return Refuser("Le département n'est pas défini.")
            Return True
        End Function

        ''' <summary>
        ''' CodeTable and the id are left out, so Table.Enregistrer setting CodeTable during a save
        ''' does not make the instruction dirty.
        ''' </summary>
        Friend Overrides Function Champs() As String
            Return Joindre(Ordre, CodeConnexion, RequeteSql, AvecDepartement, Departement, TimeOutSeconds)
        End Function

        Friend Shared Function Lire(r As IDataRecord) As InstructionSql
            ' Setting TimeOutSeconds here raises the event, but a new object has no handlers yet.
            Dim instr As New InstructionSql With {
                .IdInstuctionSql = CInt(r("id_instruction")),
                .CodeTable = CInt(r("code_table")),
                .Ordre = CInt(r("ordre")),
                .CodeConnexion = CType(r("code_connexion"), ConnexionRechargement),
                .RequeteSql = CStr(r("requete_sql")),
                .AvecDepartement = CBool(r("avec_departement")),
                .Departement = CStr(r("departement")),
                .TimeOutSeconds = CInt(r("time_out_seconds"))
            }
            ' The instruction row carries the same date_maj_ok, nombre_enregistrements and
            ' duree_execution columns that LireResultats reads.
            instr.LireResultats(r)
            Return instr
        End Function

        ''' <summary>
        ''' Runs inside the element's transaction. The caller sets CodeTable first, so a table
        ''' inserted in the same save gets its instructions linked.
        ''' </summary>
        Friend Sub Enregistrer(cnx As NpgsqlConnection, tr As NpgsqlTransaction)
            Dim sql As String = If(EstPersistant,
                "UPDATE ic_instruction SET code_table = @table, ordre = @ordre, code_connexion = @connexion, requete_sql = @requete, avec_departement = @avecdep, departement = @dep, time_out_seconds = @timeout WHERE id_instruction = @id RETURNING id_instruction",
                "INSERT INTO ic_instruction (code_table, ordre, code_connexion, requete_sql, avec_departement, departement, time_out_seconds) VALUES (@table, @ordre, @connexion, @requete, @avecdep, @dep, @timeout) RETURNING id_instruction")
            Using cmd = BaseMajIC.Commande(cnx, tr, sql, "table", CodeTable, "ordre", Ordre, "connexion", CInt(CodeConnexion), "requete", RequeteSql,
                                           "avecdep", AvecDepartement, "dep", If(Departement, String.Empty), "timeout", TimeOutSeconds, "id", IdInstuctionSql)
                ' The RETURNING clause gives the id for both statements, so a new instruction
                ' receives its id here.
                IdInstuctionSql = CInt(cmd.ExecuteScalar())
            End Using
        End Sub

    End Class

End Namespace
