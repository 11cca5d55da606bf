Imports Lordaren.Elevage.Objets.MajIC

''' <summary>
''' The business objects of the IC update against the database made from the schema.
''' </summary>
Public Class ObjetsMajICTests

    ''' <summary>
    ''' The 7200-second timeout lies between the 3599 and 86401 values that the validation test
    ''' rejects.
    ''' </summary>
    Private Shared Function NouvelleInstruction(ordre As Integer, sql As String) As InstructionSql
        Return New InstructionSql With {.Ordre = ordre, .RequeteSql = sql, .CodeConnexion = ConnexionRechargement.InfocentreEDE67, .TimeOutSeconds = 7200}
    End Function

    ''' <summary>
    ''' The element has two tables with three instructions in all. T1 is erased by a SQL condition
    ''' and has two instructions. T2 is erased fully and has one instruction on the other
    ''' connection, with department 68.
    ''' </summary>
    Private Shared Function NouvelElement() As Element
        Dim elt As New Element With {.NumColonne = 2, .NumLigne = 3, .TypePanel = TypePanel.Fichier, .Titre = "FIC", .Description = "Un fichier",
                                     .ProcGlobaleDebutFullName = "essai.spglbe_a", .ModeRechargement = ModeRechargement.ParLot}
        Dim t1 As New Table With {.TitreTable = "T1", .NomTableLocale = "ic.t1", .ModeEffacement = ModeEffacement.SqlEffacement, .SqlEffacement = "annee < 2000"}
        t1.InstructionsSql.Add(NouvelleInstruction(1, "SELECT 1"))
        t1.InstructionsSql.Add(NouvelleInstruction(2, "SELECT 2"))
        Dim t2 As New Table With {.TitreTable = "T2", .ModeEffacement = ModeEffacement.Total}
        t2.InstructionsSql.Add(New InstructionSql With {.Ordre = 1, .RequeteSql = "SELECT 3", .CodeConnexion = ConnexionRechargement.InfocentreGDS68, .AvecDepartement = True, .Departement = "68"})
        elt.Tables.Add(t1)
        elt.Tables.Add(t2)
        Return elt
    End Function

    <Fact>
    Public Sub SaveThenLoadGivesBackTheWholeElement()
        Preparer()
        Dim elt = NouvelElement()
        Assert.True(elt.SaveToDatabase())
        Assert.Equal(1, Compter("SELECT count(*) FROM ic_element"))
        Assert.Equal(2, Compter("SELECT count(*) FROM ic_table"))
        Assert.Equal(3, Compter("SELECT count(*) FROM ic_instruction"))

        ' A freshly loaded element is not dirty.
        Dim lu = Element.Load(elt.IdElement)
        Assert.False(lu.IsDirty)
        Assert.Equal({"FIC", "Un fichier", "essai.spglbe_a"}, {lu.Titre, lu.Description, lu.ProcGlobaleDebutFullName})
        ' TypePanel.Fichier and ModeRechargement.ParLot read back as 1 once cast to Integer.
        Assert.Equal({3, 2, 1, 1}, {lu.NumLigne, lu.NumColonne, CInt(lu.TypePanel), CInt(lu.ModeRechargement)})
        Assert.Equal({"T1", "T2"}, lu.Tables.Select(Function(t) t.TitreTable))
        Assert.Equal("annee < 2000", lu.Tables(0).SqlEffacement)
        Assert.Equal({"SELECT 1", "SELECT 2"}, lu.Tables(0).InstructionsSql.Select(Function(i) i.RequeteSql))
        ' TimeOutSeconds was never set on this instruction, yet after the round trip TimeOutInfo
        ' reads "6 h".
        Dim i3 = lu.Tables(1).InstructionsSql.Single()
        Assert.Equal({"68", "6 h"}, {i3.Departement, i3.TimeOutInfo})
        Assert.True(i3.AvecDepartement)
        Assert.Equal(ConnexionRechargement.InfocentreGDS68, i3.CodeConnexion)
        ' An id that has no row gives Nothing, not an exception.
        Assert.Null(Element.Load(elt.IdElement + 1))
    End Sub

    <Fact>
    Public Sub ChildrenRemovedAfterDeleteLoseTheirRowsAtTheNextSave()
        Preparer()
        Dim elt = NouvelElement()
        elt.SaveToDatabase()
        ' The edits are made on a loaded copy, so every child is already persistent.
        Dim copie = Element.Load(elt.IdElement)
        Dim t1 = copie.Tables(0)
        ' Delete returns True, and the rows disappear only when the parent is saved. After that
        ' save, only T1B and "SELECT 2" are left, so T2's own instruction has gone as well.
        Assert.True(copie.Tables(1).Delete())
        copie.Tables.RemoveAt(1)
        Assert.True(t1.InstructionsSql(0).Delete())
        t1.InstructionsSql.RemoveAt(0)
        ' Renaming a child makes the whole element dirty, and a successful save clears that flag.
        t1.TitreTable = "T1B"
        Assert.True(copie.IsDirty)
        Assert.True(copie.SaveToDatabase())
        Assert.False(copie.IsDirty)
        Assert.Equal("T1B", CStr(Executer("SELECT string_agg(titre_table, ',') FROM ic_table")))
        Assert.Equal("SELECT 2", CStr(Executer("SELECT string_agg(requete_sql, ',') FROM ic_instruction")))
    End Sub

    <Fact>
    Public Sub ReloadDropsTheEditsAndARefusedSaveLeavesTheElementNew()
        Dim messages = Preparer()
        Dim elt = NouvelElement()
        ' The overlong title makes the save fail with exactly one message. Neither the element nor
        ' its tables become persistent and no table row is written, so the later save inserts
        ' everything again.
        elt.Titre = "UN TITRE TROP LONG"
        Assert.False(elt.SaveToDatabase())
        Assert.Single(messages)
        Assert.False(elt.EstPersistant)
        Assert.False(elt.Tables(0).EstPersistant)
        Assert.Equal(0, Compter("SELECT count(*) FROM ic_table"))

        elt.Titre = "FIC"
        Assert.True(elt.SaveToDatabase())
        elt.Titre = "AUTRE"
        elt.Tables.Clear()
        ' Reload reads the saved state back, which discards both the new title and the cleared
        ' tables.
        elt.Reload()
        Assert.Equal("FIC", elt.Titre)
        Assert.Equal(2, elt.Tables.Count)
    End Sub

    <Fact>
    Public Sub CopyKeepsIdentityAndStateButNotTheChildren()
        Preparer()
        Dim elt = NouvelElement()
        elt.SaveToDatabase()
        ' The copy shares the ObjectId of the element and of each child, yet its children are
        ' separate objects. Editing the copy's instruction makes only the copy dirty and leaves
        ' the original's SQL untouched.
        Dim copie = elt.Copy()
        Assert.Equal(elt.ObjectId, copie.ObjectId)
        Assert.Equal(elt.Tables(1).ObjectId, copie.Tables(1).ObjectId)
        Assert.False(copie.IsDirty)
        copie.Tables(0).InstructionsSql(0).RequeteSql = "SELECT 9"
        Assert.True(copie.IsDirty)
        Assert.False(elt.IsDirty)
        Assert.Equal("SELECT 1", elt.Tables(0).InstructionsSql(0).RequeteSql)
    End Sub

    <Fact>
    Public Sub ValidateRefusesEachMissingField()
        Dim messages = Preparer()
        Assert.True(NouvelElement().Validate())
        ' A title made only of blanks counts as missing.
        Assert.False(New Element With {.Titre = " "}.Validate())
        ' The refused tables are: one without a title, one without an erase mode, and one that
        ' uses SqlEffacement without a condition. Mode Aucun with a title is accepted.
        Dim tables = {New Table With {.ModeEffacement = ModeEffacement.Total},
                      New Table With {.TitreTable = "T"},
                      New Table With {.TitreTable = "T", .ModeEffacement = ModeEffacement.SqlEffacement}}
        Assert.All(tables, Sub(t) Assert.False(t.Validate()))
        Assert.True(New Table With {.TitreTable = "T", .ModeEffacement = ModeEffacement.Aucun}.Validate())
        ' The refused instructions are: one with empty SQL, one with an unknown connection, one
        ' with a 3599-second timeout, one with an 86401-second timeout, and one that asks for a
        ' department but gives none.
        Dim instructions = {NouvelleInstruction(1, ""), NouvelleInstruction(1, "SELECT 1"), NouvelleInstruction(1, "SELECT 1"), NouvelleInstruction(1, "SELECT 1"), NouvelleInstruction(1, "SELECT 1")}
        instructions(1).CodeConnexion = ConnexionRechargement.Inconnu
        instructions(2).TimeOutSeconds = 3599
        instructions(3).TimeOutSeconds = 86401
        instructions(4).AvecDepartement = True
        Assert.All(instructions, Sub(i) Assert.False(i.Validate()))
        ' The complete element adds nothing, and the nine refusals give nine messages. Only eight
        ' texts are distinct, so two refusals share a text.
        Assert.Equal(9, messages.Count)
        Assert.Equal(8, messages.Distinct().Count())
    End Sub

    <Fact>
    Public Sub ProgrammationIsInsertedThenDeleted()
        Preparer()
        Dim elt = NouvelElement()
        elt.SaveToDatabase()
        Dim prog As New Programmation With {.CodeElement = elt.IdElement, .CodeProgramme = 4}
        ' A Programmation saved on its own shows up when the element loads. After Delete, the row
        ' is checked as gone only once the following save has run.
        prog.SaveToDatabase()
        Assert.Equal(4, Element.Load(elt.IdElement).Programmations.Single().CodeProgramme)
        prog.Delete()
        prog.SaveToDatabase()
        Assert.Empty(Element.Load(elt.IdElement).Programmations)
    End Sub

    <Fact>
    Public Sub EachLoaderListsItsOwnProceduresOnly()
        Preparer()
        ' sptbbexautre would match "sptbbe_" only if the underscore worked as a LIKE wildcard.
        ' Each loader must return exactly its own single procedure, named as schema.name.
        For Each prefixe In {"sptbbe_", "sptbch_", "sptbaf_", "spglbe_", "spglaf_"}
            Executer("CREATE OR REPLACE PROCEDURE essai." & prefixe & "test() LANGUAGE sql AS 'SELECT 1'")
        Next
        Executer("CREATE OR REPLACE PROCEDURE essai.sptbbexautre() LANGUAGE sql AS 'SELECT 1'")
        Dim chargeurs As New Dictionary(Of String, Func(Of StoredProcsCollection)) From {
            {"sptbbe_", AddressOf StoredProcsCollection.LoadProcsTableBefore},
            {"sptbch_", AddressOf StoredProcsCollection.LoadProcsTableCharge},
            {"sptbaf_", AddressOf StoredProcsCollection.LoadProcsTableAfter},
            {"spglbe_", AddressOf StoredProcsCollection.LoadProcsGlobalBefore},
            {"spglaf_", AddressOf StoredProcsCollection.LoadProcsGlobalAfter}}
        For Each chargeur In chargeurs
            Assert.Equal({"essai." & chargeur.Key & "test"}, chargeur.Value.Invoke().Select(Function(p) p.FullName))
        Next
    End Sub

End Class
