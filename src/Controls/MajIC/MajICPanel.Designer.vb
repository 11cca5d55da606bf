Imports GallaTor.Winforms.Core

Namespace Controls.MajIC
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Public NotInheritable Class MajICPanel
        Inherits BaseUserControl

        'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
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
            Me.Ck = New System.Windows.Forms.CheckBox()
            Me.LblNom = New System.Windows.Forms.Label()
            Me.LblInfoMaj = New System.Windows.Forms.Label()
            Me.LblTitre = New System.Windows.Forms.Label()
            Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
            Me.SuspendLayout()
            '
            'Ck
            '
            Me.Ck.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(128, Byte), Integer))
            Me.Ck.Location = New System.Drawing.Point(1, 1)
            Me.Ck.Name = "Ck"
            Me.Ck.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
            Me.Ck.Size = New System.Drawing.Size(20, 20)
            Me.Ck.TabIndex = 0
            Me.Ck.UseVisualStyleBackColor = False
            '
            'LblNom
            '
            Me.LblNom.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(128, Byte), Integer))
            Me.LblNom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.LblNom.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.LblNom.Location = New System.Drawing.Point(21, 1)
            Me.LblNom.Name = "LblNom"
            Me.LblNom.Size = New System.Drawing.Size(115, 20)
            Me.LblNom.TabIndex = 1
            Me.LblNom.Text = "LblNom"
            Me.LblNom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            '
            'LblInfoMaj
            '
            Me.LblInfoMaj.BackColor = System.Drawing.Color.White
            Me.LblInfoMaj.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.LblInfoMaj.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.LblInfoMaj.Location = New System.Drawing.Point(76, 3)
            Me.LblInfoMaj.Name = "LblInfoMaj"
            Me.LblInfoMaj.Size = New System.Drawing.Size(58, 16)
            Me.LblInfoMaj.TabIndex = 2
            Me.LblInfoMaj.Text = "N/A"
            Me.LblInfoMaj.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'LblTitre
            '
            Me.LblTitre.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(100, Byte), Integer))
            Me.LblTitre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.LblTitre.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.LblTitre.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.LblTitre.Location = New System.Drawing.Point(1, 1)
            Me.LblTitre.Name = "LblTitre"
            Me.LblTitre.Size = New System.Drawing.Size(135, 20)
            Me.LblTitre.TabIndex = 3
            Me.LblTitre.Text = "Lbl_Titre"
            Me.LblTitre.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'MajICPanel
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.Controls.Add(Me.LblInfoMaj)
            Me.Controls.Add(Me.Ck)
            Me.Controls.Add(Me.LblNom)
            Me.Controls.Add(Me.LblTitre)
            Me.Name = "ucMajICPanel"
            Me.Size = New System.Drawing.Size(137, 22)
            Me.ResumeLayout(False)

        End Sub

        Friend WithEvents Ck As System.Windows.Forms.CheckBox
        Friend WithEvents LblNom As System.Windows.Forms.Label
        Friend WithEvents LblTitre As System.Windows.Forms.Label
        Friend WithEvents LblInfoMaj As System.Windows.Forms.Label
        Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    End Class
End Namespace
