' A dialog for viewing or editing one element of type Fenetre or Procedure; it binds the element
' to the form through dBindElement and its tables through dBindTables. Callers must call
' LoadElement before showing the form, and ModeAdmin should be set beforehand because only
' LoadElement and selection changes refresh the enabled state of the controls. Table creation and
' edits go through a modal MajTable dialog whose TableUpdated event updates the element's Tables
' list. Validating, or cancelling, reports the outcome to the caller through ElementUpdated and
' then closes the form.
Imports GallaTor.Objets.Core
Imports GallaTor.UI.Core
Imports GallaTor.Winforms.KryptonToolkit.Forms
Imports GallaTor.Winforms.Core
Imports GallaTor.Extensions
Imports GallaTor.Common
Imports Microsoft.Extensions.DependencyInjection

Namespace Forms.MajIC
Partial Public NotInheritable Class MajElement
    Inherits BaseForm
    ''' <summary>
    ''' When False, MajBoutons disables all editing controls, so the form works as a read-only
    ''' viewer.
    ''' </summary>
    Private _ModeAdmin As Boolean
    ''' <summary>
    ''' Recorded by LoadElement; it chooses the banner text and whether a successful save is
    ''' reported as Creation or Modification.
    ''' </summary>
    Private _ModeMaj As ModeMajObjet
    ''' <summary>
    ''' The object the form binds and edits; it is Nothing until LoadElement runs, and several
    ''' handlers test for that.
    ''' </summary>
    Private _Element As Lordaren.Elevage.Objets.MajIC.Element

#Region " Gestion des événements"

    Public Sub New(services As IServiceProvider)
        MyBase.New(services)
        InitializeComponent()
        ' The collection initializer calls the Overloads Add(id, description) of the nested
        ' collection class, mapping Fenetre to "Titre" and Procedure to "Fichier".
        Dim items As New TypePanelComboItemCollection From {
            {Objets.MajIC.TypePanel.Fenetre, "Titre"},
            {Objets.MajIC.TypePanel.Procedure, "Fichier"}
        }
        Me.cmbTypeElt.Initialize(items)
        _ModeAdmin = False
    End Sub

    ''' <summary>
    ''' Raised on a successful save or on cancel, carrying the edited element and the action taken,
    ''' so the owner can update its own list.
    ''' </summary>
    Public Event ElementUpdated As EventHandler(Of ElementUpdatedEventArgs)

    Private Sub OnElementUpdated(e As ElementUpdatedEventArgs)
        RaiseEvent ElementUpdated(Me, e)
    End Sub

#End Region


#Region " Propriétés et méthodes de la classe "

    Public Property ModeAdmin As Boolean
        Get
            Return _ModeAdmin
        End Get
        Set(value As Boolean)
            _ModeAdmin = value
        End Set
    End Property

    Public Sub LoadElement(elem As Lordaren.Elevage.Objets.MajIC.Element, mode As GallaTor.Objets.Core.ModeMajObjet)
        If elem Is Nothing Then Throw New ArgumentNullException("elem")
        ' The form binds and edits the object returned by elem.Copy, not the argument; that object
        ' is the one passed back through ElementUpdated.
        _Element = elem.Copy
        _ModeMaj = mode
        ' The stored-procedure and reload-mode combos are filled here, before dBindElement
        ' receives its DataSource further down, so their items exist when the bound values are
        ' applied.
        If elem.TypePanel = Objets.MajIC.TypePanel.Procedure Then
            LoadComboProcedureStockee()
        End If
        'Permet de modifier le titre et la bannière d'information de la feuille
        If _Element.TypePanel = Objets.MajIC.TypePanel.Procedure Then
            'S'il s'agit d'un fichier
            txtTitre.MaxLength = 7
            Me.Text = "Propriétés de l'élément <{0}> - ID: {1}".ToFormatInvariant(_Element.Titre, _Element.IdElement)
            If _ModeMaj = ModeMajObjet.Ajout Then
                MessageLogger.Logger(LogMode.DebugStart, "Ouverture d'un nouvel élément")
                Me.BanniereTitre = "Création d'un nouvel élément"
                Me.BanniereTexte = "Remplissez les caractéristiques de ce nouvel élément et terminez par le bouton Valider."
            Else
                MessageLogger.Logger(LogMode.DebugStart, "Ouverture de l'élément '{0} ({1})".ToFormatInvariant(_Element.Titre, _Element.IdElement))
                Me.BanniereTitre = "Modification d'un élément"
                Me.BanniereTexte = "Modifiez les caractéristiques de cet élément et terminez par le bouton Valider."
            End If
        Else
            'S'il s'agit d'un titre clef
            txtTitre.MaxLength = 15
            Me.txtDescription.Visible = False
            Me.Pan_SQL.Visible = False
            ' Hiding the SQL panel does not resize the form, so its height is subtracted here;
            ' each such call shrinks the form again, so the form is loaded once per instance.
            Me.Height -= Me.Pan_SQL.Height
            Me.Text = "Propriétés du titre <{0}> - ID: {1}".ToFormatInvariant(_Element.Titre, _Element.IdElement)
            If _ModeMaj = ModeMajObjet.Ajout Then
                MessageLogger.Logger(LogMode.DebugStart, "Ouverture d'un nouveau titre")
                Me.BanniereTitre = "Création d'un nouveau titre"
                Me.BanniereTexte = "Remplissez les caractéristiques de ce nouveau titre et terminez par le bouton Valider."
            Else
                MessageLogger.Logger(LogMode.DebugStart, "Ouverture du titre '{0} ({1})".ToFormatInvariant(_Element.Titre, _Element.IdElement))
                Me.BanniereTitre = "Modification d'un titre"
                Me.BanniereTexte = "Modifiez les caractéristiques de ce titre et terminez par le bouton Valider."
            End If
        End If
        Me.dBindElement.DataSource = _Element
        ' Mono clears the designer's DataMember while the parent source initializes: set it again.
        Me.dBindTables.DataMember = "Tables"
        ' Called after binding, so the table buttons and the count reflect the newly bound Tables
        ' list.
        MajBoutons()
    End Sub

    Private Sub LoadComboProcedureStockee()
        ' One list holds the global "before" procedures and the other the "after" ones; each list
        ' feeds its own combo.
        Dim lstBF As New Lordaren.UI.MajIC.StoredProcComboItemCollection
        Dim lstAF As New Lordaren.UI.MajIC.StoredProcComboItemCollection
        For Each sp As Objets.MajIC.StoredProcs In Objets.MajIC.StoredProcsCollection.LoadProcsGlobalBefore
            lstBF.Add(sp)
        Next
        For Each sp As Objets.MajIC.StoredProcs In Objets.MajIC.StoredProcsCollection.LoadProcsGlobalAfter
            lstAF.Add(sp)
        Next
        Me.cmbSPGLBE.Initialize(lstBF)
        Me.cmbSPGLAF.Initialize(lstAF)
        ' Reload mode choices: per transaction for small tables, per batch without a transaction
        ' for large ones.
        Dim itemsModeRec As New ModeRechargementComboItemCollection From {
                {Objets.MajIC.ModeRechargement.ParTransaction, "Par transaction (petites tables)"},
                {Objets.MajIC.ModeRechargement.ParLot, "Par lot non transactionnel (grosses tables)"}
            }
        Me.cmbMODREC.Initialize(itemsModeRec)
    End Sub

    ''' <summary>
    ''' Does nothing before LoadElement, because binding and selection events can fire while
    ''' _Element is still Nothing.
    ''' </summary>
    Private Sub MajBoutons()
        If _Element IsNot Nothing Then
            Me.txtDescription.TextEnabled = _ModeAdmin
            Me.txtTitre.TextEnabled = _ModeAdmin
            Me.btnValider.Enabled = _ModeAdmin
            Me.btnNewTable.Enabled = _ModeAdmin
            Me.cmbSPGLBE.ListeEnabled = _ModeAdmin
            Me.cmbSPGLAF.ListeEnabled = _ModeAdmin
            Me.cmbMODREC.ListeEnabled = _ModeAdmin
            Me.btnNewTable.Visible = (_Element.TypePanel = Objets.MajIC.TypePanel.Procedure)
            Me.btnModTable.Visible = (_Element.TypePanel = Objets.MajIC.TypePanel.Procedure)
            ' For any type other than Fenetre, the modify and delete buttons need admin mode and
            ' exactly one selected grid row; for example, two selected rows disable both buttons.
            If _Element.TypePanel <> Objets.MajIC.TypePanel.Fenetre Then
                If _ModeAdmin Then
                    Me.btnModTable.Enabled = (dGridTables.SelectedRows.Count = 1)
                    Me.btnSupprTable.Enabled = (dGridTables.SelectedRows.Count = 1)
                Else
                    ' _ModeAdmin is False on this branch, so both buttons are disabled.
                    Me.btnModTable.Enabled = _ModeAdmin
                    Me.btnSupprTable.Enabled = _ModeAdmin
                End If
                CompteTables()
            End If
        End If
    End Sub

    Private Sub CompteTables()
        ' Shows the number of rows in the tables binding in the header, for example "Nb : 3".
        Me.hgrTables.ValuesPrimary.Description = "Nb : {0}".ToFormatInvariant(Me.dBindTables.Count)
    End Sub

    ''' <summary>
    ''' Ouvre la fenêtre MajTable pour mettre à jour la table sélectionnée.
    ''' </summary>
    Private Sub OpenTableForModification()
        ' Current is Nothing when the list is empty, and TryCast also gives Nothing for a
        ' non-Table item, so nothing opens in either case.
        Dim myTable As Objets.MajIC.Table = TryCast(Me.dBindTables.Current, Objets.MajIC.Table)
        If myTable IsNot Nothing Then
            ' ShowDialog blocks, so TableUpdated fires while the handler is attached; the handler
            ' is then removed before Using disposes the dialog.
            Using fMajTable As MajTable = Me.Services.GetRequiredService(Of MajTable)()
                fMajTable.ModeAdmin = _ModeAdmin
                AddHandler fMajTable.TableUpdated, AddressOf fMajTable_TableUpdated
                fMajTable.LoadTable(myTable, ModeMajObjet.Modification)
                fMajTable.ShowDialog(InitialFormPosition.CenterOwner, Me)
                RemoveHandler fMajTable.TableUpdated, AddressOf fMajTable_TableUpdated
            End Using
        End If
    End Sub

#End Region


#Region " Handlers des évènements "

    Private Sub Form_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' In read-only mode focus goes to Cancel, the only useful action.
        If Not _ModeAdmin Then btnCancel.Focus()
    End Sub


#Region " Gestion des boutons "

    Private Sub btnValider_Click(sender As Object, e As EventArgs) Handles btnValider.Click
        If _Element IsNot Nothing Then
            ' Validate comes first, then SaveToDatabase; if either returns False the form stays
            ' open with the edits in place.
            If _Element.Validate Then
                If _Element.SaveToDatabase Then
                    If _ModeMaj = ModeMajObjet.Ajout Then
                        OnElementUpdated(New ElementUpdatedEventArgs(_Element, ActionRealiseSurObjet.Creation))
                    Else
                        OnElementUpdated(New ElementUpdatedEventArgs(_Element, ActionRealiseSurObjet.Modification))
                    End If
                    MyBase.Close()
                End If
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' If nothing changed, the code skips the prompt, reloads the element, reports Annulation
        ' and closes.
        If _Element.IsDirty Then
            Dim reponse As UserMessageResponse = UserMessage.MessageQuestion(
                                                        MessageQuestionType.YesNo,
                                                        "Elément non validée !",
                                                        "Les caractéristiques de cet élément ont été modifiées." & Environment.NewLine &
                                                        "Voulez-vous valider ces modifications ?")
            If reponse = UserMessageResponse.Yes Then
                ' Valider closes the form once saved, or keeps it open with its edits when refused.
                btnValider_Click(btnCancel, EventArgs.Empty)
                Return
            End If
        End If
        ' A "No" answer discards the edits by reloading the element before the caller is told the
        ' edit was cancelled.
        _Element.Reload()
        OnElementUpdated(New ElementUpdatedEventArgs(_Element, ActionRealiseSurObjet.Annulation))
        MyBase.Close()
    End Sub

    Private Sub btnNewTable_Click(sender As Object, e As EventArgs) Handles btnNewTable.Click
        If _Element IsNot Nothing Then
            Using fMajTable As MajTable = Me.Services.GetRequiredService(Of MajTable)()
                fMajTable.ModeAdmin = _ModeAdmin
                AddHandler fMajTable.TableUpdated, AddressOf fMajTable_TableUpdated
                ' The new table is linked to this element through CodeElement; it joins
                ' _Element.Tables only if the dialog reports Creation.
                fMajTable.LoadTable(
                    New Objets.MajIC.Table With {.CodeElement = _Element.IdElement},
                    ModeMajObjet.Ajout)
                fMajTable.ShowDialog(InitialFormPosition.CenterOwner, Me)
                RemoveHandler fMajTable.TableUpdated, AddressOf fMajTable_TableUpdated
            End Using
            CompteTables()
        End If
    End Sub

    Private Sub btnModTable_Click(sender As Object, e As EventArgs) Handles btnModTable.Click
        OpenTableForModification()
    End Sub

    Private Sub btnSupprTable_Click(sender As Object, e As EventArgs) Handles btnSupprTable.Click
        Dim myTable As Objets.MajIC.Table = TryCast(Me.dBindTables.Current, Objets.MajIC.Table)
        If myTable IsNot Nothing Then
            ' The table leaves the list only if Delete returns True; the bindings and the count
            ' refresh either way.
            If myTable.Delete Then
                _Element.Tables.Remove(myTable)
            End If
            Me.dBindTables.ResetBindings(False)
            Me.dBindElement.ResetBindings(False)
            CompteTables()
        End If
    End Sub

#End Region


#Region " Handlers de la fenêtre de modification de table"

    ''' <summary>
    ''' Runs while the MajTable dialog is still open, once for each report it raises.
    ''' </summary>
    Private Sub fMajTable_TableUpdated(sender As Object, e As TableUpdatedEventArgs)
        If e.CurrentTable IsNot Nothing Then
            Select Case e.Action
                Case ActionRealiseSurObjet.Creation
                    _Element.Tables.Add(e.CurrentTable)
                Case ActionRealiseSurObjet.Modification
                    ' The existing entry is found by ObjectId and replaced by the returned
                    ' instance; an index of -1 means it is not in the list, and the code then
                    ' leaves the list unchanged.
                    Dim index As Integer = _Element.Tables.FindObjectIndexByGuid(e.CurrentTable.ObjectId)
                    If index <> -1 Then _Element.Tables.Item(index) = e.CurrentTable
                ' Indefini, Consultation and Annulation leave the list as is, but the bindings
                ' below are still reset.
                Case ActionRealiseSurObjet.Indefini
                Case ActionRealiseSurObjet.Consultation
                Case ActionRealiseSurObjet.Annulation
            End Select
            Me.dBindTables.ResetBindings(False)
            Me.dBindElement.ResetBindings(False)
            CompteTables()
        End If
    End Sub

#End Region


#Region " Gestion du controle de saisie "

    Private Sub Txt_Titre_Leave(sender As Object, e As EventArgs) Handles txtTitre.Leave
        ' Titles are always stored in upper case; the text is converted when focus leaves the box.
        txtTitre.Text = txtTitre.Text.ToUpperInvariant
    End Sub

    Private Sub Txt_Description_Leave(sender As Object, e As EventArgs) Handles txtDescription.Leave
        If _Element IsNot Nothing Then
            ' Only Fenetre descriptions are upper-cased; Procedure descriptions keep the case the
            ' user typed.
            If _Element.TypePanel = Objets.MajIC.TypePanel.Fenetre Then
                txtDescription.Text = txtDescription.Text.ToUpperInvariant
            End If
        End If
    End Sub

    Private Sub Txt_Titre_TextChanged(sender As Object, e As EventArgs) Handles txtTitre.TextChanged
        If _Element IsNot Nothing Then
            Dim strTitre As String = String.Empty
            If _Element.TypePanel = Objets.MajIC.TypePanel.Procedure Then
                strTitre = "de l'élément"
            ElseIf _Element.TypePanel = Objets.MajIC.TypePanel.Fenetre Then
                strTitre = "du titre"
            End If
            ' The caption follows the typed title in upper case; for example, typing "abc" on a
            ' Procedure with ID 5 gives "Propriétés de l'élément <ABC> - ID: 5". For any other
            ' type strTitre stays empty.
            Me.Text = "Propriétés {0} <{1}> - ID: {2}".ToFormatInvariant(strTitre, txtTitre.Text.ToUpperInvariant, _Element.IdElement)
        End If
    End Sub

#End Region


    Private Sub dGridTables_DoubleClick(sender As Object, e As EventArgs) Handles dGridTables.DoubleClick
        OpenTableForModification()
    End Sub

    ''' <summary>
    ''' Both the binding's current-item change and the grid's selection change refresh the buttons,
    ''' since the selected row count controls modify and delete.
    ''' </summary>
    Private Sub dBindTables_CurrentChanged(sender As Object, e As EventArgs) Handles dBindTables.CurrentChanged, dGridTables.SelectionChanged
        MajBoutons()
    End Sub

#End Region


#Region " Class MajElement "

    ''' <summary>
    ''' A combo entry pairing a TypePanel value with its display text.
    ''' </summary>
    Private NotInheritable Class TypePanelComboItem
        Inherits ComboItem(Of Objets.MajIC.TypePanel, String)

        Public Sub New(id As Objets.MajIC.TypePanel, description As String)
            MyBase.New(id, description)
        End Sub
    End Class

    ''' <summary>
    ''' The Add overload makes the {value, text} collection initializer syntax work for this item
    ''' type.
    ''' </summary>
    Private NotInheritable Class TypePanelComboItemCollection
        Inherits ComboItemCollection(Of Objets.MajIC.TypePanel, String, TypePanelComboItem)

        Public Sub New()
            MyBase.New(False)
        End Sub

        Public Overloads Sub Add(id As Objets.MajIC.TypePanel, description As String)
            MyBase.Add(New TypePanelComboItem(id, description))
        End Sub
    End Class

    ''' <summary>
    ''' A combo entry pairing a ModeRechargement value with its display text.
    ''' </summary>
    Private NotInheritable Class ModeRechargementComboItem
        Inherits ComboItem(Of Objets.MajIC.ModeRechargement, String)

        Public Sub New(id As Objets.MajIC.ModeRechargement, description As String)
            MyBase.New(id, description)
        End Sub
    End Class

    ''' <summary>
    ''' The Add overload lets the reload-mode list be built with {value, text} initializers in
    ''' LoadComboProcedureStockee.
    ''' </summary>
    Private NotInheritable Class ModeRechargementComboItemCollection
        Inherits ComboItemCollection(Of Objets.MajIC.ModeRechargement, String, ModeRechargementComboItem)

        Public Sub New()
            MyBase.New(False)
        End Sub

        Public Overloads Sub Add(id As Objets.MajIC.ModeRechargement, description As String)
            MyBase.Add(New ModeRechargementComboItem(id, description))
        End Sub
    End Class
#End Region
End Class

End Namespace
