Imports System.Configuration
Imports GallaTor.Objets.Core
Imports Lordaren.Elevage.Objets.MajIC
Imports Lordaren.Elevage.Winforms.KryptonToolkit.Controls.Belterex
Imports Lordaren.Elevage.Winforms.KryptonToolkit.Controls.MajIC
Imports Lordaren.Elevage.Winforms.KryptonToolkit.Forms.MajIC
Imports Microsoft.Extensions.DependencyInjection

''' <summary>
''' The host's part: builds the services, reads the connection setting, and opens the screen that
''' the first word of the command line names.
''' </summary>
Module Program

    ''' <summary>
    ''' Windows Forms needs its UI thread in a single-threaded apartment, so Main must keep this
    ''' attribute.
    ''' </summary>
    <STAThread>
    Sub Main(args As String())
        Application.EnableVisualStyles()
        ' Looks up the "MajIC" entry of the application's connection strings; the result is
        ' Nothing when the configuration has no such entry.
        Dim setting = ConfigurationManager.ConnectionStrings("MajIC")
        ' The environment variable wins. When MAJIC_CONNECTION is set, BaseMajIC keeps the value
        ' it read from it and the configuration entry is ignored.
        If setting IsNot Nothing AndAlso Environment.GetEnvironmentVariable("MAJIC_CONNECTION") Is Nothing Then
            BaseMajIC.ChaineConnexion = setting.ConnectionString
        End If
        ' The three forms are registered as transient, so each GetRequiredService call builds a
        ' fresh instance.
        Dim services As IServiceProvider = New ServiceCollection().
            AddTransient(Of MajElement)().
            AddTransient(Of MajTable)().
            AddTransient(Of MajInstruction)().
            BuildServiceProvider()

        ' The element that "element <id>" and "panel <id>" name.
        Dim elt As Element = If(args.Length > 1, Element.Load(CInt(args(1))), Nothing)
        ' An id that matches no row stops the program with exit code 1 before any window opens. A
        ' screen is never shown with an empty element.
        If args.Length > 1 AndAlso elt Is Nothing Then
            Console.Error.WriteLine("Aucun élément {0} dans la base.", args(1))
            Environment.ExitCode = 1
            Return
        End If

        ' The first argument picks the screen. With no arguments the empty string falls through to
        ' the usage message.
        Select Case If(args.Length > 0, args(0), String.Empty)
            Case "element"
                Dim fElement = services.GetRequiredService(Of MajElement)()
                fElement.ModeAdmin = True
                ' With an id, the stored element opens in modification mode; without one, a blank
                ' element opens in add mode.
                If args.Length > 1 Then
                    fElement.LoadElement(elt, ModeMajObjet.Modification)
                Else
                    ' A new file element, as the grid's empty cell makes it.
                    fElement.LoadElement(New MajICPanel(1, 1).CurrentElement, ModeMajObjet.Ajout)
                End If
                ' Writes each update the form reports to the console, with its action and the
                ' element's id.
                AddHandler fElement.ElementUpdated, Sub(s, e) Console.WriteLine("{0}: élément {1}", e.Action, e.CurrentElement.IdElement)
                Application.Run(fElement)
            Case "panel"
                ' For "panel", elt is Nothing when no id was given, because Load only runs when a
                ' second argument exists.
                Dim panel As New MajICPanel(elt) With {.Location = New Point(12, 12)}
                ' An optional third argument picks the programme the panel shows, e.g. "panel 4 7"
                ' shows element 4 under programme 7.
                If args.Length > 2 Then panel.ProgrammeAffiche = New RefProgramme With {.IdProgramme = CInt(args(2))}
                Application.Run(Hote("MajICPanel", panel))
            Case "sqlfile"
                Application.Run(New ProcessSqlFile())
            Case "bovin"
                Dim bovin As New LabeledBovinSelector With {.LabelText = "Bovin", .Location = New Point(12, 12), .Width = 220}
                AddHandler bovin.BovinChanged, Sub(s, e) Console.WriteLine("{0} / {1}", bovin.Bovin.CodePays, bovin.Bovin.NumeroNational)
                Application.Run(Hote("LabeledBovinSelector", bovin))
            Case Else
                ' Unknown or missing commands end with exit code 2, which keeps them apart from
                ' the missing-element exit code 1.
                Console.Error.WriteLine("usage: Example.exe element [id] | panel <id> [programme] | sqlfile | bovin")
                Environment.ExitCode = 2
        End Select
    End Sub

    ''' <summary>
    ''' Wraps one control in a bare 260×60 client-area form titled with its name, so controls can be
    ''' run on their own like forms.
    ''' </summary>
    Private Function Hote(titre As String, ctl As Control) As Form
        Dim f As New Form With {.Text = titre, .ClientSize = New Size(260, 60)}
        f.Controls.Add(ctl)
        Return f
    End Function

End Module
