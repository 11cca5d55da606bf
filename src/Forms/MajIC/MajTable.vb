Imports GallaTor.Common
Imports GallaTor.Extensions
Imports GallaTor.Objets.Core
Imports GallaTor.UI.Core
Imports GallaTor.Winforms.Core
Imports GallaTor.Winforms.KryptonToolkit
Imports Lordaren.Elevage.Objets.MajIC
Imports Lordaren.UI.MajIC
Imports Microsoft.Extensions.DependencyInjection
Namespace Forms.MajIC
	''' <summary>
	''' Fenêtre de mise à jour de table
	''' </summary>
	Partial Public NotInheritable Class MajTable
		Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

#Region "Membres privés"

#Region "Evenements"

		''' <summary>
		''' Raised only after Validate succeeds. The action is Creation in creation mode, and
		''' Modification in every other mode.
		''' </summary>
		Public Event TableUpdated As EventHandler(Of TableUpdatedEventArgs)

#End Region 'Evenements

#Region "Arguments != Champs"

		''' <summary>
		''' Mode concepteur
		''' </summary>
		Private _ModeAdmin As Boolean

#End Region 'Arguments != Champs

#Region "Champs"

		''' <summary>
		''' Mode d'utilisation de la fenêtre
		''' </summary>
		''' <remarks>Constructeur de copie ou composite</remarks>
		Private _ModeMaj As ModeMajObjet

		''' <summary>
		''' Table affichée
		''' </summary>
		''' <remarks>C'est sur cet objet que travaille cette fenêtre</remarks>
		Private _Table As Table

#End Region 'Champs

#End Region 'Membres privés

#Region "Constructeur"

		Public Sub New(ByVal services As IServiceProvider)

			' Cet appel est requis par le concepteur.
			MyBase.New(services)

			' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
			InitializeComponent()
			_ModeAdmin = False

		End Sub

#End Region 'Constructeur

#Region "Propriétés"

		Public Property ModeAdmin() As Boolean
			Get
				Return _ModeAdmin
			End Get
			Set(ByVal value As Boolean)
				_ModeAdmin = value
			End Set
		End Property

#End Region 'Propriétés

#Region "Méthodes privées"

		Private Sub Form_Activated(sender As Object, e As EventArgs) Handles Me.Activated
			' Outside admin mode all fields are disabled, so focus goes to the Close button.
			If _ModeAdmin = False Then
				btnClose.Focus()
			End If
		End Sub

		''' <summary>
		''' Chargement de la table
		''' </summary>
		''' <param name="tbl">Table servant de base</param>
		''' <param name="mode">Mode de travail avec l'objet</param>
		Public Sub LoadTable(ByVal tbl As Table, ByVal mode As ModeMajObjet)

			If tbl Is Nothing Then Throw New ArgumentNullException(NameOf(tbl))
			' The window works on a copy of the table, so the caller's object is left as it was
			' unless it handles TableUpdated, which carries this copy.
			_Table = tbl.Copy()
			_ModeMaj = mode

			If _ModeMaj = ModeMajObjet.Creation Then
				MessageLogger.Logger(LogMode.Debug, "Ouverture d'une nouvelle table")
				BanniereTitre = "Création d'une nouvelle table"
				BanniereTexte = "Remplissez les caractéristiques de cette nouvelle table et terminez par le bouton Valider."
			Else
				MessageLogger.Logger(LogMode.Debug, "Ouverture de la table '{0} ({1})".ToFormatInvariant(_Table.TitreTable, _Table.IdTable))
				BanniereTitre = "Modification d'une table"
				BanniereTexte = "Modifiez les caractéristiques de cette table et terminez par le bouton Valider."
			End If
			Text = "Propriétés de la table <{0}> - ID: {1}".ToFormatInvariant(_Table.TitreTable, _Table.IdTable)

			' Chargement
			' - des combos
			LoadCombos()
			' - des infos de la table dans la fenêtre (view-model)
			dBindTable.DataSource = _Table
			' Mono clears the designer's DataMember while the parent source initializes: set it again.
			dBindInstructions.DataMember = "InstructionsSql"
			' Runs after the binding is set so that the erase mode read from the combo is the one
			' loaded from the table.
			MajAfficheSqlEffacement()
			' ModeAdmin is read here and its setter refreshes nothing, so it must be set before
			' LoadTable.
			MajBoutons()

		End Sub

		''' <summary>
		''' Combos are filled before the table is bound, so that the SelectedValue bindings find
		''' their items.
		''' </summary>
		Private Sub LoadCombos()

			' Mode d'effacement
			Dim dataEffacement As New ModeEffacementComboItemCollection From {
				{ModeEffacement.NonDefini, "[Non défini]"},
				{ModeEffacement.Aucun, "Pas d'effacement"},
				{ModeEffacement.SqlEffacement, "Effacement selon requête SQL"},
				{ModeEffacement.Total, "Effacement total"}
			}
			cmbModeEffacement.Initialize(dataEffacement)

			' Do not use the "using" to dispose these collections, it will dispose the composed StoredProc objects also.
			Dim dataBefore As New StoredProcComboItemCollection()
			Dim dataLoading As New StoredProcComboItemCollection()
			Dim dataAfter As New StoredProcComboItemCollection()
			' Procedure before
			For Each sp As StoredProcs In StoredProcsCollection.LoadProcsTableBefore()
				dataBefore.Add(sp)
			Next sp
			' Loading
			For Each sp In StoredProcsCollection.LoadProcsTableCharge
				dataLoading.Add(sp)
			Next sp
			' Procedure after
			For Each sp In StoredProcsCollection.LoadProcsTableAfter
				dataAfter.Add(sp)
			Next sp
			cmbSPTBBE.Initialize(dataBefore)
			cmbSPTBCH.Initialize(dataLoading)
			cmbSPTBAF.Initialize(dataAfter)

		End Sub

		Private Sub MajAfficheSqlEffacement()
			Dim effacement = CInt(cmbModeEffacement.SelectedModel)
			' The bottom edge of the instruction group stays fixed, and only its top moves with
			' the visibility of the erase SQL box.
			Dim posYGrid As Integer = hgrInstructions.Location.Y + hgrInstructions.Height
			Dim positionGrid As Point
			If effacement = CInt(ModeEffacement.SqlEffacement) Then
				' Visibilité
				txtSqlEffacement.Visible = True
				' Position de la grille ...
				positionGrid = New Point(hgrInstructions.Location.X, txtSqlEffacement.Location.Y + txtSqlEffacement.Height + 6)
			Else
				' Visibilité
				txtSqlEffacement.Visible = False
				' Position de la grille ...
				positionGrid = New Point(hgrInstructions.Location.X, txtSqlEffacement.Location.Y)
			End If
			' With the designer layout, the box sits at Y 217 and is 53 high and the group ends at
			' 450. Shown, the group starts at 276 and is 174 high. Hidden, it starts at 217 and is
			' 233 high.
			Dim tailleGrid As New Size(hgrInstructions.Size.Width, posYGrid - positionGrid.Y)
			With hgrInstructions
				.Location = positionGrid
				.Size = tailleGrid
			End With
		End Sub

		''' <summary>
		''' Méthode de mise à jour des boutons
		''' </summary>
		Private Sub MajBoutons()
			If _Table Is Nothing Then Exit Sub
			txtNOMTBL.TextEnabled = _ModeAdmin
			cmbSPTBBE.ListeEnabled = _ModeAdmin
			cmbSPTBCH.ListeEnabled = _ModeAdmin
			txtNOTBLO.TextEnabled = _ModeAdmin
			cmbSPTBAF.ListeEnabled = _ModeAdmin

			cmbModeEffacement.ListeEnabled = _ModeAdmin
			txtSqlEffacement.TextEnabled = _ModeAdmin
			btnValider.Enabled = _ModeAdmin
			btnNewInstruction.Enabled = _ModeAdmin
			If _ModeAdmin Then
				' Modify and delete need exactly one selected row; the grid does not allow
				' multiple selection.
				btnModInstruction.Enabled = (dGridInstructions.SelectedRows.Count = 1)
				btnSupprInstruction.Enabled = (dGridInstructions.SelectedRows.Count = 1)
			Else
				' Outside admin mode, every editing control stays disabled, whatever the
				' selection.
				btnModInstruction.Enabled = _ModeAdmin
				btnSupprInstruction.Enabled = _ModeAdmin
			End If
			' The count in the header is refreshed each time the buttons are updated.
			CompteInstructions()
		End Sub

		Private Sub CompteInstructions()
			hgrInstructions.ValuesPrimary.Description = "Nb : {0}".ToFormatInvariant(dBindInstructions.Count)
		End Sub

		Private Sub OpenInstructionForModification()
			Dim instToModify As InstructionSql = TryCast(dBindInstructions.Current, InstructionSql)
			' Current is Nothing when the list is empty, and then no dialog opens.
			If instToModify Is Nothing Then Exit Sub
			Using fMajInstruction As MajInstruction = Services.GetRequiredService(Of MajInstruction)
				fMajInstruction.ModeAdmin = _ModeAdmin
				fMajInstruction.Instruction = instToModify
				fMajInstruction.Mode = ModeMajObjet.Modification
				AddHandler fMajInstruction.InstructionUpdated, AddressOf fMajInstruction_InstructionUpdated
				fMajInstruction.ShowDialog(InitialFormPosition.CenterOnOwner, Me)
				' The handler is detached once the modal dialog has closed, before the form is
				' disposed.
				RemoveHandler fMajInstruction.InstructionUpdated, AddressOf fMajInstruction_InstructionUpdated
			End Using
		End Sub

#End Region 'Méthodes privées

#Region "Gestionnaires d'événements"

		Private Sub fMajInstruction_InstructionUpdated(ByVal sender As Object, ByVal e As InstructionUpdatedEventArgs)
			' Events without an instruction are ignored, and the bindings are not reset.
			If e.CurrentInstruction Is Nothing Then Exit Sub
			Select Case e.Action
				Case ActionRealiseSurObjet.Creation
					' L'ajout se fait suivant l'index considéré
					_Table.InstructionsSql.Add(e.CurrentInstruction)
				Case ActionRealiseSurObjet.Modification
					' The instruction is found by ObjectId, not by reference. When no match is
					' found (-1), the change is dropped without notice.
					Dim indexInLot = _Table.InstructionsSql.FindObjectIndexByGuid(e.CurrentInstruction.ObjectId)
					If indexInLot <> -1 Then
						_Table.InstructionsSql(indexInLot) = e.CurrentInstruction
					End If
				Case ActionRealiseSurObjet.Effacement
					' Normalement inatteignable dans cette version de code
				Case ActionRealiseSurObjet.Archivage
					' Normalement inatteignable dans cette version de code
				Case ActionRealiseSurObjet.Activation
					' Normalement inatteignable dans cette version de code
			End Select
			' Both sources are reset so that the grid and the table binding pick up changes made
			' directly on the list.
			dBindInstructions.ResetBindings(False)
			dBindTable.ResetBindings(False)
			MajBoutons()
		End Sub

		Private Sub dGridInstructions_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles dGridInstructions.DoubleClick
			OpenInstructionForModification()
		End Sub

		''' <summary>
		''' Modify and delete follow the selected row.
		''' </summary>
		Private Sub dGridInstructions_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dGridInstructions.SelectionChanged
			MajBoutons()
		End Sub

		''' <summary>
		''' Gestionnaire du clic sur le bouton <i>Valider</i>
		''' </summary>
		Private Sub btnValider_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnValider.Click
			If _Table Is Nothing Then Exit Sub
			' When validation fails, the window stays open and no event is raised.
			If _Table.Validate Then
				If _ModeMaj = ModeMajObjet.Creation Then
					OnTableUpdated(New TableUpdatedEventArgs(_Table, ActionRealiseSurObjet.Creation))
				Else
					OnTableUpdated(New TableUpdatedEventArgs(_Table, ActionRealiseSurObjet.Modification))
				End If
				Close()
			End If
		End Sub

		''' <summary>
		''' Gestionnaire du clic sur le bouton <i>Fermer</i>
		''' </summary>
		Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
			If _Table Is Nothing Then Exit Sub
			' The user is asked only when the table has changes. The wording depends on whether
			' the table is already persisted. On Yes, Valider closes the window, or keeps it open
			' when validation fails.
			If _Table.IsDirty Then
				If _Table.EstPersistant Then
					If UserMessage.MessageQuestion(MessageQuestionType.Warning, "Table non validée !",
					   "Les caractéristiques de cette table ont été modifiées." & Environment.NewLine & "Voulez-vous valider ces modifications ?") =
					   UserMessageResponse.Yes Then
						btnValider_Click(btnClose, EventArgs.Empty)
						Exit Sub
					End If
				Else
					If UserMessage.MessageQuestion(MessageQuestionType.Warning, "Table non validée !",
					   "Cette table est sur le point d'être créée." & Environment.NewLine & "Voulez-vous valider la création de cette table ?") =
					  UserMessageResponse.Yes Then
						btnValider_Click(btnClose, EventArgs.Empty)
						Exit Sub
					End If
				End If
			End If
			Close()
		End Sub

		Private Sub btnNewInstruction_Click(sender As Object, e As EventArgs) Handles btnNewInstruction.Click
			If _Table Is Nothing Then Exit Sub
			Dim objBase As New InstructionSql With {.CodeTable = _Table.IdTable}
			With objBase
				' A new instruction is placed after the existing ones. With 3 instructions, it
				' gets order 4.
				.Ordre = (dBindInstructions.Count + 1)
				.AvecDepartement = False
				.CodeConnexion = ConnexionRechargement.RechargementEsi
				.TimeOutSeconds = 21600
			End With
			Using fMajInstruction As MajInstruction = Services.GetRequiredService(Of MajInstruction)
				fMajInstruction.ModeAdmin = _ModeAdmin
				fMajInstruction.Instruction = objBase
				fMajInstruction.Mode = ModeMajObjet.Creation
				AddHandler fMajInstruction.InstructionUpdated, AddressOf fMajInstruction_InstructionUpdated
				fMajInstruction.ShowDialog(InitialFormPosition.CenterOnOwner, Me)
				RemoveHandler fMajInstruction.InstructionUpdated, AddressOf fMajInstruction_InstructionUpdated
			End Using
			MajBoutons()
		End Sub

		Private Sub btnModInstruction_Click(sender As Object, e As EventArgs) Handles btnModInstruction.Click
			OpenInstructionForModification()
		End Sub

		Private Sub btnSupprInstruction_Click(sender As Object, e As EventArgs) Handles btnSupprInstruction.Click
			Dim instToDelete As InstructionSql = TryCast(dBindInstructions.Current, InstructionSql)
			If instToDelete Is Nothing Then Exit Sub
			' The instruction leaves the list only when Delete returns True. The bindings are
			' reset in both cases.
			If instToDelete.Delete Then
				_Table.InstructionsSql.Remove(instToDelete)
			End If
			dBindInstructions.ResetBindings(False)
			dBindTable.ResetBindings(False)
			MajBoutons()
		End Sub

		Private Sub Txt_NOMTBL_Leave(sender As Object, e As EventArgs) Handles txtNOMTBL.Leave
			' The title is put in upper case when the field loses focus.
			txtNOMTBL.Text = txtNOMTBL.Text.ToUpperInvariant
		End Sub

		Private Sub Txt_NOMTBL_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtNOMTBL.TextChanged
			' In creation mode the caption shows no ID.
			If _ModeMaj = ModeMajObjet.Creation Then
				Text = "Propriétés de la table <{0}>".ToFormatInvariant(txtNOMTBL.Text)
			Else
				Text = "Propriétés de la table <{0}> - ID: {1}".ToFormatInvariant(txtNOMTBL.Text, _Table.IdTable)
			End If
		End Sub

		Private Sub cmbModeEffacement_ValueChanged(sender As Object, e As EventArgs) Handles cmbModeEffacement.ValueChanged
			MajAfficheSqlEffacement()
		End Sub

#End Region 'Gestionnaires d'événements

#Region "Méthodes protégées"

		Private _Disposed As Boolean = False

		''' <summary>
		''' Raises TableUpdated for the listeners of this form.
		''' </summary>
		Private Sub OnTableUpdated(ByVal e As TableUpdatedEventArgs)
			RaiseEvent TableUpdated(Me, e)
		End Sub

#End Region 'Méthodes protégées

#Region "Classes et collections"

		Private NotInheritable Class ModeEffacementComboItem
			Inherits ComboItem(Of ModeEffacement, String)

			Public Sub New(ByVal id As ModeEffacement, ByVal description As String)
				MyBase.New(id, description, id)
			End Sub

		End Class

		Private NotInheritable Class ModeEffacementComboItemCollection
			Inherits ComboItemCollection(Of ModeEffacement, String, ModeEffacementComboItem)

			Public Sub New()
				MyBase.New(False)
			End Sub

			Public Overloads Sub Add(ByVal id As ModeEffacement, ByVal description As String)
				MyBase.Add(New ModeEffacementComboItem(id, description))
			End Sub

		End Class

#End Region 'Classes et collections

End Class
End Namespace
