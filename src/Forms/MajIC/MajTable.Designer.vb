Namespace Forms.MajIC
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Public NotInheritable Class MajTable
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

		Protected Overrides Sub Dispose(ByVal disposing As Boolean)
			If Not Me._Disposed Then
				If disposing Then
					If components IsNot Nothing Then
						components.Dispose()
					End If
				End If
				Me._Disposed = True
				MyBase.Dispose(disposing)
			End If
		End Sub

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MajTable))
		Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Me.btnValider = New Krypton.Toolkit.KryptonButton()
		Me.btnClose = New Krypton.Toolkit.KryptonButton()
		Me.Lbl_SPTBAF = New Krypton.Toolkit.KryptonLabel()
		Me.cmbSPTBAF = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
		Me.dBindTable = New System.Windows.Forms.BindingSource(Me.components)
		Me.Lbl_SPTBBE = New Krypton.Toolkit.KryptonLabel()
		Me.cmbSPTBBE = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
		Me.txtNOMTBL = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
		Me.txtNOTBLO = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
		Me.Lbl_SPTBCH = New Krypton.Toolkit.KryptonLabel()
		Me.cmbSPTBCH = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
		Me.cmbModeEffacement = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
		Me.txtSqlEffacement = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
		Me.dGridInstructions = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridView()
		Me.Ordre = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.CodeConnexion = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.RequeteSql = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.Departement = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.DateMajOk = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.NombreEnregristrements = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.TempsExecution = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.colTimeOutHours = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.dBindInstructions = New System.Windows.Forms.BindingSource(Me.components)
		Me.hgrInstructions = New Krypton.Toolkit.KryptonHeaderGroup()
		Me.Panel1 = New System.Windows.Forms.Panel()
		Me.btnSupprInstruction = New Krypton.Toolkit.KryptonButton()
		Me.btnNewInstruction = New Krypton.Toolkit.KryptonButton()
		Me.btnModInstruction = New Krypton.Toolkit.KryptonButton()
		CType(Me.cmbSPTBAF, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dBindTable, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmbSPTBBE, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtNOMTBL, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtNOTBLO, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmbSPTBCH, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmbModeEffacement, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtSqlEffacement, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dGridInstructions, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dBindInstructions, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.hgrInstructions, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.hgrInstructions.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.hgrInstructions.Panel.SuspendLayout()
		Me.hgrInstructions.SuspendLayout()
		Me.Panel1.SuspendLayout()
		Me.SuspendLayout()
		'
		'btnValider
		'
		Me.btnValider.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnValider.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnValider.Location = New System.Drawing.Point(732, 456)
		Me.btnValider.Name = "btnValider"
		Me.btnValider.Size = New System.Drawing.Size(72, 27)
		Me.btnValider.TabIndex = 18
		Me.btnValider.Values.Image = CType(resources.GetObject("btnValider.Values.Image"), System.Drawing.Image)
		Me.btnValider.Values.Text = "Valider"
		'
		'btnClose
		'
		Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnClose.Location = New System.Drawing.Point(810, 456)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.Size = New System.Drawing.Size(70, 27)
		Me.btnClose.TabIndex = 19
		Me.btnClose.Values.Image = CType(resources.GetObject("btnClose.Values.Image"), System.Drawing.Image)
		Me.btnClose.Values.Text = "Fermer"
		'
		'Lbl_SPTBAF
		'
		Me.Lbl_SPTBAF.Location = New System.Drawing.Point(101, 164)
		Me.Lbl_SPTBAF.Name = "Lbl_SPTBAF"
		Me.Lbl_SPTBAF.Size = New System.Drawing.Size(154, 16)
		Me.Lbl_SPTBAF.TabIndex = 16
		Me.Lbl_SPTBAF.Values.Text = "- après traitement de la table"
		'
		'cmbSPTBAF
		'
		Me.cmbSPTBAF.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmbSPTBAF.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.dBindTable, "ProcFinFullName", True))
		Me.cmbSPTBAF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbSPTBAF.Location = New System.Drawing.Point(276, 165)
		Me.cmbSPTBAF.Name = "cmbSPTBAF"
		Me.cmbSPTBAF.ShowLabel = False
		Me.cmbSPTBAF.Size = New System.Drawing.Size(604, 18)
		Me.cmbSPTBAF.TabIndex = 17
		'
		'dBindTable
		'
		Me.dBindTable.DataSource = GetType(Lordaren.Elevage.Objets.MajIC.Table)
		'
		'Lbl_SPTBBE
		'
		Me.Lbl_SPTBBE.Location = New System.Drawing.Point(2, 112)
		Me.Lbl_SPTBBE.Name = "Lbl_SPTBBE"
		Me.Lbl_SPTBBE.Size = New System.Drawing.Size(253, 16)
		Me.Lbl_SPTBBE.TabIndex = 2
		Me.Lbl_SPTBBE.Values.Text = "Procédure utilisée : - avant traitement de la table"
		'
		'cmbSPTBBE
		'
		Me.cmbSPTBBE.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmbSPTBBE.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.dBindTable, "ProcDebutFullName", True))
		Me.cmbSPTBBE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbSPTBBE.Location = New System.Drawing.Point(276, 113)
		Me.cmbSPTBBE.Name = "cmbSPTBBE"
		Me.cmbSPTBBE.ShowLabel = False
		Me.cmbSPTBBE.Size = New System.Drawing.Size(604, 18)
		Me.cmbSPTBBE.TabIndex = 3
		'
		'txtNOMTBL
		'
		Me.txtNOMTBL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtNOMTBL.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindTable, "TitreTable", True))
		Me.txtNOMTBL.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.txtNOMTBL.LabelText = "Titre"
		Me.txtNOMTBL.Location = New System.Drawing.Point(8, 88)
		Me.txtNOMTBL.MaxLength = 30
		Me.txtNOMTBL.Name = "txtNOMTBL"
		Me.txtNOMTBL.Size = New System.Drawing.Size(499, 19)
		Me.txtNOMTBL.TabIndex = 1
		Me.txtNOMTBL.TextBackColor = System.Drawing.Color.Empty
		'
		'txtNOTBLO
		'
		Me.txtNOTBLO.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtNOTBLO.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindTable, "NomTableLocale", True))
		Me.txtNOTBLO.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.txtNOTBLO.LabelText = "Nom de la table locale (schéma + nom)"
		Me.txtNOTBLO.Location = New System.Drawing.Point(513, 88)
		Me.txtNOTBLO.MaxLength = 30
		Me.txtNOTBLO.Name = "txtNOTBLO"
		Me.txtNOTBLO.Size = New System.Drawing.Size(367, 19)
		Me.txtNOTBLO.TabIndex = 15
		Me.txtNOTBLO.TextBackColor = System.Drawing.Color.Empty
		'
		'Lbl_SPTBCH
		'
		Me.Lbl_SPTBCH.Location = New System.Drawing.Point(101, 138)
		Me.Lbl_SPTBCH.Name = "Lbl_SPTBCH"
		Me.Lbl_SPTBCH.Size = New System.Drawing.Size(114, 16)
		Me.Lbl_SPTBCH.TabIndex = 6
		Me.Lbl_SPTBCH.Values.Text = "- pour le chargement"
		'
		'cmbSPTBCH
		'
		Me.cmbSPTBCH.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmbSPTBCH.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.dBindTable, "ProcChargementFullName", True))
		Me.cmbSPTBCH.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbSPTBCH.Location = New System.Drawing.Point(276, 139)
		Me.cmbSPTBCH.Name = "cmbSPTBCH"
		Me.cmbSPTBCH.ShowLabel = False
		Me.cmbSPTBCH.Size = New System.Drawing.Size(604, 18)
		Me.cmbSPTBCH.TabIndex = 7
		'
		'cmbModeEffacement
		'
		Me.cmbModeEffacement.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmbModeEffacement.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.dBindTable, "ModeEffacement", True))
		Me.cmbModeEffacement.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbModeEffacement.Location = New System.Drawing.Point(8, 189)
		Me.cmbModeEffacement.Name = "cmbModeEffacement"
		Me.cmbModeEffacement.Size = New System.Drawing.Size(872, 18)
		Me.cmbModeEffacement.TabIndex = 21
		Me.cmbModeEffacement.Titre = "Mode d'effacement de la table"
		'
		'txtSqlEffacement
		'
		Me.txtSqlEffacement.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtSqlEffacement.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindTable, "SqlEffacement", True))
		Me.txtSqlEffacement.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.txtSqlEffacement.LabelText = "Paramètres de la requête d'effacement (après la clause WHERE uniquement)"
		Me.txtSqlEffacement.Location = New System.Drawing.Point(8, 217)
		Me.txtSqlEffacement.MaxLength = 1000
		Me.txtSqlEffacement.Multiline = True
		Me.txtSqlEffacement.Name = "txtSqlEffacement"
		Me.txtSqlEffacement.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtSqlEffacement.Size = New System.Drawing.Size(872, 53)
		Me.txtSqlEffacement.TabIndex = 23
		Me.txtSqlEffacement.TextBackColor = System.Drawing.Color.Empty
		'
		'dGridInstructions
		'
		Me.dGridInstructions.AllowUserToAddRows = False
		Me.dGridInstructions.AllowUserToDeleteRows = False
		Me.dGridInstructions.AllowUserToResizeRows = False
		DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
		DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(198, Byte), Integer))
		DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
		Me.dGridInstructions.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
		Me.dGridInstructions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.dGridInstructions.AutoGenerateColumns = False
		Me.dGridInstructions.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Ordre, Me.CodeConnexion, Me.RequeteSql, Me.Departement, Me.DateMajOk, Me.NombreEnregristrements, Me.TempsExecution, Me.colTimeOutHours})
		Me.dGridInstructions.DataSource = Me.dBindInstructions
		Me.dGridInstructions.DisableContextMenu = False
		Me.dGridInstructions.DisableTopLeftMenu = False
		Me.dGridInstructions.HideOuterBorders = True
		Me.dGridInstructions.Location = New System.Drawing.Point(-1, 0)
		Me.dGridInstructions.MultiSelect = False
		Me.dGridInstructions.Name = "dGridInstructions"
		Me.dGridInstructions.ReadOnly = True
		Me.dGridInstructions.RowHeadersWidth = 25
		Me.dGridInstructions.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
		Me.dGridInstructions.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
		Me.dGridInstructions.Size = New System.Drawing.Size(876, 109)
		Me.dGridInstructions.StateCommon.BackStyle = Krypton.Toolkit.PaletteBackStyle.GridBackgroundSheet
		Me.dGridInstructions.StateCommon.DataCell.Content.MultiLine = Krypton.Toolkit.InheritBool.[True]
		Me.dGridInstructions.StateCommon.DataCell.Content.MultiLineH = Krypton.Toolkit.PaletteRelativeAlign.Near
		Me.dGridInstructions.TabIndex = 24
		'
		'Ordre
		'
		Me.Ordre.DataPropertyName = "Ordre"
		DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		Me.Ordre.DefaultCellStyle = DataGridViewCellStyle2
		Me.Ordre.HeaderText = "Ordre"
		Me.Ordre.MinimumWidth = 40
		Me.Ordre.Name = "Ordre"
		Me.Ordre.ReadOnly = True
		Me.Ordre.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
		Me.Ordre.Width = 62
		'
		'CodeConnexion
		'
		Me.CodeConnexion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
		Me.CodeConnexion.DataPropertyName = "CodeConnexion"
		DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		Me.CodeConnexion.DefaultCellStyle = DataGridViewCellStyle3
		Me.CodeConnexion.HeaderText = "Connexion"
		Me.CodeConnexion.MinimumWidth = 50
		Me.CodeConnexion.Name = "CodeConnexion"
		Me.CodeConnexion.ReadOnly = True
		Me.CodeConnexion.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
		Me.CodeConnexion.Width = 86
		'
		'RequeteSql
		'
		Me.RequeteSql.DataPropertyName = "RequeteSql"
		DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
		DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
		Me.RequeteSql.DefaultCellStyle = DataGridViewCellStyle4
		Me.RequeteSql.HeaderText = "Requête SQL"
		Me.RequeteSql.MinimumWidth = 50
		Me.RequeteSql.Name = "RequeteSql"
		Me.RequeteSql.ReadOnly = True
		Me.RequeteSql.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
		Me.RequeteSql.Width = 250
		'
		'Departement
		'
		Me.Departement.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
		Me.Departement.DataPropertyName = "Departement"
		DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		Me.Departement.DefaultCellStyle = DataGridViewCellStyle5
		Me.Departement.HeaderText = "Département"
		Me.Departement.MinimumWidth = 40
		Me.Departement.Name = "Departement"
		Me.Departement.ReadOnly = True
		Me.Departement.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
		Me.Departement.ToolTipText = "Departement"
		Me.Departement.Width = 97
		'
		'DateMajOk
		'
		Me.DateMajOk.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
		Me.DateMajOk.DataPropertyName = "LibelleMajOk"
		DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		Me.DateMajOk.DefaultCellStyle = DataGridViewCellStyle6
		Me.DateMajOk.HeaderText = "Der. Maj"
		Me.DateMajOk.MinimumWidth = 40
		Me.DateMajOk.Name = "DateMajOk"
		Me.DateMajOk.ReadOnly = True
		Me.DateMajOk.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
		Me.DateMajOk.Width = 76
		'
		'NombreEnregristrements
		'
		Me.NombreEnregristrements.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
		Me.NombreEnregristrements.DataPropertyName = "LibelleNombreEnregristrements"
		DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		Me.NombreEnregristrements.DefaultCellStyle = DataGridViewCellStyle7
		Me.NombreEnregristrements.HeaderText = "Nb. Enr."
		Me.NombreEnregristrements.MinimumWidth = 40
		Me.NombreEnregristrements.Name = "NombreEnregristrements"
		Me.NombreEnregristrements.ReadOnly = True
		Me.NombreEnregristrements.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
		Me.NombreEnregristrements.ToolTipText = "Nombre enregistrements"
		Me.NombreEnregristrements.Width = 75
		'
		'TempsExecution
		'
		Me.TempsExecution.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
		Me.TempsExecution.DataPropertyName = "DureeExecution"
		DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		Me.TempsExecution.DefaultCellStyle = DataGridViewCellStyle8
		Me.TempsExecution.HeaderText = "Durée Exec."
		Me.TempsExecution.MinimumWidth = 40
		Me.TempsExecution.Name = "TempsExecution"
		Me.TempsExecution.ReadOnly = True
		Me.TempsExecution.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
		Me.TempsExecution.Width = 95
		'
		'colTimeOutHours
		'
		Me.colTimeOutHours.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
		Me.colTimeOutHours.DataPropertyName = "TimeOutInfo"
		DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		Me.colTimeOutHours.DefaultCellStyle = DataGridViewCellStyle9
		Me.colTimeOutHours.HeaderText = "Time-Out"
		Me.colTimeOutHours.Name = "colTimeOutHours"
		Me.colTimeOutHours.ReadOnly = True
		Me.colTimeOutHours.Width = 79
		'
		'dBindInstructions
		'
		Me.dBindInstructions.DataMember = "InstructionsSql"
		Me.dBindInstructions.DataSource = Me.dBindTable
		'
		'hgrInstructions
		'
		Me.hgrInstructions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.hgrInstructions.HeaderVisibleSecondary = False
		Me.hgrInstructions.Location = New System.Drawing.Point(2, 276)
		Me.hgrInstructions.Name = "hgrInstructions"
		'
		'hgrInstructions.Panel
		'
		Me.hgrInstructions.Panel.Controls.Add(Me.Panel1)
		Me.hgrInstructions.Panel.Controls.Add(Me.dGridInstructions)
		Me.hgrInstructions.Size = New System.Drawing.Size(878, 174)
		Me.hgrInstructions.TabIndex = 26
		Me.hgrInstructions.ValuesPrimary.Description = "Nb : {0}"
		Me.hgrInstructions.ValuesPrimary.Heading = "Liste des instructions de chargement à exécuter"
		Me.hgrInstructions.ValuesPrimary.Image = CType(resources.GetObject("hgrInstructions.ValuesPrimary.Image"), System.Drawing.Image)
		Me.hgrInstructions.ValuesSecondary.Heading = ""
		'
		'Panel1
		'
		Me.Panel1.BackColor = System.Drawing.Color.Transparent
		Me.Panel1.Controls.Add(Me.btnSupprInstruction)
		Me.Panel1.Controls.Add(Me.btnNewInstruction)
		Me.Panel1.Controls.Add(Me.btnModInstruction)
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.Panel1.Location = New System.Drawing.Point(0, 109)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(876, 38)
		Me.Panel1.TabIndex = 25
		'
		'btnSupprInstruction
		'
		Me.btnSupprInstruction.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnSupprInstruction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnSupprInstruction.Location = New System.Drawing.Point(699, 6)
		Me.btnSupprInstruction.Name = "btnSupprInstruction"
		Me.btnSupprInstruction.Size = New System.Drawing.Size(172, 26)
		Me.btnSupprInstruction.TabIndex = 20
		Me.btnSupprInstruction.Values.Image = CType(resources.GetObject("btnSupprInstruction.Values.Image"), System.Drawing.Image)
		Me.btnSupprInstruction.Values.Text = "Supprimer une instruction"
		'
		'btnNewInstruction
		'
		Me.btnNewInstruction.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnNewInstruction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnNewInstruction.Location = New System.Drawing.Point(5, 6)
		Me.btnNewInstruction.Name = "btnNewInstruction"
		Me.btnNewInstruction.Size = New System.Drawing.Size(155, 26)
		Me.btnNewInstruction.TabIndex = 18
		Me.btnNewInstruction.Values.Image = CType(resources.GetObject("btnNewInstruction.Values.Image"), System.Drawing.Image)
		Me.btnNewInstruction.Values.Text = "Ajouter une instruction"
		'
		'btnModInstruction
		'
		Me.btnModInstruction.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.btnModInstruction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnModInstruction.Location = New System.Drawing.Point(344, 6)
		Me.btnModInstruction.Name = "btnModInstruction"
		Me.btnModInstruction.Size = New System.Drawing.Size(172, 26)
		Me.btnModInstruction.TabIndex = 19
		Me.btnModInstruction.Values.Image = CType(resources.GetObject("btnModInstruction.Values.Image"), System.Drawing.Image)
		Me.btnModInstruction.Values.Text = "Modifier une instruction"
		'
		'MajTable
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BanniereImage = CType(resources.GetObject("$this.BanniereImage"), System.Drawing.Image)
		Me.ClientSize = New System.Drawing.Size(886, 510)
		Me.Controls.Add(Me.hgrInstructions)
		Me.Controls.Add(Me.cmbModeEffacement)
		Me.Controls.Add(Me.txtSqlEffacement)
		Me.Controls.Add(Me.Lbl_SPTBCH)
		Me.Controls.Add(Me.cmbSPTBCH)
		Me.Controls.Add(Me.txtNOTBLO)
		Me.Controls.Add(Me.txtNOMTBL)
		Me.Controls.Add(Me.Lbl_SPTBAF)
		Me.Controls.Add(Me.btnClose)
		Me.Controls.Add(Me.cmbSPTBAF)
		Me.Controls.Add(Me.btnValider)
		Me.Controls.Add(Me.Lbl_SPTBBE)
		Me.Controls.Add(Me.cmbSPTBBE)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "MajTable"
		Me.ShowBanniere = True
		Me.ShowSizeGrip = False
		Me.ShowStatusStrip = True
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Détail de ..."
		Me.Controls.SetChildIndex(Me.cmbSPTBBE, 0)
		Me.Controls.SetChildIndex(Me.Lbl_SPTBBE, 0)
		Me.Controls.SetChildIndex(Me.btnValider, 0)
		Me.Controls.SetChildIndex(Me.cmbSPTBAF, 0)
		Me.Controls.SetChildIndex(Me.btnClose, 0)
		Me.Controls.SetChildIndex(Me.Lbl_SPTBAF, 0)
		Me.Controls.SetChildIndex(Me.txtNOMTBL, 0)
		Me.Controls.SetChildIndex(Me.txtNOTBLO, 0)
		Me.Controls.SetChildIndex(Me.cmbSPTBCH, 0)
		Me.Controls.SetChildIndex(Me.Lbl_SPTBCH, 0)
		Me.Controls.SetChildIndex(Me.txtSqlEffacement, 0)
		Me.Controls.SetChildIndex(Me.cmbModeEffacement, 0)
		Me.Controls.SetChildIndex(Me.hgrInstructions, 0)
		CType(Me.cmbSPTBAF, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dBindTable, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmbSPTBBE, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtNOMTBL, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtNOTBLO, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmbSPTBCH, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmbModeEffacement, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtSqlEffacement, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dGridInstructions, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dBindInstructions, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.hgrInstructions.Panel, System.ComponentModel.ISupportInitialize).EndInit()
		Me.hgrInstructions.Panel.ResumeLayout(False)
		CType(Me.hgrInstructions, System.ComponentModel.ISupportInitialize).EndInit()
		Me.hgrInstructions.ResumeLayout(False)
		Me.Panel1.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

	Friend WithEvents btnValider As Krypton.Toolkit.KryptonButton
	Friend WithEvents btnClose As Krypton.Toolkit.KryptonButton
	Friend WithEvents Lbl_SPTBBE As Krypton.Toolkit.KryptonLabel
	Friend WithEvents cmbSPTBBE As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
	Friend WithEvents Lbl_SPTBAF As Krypton.Toolkit.KryptonLabel
	Friend WithEvents cmbSPTBAF As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
	Friend WithEvents txtNOMTBL As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
	Friend WithEvents txtNOTBLO As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
	Friend WithEvents Lbl_SPTBCH As Krypton.Toolkit.KryptonLabel
	Friend WithEvents cmbSPTBCH As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
	Friend WithEvents dBindTable As System.Windows.Forms.BindingSource
	Friend WithEvents cmbModeEffacement As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
	Friend WithEvents txtSqlEffacement As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
	Friend WithEvents dGridInstructions As GallaTor.Winforms.KryptonToolkit.Controls.DataGridView
	Friend WithEvents hgrInstructions As Krypton.Toolkit.KryptonHeaderGroup
	Friend WithEvents Panel1 As Panel
	Friend WithEvents btnModInstruction As Krypton.Toolkit.KryptonButton
	Friend WithEvents btnNewInstruction As Krypton.Toolkit.KryptonButton
	Friend WithEvents btnSupprInstruction As Krypton.Toolkit.KryptonButton
	Friend WithEvents dBindInstructions As BindingSource
	Friend WithEvents Ordre As DataGridViewTextBoxColumn
	Friend WithEvents CodeConnexion As DataGridViewTextBoxColumn
	Friend WithEvents RequeteSql As DataGridViewTextBoxColumn
	Friend WithEvents Departement As DataGridViewTextBoxColumn
	Friend WithEvents DateMajOk As DataGridViewTextBoxColumn
	Friend WithEvents NombreEnregristrements As DataGridViewTextBoxColumn
	Friend WithEvents TempsExecution As DataGridViewTextBoxColumn
	Friend WithEvents colTimeOutHours As DataGridViewTextBoxColumn
End Class
End Namespace
