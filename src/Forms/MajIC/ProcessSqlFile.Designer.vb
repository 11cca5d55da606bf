Namespace Forms.MajIC
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public NotInheritable Class ProcessSqlFile
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(ProcessSqlFile))
        ctlSqlFile = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledOpenFileTextBox()
        btnTraitement = New Krypton.Toolkit.KryptonButton()
        Btn_Quitter = New Krypton.Toolkit.KryptonButton()
        TxtNbEnrParLot = New GallaTor.Winforms.KryptonToolkit.Controls.LabeledDecimalTextBox()
        CType(ctlSqlFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(TxtNbEnrParLot, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' ctlSqlFile
        ' 
        ctlSqlFile.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ctlSqlFile.LabelText = "Fichier SQL à traiter"
        ctlSqlFile.Location = New Point(3, 86)
        ctlSqlFile.Name = "ctlSqlFile"
        ctlSqlFile.Size = New Size(549, 19)
        ctlSqlFile.TabIndex = 0
        ' 
        ' btnTraitement
        ' 
        btnTraitement.Location = New Point(3, 112)
        btnTraitement.Name = "btnTraitement"
        btnTraitement.Size = New Size(135, 27)
        btnTraitement.TabIndex = 2
        btnTraitement.Values.Text = "Lancer le traitement"
        ' 
        ' Btn_Quitter
        ' 
        Btn_Quitter.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Btn_Quitter.Location = New Point(472, 112)
        Btn_Quitter.Name = "Btn_Quitter"
        Btn_Quitter.Size = New Size(80, 27)
        Btn_Quitter.TabIndex = 3
        Btn_Quitter.Values.Image = CType(resources.GetObject("Btn_Quitter.Values.Image"), Image)
        Btn_Quitter.Values.Text = "QUITTER"
        ' 
        ' TxtNbEnrParLot
        ' 
        TxtNbEnrParLot.ContentBackColor = Color.Empty
        TxtNbEnrParLot.ErrorContentBackColor = Color.LightSalmon
        TxtNbEnrParLot.ErrorTextColor = Color.Red
        TxtNbEnrParLot.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        TxtNbEnrParLot.LabelText = "Nombre d'enregistrements traités dans un lot"
        TxtNbEnrParLot.Location = New Point(153, 115)
        TxtNbEnrParLot.Margin = New Padding(0)
        TxtNbEnrParLot.MaximumValue = New Decimal(New Integer() {9999999, 0, 0, 0})
        TxtNbEnrParLot.MinimumValue = New Decimal(New Integer() {0, 0, 0, 0})
        TxtNbEnrParLot.Name = "TxtNbEnrParLot"
        TxtNbEnrParLot.ShowZero = True
        TxtNbEnrParLot.Size = New Size(301, 20)
        TxtNbEnrParLot.TabIndex = 1
        TxtNbEnrParLot.TabStop = False
        TxtNbEnrParLot.TextColor = Color.Empty
        TxtNbEnrParLot.Value = New Decimal(New Integer() {0, 0, 0, 0})
        ' 
        ' ProcessSqlFile
        ' 
        AutoScaleDimensions = New SizeF(6F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        BanniereTexte = "Choisissez le fichier à traiter pour lancer le traitement"
        BanniereTitre = "Récupération d'un fichier SQL en erreur"
        ClientSize = New Size(558, 172)
        Controls.Add(TxtNbEnrParLot)
        Controls.Add(Btn_Quitter)
        Controls.Add(btnTraitement)
        Controls.Add(ctlSqlFile)
        Cursor = Cursors.Default
        FormBorderStyle = FormBorderStyle.FixedSingle
        MaximizeBox = False
        MinimizeBox = False
        Name = "ProcessSqlFile"
        ShowBanniere = True
        ShowSizeGrip = False
        ShowStatusStrip = True
        Text = "Récupération d'un fichier SQL en erreur"
        Controls.SetChildIndex(ctlSqlFile, 0)
        Controls.SetChildIndex(btnTraitement, 0)
        Controls.SetChildIndex(Btn_Quitter, 0)
        Controls.SetChildIndex(TxtNbEnrParLot, 0)
        CType(ctlSqlFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TxtNbEnrParLot, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents ctlSqlFile As GallaTor.Winforms.KryptonToolkit.Controls.LabeledOpenFileTextBox
    Friend WithEvents btnTraitement As Krypton.Toolkit.KryptonButton
    Friend WithEvents Btn_Quitter As Krypton.Toolkit.KryptonButton
    Private WithEvents TxtNbEnrParLot As GallaTor.Winforms.KryptonToolkit.Controls.LabeledDecimalTextBox

End Class
End Namespace
