Imports System.ComponentModel
Imports GallaTor.Extensions
Imports GallaTor.Winforms.Core

Namespace Controls.MajIC
    Partial Public NotInheritable Class MajICPanel

#Region "Évènement"

        ''' <summary>
        ''' Indique que le panel est cliqué.
        ''' </summary>
        Public Shadows Event MouseDown As MouseEventHandler

        ''' <summary>
        ''' Indique que l'on double-clique sur le panel.
        ''' </summary>
        Public Shadows Event DoubleClick As EventHandler

#End Region

#Region "Attributs"

        ''' <summary>
        ''' The grid position is fixed at construction. ResetToFichier and ResetToTitre copy it into
        ''' each new element.
        ''' </summary>
        Private ReadOnly _NumLigne As Byte
        Private ReadOnly _NumColonne As Byte

        Private _Element As Objets.MajIC.Element

        Private _TypeInfoAffiche As Objets.MajIC.TypeInfoAffiche
        Private _CurProgAffiche As Objets.MajIC.RefProgramme

#End Region

#Region "Constructeurs"

        ''' <summary>
        ''' Créer un <see cref="MajICPanel"/> à partir d'un <see cref="Objets.MajIC.Element"/>.
        ''' </summary>
        ''' <param name="oElt">Elément à transformer.</param>
        Public Sub New(oElt As Objets.MajIC.Element)
            MyBase.New()

            ' Cet appel est requis par le concepteur.
            InitializeComponent()

            If oElt Is Nothing Then Throw New ArgumentNullException(NameOf(oElt))

            ' Both constructors start by showing the last update date.
            Me._TypeInfoAffiche = Objets.MajIC.TypeInfoAffiche.Date_MAJ
            Me._NumLigne = oElt.NumLigne
            Me._NumColonne = oElt.NumColonne
            Me.CurrentElement = oElt
        End Sub

        ''' <summary>
        ''' Créer un <see cref="MajICPanel"/> à partir de sa position.
        ''' </summary>
        ''' <param name="numColonne">Numéro de colonne.</param>
        ''' <param name="numLigne">Numéro de ligne.</param>
        Public Sub New(numColonne As Byte, numLigne As Byte)
            MyBase.New()

            ' Cet appel est requis par le concepteur.
            InitializeComponent()

            Me._TypeInfoAffiche = Objets.MajIC.TypeInfoAffiche.Date_MAJ
            Me._NumLigne = numLigne
            Me._NumColonne = numColonne

            ' Starting as a file placeholder means _Element is set, which the Save, Reload and
            ' checkbox methods dereference.
            Me.ResetToFichier()
        End Sub

#End Region

#Region "Propriétés"

        ''' <summary>
        ''' Element du <see cref="MajICPanel"/>.
        ''' </summary>
        Public Property CurrentElement As Objets.MajIC.Element
            Get
                Return Me._Element
            End Get
            Set(value As Objets.MajIC.Element)
                ' Setting Nothing always triggers Refresh, which then returns early. A non-null
                ' value only refreshes when it differs by Equals.
                If value Is Nothing Then
                    Me._Element = Nothing
                    Me.Refresh()
                ElseIf Not Object.Equals(value, Me._Element) Then
                    Me._Element = value
                    Me.Refresh()
                End If
            End Set
        End Property

        ''' <summary>
        ''' Informations affiché sur le panel.
        ''' </summary>
        Public Property InfoAffichee As Objets.MajIC.TypeInfoAffiche
            Get
                Return Me._TypeInfoAffiche
            End Get
            Set(value As Objets.MajIC.TypeInfoAffiche)
                If Not Object.Equals(value, Me._TypeInfoAffiche) Then
                    Me._TypeInfoAffiche = value
                    Me.Refresh()
                End If
            End Set
        End Property

        Public Property ProgrammeAffiche As Objets.MajIC.RefProgramme
            Get
                Return Me._CurProgAffiche
            End Get
            Set(value As Objets.MajIC.RefProgramme)
                ' Clearing the programme makes the next Refresh disable and uncheck file
                ' checkboxes.
                If value Is Nothing Then
                    Me._CurProgAffiche = Nothing
                    Me.Refresh()
                ElseIf Not Object.Equals(value, Me._CurProgAffiche) Then
                    Me._CurProgAffiche = value
                    Me.Refresh()
                End If
            End Set
        End Property

#End Region

#Region "Méthodes"

        ''' <summary>
        ''' Recharge le panel comme un panel de fichier.
        ''' </summary>
        Public Sub ResetToFichier()
            ' The previous element is replaced by an unsaved one at the same position. Nothing
            ' reaches the database until Save.
            Me._Element = New Objets.MajIC.Element
            With Me._Element
                .NumColonne = Me._NumColonne
                .NumLigne = Me._NumLigne
                .TypePanel = Objets.MajIC.TypePanel.Fichier
                .Titre = "NOUV."
                .Description = "Nouvel élément"
            End With
            Me.Refresh()
        End Sub

        ''' <summary>
        ''' Recharge le panel comme un panel de titre.
        ''' </summary>
        Public Sub ResetToTitre()
            Me._Element = New Objets.MajIC.Element
            With Me._Element
                .NumColonne = Me._NumColonne
                .NumLigne = Me._NumLigne
                .TypePanel = Objets.MajIC.TypePanel.Titre
                .Titre = "NOUV. TITRE"
            End With
            Me.Refresh()
        End Sub

        ''' <summary>
        ''' Sauvegarde l'élément.
        ''' </summary>
        Public Sub Save()
            Me._Element.SaveToDatabase()
            Me.Refresh()
        End Sub

        ''' <summary>
        ''' Donne un état indéterminé à la checkbox.
        ''' </summary>
        Public Sub SetCheckBoxStateToIndeterminate()
            ' Only disabled checkboxes of file panels are changed. Enabled ones keep their state.
            If Me._Element.TypePanel = Objets.MajIC.TypePanel.Fichier AndAlso Not Me.Ck.Enabled Then
                Me.Ck.CheckState = CheckState.Indeterminate
            End If
        End Sub

        ''' <summary>
        ''' Définit si la checkbox du panel est activée.
        ''' Décoche et désactive la checkbox si l'élément n'a pas de table ou si aucun programme n'est affiché.
        ''' </summary>
        ''' <param name="bActiver">Vrai pour activer la checkbox.</param>
        Public Sub SetCheckBoxEnable(bActiver As Boolean)
            If Me._Element.TypePanel = Objets.MajIC.TypePanel.Fichier Then
                ' Tables must not be Nothing, because Or evaluates both sides. Without tables or a
                ' displayed programme, the box is disabled whatever bActiver says.
                If Me._Element.Tables.Count = 0 Or Me._CurProgAffiche Is Nothing Then
                    Me.Ck.Checked = False
                    Me.Ck.Enabled = False
                Else
                    Me.Ck.Enabled = bActiver
                End If
            End If
        End Sub

        ''' <summary>
        ''' Coche la checkbox si <paramref name="bCocher"/> est vrai.
        ''' </summary>
        ''' <param name="bCocher">Vrai pour cocher la checkbox.</param>
        Public Sub SetCheckBoxChecked(bCocher As Boolean)
            If Me._Element.TypePanel = Objets.MajIC.TypePanel.Fichier Then
                ' The box can only end up checked when the element has tables, a programme is
                ' displayed and the box is enabled. Otherwise it is forced unchecked. Title panels
                ' are left untouched.
                Me.Ck.Checked = If(Me._Element.Tables.Count <> 0 And Me._CurProgAffiche IsNot Nothing And Me.Ck.Enabled, bCocher, False)
            End If
        End Sub

        ''' <summary>
        ''' Recharge l'élément.
        ''' </summary>
        Public Sub ReloadElement()
            Me._Element.Reload()
            Me.Refresh()
        End Sub

        ''' <summary>
        ''' Rafraichit l'affichage.
        ''' </summary>
        Public Overloads Sub Refresh()
            ' With no element nothing is redrawn, so the controls keep their previous content.
            If Me._Element Is Nothing Then Return

            Select Case Me._Element.TypePanel
                Case Objets.MajIC.TypePanel.Fichier
                    Me.Ck.Visible = True
                    ' The checkbox takes the name label's colour so both read as one strip.
                    Me.Ck.BackColor = Me.LblNom.BackColor
                    Me.LblNom.Visible = True
                    Me.LblInfoMaj.Visible = True
                    Me.LblTitre.Visible = False

                    Me.LblNom.Text = Me._Element.Titre
                    Me.ToolTip1.SetToolTip(Me.LblNom, Me._Element.Description)

                    ' When a different programme is displayed, the checkbox is set to match that
                    ' programme. The handler then finds the stored state equal to the checkbox, so
                    ' it saves nothing and only reloads the element.
                    If Me._Element.Tables.Count = 0 Or Me._CurProgAffiche Is Nothing Then
                        Me.SetCheckBoxEnable(False)
                        Me.Ck.Checked = False
                    Else
                        Me.SetCheckBoxEnable(True)
                        Me.Ck.Checked = Me.ElementIsCheckedForProg
                    End If

                    Select Case Me._TypeInfoAffiche
                        Case Objets.MajIC.TypeInfoAffiche.Date_MAJ
                            ' A default date means no successful update and shows N/A. Any other
                            ' date is shown with a two-digit year, in invariant format.
                            Me.LblInfoMaj.Text = If(Me._Element.DateMajOk = Nothing, "N/A", Me._Element.DateMajOk.ToString("dd/MM/yy", System.Globalization.CultureInfo.InvariantCulture))
                        Case Objets.MajIC.TypeInfoAffiche.Durée_exec
                            Me.LblInfoMaj.Text = Me._Element.DureeExecution
                        Case Objets.MajIC.TypeInfoAffiche.Nombre_enrg
                            ' In record-count mode, 0 shows N/A, -1 shows multi-table, and other
                            ' counts use the "#,##0" grouping pattern.
                            If Me._Element.NombreEnregristrements = 0 Then
                                Me.LblInfoMaj.Text = "N/A"
                            ElseIf Me._Element.NombreEnregristrements = -1 Then
                                Me.LblInfoMaj.Text = "multi-table"
                            Else
                                Me.LblInfoMaj.Text = Me._Element.NombreEnregristrements.ToCustomString("#,##0")
                            End If
                    End Select

                Case Objets.MajIC.TypePanel.Titre
                    Me.Ck.Visible = False
                    Me.LblNom.Visible = False
                    Me.LblInfoMaj.Visible = False
                    Me.LblTitre.Visible = True
                    Me.LblTitre.Text = Me._Element.Titre
                    Me.LblTitre.ForeColor = Color.Black
            End Select
        End Sub

        ''' <summary>
        ''' Vérifie si l'élément est coché.
        ''' </summary>
        ''' <returns>Vrai si il est coché.</returns>
        Private Function ElementIsCheckedForProg() As Boolean
            If Me._CurProgAffiche Is Nothing Then Return False

            For Each Prog As Objets.MajIC.Programmation In Me._Element.Programmations
                If Prog.CodeProgramme = Me._CurProgAffiche.IdProgramme Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' Prendre en compte le changement de programme.
        ''' </summary>
        ''' <param name="sender">Objet à l'origine de l'évènement.</param>
        ''' <param name="e">Arguments de l'évènement.</param>
        Private Sub Ck_CheckedChanged(sender As Object, e As EventArgs) Handles Ck.CheckedChanged
            ' Refresh and SetCheckBoxEnable clear the checkbox when no programme is displayed,
            ' which raises this handler. This guard keeps that from writing anything.
            If Me._CurProgAffiche Is Nothing Then Return

            ' The loop keeps the index of the last programmation whose code matches the displayed
            ' programme. It stays -1 when none matches.
            Dim IndexProgRemove As Integer = -1
            For Each Prog As Objets.MajIC.Programmation In Me._Element.Programmations
                If Prog.CodeProgramme = Me._CurProgAffiche.IdProgramme Then
                    IndexProgRemove = Me._Element.Programmations.IndexOf(Prog)
                End If
            Next

            If Me.Ck.Checked Then
                ' A programmation is only created when none exists for this programme, so checking
                ' an already scheduled element adds no duplicate.
                If IndexProgRemove = -1 Then
                    Dim oProg As New Objets.MajIC.Programmation
                    With oProg
                        .CodeElement = Me._Element.IdElement
                        .CodeProgramme = Me._CurProgAffiche.IdProgramme
                    End With
                    oProg.SaveToDatabase()
                End If
            Else
                ' Unchecking with no matching programmation writes nothing and only reloads.
                If IndexProgRemove <> -1 Then
                    Dim oProg As Objets.MajIC.Programmation = Me._Element.Programmations(IndexProgRemove)
                    oProg.Delete()
                    oProg.SaveToDatabase()
                End If
            End If

            ' The element is reloaded from the database by its id, so Programmations shows what
            ' was stored rather than what was assumed. Refresh then sets the checkbox from that
            ' list. When it matches the current state, setting Checked raises no further
            ' CheckedChanged. An element that has no row yet is kept as it is.
            Me._Element = If(Objets.MajIC.Element.Load(Me._Element.IdElement), Me._Element)
            Me.Refresh()
        End Sub

        ''' <summary>
        ''' Prendre en compte un clic sur le panel.
        ''' </summary>
        ''' <param name="sender">Objet à l'origine de l'évènement.</param>
        ''' <param name="e">Arguments de l'évènement.</param>
        Private Sub Controls_MouseDown(sender As Object, e As MouseEventArgs) Handles LblNom.MouseDown, LblTitre.MouseDown, LblInfoMaj.MouseDown
            ' Clicks on the labels are re-raised with the panel as sender. The checkbox is not
            ' wired here, so clicking it raises no MouseDown.
            RaiseEvent MouseDown(Me, e)
        End Sub

        ''' <summary>
        ''' Prendre en compte le double clic sur le panel.
        ''' </summary>
        ''' <param name="sender">Objet à l'origine de l'évènement.</param>
        ''' <param name="e">Arguments de l'évènement.</param>
        Private Sub Controls_DoubleClick(sender As Object, e As EventArgs) Handles LblNom.DoubleClick, LblTitre.DoubleClick, LblInfoMaj.DoubleClick
            RaiseEvent DoubleClick(Me, e)
        End Sub

#End Region

    End Class
End Namespace

#Region "Évènement personnalisés"

Namespace Forms.MajIC
    ''' <summary>
    ''' Arguments de l'évènement lors de la mise à jour d'un élément.
    ''' </summary>
    Public NotInheritable Class ElementUpdatedEventArgs
        Inherits EventArgs

        Private _CurrentElement As Lordaren.Elevage.Objets.MajIC.Element
        Private _Action As GallaTor.Objets.Core.ActionRealiseSurObjet

        Public Sub New(currentElement As Lordaren.Elevage.Objets.MajIC.Element, action As GallaTor.Objets.Core.ActionRealiseSurObjet)
            If currentElement Is Nothing Then Throw New ArgumentNullException(NameOf(currentElement))

            ' The arguments hold the result of Copy rather than the caller's instance.
            Me._CurrentElement = currentElement.Copy
            Me._Action = action
        End Sub

        Public ReadOnly Property CurrentElement As Lordaren.Elevage.Objets.MajIC.Element
            Get
                Return Me._CurrentElement
            End Get
        End Property

        Public ReadOnly Property Action As GallaTor.Objets.Core.ActionRealiseSurObjet
            Get
                Return Me._Action
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Arguments de l'évènement lors de la mise à jour d'une instruction.
    ''' </summary>
    Public NotInheritable Class InstructionUpdatedEventArgs
        Inherits EventArgs

        Private _CurrentInstruction As Lordaren.Elevage.Objets.MajIC.InstructionSql
        Private _Action As GallaTor.Objets.Core.ActionRealiseSurObjet

        Public Sub New(currentInstruction As Lordaren.Elevage.Objets.MajIC.InstructionSql, action As GallaTor.Objets.Core.ActionRealiseSurObjet)
            If currentInstruction Is Nothing Then Throw New ArgumentNullException(NameOf(currentInstruction))

            ' The arguments hold the result of Copy rather than the caller's instance.
            Me._CurrentInstruction = currentInstruction.Copy
            Me._Action = action
        End Sub

        Public ReadOnly Property CurrentInstruction As Lordaren.Elevage.Objets.MajIC.InstructionSql
            Get
                Return Me._CurrentInstruction
            End Get
        End Property

        Public ReadOnly Property Action As GallaTor.Objets.Core.ActionRealiseSurObjet
            Get
                Return Me._Action
            End Get
        End Property

    End Class
End Namespace

#End Region
