Imports Lordaren.Elevage.Objets.MajIC
Imports Lordaren.Elevage.Winforms.KryptonToolkit.Controls.MajIC

''' <summary>
''' MajICPanel: one element of the update grid and its programme checkbox.
''' </summary>
Public Class MajICPanelTests

    Private Shared Function ElementAvecTable(Optional nombre As Integer = 0) As Element
        Dim elt As New Element With {.TypePanel = TypePanel.Fichier, .Titre = "FIC", .Description = "Le fichier", .NumColonne = 4, .NumLigne = 5}
        elt.Tables.Add(New Table With {.TitreTable = "T1", .ModeEffacement = ModeEffacement.Total})
        elt.SaveToDatabase()
        ' The UPDATE has no WHERE clause and rewrites every ic_element row. The element is loaded
        ' again afterwards so that the returned object carries the date, the duration and the
        ' record count.
        Executer("UPDATE ic_element SET date_maj_ok = '2026-03-04 10:00', duree_execution = '00:01:02', nombre_enregistrements = " & nombre)
        Return Element.Load(elt.IdElement)
    End Function

    <Fact>
    Public Sub TickingTheBoxStoresTheProgrammationAndUntickingDeletesIt()
        Preparer()
        Dim elt = ElementAvecTable()
        ' The panel is given a displayed programme and an element that has a table, so its box
        ' starts enabled, and it starts unticked because no ic_programmation row exists yet.
        Dim panel As New MajICPanel(elt) With {.ProgrammeAffiche = New RefProgramme With {.IdProgramme = 3}}
        Assert.True(panel.Ck.Enabled)
        Assert.False(panel.Ck.Checked)
        ' Setting Checked directly, with no click, is enough to write the (element, 3) row and to
        ' add the same programmation to CurrentElement.Programmations.
        panel.Ck.Checked = True
        Assert.Equal(elt.IdElement & "/3", CStr(Executer("SELECT code_element || '/' || code_programme FROM ic_programmation")))
        Assert.Equal(3, panel.CurrentElement.Programmations.Single().CodeProgramme)
        Assert.True(panel.Ck.Checked)
        ' Unticking removes the row from the table and the entry from the in-memory list, so the
        ' count and the list are both checked.
        panel.Ck.Checked = False
        Assert.Equal(0, Compter("SELECT count(*) FROM ic_programmation"))
        Assert.Empty(panel.CurrentElement.Programmations)

        ' This row is inserted straight into the table without the panel knowing. ReloadElement
        ' reads it in, and switching to programme 7 then ticks the box from the loaded state. The
        ' count stays at 1, so showing an existing programmation does not insert it a second time.
        Executer("INSERT INTO ic_programmation VALUES (" & elt.IdElement & ", 7)")
        panel.ReloadElement()
        panel.ProgrammeAffiche = New RefProgramme With {.IdProgramme = 7}
        Assert.True(panel.Ck.Checked)
        Assert.Equal(1, Compter("SELECT count(*) FROM ic_programmation"))

        ' The ticked cell becomes a new file placeholder; the stored programmation stays.
        panel.ResetToFichier()
        Assert.Equal({"NOUV.", "Nouvel élément"}, {panel.LblNom.Text, panel.ToolTip1.GetToolTip(panel.LblNom)})
        Assert.Equal({"NOUV.", TypePanel.Fichier.ToString()}, {panel.CurrentElement.Titre, panel.CurrentElement.TypePanel.ToString()})
        ' Or evaluates both flags, so the box must be both unticked and disabled.
        Assert.False(panel.Ck.Checked Or panel.Ck.Enabled)
        Assert.Equal(elt.IdElement & "/7", CStr(Executer("SELECT code_element || '/' || code_programme FROM ic_programmation")))
    End Sub

    <Fact>
    Public Sub FileElementShowsTheInformationChosenAndTitleOnlyItsTitle()
        Preparer()
        ' With 1234567 records, the tooltip holds the description while the info label defaults to
        ' the update date in day/month/two-digit-year form.
        Dim panel As New MajICPanel(ElementAvecTable(1234567))
        Assert.Equal({"FIC", "04/03/26"}, {panel.LblNom.Text, panel.LblInfoMaj.Text})
        Assert.Equal("Le fichier", panel.ToolTip1.GetToolTip(panel.LblNom))
        panel.InfoAffichee = TypeInfoAffiche.Durée_exec
        Assert.Equal("00:01:02", panel.LblInfoMaj.Text)
        panel.InfoAffichee = TypeInfoAffiche.Nombre_enrg
        ' The expected text is built with the same "#,##0" format, so the group separator follows
        ' the current culture and is not hard-coded.
        Assert.Equal(1234567.ToString("#,##0"), panel.LblInfoMaj.Text)
        ' These elements are added after the first one without another Preparer. The unfiltered
        ' UPDATE rewrites them all, but each panel loads only its own row: 0 records shows N/A,
        ' and -1 shows multi-table.
        For Each cas In {New With {.Nombre = 0, .Texte = "N/A"}, New With {.Nombre = -1, .Texte = "multi-table"}}
            Dim p As New MajICPanel(ElementAvecTable(cas.Nombre)) With {.InfoAffichee = TypeInfoAffiche.Nombre_enrg}
            Assert.Equal(cas.Texte, p.LblInfoMaj.Text)
        Next

        ' A panel built from column 6 and row 7 has no stored element. After ResetToTitre and
        ' Save, the row holds those coordinates with type_panel 0.
        Dim titre As New MajICPanel(6, 7)
        titre.ResetToTitre()
        titre.Save()
        Assert.Equal("NOUV. TITRE", titre.LblTitre.Text)
        Assert.True(titre.LblTitre.Visible)
        Assert.False(titre.Ck.Visible Or titre.LblNom.Visible Or titre.LblInfoMaj.Visible)
        Assert.Equal("6/7/0", CStr(Executer("SELECT num_colonne || '/' || num_ligne || '/' || type_panel FROM ic_element WHERE titre = 'NOUV. TITRE'")))
    End Sub

    <Fact>
    Public Sub BoxStaysUntickedAndDisabledWithoutProgrammeOrTables()
        Preparer()
        ' A panel with no stored element shows the NOUV. placeholder and N/A. Even with a
        ' programme set, it ignores the requests to enable and tick its box.
        Dim nouveau As New MajICPanel(1, 1) With {.ProgrammeAffiche = New RefProgramme With {.IdProgramme = 3}}
        Assert.Equal({"NOUV.", "N/A"}, {nouveau.LblNom.Text, nouveau.LblInfoMaj.Text})
        nouveau.SetCheckBoxEnable(True)
        nouveau.SetCheckBoxChecked(True)
        Assert.False(nouveau.Ck.Enabled Or nouveau.Ck.Checked)

        ' Without ProgrammeAffiche, an element that has a table still refuses to enable or tick
        ' its box. The indeterminate state is still accepted, and none of these calls writes a
        ' row.
        Dim panel As New MajICPanel(ElementAvecTable())
        Assert.False(panel.Ck.Enabled)
        panel.SetCheckBoxEnable(True)
        panel.SetCheckBoxChecked(True)
        Assert.False(panel.Ck.Enabled Or panel.Ck.Checked)
        panel.SetCheckBoxStateToIndeterminate()
        Assert.Equal(CheckState.Indeterminate, panel.Ck.CheckState)
        Assert.Equal(0, Compter("SELECT count(*) FROM ic_programmation"))

        ' Once a programme is set, a box that has been disabled still refuses a tick, and no
        ' programmation is stored.
        panel.ProgrammeAffiche = New RefProgramme With {.IdProgramme = 3}
        panel.SetCheckBoxEnable(False)
        panel.SetCheckBoxChecked(True)
        Assert.False(panel.Ck.Checked)
        Assert.Equal(0, Compter("SELECT count(*) FROM ic_programmation"))
    End Sub

    <Fact>
    Public Sub ClicksOnTheLabelsAreRaisedAsThePanels()
        Preparer()
        Dim panel As New MajICPanel(ElementAvecTable())
        Dim expediteurs As New List(Of Object)
        ' The handlers are attached to the panel, not to its labels.
        AddHandler panel.MouseDown, Sub(s, e) expediteurs.Add(s)
        AddHandler panel.DoubleClick, Sub(s, e) expediteurs.Add(s)
        ' OnMouseDown is protected, so it is invoked by reflection on the label. The panel must be
        ' the sender of both events.
        GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(panel.LblInfoMaj, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
        DoubleCliquer(panel.LblNom)
        Assert.Equal({panel, panel}, expediteurs)
    End Sub

End Class
