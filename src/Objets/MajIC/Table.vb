Imports Npgsql

Namespace Global.Lordaren.Elevage.Objets.MajIC

    ''' <summary>
    ''' A table that an element reloads, with its procedures, its erase mode and its instructions.
    ''' </summary>
    Public NotInheritable Class Table
        Inherits ObjetMajIC

        ''' <summary>
        ''' Zero until the table has a row; Enregistrer fills it from the RETURNING clause.
        ''' </summary>
        Public Property IdTable As Integer
        ''' <summary>
        ''' Set by Element.SaveToDatabase just before Enregistrer, so a table added to a new element
        ''' is linked to its fresh id.
        ''' </summary>
        Public Property CodeElement As Integer
        Public Property TitreTable As String = String.Empty
        Public Property NomTableLocale As String = String.Empty
        Public Property ProcDebutFullName As String = String.Empty
        Public Property ProcChargementFullName As String = String.Empty
        Public Property ProcFinFullName As String = String.Empty
        Public Property ModeEffacement As ModeEffacement
        Public Property SqlEffacement As String = String.Empty
        Public Property InstructionsSql As New List(Of InstructionSql)

        ''' <summary>
        ''' Maps the base class's Id onto IdTable for EstPersistant and for the id reset after a
        ''' failed save.
        ''' </summary>
        Protected Friend Overrides Property Id As Integer
            Get
                Return IdTable
            End Get
            Set(value As Integer)
                IdTable = value
            End Set
        End Property

        ''' <summary>
        ''' MemberwiseClone keeps the ObjectId and the saved signature. The instructions are copied
        ''' one by one, so edits to the copy's instructions leave the original's alone.
        ''' </summary>
        Public Function Copy() As Table
            Dim tbl As Table = DirectCast(MemberwiseClone(), Table)
            tbl.InstructionsSql = InstructionsSql.Select(Function(i) i.Copy()).ToList()
            Return tbl
        End Function

        ''' <summary>
        ''' The erase query is required only in SqlEffacement mode, and NonDefini is always refused.
        ''' Instructions are not checked here.
        ''' </summary>
        Public Function Validate() As Boolean
            If String.IsNullOrWhiteSpace(TitreTable) Then Return Refuser("Le titre de la table est obligatoire.")
            If ModeEffacement = ModeEffacement.NonDefini Then Return Refuser("Le mode d'effacement de la table n'est pas défini.")
            If ModeEffacement = ModeEffacement.SqlEffacement AndAlso String.IsNullOrWhiteSpace(SqlEffacement) Then Return Refuser("La requête d'effacement est obligatoire pour un effacement selon requête SQL.")
            Return True
        End Function

        ''' <summary>
        ''' IdTable and CodeElement are left out, so linking the table to its element during a save
        ''' does not change its signature.
        ''' </summary>
        Friend Overrides Function Champs() As String
            Return Joindre(TitreTable, NomTableLocale, ProcDebutFullName, ProcChargementFullName, ProcFinFullName, ModeEffacement, SqlEffacement)
        End Function

        ''' <summary>
        ''' Exposing the instructions makes their edits mark the table, and its element, dirty.
        ''' </summary>
        Friend Overrides ReadOnly Property Enfants As IEnumerable(Of ObjetMajIC)
            Get
                Return InstructionsSql
            End Get
        End Property

        Friend Shared Function Lire(r As IDataRecord) As Table
            Dim tbl As New Table With {
                .IdTable = CInt(r("id_table")),
                .CodeElement = CInt(r("code_element")),
                .TitreTable = CStr(r("titre_table")),
                .NomTableLocale = CStr(r("nom_table_locale")),
                .ProcDebutFullName = CStr(r("proc_debut")),
                .ProcChargementFullName = CStr(r("proc_chargement")),
                .ProcFinFullName = CStr(r("proc_fin")),
                .ModeEffacement = CType(r("mode_effacement"), ModeEffacement),
                .SqlEffacement = CStr(r("sql_effacement"))
            }
            ' Reads the last update-run results stored on the table row.
            tbl.LireResultats(r)
            Return tbl
        End Function

        ''' <summary>
        ''' Stores the table and its instructions, in the element's transaction; the rows of
        ''' instructions no longer in the list, or marked by Delete, go.
        ''' </summary>
        Friend Sub Enregistrer(cnx As NpgsqlConnection, tr As NpgsqlTransaction)
            ' Both statements return id_table, so one ExecuteScalar gives the id whether the row
            ' is inserted or updated.
            Dim sql As String = If(EstPersistant,
                "UPDATE ic_table SET code_element = @element, titre_table = @titre, nom_table_locale = @locale, proc_debut = @debut, proc_chargement = @chargement, proc_fin = @fin, mode_effacement = @effacement, sql_effacement = @sqleff WHERE id_table = @id RETURNING id_table",
                "INSERT INTO ic_table (code_element, titre_table, nom_table_locale, proc_debut, proc_chargement, proc_fin, mode_effacement, sql_effacement) VALUES (@element, @titre, @locale, @debut, @chargement, @fin, @effacement, @sqleff) RETURNING id_table")
            Using cmd = BaseMajIC.Commande(cnx, tr, sql, "element", CodeElement, "titre", TitreTable, "locale", If(NomTableLocale, String.Empty),
                                           "debut", If(ProcDebutFullName, String.Empty), "chargement", If(ProcChargementFullName, String.Empty), "fin", If(ProcFinFullName, String.Empty),
                                           "effacement", CInt(ModeEffacement), "sqleff", If(SqlEffacement, String.Empty), "id", IdTable)
                IdTable = CInt(cmd.ExecuteScalar())
            End Using
            ' Instructions marked by Delete are excluded, so the statement below removes their
            ' rows.
            Dim gardees = InstructionsSql.Where(Function(i) Not i.EstSupprime).ToList()
            ' Keeps only the listed instruction ids of this table. With kept ids {12, 0}, every
            ' other row of the table goes, and 0 matches nothing. An empty list deletes all of the
            ' table's instructions.
            Using cmd = BaseMajIC.Commande(cnx, tr, "DELETE FROM ic_instruction WHERE code_table = @table AND NOT (id_instruction = ANY(@gardees))",
                                           "table", IdTable, "gardees", gardees.Select(Function(i) i.IdInstuctionSql).ToArray())
                cmd.ExecuteNonQuery()
            End Using
            For Each instr As InstructionSql In gardees
                ' A newly inserted table only now has its id, so each instruction is linked to it
                ' before being stored.
                instr.CodeTable = IdTable
                instr.Enregistrer(cnx, tr)
            Next
        End Sub

    End Class

End Namespace
