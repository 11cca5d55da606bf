Imports System.IO
Imports GallaTor.Winforms.KryptonToolkit.Controls
Imports Lordaren.Elevage.Winforms.KryptonToolkit.Forms.MajIC

''' <summary>
''' ProcessSqlFile replays an SQL file in batches, each in its own transaction.
''' </summary>
Public Class ProcessSqlFileTests

    ''' <summary>
    ''' The statements are joined with ";" and a line break, and a final ";" is added. An empty list
    ''' instead leaves the path blank. After the button runs, the button, the quit button and the
    ''' path text must all be usable again.
    ''' </summary>
    Private Shared Function Traiter(instructions As IEnumerable(Of String), tailleLot As Integer) As List(Of String)
        Dim messages = Preparer()
        Executer("CREATE TABLE essai.lignes (n integer)")
        Dim chemin = Path.GetTempFileName()
        File.WriteAllText(chemin, String.Join(";" & Environment.NewLine, instructions) & ";")
        Using f As New ProcessSqlFile()
            f.Show()
            Application.DoEvents()
            f.ctlSqlFile.NomFichier = If(instructions.Any(), chemin, "")
            CType(f.Controls("TxtNbEnrParLot"), LabeledDecimalTextBox).Value = tailleLot
            f.btnTraitement.PerformClick()
            ' And evaluates all three flags, so each must be true.
            Assert.True(f.btnTraitement.Enabled And f.Btn_Quitter.Enabled And f.ctlSqlFile.TextEnabled)
        End Using
        File.Delete(chemin)
        Return messages
    End Function

    <Fact>
    Public Sub FileIsReplayedInBatches()
        ' Five inserts with a batch size of 2 run as batches of 2, 2 and 1, and their sum is 15.
        Dim messages = Traiter(Enumerable.Range(1, 5).Select(Function(n) "INSERT INTO essai.lignes VALUES (" & n & ")"), 2)
        Assert.Equal(15, Compter("SELECT sum(n) FROM essai.lignes"))
        Assert.Contains("5 instruction(s)", messages.Single())
    End Sub

    <Fact>
    Public Sub FailingBatchIsRolledBackAndReported()
        Dim instructions = Enumerable.Range(1, 5).Select(Function(n) "INSERT INTO essai.lignes VALUES (" & n & ")").ToList()
        ' With batches of 2, the first batch adds 1 and 2 for a sum of 3. The second batch fails
        ' on its text value and is rolled back, and processing stops there. The total of 5 shows
        ' that the ';' inside the quoted comment does not split the first statement.
        instructions(3) = "INSERT INTO essai.lignes VALUES ('quatre')"
        instructions(0) = "INSERT INTO essai.lignes VALUES (1) -- 'a;b'"
        Dim messages = Traiter(instructions, 2)
        Assert.Equal(3, Compter("SELECT sum(n) FROM essai.lignes"))
        Assert.StartsWith("Traitement interrompu | Le lot n°2 a échoué", messages.Single())
        Assert.Contains("2 instruction(s) exécutée(s) sur 5", messages.Single())
    End Sub

    <Fact>
    Public Sub EmptyPathIsRefused()
        Dim messages = Traiter({}, 2)
        Assert.StartsWith("Fichier non valide", messages.Single())
    End Sub

End Class
