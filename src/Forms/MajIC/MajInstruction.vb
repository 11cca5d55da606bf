' A dialog that edits an InstructionSql. The caller sets Instruction, Mode and ModeAdmin before
' the form loads. Loading works on a copy of the instruction, binds that copy to the controls,
' fills the connection and department lists and sets captions for creation or modification.
' Controls are editable only in admin mode. Valider validates the copy and hands it to the
' InstructionUpdated handlers before closing, and closing with unsaved edits offers that same path
' first.
Imports GallaTor.Common
Imports GallaTor.Extensions
Imports GallaTor.Objets.Core
Imports GallaTor.UI.Core
Imports GallaTor.UI.Specialized
Imports Lordaren.Elevage.Objets.MajIC

Namespace Forms.MajIC


Public NotInheritable Class MajInstruction

    ''' <summary>
    ''' Combo list keyed by ConnexionRechargement; the two-argument Add wraps each id and label in
    ''' an item so LoadCombos can list plain pairs.
    ''' </summary>
    Private NotInheritable Class ConnexionRechargementComboItemCollection
        Inherits ComboItemCollection(Of ConnexionRechargement, String, ConnexionRechargementComboItem)

        Public Sub New()
            MyBase.New(False)
        End Sub

        Overloads Sub Add(id As ConnexionRechargement, description As String)
            MyBase.Add(New ConnexionRechargementComboItem(id, description))
        End Sub
    End Class

    ''' <summary>
    ''' One selectable connection: the enum value as key and its displayed label as text.
    ''' </summary>
    Private NotInheritable Class ConnexionRechargementComboItem
        Inherits ComboItem(Of ConnexionRechargement, String)

        Public Sub New(id As ConnexionRechargement, description As String)
            MyBase.New(id, description)
        End Sub
    End Class

#Region "Propriétés et sous procedures"

#Region "Propriétés"

    ''' <summary>
    ''' The constructor sets this to False, so the form is read-only unless the caller turns admin
    ''' mode on.
    ''' </summary>
    Dim _ModeAdmin As Boolean             'si le formulaire doit permettre la modif
    Dim _ModeMaj As ModeMajObjet
    Dim _Instruction As InstructionSql

    ''' <summary>
    ''' Raised only by Btn_Valider_Click after the copy passes Validate; handlers receive the edited
    ''' copy and a Creer or Modifier action, which is the only way edits leave the form.
    ''' </summary>
    Public Event InstructionUpdated As EventHandler(Of InstructionUpdatedEventArgs)

    Private Sub OnInstructionUpdated(e As InstructionUpdatedEventArgs)
        RaiseEvent InstructionUpdated(Me, e)
    End Sub

    Public Sub New()
        InitializeComponent()
        _ModeAdmin = False
    End Sub

    ''' <summary>
    ''' Read by MajAffiche each time the display is refreshed, so it should be set before the form
    ''' loads.
    ''' </summary>
    Public Property ModeAdmin() As Boolean
        Get
            Return _ModeAdmin
        End Get
        Set(ByVal value As Boolean)
            _ModeAdmin = value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before Load, which throws ArgumentNullException otherwise; once loaded, the
    ''' getter returns the working copy rather than the object that was assigned.
    ''' </summary>
    Public Property Instruction() As InstructionSql
        Get
            Return _Instruction
        End Get
        Set(ByVal value As InstructionSql)
            _Instruction = value
        End Set
    End Property

    ''' <summary>
    ''' Only Creation is tested; every other value is handled as a modification for captions and for
    ''' the action sent with the event.
    ''' </summary>
    Public Property Mode() As ModeMajObjet
        Get
            Return _ModeMaj
        End Get
        Set(ByVal value As ModeMajObjet)
            _ModeMaj = value
        End Set
    End Property

#End Region

#End Region

#Region "Chargement du formulaire"

    ''' <summary>
    ''' LoadInstruction replaces _Instruction with a copy and binds it, then the display and
    ''' bindings are refreshed once more before focus goes to Valider in admin mode or to Close
    ''' otherwise.
    ''' </summary>
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If _Instruction Is Nothing Then Throw New System.ArgumentNullException("_Instruction")

        LoadInstruction(_Instruction, _ModeMaj)

        Me.MajAffiche()

        dBindInstruction.ResetBindings(False)

        If _ModeAdmin Then
            Btn_Valider.Focus()
        Else
            Btn_Close.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The combo lists are filled before the binding source gets the instruction as its data
    ''' source.
    ''' </summary>
    Private Sub LoadInstruction(instr As InstructionSql, mode As ModeMajObjet)

        LoadCombos()

        ' Edits land on this copy, so closing without validating leaves the caller's object
        ' untouched; Validate and IsDirty are later asked of the copy.
        _Instruction = instr.Copy()
        _ModeMaj = mode

        If _ModeMaj = ModeMajObjet.Creation Then

            Me.Text = "Propriétés de l'instruction SQL "

            MessageLogger.Logger(LogMode.Log, "Ouverture d'une nouvelle instruction SQL")

            Me.BanniereTitre = "Création d'une nouvelle instruction SQL"
            Me.BanniereTexte = "Remplissez les caractéristiques de cette nouvelle instruction SQL " &
                               "et terminez par le bouton Valider."
        Else

            Me.Text = "Propriétés de l'instruction SQL n°{0}".ToFormatInvariant(_Instruction.IdInstuctionSql)

            MessageLogger.Logger(LogMode.Log, "Ouverture de l'instruction SQL n°{0}".ToFormatInvariant(_Instruction.IdInstuctionSql))

            Me.BanniereTitre = "Modification d'une table"
            Me.BanniereTexte = "Modifiez les caractéristiques de cette table " &
                               "et terminez par le bouton Valider."
        End If

        dBindInstruction.DataSource = _Instruction
        dBindInstruction.ResetBindings(False)

        txtTimeOut.Validate()

        MajAffiche()

    End Sub

    ''' <summary>
    ''' The lists are rebuilt on each call. Each list begins with a "[Non défini]" entry, keyed by
    ''' Inconnu for connections and by an empty string for departments.
    ''' </summary>
    Private Sub LoadCombos()

        Dim connexions As New ConnexionRechargementComboItemCollection()
        connexions.Add(ConnexionRechargement.Inconnu, "[Non défini]")
        connexions.Add(ConnexionRechargement.InfocentreEDE67, "Infocentre EDE67 - Dept. 67")
        connexions.Add(ConnexionRechargement.InfocentreEDE68, "Infocentre EDE68 - Dept. 68")
        connexions.Add(ConnexionRechargement.InfocentreEDE52, "Infocentre EDE52 - Dept. 52")
        connexions.Add(ConnexionRechargement.Infocentre3CE, "Infocentre 3CE - Dept. 52/57/67/68")
        connexions.Add(ConnexionRechargement.InfocentreOS, "Infocentre OS Vosgienne")
        connexions.Add(ConnexionRechargement.InfocentreICC, "Infocentre complémentaire (icmirroir)")
        connexions.Add(ConnexionRechargement.InfocentreGDS67, "Infocentre GDS 67")
        connexions.Add(ConnexionRechargement.InfocentreGDS68, "Infocentre GDS 68")

        Dim departements As New StringComboItemCollection()
        departements.Add("", "[Non défini]")
        departements.Add("67", "67 - BAS-RHIN")
        departements.Add("68", "68 - HAUT-RHIN")
        departements.Add("52", "52 - HAUTE-MARNE")
        departements.Add("57", "57 - MOSELLE")

        Me.cmbTypeConnexionIC.Initialize(connexions)
        Me.cmbDepartement.Initialize(departements)
    End Sub

    ''' <summary>
    ''' Every input follows ModeAdmin. The department list is enabled only when admin mode is on and
    ''' the checkbox is checked. Example: admin mode on and the box unchecked leaves the list
    ''' disabled and moved back to its first entry.
    ''' </summary>
    Private Sub MajAffiche()
        nupOrdre.Enabled = _ModeAdmin
        cmbTypeConnexionIC.ListeEnabled = _ModeAdmin
        ckAvecDepartement.Enabled = _ModeAdmin
        txtTimeOut.TextEnabled = _ModeAdmin
        txtSQL.TextEnabled = _ModeAdmin

        Btn_Valider.Enabled = _ModeAdmin

        txtTimeOut.Validate()

        ' Without a loaded instruction the department list is left as it is.
        If _Instruction Is Nothing Then
            Return
        End If

        If ckAvecDepartement.Checked Then
            cmbDepartement.ListeEnabled = _ModeAdmin
            Return
        End If

        cmbDepartement.ListeEnabled = False
        ' The first entry is the "[Non défini]" one added first in LoadCombos, so an unchecked box
        ' clears the department through the binding.
        cmbDepartement.SelectFirstItem()

    End Sub

#End Region

#Region "Gestions des validations"

    ''' <summary>
    ''' If the copy fails Validate, the handler returns and the form stays open with no event
    ''' raised.
    ''' </summary>
    Private Sub Btn_Valider_Click(sender As Object, e As EventArgs) Handles Btn_Valider.Click

        If _Instruction Is Nothing Then
            Return
        End If

        If Not _Instruction.Validate() Then
            Return
        End If

        If _ModeMaj = ModeMajObjet.Creation Then
            ' The event gets the working copy itself, so the handler sees every bound edit.
            OnInstructionUpdated(New InstructionUpdatedEventArgs(_Instruction, ActionRealiseSurObjet.Creer))
        Else
            OnInstructionUpdated(New InstructionUpdatedEventArgs(_Instruction, ActionRealiseSurObjet.Modifier))
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes at once when nothing changed. Otherwise EstPersistant picks the prompt: a
    ''' modification prompt for an instruction already stored, a creation prompt for a new one.
    ''' </summary>
    Private Sub Btn_Close_Click(sender As Object, e As EventArgs) Handles Btn_Close.Click

        If _Instruction Is Nothing Then
            Return
        End If

        If (Not _Instruction.IsDirty) Then
            ' rien à valider
            Me.Close()
            Return
        End If

        If _Instruction.EstPersistant Then


            If UserMessage.MessageQuestion(MessageQuestionType.YesNo,
                                        "Instruction SQL non validée !",
                                        "Les caractéristiques de cette instruction SQL ont été modifiées." &
                                        Environment.NewLine &
                                        "Voulez-vous valider ces modifications ?") = UserMessageResponse.Yes Then

                ' Answering No falls through to Close below and the edits are discarded. Valider
                ' closes the form itself, or keeps it open when validation fails.
                Btn_Valider_Click(Btn_Close, EventArgs.Empty)
                Return

            End If

        Else

            If UserMessage.MessageQuestion(MessageQuestionType.YesNo,
                                        "Instruction SQL non validée !",
                                        "Cette instruction SQL est sur le point d'être créée." &
                                        Environment.NewLine &
                                        "Voulez-vous valider la création de cette instruction SQL ?") = UserMessageResponse.Yes Then

                ' Same as the modification branch: Yes runs the Valider path, which closes only on
                ' success.
                Btn_Valider_Click(Btn_Close, EventArgs.Empty)
                Return

            End If


        End If

        Me.Close()

    End Sub

    ''' <summary>
    ''' Re-running MajAffiche on each toggle enables or resets the department list to match the
    ''' checkbox.
    ''' </summary>
    Private Sub ckAvecDepartement_CheckedChanged(sender As Object, e As EventArgs) Handles ckAvecDepartement.CheckedChanged
        MajAffiche()
    End Sub

#End Region

End Class

End Namespace
