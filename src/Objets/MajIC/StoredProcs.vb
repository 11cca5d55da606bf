Namespace Global.Lordaren.Elevage.Objets.MajIC

    ''' <summary>
    ''' A procedure of the database's catalog.
    ''' </summary>
    Public NotInheritable Class StoredProcs
        Public Property Schema As String
        Public Property Name As String

        ''' <summary>
        ''' Joins schema and name with a dot, e.g. Schema "public" and Name "sptbch_x" give
        ''' "public.sptbch_x".
        ''' </summary>
        Public ReadOnly Property FullName As String
            Get
                Return Schema & "." & Name
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The procedures of one kind, told by the prefix of their name.
    ''' </summary>
    Public NotInheritable Class StoredProcsCollection
        Inherits List(Of StoredProcs)

        ''' <summary>
        ''' Each Load method reads one kind of procedure, picked by its name prefix, on a connection
        ''' of its own.
        ''' </summary>
        Public Shared Function LoadProcsTableBefore() As StoredProcsCollection
            Return Charger("sptbbe_")
        End Function

        Public Shared Function LoadProcsTableCharge() As StoredProcsCollection
            Return Charger("sptbch_")
        End Function

        Public Shared Function LoadProcsTableAfter() As StoredProcsCollection
            Return Charger("sptbaf_")
        End Function

        Public Shared Function LoadProcsGlobalBefore() As StoredProcsCollection
            Return Charger("spglbe_")
        End Function

        Public Shared Function LoadProcsGlobalAfter() As StoredProcsCollection
            Return Charger("spglaf_")
        End Function

        ''' <summary>
        ''' Reads the PostgreSQL catalog for every procedure whose name starts with the prefix,
        ''' sorted by schema then name. pg_proc has one row per overload, so an overloaded name
        ''' appears once for each. No match gives an empty collection.
        ''' </summary>
        Private Shared Function Charger(prefixe As String) As StoredProcsCollection
            Dim procs As New StoredProcsCollection
            Using cnx = BaseMajIC.Ouvrir(),
                  cmd = BaseMajIC.Commande(cnx, Nothing, "SELECT n.nspname, p.proname FROM pg_proc p JOIN pg_namespace n ON n.oid = p.pronamespace WHERE starts_with(p.proname, @prefixe) ORDER BY 1, 2", "prefixe", prefixe),
                  r = cmd.ExecuteReader()
                While r.Read()
                    procs.Add(New StoredProcs With {.Schema = r.GetString(0), .Name = r.GetString(1)})
                End While
            End Using
            Return procs
        End Function

    End Class

End Namespace
