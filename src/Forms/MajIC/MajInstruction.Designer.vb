Namespace Forms.MajIC
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MajInstruction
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
    'Pour la modifier, utilisez le Concepteur Windows Form.  Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(MajInstruction))
        Btn_Valider = New Krypton.Toolkit.KryptonButton()
        Btn_Close = New Krypton.Toolkit.KryptonButton()
        lblOrdre = New Krypton.Toolkit.KryptonLabel()
        nupOrdre = New Krypton.Toolkit.KryptonNumericUpDown()
        dBindInstruction = New BindingSource(components)
        ckAvecDepartement = New Krypton.Toolkit.KryptonCheckBox()
        cmbTypeConnexionIC = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
        cmbDepartement = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox()
        txtTimeOut = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDecimalTextBox()
        txtSQL = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        txt_TimeOutInfo = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox()
        CType(dBindInstruction, ComponentModel.ISupportInitialize).BeginInit()
        CType(cmbTypeConnexionIC, ComponentModel.ISupportInitialize).BeginInit()
        CType(cmbDepartement, ComponentModel.ISupportInitialize).BeginInit()
        CType(txtTimeOut, ComponentModel.ISupportInitialize).BeginInit()
        CType(txtSQL, ComponentModel.ISupportInitialize).BeginInit()
        CType(txt_TimeOutInfo, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' Btn_Valider
        ' 
        Btn_Valider.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Btn_Valider.Location = New Point(441, 383)
        Btn_Valider.Name = "Btn_Valider"
        Btn_Valider.Size = New Size(72, 27)
        Btn_Valider.TabIndex = 7
        Btn_Valider.Values.Image = CType(resources.GetObject("Btn_Valider.Values.Image"), Image)
        Btn_Valider.Values.Text = "Valider"
        ' 
        ' Btn_Close
        ' 
        Btn_Close.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Btn_Close.Location = New Point(519, 383)
        Btn_Close.Name = "Btn_Close"
        Btn_Close.Size = New Size(70, 27)
        Btn_Close.TabIndex = 8
        Btn_Close.Values.Image = CType(resources.GetObject("Btn_Close.Values.Image"), Image)
        Btn_Close.Values.Text = "Fermer"
        ' 
        ' lblOrdre
        ' 
        lblOrdre.Location = New Point(2, 86)
        lblOrdre.Name = "lblOrdre"
        lblOrdre.Size = New Size(39, 16)
        lblOrdre.TabIndex = 0
        lblOrdre.Values.Text = "Ordre"
        ' 
        ' nupOrdre
        ' 
        nupOrdre.DataBindings.Add(New Binding("Value", dBindInstruction, "Ordre", True, DataSourceUpdateMode.OnPropertyChanged))
        nupOrdre.Location = New Point(47, 85)
        nupOrdre.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        nupOrdre.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        nupOrdre.Name = "nupOrdre"
        nupOrdre.Size = New Size(48, 19)
        nupOrdre.TabIndex = 1
        nupOrdre.TextAlign = HorizontalAlignment.Center
        nupOrdre.Value = New Decimal(New Integer() {1, 0, 0, 0})
        ' 
        ' dBindInstruction
        ' 
        dBindInstruction.DataSource = GetType(Lordaren.Elevage.Objets.MajIC.InstructionSql)
        ' 
        ' ckAvecDepartement
        ' 
        ckAvecDepartement.DataBindings.Add(New Binding("Checked", dBindInstruction, "AvecDepartement", True))
        ckAvecDepartement.Location = New Point(3, 113)
        ckAvecDepartement.Name = "ckAvecDepartement"
        ckAvecDepartement.Size = New Size(240, 16)
        ckAvecDepartement.TabIndex = 3
        ckAvecDepartement.Values.Text = "Avec rajout au chargement du département"
        ' 
        ' cmbTypeConnexionIC
        ' 
        cmbTypeConnexionIC.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        cmbTypeConnexionIC.BackColor = SystemColors.Control
        cmbTypeConnexionIC.DataBindings.Add(New Binding("SelectedValue", dBindInstruction, "CodeConnexion", True, DataSourceUpdateMode.OnPropertyChanged))
        cmbTypeConnexionIC.Font = New Font("Arial", 8.25F)
        cmbTypeConnexionIC.Location = New Point(111, 86)
        cmbTypeConnexionIC.Name = "cmbTypeConnexionIC"
        cmbTypeConnexionIC.Size = New Size(478, 18)
        cmbTypeConnexionIC.TabIndex = 2
        cmbTypeConnexionIC.Titre = "Connexion Infocentre à utiliser"
        ' 
        ' cmbDepartement
        ' 
        cmbDepartement.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        cmbDepartement.BackColor = SystemColors.Control
        cmbDepartement.DataBindings.Add(New Binding("SelectedValue", dBindInstruction, "Departement", True, DataSourceUpdateMode.OnPropertyChanged))
        cmbDepartement.Font = New Font("Arial", 8.25F)
        cmbDepartement.Location = New Point(271, 113)
        cmbDepartement.Name = "cmbDepartement"
        cmbDepartement.ShowLabel = False
        cmbDepartement.Size = New Size(318, 18)
        cmbDepartement.TabIndex = 4
        cmbDepartement.Titre = ""
        ' 
        ' txtTimeOut
        ' 
        txtTimeOut.ContentBackColor = Color.Empty
        txtTimeOut.DataBindings.Add(New Binding("Value", dBindInstruction, "TimeOutSeconds", True))
        txtTimeOut.ErrorContentBackColor = Color.LightSalmon
        txtTimeOut.ErrorTextColor = Color.Red
        txtTimeOut.Font = New Font("Arial", 8.25F)
        txtTimeOut.LabelText = "Time out (en secondes)"
        txtTimeOut.Location = New Point(0, 137)
        txtTimeOut.Margin = New Padding(0)
        txtTimeOut.MaximumDecimales = 0
        txtTimeOut.MaximumValue = New Decimal(New Integer() {86400, 0, 0, 0})
        txtTimeOut.MaxLength = 5
        txtTimeOut.MinimumValue = New Decimal(New Integer() {3600, 0, 0, 0})
        txtTimeOut.Name = "txtTimeOut"
        txtTimeOut.Size = New Size(182, 20)
        txtTimeOut.TabIndex = 5
        txtTimeOut.TextColor = Color.Empty
        txtTimeOut.Value = New Decimal(New Integer() {21600, 0, 0, 0})
        ' 
        ' txtSQL
        ' 
        txtSQL.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        txtSQL.DataBindings.Add(New Binding("Text", dBindInstruction, "RequeteSql", True, DataSourceUpdateMode.OnPropertyChanged))
        txtSQL.Font = New Font("Arial", 8.25F)
        txtSQL.LabelText = "Requête SQL"
        txtSQL.Location = New Point(3, 162)
        txtSQL.MaxLength = 1000
        txtSQL.Multiline = True
        txtSQL.Name = "txtSQL"
        txtSQL.ScrollBars = ScrollBars.Vertical
        txtSQL.Size = New Size(586, 215)
        txtSQL.TabIndex = 6
        txtSQL.TextBackColor = Color.Empty
        ' 
        ' txt_TimeOutInfo
        ' 
        txt_TimeOutInfo.DataBindings.Add(New Binding("Text", dBindInstruction, "TimeOutInfo", True))
        txt_TimeOutInfo.Font = New Font("Arial", 8.25F)
        txt_TimeOutInfo.LabelText = "soit"
        txt_TimeOutInfo.Location = New Point(185, 137)
        txt_TimeOutInfo.MaxLength = 30
        txt_TimeOutInfo.Name = "txt_TimeOutInfo"
        txt_TimeOutInfo.ReadOnly = True
        txt_TimeOutInfo.Size = New Size(110, 19)
        txt_TimeOutInfo.TabIndex = 16
        txt_TimeOutInfo.TextAlign = HorizontalAlignment.Center
        txt_TimeOutInfo.TextBackColor = Color.Empty
        ' 
        ' MajInstruction
        ' 
        AutoScaleDimensions = New SizeF(6F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        BanniereImage = CType(resources.GetObject("$this.BanniereImage"), Image)
        ClientSize = New Size(601, 439)
        Controls.Add(txt_TimeOutInfo)
        Controls.Add(txtSQL)
        Controls.Add(txtTimeOut)
        Controls.Add(cmbDepartement)
        Controls.Add(cmbTypeConnexionIC)
        Controls.Add(ckAvecDepartement)
        Controls.Add(nupOrdre)
        Controls.Add(lblOrdre)
        Controls.Add(Btn_Close)
        Controls.Add(Btn_Valider)
        Cursor = Cursors.Default
        FormBorderStyle = FormBorderStyle.FixedSingle
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        MaximizeBox = False
        MinimizeBox = False
        Name = "MajInstruction"
        ShowBanniere = True
        ShowSizeGrip = False
        ShowStatusStrip = True
        StartPosition = FormStartPosition.CenterScreen
        Text = "Détail de ..."
        Controls.SetChildIndex(Btn_Valider, 0)
        Controls.SetChildIndex(Btn_Close, 0)
        Controls.SetChildIndex(lblOrdre, 0)
        Controls.SetChildIndex(nupOrdre, 0)
        Controls.SetChildIndex(ckAvecDepartement, 0)
        Controls.SetChildIndex(cmbTypeConnexionIC, 0)
        Controls.SetChildIndex(cmbDepartement, 0)
        Controls.SetChildIndex(txtTimeOut, 0)
        Controls.SetChildIndex(txtSQL, 0)
        Controls.SetChildIndex(txt_TimeOutInfo, 0)
        CType(dBindInstruction, ComponentModel.ISupportInitialize).EndInit()
        CType(cmbTypeConnexionIC, ComponentModel.ISupportInitialize).EndInit()
        CType(cmbDepartement, ComponentModel.ISupportInitialize).EndInit()
        CType(txtTimeOut, ComponentModel.ISupportInitialize).EndInit()
        CType(txtSQL, ComponentModel.ISupportInitialize).EndInit()
        CType(txt_TimeOutInfo, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents Btn_Valider As Krypton.Toolkit.KryptonButton
    Friend WithEvents Btn_Close As Krypton.Toolkit.KryptonButton
    Friend WithEvents lblOrdre As Krypton.Toolkit.KryptonLabel
    Friend WithEvents dBindInstruction As BindingSource
    Friend WithEvents nupOrdre As Krypton.Toolkit.KryptonNumericUpDown
    Friend WithEvents ckAvecDepartement As Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents cmbTypeConnexionIC As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
    Friend WithEvents cmbDepartement As GallaTor.Winforms.KryptonToolkit.Controls.LabeledComboBox
    Friend WithEvents txtTimeOut As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDecimalTextBox
    Friend WithEvents txtSQL As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
    Friend WithEvents txt_TimeOutInfo As GallaTor.Winforms.KryptonToolkit.Controls.LabeledTextBox
End Class
End Namespace
