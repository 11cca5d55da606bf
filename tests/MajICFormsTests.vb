Imports GallaTor.Objets.Core
Imports GallaTor.UI.Core
Imports Lordaren.Elevage.Objets.MajIC
Imports Lordaren.Elevage.Winforms.KryptonToolkit.Controls.MajIC
Imports Lordaren.Elevage.Winforms.KryptonToolkit.Forms.MajIC
Imports Microsoft.Extensions.DependencyInjection

''' <summary>
''' MajElement, MajTable and MajInstruction, opened through the services as the host joins them.
''' </summary>
Public Class MajICFormsTests

    ''' <summary>
    ''' ModeAdmin is set before LoadElement, and the handler is attached only after loading, so
    ''' evenements records only what happens once the form is driven; DoEvents lets the Shown event
    ''' queued by Show run before the test continues.
    ''' </summary>
    Private Shared Function OuvrirElement(elt As Element, mode As ModeMajObjet, evenements As List(Of ElementUpdatedEventArgs), Optional admin As Boolean = True) As MajElement
        Dim fElement = Services().GetRequiredService(Of MajElement)()
        fElement.ModeAdmin = admin
        fElement.LoadElement(elt, mode)
        AddHandler fElement.ElementUpdated, Sub(s, e) evenements.Add(e)
        fElement.Show()
        Application.DoEvents()
        Return fElement
    End Function

    Private Shared Sub AjouterInstruction(fTable As MajTable, sql As String)
        Piloter(Of MajInstruction)(AddressOf fTable.btnNewInstruction.PerformClick,
            Sub(fInstr)
                ' The default timeout of a new instruction must pass validation before anything is
                ' entered.
                Assert.True(fInstr.txtTimeOut.Validate())
                fInstr.txtSQL.Text = sql
                fInstr.cmbTypeConnexionIC.SelectedValue = ConnexionRechargement.InfocentreEDE67
                ' Each instruction added this way gets the EDE67 connection and a 7200 second
                ' timeout.
                Saisir(fInstr.txtTimeOut, Sub() fInstr.txtTimeOut.Value = 7200)
                fInstr.Btn_Valider.PerformClick()
            End Sub)
    End Sub

    ''' <summary>
    ''' Stores a file element FIC with table T1 (total erase, one instruction on InfocentreOS) and
    ''' table T2 (no erase, no instruction); the tests below rely on T2 having no instruction.
    ''' </summary>
    Private Shared Function ElementStocke() As Element
        Dim elt As New Element With {.TypePanel = TypePanel.Fichier, .Titre = "FIC"}
        elt.Tables.Add(New Table With {.TitreTable = "T1", .ModeEffacement = ModeEffacement.Total})
        elt.Tables.Add(New Table With {.TitreTable = "T2", .ModeEffacement = ModeEffacement.Aucun})
        elt.Tables(0).InstructionsSql.Add(New InstructionSql With {.RequeteSql = "SELECT 1", .CodeConnexion = ConnexionRechargement.InfocentreOS})
        elt.SaveToDatabase()
        Return elt
    End Function

    <Fact>
    Public Sub NewFileElementWithOneTableOfTwoInstructionsIsMadeThroughTheDialogs()
        Preparer()
        Dim evenements As New List(Of ElementUpdatedEventArgs)
        ' The CurrentElement of a new MajICPanel serves as a blank element in Ajout mode; the
        ' tables header shows the count as Nb : n, here 0.
        Using fElement = OuvrirElement(New MajICPanel(1, 1).CurrentElement, ModeMajObjet.Ajout, evenements)
            Assert.Equal("Nb : 0", fElement.hgrTables.ValuesPrimary.Description)
            ' The title and table name are typed in lower case, yet FIC and T1 are read back
            ' below, so they are upper-cased on the way.
            Saisir(fElement.txtTitre, Sub() fElement.txtTitre.Text = "fic")
            Piloter(Of MajTable)(AddressOf fElement.btnNewTable.PerformClick,
                Sub(fTable)
                    Saisir(fTable.txtNOMTBL, Sub() fTable.txtNOMTBL.Text = "t1")
                    Saisir(fTable.cmbModeEffacement, Sub() fTable.cmbModeEffacement.SelectedValue = ModeEffacement.Total)
                    AjouterInstruction(fTable, "SELECT 1")
                    AjouterInstruction(fTable, "SELECT 2")
                    ' The table dialog's header counts its instructions before the table is
                    ' validated.
                    Assert.Equal("Nb : 2", fTable.hgrInstructions.ValuesPrimary.Description)
                    fTable.btnValider.PerformClick()
                End Sub)
            Assert.Equal("Nb : 1", fElement.hgrTables.ValuesPrimary.Description)
            ' Validating a complete element hides the form and raises exactly one Creation event,
            ' whose element carries the IdElement read back below.
            fElement.btnValider.PerformClick()
            Assert.False(fElement.Visible)
        End Using
        Assert.Equal(ActionRealiseSurObjet.Creation, evenements.Single().Action)
        Dim lu = Element.Load(evenements.Single().CurrentElement.IdElement)
        Assert.Equal({"FIC", "T1"}, {lu.Titre, lu.Tables.Single().TitreTable})
        Assert.Equal({"SELECT 1", "SELECT 2"}, lu.Tables.Single().InstructionsSql.Select(Function(i) i.RequeteSql))
        ' Ordre follows the order in which the instructions were added, starting at 1.
        Assert.Equal({1, 2}, lu.Tables.Single().InstructionsSql.Select(Function(i) i.Ordre))
    End Sub

    <Fact>
    Public Sub StoredElementHasATableRenamedAndAnotherDeleted()
        Preparer()
        Dim evenements As New List(Of ElementUpdatedEventArgs)
        Dim id = ElementStocke().IdElement
        Using fElement = OuvrirElement(Element.Load(id), ModeMajObjet.Modification, evenements)
            Assert.Equal("Nb : 2", fElement.hgrTables.ValuesPrimary.Description)
            ' With both tables listed and a row current, modify and delete are enabled.
            Assert.True(fElement.btnModTable.Enabled And fElement.btnSupprTable.Enabled)
            ' Double-clicking the grid opens the current row, T1, whose dialog shows its one
            ' instruction.
            Piloter(Of MajTable)(Sub() DoubleCliquer(fElement.dGridTables),
                Sub(fTable)
                    Assert.Equal("Nb : 1", fTable.hgrInstructions.ValuesPrimary.Description)
                    Saisir(fTable.txtNOMTBL, Sub() fTable.txtNOMTBL.Text = "t1 bis")
                    fTable.btnValider.PerformClick()
                End Sub)
            ' Row 1 is T2; making it current and letting messages run makes it the row that the
            ' delete acts on.
            fElement.dGridTables.CurrentCell = fElement.dGridTables.Rows(1).Cells(0)
            Application.DoEvents()
            fElement.btnSupprTable.PerformClick()
            Assert.Equal("Nb : 1", fElement.hgrTables.ValuesPrimary.Description)
            fElement.btnValider.PerformClick()
        End Using
        Assert.Equal(ActionRealiseSurObjet.Modification, evenements.Single().Action)
        Assert.Equal("T1 BIS", Element.Load(id).Tables.Single().TitreTable)
        ' Only T1's instruction remains, since T2 had none.
        Assert.Equal(1, Compter("SELECT count(*) FROM ic_instruction"))
    End Sub

    <Fact>
    Public Sub RefusedFieldKeepsTheElementOpenAndCancelReloadsIt()
        Dim messages = Preparer(UserMessageResponse.No)
        Dim evenements As New List(Of ElementUpdatedEventArgs)
        Dim id = ElementStocke().IdElement
        Using fElement = OuvrirElement(Element.Load(id), ModeMajObjet.Modification, evenements)
            Saisir(fElement.txtTitre, Sub() fElement.txtTitre.Text = "")
            ' An empty title is refused on validation: the form stays open, nothing is raised and
            ' one message mentioning the title is shown.
            fElement.btnValider.PerformClick()
            Assert.True(fElement.Visible)
            Assert.Empty(evenements)
            Assert.Contains("titre", messages.Single())
            ' Cancelling after a change asks a second question; with the No given to Preparer the
            ' form closes with an Annulation event carrying the element as reloaded, title FIC,
            ' and the database still holds FIC.
            fElement.btnCancel.PerformClick()
            Assert.False(fElement.Visible)
        End Using
        Assert.Equal(2, messages.Count)
        Assert.Equal(ActionRealiseSurObjet.Annulation, evenements.Single().Action)
        Assert.Equal("FIC", evenements.Single().CurrentElement.Titre)
        Assert.Equal("FIC", Element.Load(id).Titre)
        ' From here every question is answered Yes, so cancelling a changed element validates it:
        ' with an empty title the form stays open, and with fic2 it closes, saving FIC2 as a
        ' Modification.
        UserMessage.Responder = Function(titre, texte) UserMessageResponse.Yes
        evenements.Clear()
        Using fElement = OuvrirElement(Element.Load(id), ModeMajObjet.Modification, evenements)
            Saisir(fElement.txtTitre, Sub() fElement.txtTitre.Text = "")
            fElement.btnCancel.PerformClick()
            Assert.True(fElement.Visible)
            Saisir(fElement.txtTitre, Sub() fElement.txtTitre.Text = "fic2")
            fElement.btnCancel.PerformClick()
            Assert.False(fElement.Visible)
        End Using
        Assert.Equal(ActionRealiseSurObjet.Modification, evenements.Single().Action)
        Assert.Equal("FIC2", Element.Load(id).Titre)
    End Sub

    <Fact>
    Public Sub ReadOnlyModeAndTitleElementLayout()
        Preparer()
        Dim evenements As New List(Of ElementUpdatedEventArgs)
        Using fElement = OuvrirElement(Element.Load(ElementStocke().IdElement), ModeMajObjet.Modification, evenements, admin:=False)
            ' Without admin mode, every editing control of the element form is disabled.
            Assert.False(fElement.txtTitre.TextEnabled Or fElement.btnValider.Enabled Or fElement.btnNewTable.Enabled Or
                         fElement.btnModTable.Enabled Or fElement.btnSupprTable.Enabled Or fElement.cmbSPGLBE.ListeEnabled)
        End Using
        Dim hauteur As Integer
        ' The height of a file element's form is the reference for the title layout checked below.
        Using fElement = OuvrirElement(New MajICPanel(1, 1).CurrentElement, ModeMajObjet.Ajout, evenements)
            hauteur = fElement.Height
        End Using
        Dim panel As New MajICPanel(1, 2)
        ' ResetToTitre turns the panel's element into a title, whose form hides Pan_SQL and is
        ' shorter by exactly that panel's height.
        panel.ResetToTitre()
        Using fElement = OuvrirElement(panel.CurrentElement, ModeMajObjet.Ajout, evenements)
            Assert.False(fElement.Pan_SQL.Visible)
            Assert.Equal(hauteur - fElement.Pan_SQL.Height, fElement.Height)
            Assert.Equal("Création d'un nouveau titre", fElement.BanniereTitre)
        End Using
    End Sub

    <Fact>
    Public Sub TableDialogListsProceduresOfItsKindAndEditsItsInstructions()
        Preparer()
        ' Two procedures are created in schema essai, one named sptbch_ and one sptbaf_.
        Executer("CREATE OR REPLACE PROCEDURE essai.sptbch_charger() LANGUAGE sql AS 'SELECT 1'")
        Executer("CREATE OR REPLACE PROCEDURE essai.sptbaf_apres() LANGUAGE sql AS 'SELECT 1'")
        Dim evenements As New List(Of TableUpdatedEventArgs)
        Using fTable = Services().GetRequiredService(Of MajTable)()
            fTable.ModeAdmin = True
            ' The table is loaded in Creation mode, so its single TableUpdated event carries
            ' Creation.
            fTable.LoadTable(New Table With {.CodeElement = 5, .TitreTable = "T"}, ModeMajObjet.Creation)
            AddHandler fTable.TableUpdated, Sub(s, e) evenements.Add(e)
            fTable.Show()
            Application.DoEvents()
            ' The sptbaf_ procedure is not among the combo's items, so selecting it leaves
            ' SelectedValue at Nothing, while the sptbch_ one can be chosen.
            fTable.cmbSPTBCH.SelectedValue = "essai.sptbaf_apres"
            Assert.Null(fTable.cmbSPTBCH.SelectedValue)
            Saisir(fTable.cmbSPTBCH, Sub() fTable.cmbSPTBCH.SelectedValue = "essai.sptbch_charger")
            Saisir(fTable.cmbModeEffacement, Sub() fTable.cmbModeEffacement.SelectedValue = ModeEffacement.Aucun)
            AjouterInstruction(fTable, "SELECT 1")
            AjouterInstruction(fTable, "SELECT 2")
            ' btnModInstruction edits the current instruction; the final list, just SELECT 3,
            ' shows the edited one sat at position 0 and the one at position 1 was removed.
            Piloter(Of MajInstruction)(AddressOf fTable.btnModInstruction.PerformClick,
                Sub(fInstr)
                    fInstr.txtSQL.Text = "SELECT 3"
                    fInstr.Btn_Valider.PerformClick()
                End Sub)
            fTable.dBindInstructions.Position = 1
            fTable.btnSupprInstruction.PerformClick()
            fTable.btnValider.PerformClick()
            Assert.False(fTable.Visible)
        End Using
        Dim e1 = evenements.Single()
        Assert.Equal(ActionRealiseSurObjet.Creation, e1.Action)
        Assert.Equal("essai.sptbch_charger", e1.CurrentTable.ProcChargementFullName)
        Assert.Equal({"SELECT 3"}, e1.CurrentTable.InstructionsSql.Select(Function(i) i.RequeteSql))
    End Sub

    <Fact>
    Public Sub EraseModeShowsTheEraseSqlAndMovesTheInstructions()
        Preparer()
        Using fTable = Services().GetRequiredService(Of MajTable)()
            fTable.ModeAdmin = True
            fTable.LoadTable(New Table With {.ModeEffacement = ModeEffacement.SqlEffacement}, ModeMajObjet.Creation)
            fTable.Show()
            ' bas keeps the instructions header's bottom edge so that it can be compared after the
            ' layout changes.
            Dim bas = fTable.hgrInstructions.Bottom
            Assert.True(fTable.txtSqlEffacement.Visible)
            ' In SqlEffacement mode the erase SQL box is shown above the instructions header, with
            ' a 6 pixel gap.
            Assert.Equal(fTable.txtSqlEffacement.Bottom + 6, fTable.hgrInstructions.Top)
            fTable.cmbModeEffacement.SelectedValue = ModeEffacement.Total
            Assert.False(fTable.txtSqlEffacement.Visible)
            ' Hiding the box moves the header's top up to where the box began while its bottom
            ' stays put, so the header grows by the box height plus the gap.
            Assert.Equal(fTable.txtSqlEffacement.Top, fTable.hgrInstructions.Top)
            Assert.Equal(bas, fTable.hgrInstructions.Bottom)
        End Using
    End Sub

    <Fact>
    Public Sub ClosingAChangedTableAsksAndValidatesOnYes()
        Dim messages = Preparer(UserMessageResponse.Yes)
        Dim evenements As New List(Of TableUpdatedEventArgs)
        ' Each opening stores a new element and edits its first table, so the three openings share
        ' no table.
        Dim ouvrir = Function()
                         Dim f = Services().GetRequiredService(Of MajTable)()
                         f.ModeAdmin = True
                         f.LoadTable(Element.Load(ElementStocke().IdElement).Tables(0), ModeMajObjet.Modification)
                         AddHandler f.TableUpdated, Sub(s, e) evenements.Add(e)
                         f.Show()
                         Application.DoEvents()
                         Return f
                     End Function
        Using fTable = ouvrir()
            ' Closing an unchanged table asks nothing.
            fTable.btnClose.PerformClick()
            Assert.Empty(messages)
        End Using
        Using fTable = ouvrir()
            Assert.True(fTable.btnModInstruction.Enabled And fTable.btnSupprInstruction.Enabled)
            Saisir(fTable.txtNOMTBL, Sub() fTable.txtNOMTBL.Text = "autre")
            ' The name is upper-cased as soon as it is entered.
            Assert.Equal("AUTRE", fTable.txtNOMTBL.Text)
            ' Closing the changed table asks once, with a text about changes; the Yes answer
            ' validates it and raises a Modification carrying AUTRE.
            fTable.btnClose.PerformClick()
        End Using
        Assert.Contains("modifiées", messages.Single())
        Assert.Equal(ActionRealiseSurObjet.Modification, evenements.Single().Action)
        Assert.Equal("AUTRE", evenements.Single().CurrentTable.TitreTable)
        Using fTable = ouvrir()
            Saisir(fTable.txtNOMTBL, Sub() fTable.txtNOMTBL.Text = "")
            ' With an empty name, the Yes answer leads to a refused validation, so the dialog
            ' stays open and no second event is raised.
            fTable.btnClose.PerformClick()
            Assert.True(fTable.Visible)
        End Using
        Assert.Single(evenements)
    End Sub

    Private Shared Function OuvrirInstruction(instr As InstructionSql, mode As ModeMajObjet, evenements As List(Of InstructionUpdatedEventArgs)) As MajInstruction
        ' Instruction and Mode are set as properties, after ModeAdmin and before the handler and
        ' Show.
        Dim fInstr = Services().GetRequiredService(Of MajInstruction)()
        fInstr.ModeAdmin = True
        fInstr.Instruction = instr
        fInstr.Mode = mode
        AddHandler fInstr.InstructionUpdated, Sub(s, e) evenements.Add(e)
        fInstr.Show()
        Application.DoEvents()
        Return fInstr
    End Function

    <Fact>
    Public Sub InstructionDialogEditsAndRaisesTheActionOfItsMode()
        Preparer()
        Dim evenements As New List(Of InstructionUpdatedEventArgs)
        Dim instr As New InstructionSql With {.CodeConnexion = ConnexionRechargement.InfocentreICC, .RequeteSql = "SELECT 1", .IdInstuctionSql = 4}
        Using fInstr = OuvrirInstruction(instr, ModeMajObjet.Modification, evenements)
            ' The connection combo and the timeout info are filled from the instruction as given,
            ' here showing 6 h.
            Assert.Equal(ConnexionRechargement.InfocentreICC, fInstr.cmbTypeConnexionIC.SelectedValue)
            Assert.Equal("6 h", fInstr.txt_TimeOutInfo.Text)
            Saisir(fInstr.txtTimeOut, Sub() fInstr.txtTimeOut.Value = 5400)
            fInstr.txtSQL.Text = "SELECT 2"
            fInstr.Btn_Valider.PerformClick()
        End Using
        Using fInstr = OuvrirInstruction(New InstructionSql With {.CodeConnexion = ConnexionRechargement.InfocentreOS, .RequeteSql = "SELECT 3"}, ModeMajObjet.Creation, evenements)
            fInstr.Btn_Valider.PerformClick()
        End Using
        ' The instruction dialog raises Modifier and Creer, not the Modification and Creation seen
        ' from the element and table dialogs.
        Assert.Equal(ActionRealiseSurObjet.Modifier, evenements(0).Action)
        Assert.Equal(ActionRealiseSurObjet.Creer, evenements(1).Action)
        Assert.Equal({"SELECT 2", "5400"}, {evenements(0).CurrentInstruction.RequeteSql, CStr(evenements(0).CurrentInstruction.TimeOutSeconds)})
        UserMessage.Responder = Function(titre, texte) UserMessageResponse.Yes
        ' A new instruction with no SQL, closed with Yes answered, fails validation, so it stays
        ' open and adds no event.
        Using fInstr = OuvrirInstruction(New InstructionSql With {.CodeConnexion = ConnexionRechargement.InfocentreOS}, ModeMajObjet.Creation, evenements)
            fInstr.Btn_Close.PerformClick()
            Assert.True(fInstr.Visible)
        End Using
        Assert.Equal(2, evenements.Count)
    End Sub

    <Fact>
    Public Sub DepartmentFollowsItsTickAndTimeOutShowsItsRange()
        Dim messages = Preparer()
        Dim evenements As New List(Of InstructionUpdatedEventArgs)
        Dim instr As New InstructionSql With {.CodeConnexion = ConnexionRechargement.InfocentreEDE68, .RequeteSql = "SELECT 1", .AvecDepartement = True, .Departement = "68"}
        Using fInstr = OuvrirInstruction(instr, ModeMajObjet.Creation, evenements)
            Assert.True(fInstr.cmbDepartement.ListeEnabled)
            Assert.Equal("68", fInstr.cmbDepartement.SelectedValue)
            ' cmbDepartement follows the tick: unticking disables it and clears it to an empty
            ' value, and ticking again enables it but leaves it empty.
            fInstr.ckAvecDepartement.Checked = False
            Assert.False(fInstr.cmbDepartement.ListeEnabled)
            Assert.Equal("", fInstr.cmbDepartement.SelectedValue)
            fInstr.ckAvecDepartement.Checked = True
            Assert.True(fInstr.cmbDepartement.ListeEnabled)
            ' Validation is therefore refused, with one message about the department.
            fInstr.Btn_Valider.PerformClick()
            Assert.Contains("département", messages.Single())

            ' The box's own Validate refuses a timeout of 100 and accepts 3600.
            Saisir(fInstr.txtTimeOut, Sub() fInstr.txtTimeOut.Value = 100)
            Assert.False(fInstr.txtTimeOut.Validate())
            Saisir(fInstr.txtTimeOut, Sub() fInstr.txtTimeOut.Value = 3600)
            Assert.True(fInstr.txtTimeOut.Validate())
            fInstr.cmbDepartement.SelectedValue = "67"
            ' With a department chosen and a valid timeout, validation raises the single event,
            ' carrying 67.
            fInstr.Btn_Valider.PerformClick()
        End Using
        Assert.Equal("67", evenements.Single().CurrentInstruction.Departement)
    End Sub

End Class
