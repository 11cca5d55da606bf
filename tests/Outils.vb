Imports GallaTor.UI.Core
Imports Lordaren.Elevage.Objets.MajIC
Imports Lordaren.Elevage.Winforms.KryptonToolkit.Forms.MajIC
Imports Microsoft.Extensions.DependencyInjection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: a clean database, the messages the user would have seen, and a way to
''' answer a modal dialog from inside its own message loop.
''' </summary>
Friend Module Outils

    ''' <summary>
    ''' Empties the tables and the schema of the test procedures, and answers every message with
    ''' <paramref name="reponse"/>, keeping its title and text.
    ''' </summary>
    Friend Function Preparer(Optional reponse As UserMessageResponse = UserMessageResponse.No) As List(Of String)
        Executer("TRUNCATE ic_element, ic_table, ic_instruction, ic_programmation RESTART IDENTITY CASCADE; DROP SCHEMA IF EXISTS essai CASCADE; CREATE SCHEMA essai")
        Dim messages As New List(Of String)
        UserMessage.Responder = Function(titre, texte)
                                    messages.Add(titre & " | " & texte)
                                    Return reponse
                                End Function
        Return messages
    End Function

    ''' <summary>
    ''' The services as the host builds them.
    ''' </summary>
    Friend Function Services() As IServiceProvider
        Return New ServiceCollection().AddTransient(Of MajElement)().AddTransient(Of MajTable)().AddTransient(Of MajInstruction)().BuildServiceProvider()
    End Function

    Friend Function Executer(sql As String) As Object
        Using cnx = BaseMajIC.Ouvrir(), cmd = BaseMajIC.Commande(cnx, Nothing, sql)
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Friend Function Compter(sql As String) As Integer
        Return CInt(Executer(sql))
    End Function

    ''' <summary>
    ''' Runs <paramref name="action"/>, which opens a modal dialog of type T, and hands that dialog
    ''' to <paramref name="pilote"/> once it is shown.
    ''' </summary>
    Friend Sub Piloter(Of T As Form)(action As Action, pilote As Action(Of T))
        Dim minuterie As New Timer With {.Interval = 50}
        AddHandler minuterie.Tick, Sub()
                                       Dim dialogue = Application.OpenForms.OfType(Of T)().LastOrDefault(Function(f) f.Visible)
                                       If dialogue Is Nothing Then Return
                                       minuterie.Stop()
                                       pilote(dialogue)
                                   End Sub
        minuterie.Start()
        Try
            action()
        Finally
            minuterie.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Types into <paramref name="ctl"/> as a user would: focus, the change, then focus moves on,
    ''' so that Leave and the bindings' validation run.
    ''' </summary>
    Friend Sub Saisir(ctl As Control, saisie As Action)
        ctl.Focus()
        Application.DoEvents()
        saisie()
        ctl.FindForm().SelectNextControl(ctl, True, True, True, True)
        Application.DoEvents()
    End Sub

    Friend Sub DoubleCliquer(ctl As Control)
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctl, {EventArgs.Empty})
    End Sub

End Module
