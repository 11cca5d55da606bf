Namespace Global.Lordaren.Elevage.Objets.MajIC

    ''' <summary>
    ''' Kind of an element of the update grid. The screens name each kind twice: Titre and Fenetre
    ''' are one kind, Fichier and Procedure the other.
    ''' </summary>
    Public Enum TypePanel
        Titre = 0
        Fenetre = Titre
        Fichier = 1
        Procedure = Fichier
    End Enum

    ''' <summary>
    ''' Information shown on a file panel of the update grid.
    ''' </summary>
    Public Enum TypeInfoAffiche
        Date_MAJ = 0
        Durée_exec = 1
        Nombre_enrg = 2
    End Enum

    ''' <summary>
    ''' How a table is emptied before it is reloaded.
    ''' </summary>
    Public Enum ModeEffacement
        NonDefini = 0
        Aucun = 1
        SqlEffacement = 2
        Total = 3
    End Enum

    ''' <summary>
    ''' How the tables of an element are reloaded.
    ''' </summary>
    Public Enum ModeRechargement
        ParTransaction = 0
        ParLot = 1
    End Enum

    ''' <summary>
    ''' Connection on which an SQL instruction is run.
    ''' </summary>
    Public Enum ConnexionRechargement
        Inconnu = 0
        InfocentreEDE67 = 1
        InfocentreEDE68 = 2
        InfocentreEDE52 = 3
        Infocentre3CE = 4
        InfocentreOS = 5
        InfocentreICC = 6
        InfocentreGDS67 = 7
        InfocentreGDS68 = 8
        RechargementEsi = 9
    End Enum

End Namespace
