Namespace Forms.MajIC
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class MajElement
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MajElement))
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txtDescription = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        Me.dBindElement = New System.Windows.Forms.BindingSource(Me.components)
        Me.cmbTypeElt = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
        Me.txtTitre = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        Me.btnValider = New Krypton.Toolkit.KryptonButton()
        Me.btnCancel = New Krypton.Toolkit.KryptonButton()
        Me.Pan_SQL = New Krypton.Toolkit.KryptonPanel()
        Me.hgrTables = New Krypton.Toolkit.KryptonHeaderGroup()
        Me.btnModTable = New Krypton.Toolkit.KryptonButton()
        Me.btnNewTable = New Krypton.Toolkit.KryptonButton()
        Me.btnSupprTable = New Krypton.Toolkit.KryptonButton()
        Me.dGridTables = New GallaTor.Winforms.KryptonToolkit.Controls.DataGridView()
        Me.Col_NOMTBL = New Krypton.Toolkit.KryptonDataGridViewTextBoxColumn()
        Me.Col_TBDTMA_Txt = New Krypton.Toolkit.KryptonDataGridViewTextBoxColumn()
        Me.Col_TBNBEN_Txt = New Krypton.Toolkit.KryptonDataGridViewTextBoxColumn()
        Me.Col_TBEXTI_Txt = New Krypton.Toolkit.KryptonDataGridViewTextBoxColumn()
        Me.dBindTables = New System.Windows.Forms.BindingSource(Me.components)
        Me.cmbMODREC = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
        Me.cmbSPGLAF = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
        Me.cmbSPGLBE = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
        CType(Me.txtDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBindElement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTypeElt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pan_SQL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pan_SQL.SuspendLayout()
        CType(Me.hgrTables, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.hgrTables.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.hgrTables.Panel.SuspendLayout()
        CType(Me.dGridTables, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBindTables, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbMODREC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSPGLAF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSPGLBE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtDescription
        '
        Me.txtDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescription.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindElement, "Description", True))
        Me.txtDescription.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtDescription.LabelText = "Infobulle d'information"
        Me.txtDescription.Location = New System.Drawing.Point(8, 7)
        Me.txtDescription.MaxLength = 50
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(651, 19)
        Me.txtDescription.TabIndex = 1
        Me.txtDescription.TextBackColor = System.Drawing.Color.Empty
        '
        'dBindElement
        '
        Me.dBindElement.DataSource = GetType(Lordaren.Elevage.Objets.MajIC.Element)
        '
        'cmbTypeElt
        '
        Me.cmbTypeElt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTypeElt.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.dBindElement, "TypePanel", True))
        Me.cmbTypeElt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTypeElt.ListeEnabled = False
        Me.cmbTypeElt.Location = New System.Drawing.Point(10, 86)
        Me.cmbTypeElt.Name = "cmbTypeElt"
        Me.cmbTypeElt.Size = New System.Drawing.Size(417, 19)
        Me.cmbTypeElt.TabIndex = 1
        Me.cmbTypeElt.Titre = "Type d'élément"
        '
        'txtTitre
        '
        Me.txtTitre.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitre.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dBindElement, "Titre", True))
        Me.txtTitre.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtTitre.LabelText = "Titre de l'élément"
        Me.txtTitre.Location = New System.Drawing.Point(433, 86)
        Me.txtTitre.MaxLength = 8
        Me.txtTitre.Name = "txtTitre"
        Me.txtTitre.Size = New System.Drawing.Size(232, 19)
        Me.txtTitre.TabIndex = 3
        Me.txtTitre.TextBackColor = System.Drawing.Color.Empty
        '
        'btnValider
        '
        Me.btnValider.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnValider.Location = New System.Drawing.Point(506, 390)
        Me.btnValider.Name = "btnValider"
        Me.btnValider.Size = New System.Drawing.Size(72, 27)
        Me.btnValider.TabIndex = 5
        Me.btnValider.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.btnValider.Values.Image = CType(resources.GetObject("btnValider.Values.Image"), System.Drawing.Image)
        Me.btnValider.Values.Text = "Valider"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(584, 390)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 27)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.btnCancel.Values.Image = CType(resources.GetObject("btnCancel.Values.Image"), System.Drawing.Image)
        Me.btnCancel.Values.Text = "Annuler"
        '
        'Pan_SQL
        '
        Me.Pan_SQL.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pan_SQL.Controls.Add(Me.hgrTables)
        Me.Pan_SQL.Controls.Add(Me.cmbMODREC)
        Me.Pan_SQL.Controls.Add(Me.cmbSPGLAF)
        Me.Pan_SQL.Controls.Add(Me.cmbSPGLBE)
        Me.Pan_SQL.Controls.Add(Me.txtDescription)
        Me.Pan_SQL.Location = New System.Drawing.Point(6, 112)
        Me.Pan_SQL.Name = "Pan_SQL"
        Me.Pan_SQL.Size = New System.Drawing.Size(669, 272)
        Me.Pan_SQL.TabIndex = 4
        '
        'hgrTables
        '
        Me.hgrTables.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hgrTables.HeaderVisibleSecondary = False
        Me.hgrTables.Location = New System.Drawing.Point(7, 113)
        Me.hgrTables.Name = "hgrTables"
        '
        'hgrTables.Panel
        '
        Me.hgrTables.Panel.Controls.Add(Me.btnModTable)
        Me.hgrTables.Panel.Controls.Add(Me.btnNewTable)
        Me.hgrTables.Panel.Controls.Add(Me.btnSupprTable)
        Me.hgrTables.Panel.Controls.Add(Me.dGridTables)
        Me.hgrTables.Size = New System.Drawing.Size(652, 159)
        Me.hgrTables.TabIndex = 20
        Me.hgrTables.ValuesPrimary.Description = "Nb : {0}"
        Me.hgrTables.ValuesPrimary.Heading = "Liste des tables à mettre à jour"
        Me.hgrTables.ValuesPrimary.Image = CType(resources.GetObject("hgrTables.ValuesPrimary.Image"), System.Drawing.Image)
        '
        'btnModTable
        '
        Me.btnModTable.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnModTable.Location = New System.Drawing.Point(258, 101)
        Me.btnModTable.Name = "btnModTable"
        Me.btnModTable.Size = New System.Drawing.Size(137, 24)
        Me.btnModTable.TabIndex = 8
        Me.btnModTable.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.btnModTable.Values.Image = CType(resources.GetObject("btnModTable.Values.Image"), System.Drawing.Image)
        Me.btnModTable.Values.Text = "Modifier une table"
        '
        'btnNewTable
        '
        Me.btnNewTable.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNewTable.Location = New System.Drawing.Point(11, 101)
        Me.btnNewTable.Name = "btnNewTable"
        Me.btnNewTable.Size = New System.Drawing.Size(131, 24)
        Me.btnNewTable.TabIndex = 7
        Me.btnNewTable.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.btnNewTable.Values.Image = CType(resources.GetObject("btnNewTable.Values.Image"), System.Drawing.Image)
        Me.btnNewTable.Values.Text = "Ajouter une table"
        '
        'btnSupprTable
        '
        Me.btnSupprTable.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSupprTable.Location = New System.Drawing.Point(511, 101)
        Me.btnSupprTable.Name = "btnSupprTable"
        Me.btnSupprTable.Size = New System.Drawing.Size(129, 24)
        Me.btnSupprTable.TabIndex = 17
        Me.btnSupprTable.Values.DropDownArrowColor = System.Drawing.Color.Empty
        Me.btnSupprTable.Values.Image = CType(resources.GetObject("btnSupprTable.Values.Image"), System.Drawing.Image)
        Me.btnSupprTable.Values.Text = "Suppr. une table"
        '
        'dGridTables
        '
        Me.dGridTables.AllowUserToAddRows = False
        Me.dGridTables.AllowUserToDeleteRows = False
        Me.dGridTables.AllowUserToResizeRows = False
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(198, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.White
        Me.dGridTables.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        Me.dGridTables.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dGridTables.AutoGenerateColumns = False
        Me.dGridTables.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dGridTables.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Col_NOMTBL, Me.Col_TBDTMA_Txt, Me.Col_TBNBEN_Txt, Me.Col_TBEXTI_Txt})
        Me.dGridTables.DataSource = Me.dBindTables
        Me.dGridTables.DisableContextMenu = False
        Me.dGridTables.DisableTopLeftMenu = False
        Me.dGridTables.HideOuterBorders = True
        Me.dGridTables.Location = New System.Drawing.Point(0, 0)
        Me.dGridTables.MultiSelect = False
        Me.dGridTables.Name = "dGridTables"
        Me.dGridTables.ReadOnly = True
        Me.dGridTables.RowHeadersWidth = 25
        Me.dGridTables.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dGridTables.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dGridTables.Size = New System.Drawing.Size(650, 95)
        Me.dGridTables.TabIndex = 14
        '
        'Col_NOMTBL
        '
        Me.Col_NOMTBL.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Col_NOMTBL.DataPropertyName = "TitreTable"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Col_NOMTBL.DefaultCellStyle = DataGridViewCellStyle1
        Me.Col_NOMTBL.HeaderText = "Table"
        Me.Col_NOMTBL.Name = "Col_NOMTBL"
        Me.Col_NOMTBL.ReadOnly = True
        Me.Col_NOMTBL.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Col_NOMTBL.Width = 345
        '
        'Col_TBDTMA_Txt
        '
        Me.Col_TBDTMA_Txt.DataPropertyName = "LibelleMajOk"
        DataGridViewCellStyle2.Format = "G"
        Me.Col_TBDTMA_Txt.DefaultCellStyle = DataGridViewCellStyle2
        Me.Col_TBDTMA_Txt.FillWeight = 120.0!
        Me.Col_TBDTMA_Txt.HeaderText = "Der. MAJ"
        Me.Col_TBDTMA_Txt.Name = "Col_TBDTMA_Txt"
        Me.Col_TBDTMA_Txt.ReadOnly = True
        Me.Col_TBDTMA_Txt.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Col_TBDTMA_Txt.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Col_TBDTMA_Txt.Width = 120
        '
        'Col_TBNBEN_Txt
        '
        Me.Col_TBNBEN_Txt.DataPropertyName = "LibelleNombreEnregristrements"
        Me.Col_TBNBEN_Txt.DefaultCellStyle = DataGridViewCellStyle3
        Me.Col_TBNBEN_Txt.FillWeight = 80.0!
        Me.Col_TBNBEN_Txt.HeaderText = "Nb. Enr"
        Me.Col_TBNBEN_Txt.Name = "Col_TBNBEN_Txt"
        Me.Col_TBNBEN_Txt.ReadOnly = True
        Me.Col_TBNBEN_Txt.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Col_TBNBEN_Txt.Width = 80
        '
        'Col_TBEXTI_Txt
        '
        Me.Col_TBEXTI_Txt.DataPropertyName = "DureeExecution"
        Me.Col_TBEXTI_Txt.DefaultCellStyle = DataGridViewCellStyle4
        Me.Col_TBEXTI_Txt.FillWeight = 80.0!
        Me.Col_TBEXTI_Txt.HeaderText = "Durée Ex."
        Me.Col_TBEXTI_Txt.Name = "Col_TBEXTI_Txt"
        Me.Col_TBEXTI_Txt.ReadOnly = True
        Me.Col_TBEXTI_Txt.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Col_TBEXTI_Txt.Width = 80
        '
        'dBindTables
        '
        Me.dBindTables.DataMember = "Tables"
        Me.dBindTables.DataSource = Me.dBindElement
        '
        'cmbMODREC
        '
        Me.cmbMODREC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbMODREC.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.dBindElement, "ModeRechargement", True))
        Me.cmbMODREC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMODREC.Location = New System.Drawing.Point(7, 87)
        Me.cmbMODREC.Name = "cmbMODREC"
        Me.cmbMODREC.Size = New System.Drawing.Size(652, 19)
        Me.cmbMODREC.TabIndex = 19
        Me.cmbMODREC.Titre = "Mode de rechargement"
        '
        'cmbSPGLAF
        '
        Me.cmbSPGLAF.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbSPGLAF.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.dBindElement, "ProcGlobaleFinFullName", True))
        Me.cmbSPGLAF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSPGLAF.Location = New System.Drawing.Point(8, 59)
        Me.cmbSPGLAF.Name = "cmbSPGLAF"
        Me.cmbSPGLAF.Size = New System.Drawing.Size(651, 19)
        Me.cmbSPGLAF.TabIndex = 16
        Me.cmbSPGLAF.Titre = "Procédure utilisée après traitement des tables"
        '
        'cmbSPGLBE
        '
        Me.cmbSPGLBE.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbSPGLBE.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.dBindElement, "ProcGlobaleDebutFullName", True))
        Me.cmbSPGLBE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSPGLBE.Location = New System.Drawing.Point(8, 32)
        Me.cmbSPGLBE.Name = "cmbSPGLBE"
        Me.cmbSPGLBE.Size = New System.Drawing.Size(651, 19)
        Me.cmbSPGLBE.TabIndex = 12
        Me.cmbSPGLBE.Titre = "Procédure utilisée avant traitement des tables"
        '
        'MajElement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BanniereImage = CType(resources.GetObject("$this.BanniereImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(673, 444)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnValider)
        Me.Controls.Add(Me.txtTitre)
        Me.Controls.Add(Me.cmbTypeElt)
        Me.Controls.Add(Me.Pan_SQL)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MajElement"
        Me.ShowBanniere = True
        Me.ShowSizeGrip = False
        Me.ShowStatusStrip = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Détail de ..."
        Me.Controls.SetChildIndex(Me.Pan_SQL, 0)
        Me.Controls.SetChildIndex(Me.cmbTypeElt, 0)
        Me.Controls.SetChildIndex(Me.txtTitre, 0)
        Me.Controls.SetChildIndex(Me.btnValider, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        CType(Me.txtDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBindElement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTypeElt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pan_SQL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pan_SQL.ResumeLayout(False)
        CType(Me.hgrTables.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.hgrTables.Panel.ResumeLayout(False)
        CType(Me.hgrTables, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dGridTables, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBindTables, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbMODREC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbSPGLAF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbSPGLBE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtDescription As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Friend WithEvents cmbTypeElt As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
    Friend WithEvents txtTitre As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Friend WithEvents btnValider As Krypton.Toolkit.KryptonButton
    Friend WithEvents btnCancel As Krypton.Toolkit.KryptonButton
    Friend WithEvents Pan_SQL As Krypton.Toolkit.KryptonPanel
    Friend WithEvents btnNewTable As Krypton.Toolkit.KryptonButton
    Friend WithEvents btnModTable As Krypton.Toolkit.KryptonButton
    Friend WithEvents cmbSPGLBE As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
    Friend WithEvents cmbSPGLAF As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
    Friend WithEvents btnSupprTable As Krypton.Toolkit.KryptonButton
    Friend WithEvents dBindElement As BindingSource
    Friend WithEvents dBindTables As System.Windows.Forms.BindingSource
    Friend WithEvents dGridTables As GallaTor.Winforms.KryptonToolkit.Controls.DataGridView
    Friend WithEvents cmbMODREC As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
    Friend WithEvents hgrTables As Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents Col_NOMTBL As Krypton.Toolkit.KryptonDataGridViewTextBoxColumn
    Friend WithEvents Col_TBDTMA_Txt As Krypton.Toolkit.KryptonDataGridViewTextBoxColumn
    Friend WithEvents Col_TBNBEN_Txt As Krypton.Toolkit.KryptonDataGridViewTextBoxColumn
    Friend WithEvents Col_TBEXTI_Txt As Krypton.Toolkit.KryptonDataGridViewTextBoxColumn
End Class
End Namespace
