Imports Npgsql

Namespace Global.Lordaren.Elevage.Objets.MajIC

    ''' <summary>
    ''' An element of the update grid: a title, or a file whose tables are reloaded.
    ''' </summary>
    Public NotInheritable Class Element
        Inherits ObjetMajIC

        ''' <summary>
        ''' Zero until the element has a row; SaveToDatabase fills it from the RETURNING clause.
        ''' </summary>
        Public Property IdElement As Integer
        Public Property NumLigne As Byte
        Public Property NumColonne As Byte
        Public Property TypePanel As TypePanel
        Public Property Titre As String = String.Empty
        Public Property Description As String = String.Empty
        Public Property ProcGlobaleDebutFullName As String = String.Empty
        Public Property ProcGlobaleFinFullName As String = String.Empty
        Public Property ModeRechargement As ModeRechargement
        Public Property Tables As New List(Of Table)
        Public Property Programmations As New List(Of Programmation)

        ''' <summary>
        ''' Maps the base class's Id onto IdElement, so EstPersistant and the id reset after a
        ''' failed save act on this field.
        ''' </summary>
        Protected Friend Overrides Property Id As Integer
            Get
                Return IdElement
            End Get
            Set(value As Integer)
                IdElement = value
            End Set
        End Property

        ''' <summary>
        ''' MemberwiseClone keeps the private ObjectId, the saved signature and the deletion mark.
        ''' Tables are copied deeply, with their instructions, while the copy's Programmations is a
        ''' new list holding the same Programmation objects.
        ''' </summary>
        Public Function Copy() As Element
            Dim elt As Element = DirectCast(MemberwiseClone(), Element)
            elt.Tables = Tables.Select(Function(t) t.Copy()).ToList()
            elt.Programmations = New List(Of Programmation)(Programmations)
            Return elt
        End Function

        ''' <summary>
        ''' Checks only the element's own title; its tables and instructions are validated by their
        ''' own Validate.
        ''' </summary>
        Public Function Validate() As Boolean
            If String.IsNullOrWhiteSpace(Titre) Then Return Refuser("Le titre de l'élément est obligatoire.")
            Return True
        End Function

        ''' <summary>
        ''' The fields compared by IsDirty. IdElement and Programmations are left out, so assigning
        ''' an id on save or editing programmations does not make the element dirty.
        ''' </summary>
        Friend Overrides Function Champs() As String
            Return Joindre(NumLigne, NumColonne, TypePanel, Titre, Description, ProcGlobaleDebutFullName, ProcGlobaleFinFullName, ModeRechargement)
        End Function

        ''' <summary>
        ''' Exposing Tables makes table and instruction edits mark the element dirty, and lets
        ''' MarquerEnregistre reset them all at once.
        ''' </summary>
        Friend Overrides ReadOnly Property Enfants As IEnumerable(Of ObjetMajIC)
            Get
                Return Tables
            End Get
        End Property

        ''' <summary>
        ''' Reads an element with its tables, their instructions and its programmations; Nothing
        ''' when there is no such element.
        ''' </summary>
        Public Shared Function Load(idElement As Integer) As Element
            Dim elt As New Element
            ' Charger returns False before writing any field when no row exists, so the caller
            ' gets Nothing instead of a half-filled element.
            Return If(elt.Charger(idElement), elt, Nothing)
        End Function

        ''' <summary>
        ''' Reads the element again from the database, dropping the edits. An element that has no
        ''' row yet is left as it is.
        ''' </summary>
        Public Sub Reload()
            ' A new element (IdElement 0) has nothing to reload from and keeps its edits.
            If EstPersistant Then Charger(IdElement)
        End Sub

        ''' <summary>
        ''' Four reads on one connection: the element row, its tables, their instructions, then its
        ''' programmations. The tables must come before the instructions, which are attached to them
        ''' by id.
        ''' </summary>
        Private Function Charger(idElement As Integer) As Boolean
            Using cnx = BaseMajIC.Ouvrir()
                Using cmd = BaseMajIC.Commande(cnx, Nothing, "SELECT * FROM ic_element WHERE id_element = @id", "id", idElement),
                      r = cmd.ExecuteReader()
                    If Not r.Read() Then Return False
                    Me.IdElement = CInt(r("id_element"))
                    NumLigne = CByte(r("num_ligne"))
                    NumColonne = CByte(r("num_colonne"))
                    TypePanel = CType(r("type_panel"), TypePanel)
                    Titre = CStr(r("titre"))
                    Description = CStr(r("description"))
                    ProcGlobaleDebutFullName = CStr(r("proc_globale_debut"))
                    ProcGlobaleFinFullName = CStr(r("proc_globale_fin"))
                    ModeRechargement = CType(r("mode_rechargement"), ModeRechargement)
                    LireResultats(r)
                End Using
                ' Replaces the list rather than clearing it, so a Copy sharing nothing with this
                ' element is unaffected by a Reload.
                Tables = New List(Of Table)
                Using cmd = BaseMajIC.Commande(cnx, Nothing, "SELECT * FROM ic_table WHERE code_element = @id ORDER BY id_table", "id", idElement),
                      r = cmd.ExecuteReader()
                    While r.Read()
                        Tables.Add(Table.Lire(r))
                    End While
                End Using
                Using cmd = BaseMajIC.Commande(cnx, Nothing, "SELECT i.* FROM ic_instruction i JOIN ic_table t ON t.id_table = i.code_table WHERE t.code_element = @id ORDER BY i.ordre, i.id_instruction", "id", idElement),
                      r = cmd.ExecuteReader()
                    While r.Read()
                        Dim instr As InstructionSql = InstructionSql.Lire(r)
                        ' The join limits instructions to tables of this element, which the
                        ' previous query has just loaded. Ordering by ordre then id keeps each
                        ' table's list in run order.
                        Tables.First(Function(t) t.IdTable = instr.CodeTable).InstructionsSql.Add(instr)
                    End While
                End Using
                Programmations = New List(Of Programmation)
                Using cmd = BaseMajIC.Commande(cnx, Nothing, "SELECT code_programme FROM ic_programmation WHERE code_element = @id ORDER BY code_programme", "id", idElement),
                      r = cmd.ExecuteReader()
                    While r.Read()
                        Programmations.Add(New Programmation With {.CodeElement = idElement, .CodeProgramme = CInt(r("code_programme"))})
                    End While
                End Using
            End Using
            ' Takes the freshly read state as the baseline, so IsDirty is False for the element
            ' and every child until something is edited.
            MarquerEnregistre()
            Return True
        End Function

        ''' <summary>
        ''' Stores the element, its tables and their instructions in one transaction. The rows of
        ''' tables no longer in the list, or marked by Delete, go; new rows get their ids. A refused
        ''' save is told to the user, leaves the objects as they were and returns False.
        ''' </summary>
        Public Function SaveToDatabase() As Boolean
            ' Records which objects had no row before the save. INSERTs give them ids before the
            ' commit, and the catch block must set exactly these back to 0 if the transaction is
            ' rolled back.
            Dim nouveaux As List(Of ObjetMajIC) = New ObjetMajIC() {Me}.Concat(Tables).Concat(Tables.SelectMany(Function(t) t.Enfants)).Where(Function(o) Not o.EstPersistant).ToList()
            Try
                Using cnx = BaseMajIC.Ouvrir(), tr = cnx.BeginTransaction()
                    ' Both statements return id_element, so one ExecuteScalar serves either case.
                    ' The unused @id parameter is harmless for the INSERT.
                    Dim sql As String = If(EstPersistant,
                        "UPDATE ic_element SET num_ligne = @ligne, num_colonne = @colonne, type_panel = @type, titre = @titre, description = @description, proc_globale_debut = @debut, proc_globale_fin = @fin, mode_rechargement = @mode WHERE id_element = @id RETURNING id_element",
                        "INSERT INTO ic_element (num_ligne, num_colonne, type_panel, titre, description, proc_globale_debut, proc_globale_fin, mode_rechargement) VALUES (@ligne, @colonne, @type, @titre, @description, @debut, @fin, @mode) RETURNING id_element")
                    ' Nothing strings become empty strings here; Commande would otherwise send
                    ' DBNull for them.
                    Using cmd = BaseMajIC.Commande(cnx, tr, sql, "ligne", CShort(NumLigne), "colonne", CShort(NumColonne), "type", CInt(TypePanel), "titre", Titre,
                                                   "description", If(Description, String.Empty), "debut", If(ProcGlobaleDebutFullName, String.Empty),
                                                   "fin", If(ProcGlobaleFinFullName, String.Empty), "mode", CInt(ModeRechargement), "id", IdElement)
                        IdElement = CInt(cmd.ExecuteScalar())
                    End Using
                    ' Tables marked by Delete are excluded here, so the DELETE below removes their
                    ' rows and they are not written back.
                    Dim gardees = Tables.Where(Function(t) Not t.EstSupprime).ToList()
                    ' Removes this element's tables whose ids are not kept. With kept ids {5, 0},
                    ' every row other than 5 goes, since 0 matches no row. With no kept tables the
                    ' array is empty, ANY is false, and every table of the element is deleted.
                    Using cmd = BaseMajIC.Commande(cnx, tr, "DELETE FROM ic_table WHERE code_element = @element AND NOT (id_table = ANY(@gardees))",
                                                   "element", IdElement, "gardees", gardees.Select(Function(t) t.IdTable).ToArray())
                        cmd.ExecuteNonQuery()
                    End Using
                    For Each tbl In gardees
                        ' A new element only knows its id after the INSERT above, so each kept
                        ' table is given it before being stored.
                        tbl.CodeElement = IdElement
                        tbl.Enregistrer(cnx, tr)
                    Next
                    ' If anything throws before this line, disposing the uncommitted transaction
                    ' rolls everything back.
                    tr.Commit()
                End Using
            Catch ex As NpgsqlException
                ' Objects that already had rows keep their ids. The new ones return to 0 so the
                ' next save inserts them again instead of updating rows the rollback erased.
                nouveaux.ForEach(Sub(o) o.Id = 0)
                GallaTor.UI.Core.UserMessage.MessageCritical("Enregistrement impossible", ex.Message)
                Return False
            End Try
            ' Only after a successful commit are marked tables and instructions dropped from the
            ' lists, so the objects match the database before the new baseline is taken.
            Tables.RemoveAll(Function(t) t.EstSupprime)
            Tables.ForEach(Sub(t) t.InstructionsSql.RemoveAll(Function(i) i.EstSupprime))
            MarquerEnregistre()
            Return True
        End Function

    End Class

End Namespace
