' Stand-in for the GallaTor framework, written for this project: enums, logging and extension methods.

Namespace GallaTor.Winforms.Core

    Public Class BaseUserControl
        Inherits UserControl
    End Class

    Public Enum InitialFormPosition
        CenterOwner = 0
        CenterOnOwner = 0
        CenterScreen = 1
    End Enum

End Namespace

Namespace GallaTor.Common

    Public Enum LogMode
        Debug
        DebugStart
        Log
    End Enum

    Public NotInheritable Class MessageLogger

        Private Sub New()
        End Sub

        ''' <summary>Writes "[mode] message" as one line to the trace listeners.</summary>
        Public Shared Sub Logger(mode As LogMode, message As String)
            System.Diagnostics.Trace.WriteLine("[" & mode.ToString() & "] " & message)
        End Sub

    End Class

End Namespace

Namespace GallaTor.Objets.Core

    Public Enum ModeMajObjet
        Indefini = 0
        Consultation = 1
        Creation = 2
        Ajout = 2
        Modification = 3
    End Enum

    Public Enum ActionRealiseSurObjet
        Indefini = 0
        Consultation = 1
        Creation = 2
        Creer = 2
        Modification = 3
        Modifier = 3
        Annulation = 4
        Effacement = 5
        Archivage = 6
        Activation = 7
    End Enum

End Namespace

Namespace GallaTor.Extensions

    Public Module GallaTorExtensions

        <System.Runtime.CompilerServices.Extension>
        Public Function ToFormatInvariant(format As String, ParamArray args As Object()) As String
            Return String.Format(System.Globalization.CultureInfo.InvariantCulture, format, args)
        End Function

        <System.Runtime.CompilerServices.Extension>
        Public Function ToCustomString(value As Integer, format As String) As String
            Return value.ToString(format, System.Globalization.CultureInfo.CurrentCulture)
        End Function

        ''' <summary>Index of the first item whose ObjectId property equals objectId, else -1.</summary>
        <System.Runtime.CompilerServices.Extension>
        Public Function FindObjectIndexByGuid(Of T)(list As IList(Of T), objectId As Guid) As Integer
            If list Is Nothing Then Return -1
            For i As Integer = 0 To list.Count - 1
                Dim item As Object = list(i)
                If item IsNot Nothing AndAlso objectId.Equals(item.ObjectId) Then Return i
            Next
            Return -1
        End Function

    End Module

End Namespace
