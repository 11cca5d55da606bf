Namespace Controls.Belterex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.ComponentModel.Designer(GetType(Lordaren.Elevage.Winforms.KryptonToolkit.Controls.Belterex.Design.BovinSelectorDesigner))> _
Partial Public NotInheritable Class BovinSelector
    Inherits GallaTor.Winforms.KryptonToolkit.Controls.KryptonUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        txtNumBovin = New Krypton.Toolkit.KryptonTextBox()
        txtPaysBovin = New Krypton.Toolkit.KryptonTextBox()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' txtNumBovin
        ' 
        txtNumBovin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        txtNumBovin.Location = New System.Drawing.Point(21, 0)
        txtNumBovin.MaxLength = 12
        txtNumBovin.Name = "txtNumBovin"
        txtNumBovin.Size = New System.Drawing.Size(82, 20)
        txtNumBovin.TabIndex = 1
        ' 
        ' txtPaysBovin
        ' 
        txtPaysBovin.Location = New System.Drawing.Point(0, 0)
        txtPaysBovin.Name = "txtPaysBovin"
        txtPaysBovin.Size = New System.Drawing.Size(21, 20)
        txtPaysBovin.TabIndex = 0
        txtPaysBovin.TabStop = False
        txtPaysBovin.Text = "FR"
        ' 
        ' BovinSelector
        ' 
        AutoScaleDimensions = New System.Drawing.SizeF(6F, 14F)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Controls.Add(txtNumBovin)
        Controls.Add(txtPaysBovin)
        Font = New System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Name = "BovinSelector"
        Size = New System.Drawing.Size(103, 21)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Private WithEvents txtNumBovin As Krypton.Toolkit.KryptonTextBox
    Private WithEvents txtPaysBovin As Krypton.Toolkit.KryptonTextBox
End Class
End Namespace
