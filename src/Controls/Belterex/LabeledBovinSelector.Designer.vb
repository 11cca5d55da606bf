Namespace Controls.Belterex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LabeledBovinSelector
  Inherits GallaTor.Winforms.KryptonToolkit.Controls.KryptonUserControl

  'UserControl1 remplace la méthode Dispose pour nettoyer la liste des composants.
  <System.Diagnostics.DebuggerNonUserCode()> _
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
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LabeledBovinSelector))
    Me.lblTitre = New Krypton.Toolkit.KryptonLabel()
    Me.ctlBovin = New Lordaren.Elevage.Winforms.KryptonToolkit.Controls.Belterex.BovinSelector()
    CType(Me.ctlBovin, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'lblTitre
    '
    Me.lblTitre.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.lblTitre.Location = New System.Drawing.Point(0, 1)
    Me.lblTitre.Name = "lblTitre"
    Me.lblTitre.Size = New System.Drawing.Size(38, 18)
    Me.lblTitre.StateCommon.Padding = New System.Windows.Forms.Padding(-1, 3, -1, -1)
    Me.lblTitre.StateCommon.ShortText.TextV = Krypton.Toolkit.PaletteRelativeAlign.Near
    Me.lblTitre.TabIndex = 2
    Me.lblTitre.TabStop = False
    '
    'ctlBovin
    '
    Me.ctlBovin.AllowLetterInNumBovin = False
    Me.ctlBovin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.ctlBovin.Bovin = CType(resources.GetObject("ctlBovin.Bovin"), Lordaren.Elevage.Objets.Belterex.IdentifiantBovin)
    Me.ctlBovin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ctlBovin.Location = New System.Drawing.Point(47, 0)
    Me.ctlBovin.Name = "ctlBovin"
    Me.ctlBovin.NumeroBovinEnabled = True
    Me.ctlBovin.PaysBovinEnabled = True
    Me.ctlBovin.Size = New System.Drawing.Size(103, 21)
    Me.ctlBovin.TabIndex = 3
    '
    'LabeledBovinSelector
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.ctlBovin)
    Me.Controls.Add(Me.lblTitre)
    Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Name = "LabeledBovinSelector"
    Me.Size = New System.Drawing.Size(150, 21)
    CType(Me.ctlBovin, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents lblTitre As Krypton.Toolkit.KryptonLabel
  Friend WithEvents ctlBovin As BovinSelector

End Class
End Namespace
