' Windows form that runs an SQL file chosen by the user in batches of a user-set size, through
' TraitementFichierSql.Executer, then reports the outcome. The file picker, run button and exit
' button are locked during the run so that neither the file nor the form can change while
' statements execute.
Imports System.IO
Imports Lordaren.Elevage.Objets.MajIC
Imports GallaTor.Objets.Core
Imports GallaTor.UI.Core

Namespace Forms.MajIC
''' <summary>
''' Formulaire de traitement d'un fichier SQL en erreur
''' </summary>
''' <remarks></remarks>
Partial Public NotInheritable Class ProcessSqlFile

#Region "Constructeurs"

    ''' <summary>
    ''' Initialise les composants du formulaire
    ''' </summary>
    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

    End Sub

#End Region

#Region "Evènements formulaires"

    Private Sub ProcessSqlFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The batch size is a whole number from 1 to 999999, which fits the six-character limit,
        ' and defaults to 1000.
        With TxtNbEnrParLot
            .MinimumValue = 1
            .MaximumValue = 999999
            .MaxLength = 6
            .MaximumDecimales = 0
            .Value = 1000
        End With

    End Sub

    Private Sub Btn_Quitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Quitter.Click

        Me.Close()

    End Sub

    Private Sub btnTraitement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTraitement.Click

        ' A blank name or a path that does not exist stops the run before any control is locked.
        If String.IsNullOrEmpty(ctlSqlFile.NomFichier.Trim()) Or Not File.Exists(ctlSqlFile.NomFichier) Then
            UserMessage.MessageCritical("Fichier non valide", "Le fichier à traiter n'est pas défini ou n'est pas valide !")
            Return
        End If

        Btn_Quitter.Enabled = False
        ctlSqlFile.TextEnabled = False
        btnTraitement.Enabled = False

        ' The controls are unlocked again whatever the outcome.
        Try
            ' CInt is lossless here because the load settings allow no decimals.
            Dim resultat As TraitementFichierSql = TraitementFichierSql.Executer(ctlSqlFile.NomFichier, CInt(TxtNbEnrParLot.Value))
            ' Zero means no batch failed. Otherwise the value is the number of the failed batch,
            ' reported with the executed count against the file's total.
            If resultat.LotEnErreur = 0 Then
                UserMessage.MessageInformation("Traitement terminé", resultat.NombreExecutees & " instruction(s) exécutée(s).")
            Else
                UserMessage.MessageCritical("Traitement interrompu", "Le lot n°" & resultat.LotEnErreur & " a échoué et a été annulé : " & resultat.Erreur &
                                            Environment.NewLine & resultat.NombreExecutees & " instruction(s) exécutée(s) sur " & resultat.NombreInstructions & ".")
            End If
        Finally
            Btn_Quitter.Enabled = True
            ctlSqlFile.TextEnabled = True
            btnTraitement.Enabled = True
        End Try

    End Sub

#End Region

End Class
End Namespace
