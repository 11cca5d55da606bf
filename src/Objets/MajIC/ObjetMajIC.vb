Imports GallaTor.UI.Core

Namespace Global.Lordaren.Elevage.Objets.MajIC

    ''' <summary>
    ''' What elements, tables and instructions share: an identity that survives Copy, the state
    ''' against the last load or save, the deletion mark, and the results the update run writes.
    ''' </summary>
    Public MustInherit Class ObjetMajIC

        Private _ObjectId As Guid = Guid.NewGuid()
        ' Signature at the last load or save; Nothing while the object has never been stored.
        Private _Original As String
        Private _Supprime As Boolean

        Public ReadOnly Property ObjectId As Guid
            Get
                Return _ObjectId
            End Get
        End Property

        ''' <summary>
        ''' Database id; 0 while the object has no row.
        ''' </summary>
        Protected Friend MustOverride Property Id As Integer

        Public ReadOnly Property EstPersistant As Boolean
            Get
                Return Id > 0
            End Get
        End Property

        ''' <summary>
        ''' True when a field, or a child list, changed since the last load or save.
        ''' </summary>
        Public ReadOnly Property IsDirty As Boolean
            Get
                Return _Original Is Nothing OrElse _Original <> Signature()
            End Get
        End Property

        Friend ReadOnly Property EstSupprime As Boolean
            Get
                Return _Supprime
            End Get
        End Property

        ''' <summary>
        ''' Marks the object; its row goes at the next save of the object or of its parent.
        ''' </summary>
        Public Function Delete() As Boolean
            _Supprime = True
            Return True
        End Function

        Public Property DateMajOk As Date
        Public Property NombreEnregristrements As Integer
        Public Property DureeExecution As String = String.Empty

        Public ReadOnly Property LibelleMajOk As String
            Get
                Return If(DateMajOk = Nothing, "N/A", DateMajOk.ToString("dd/MM/yyyy HH:mm", Globalization.CultureInfo.InvariantCulture))
            End Get
        End Property

        ''' <summary>
        ''' 0 is none, -1 stands for several tables.
        ''' </summary>
        Public ReadOnly Property LibelleNombreEnregristrements As String
            Get
                Select Case NombreEnregristrements
                    Case 0 : Return "N/A"
                    Case -1 : Return "multi-table"
                    Case Else : Return NombreEnregristrements.ToString("#,##0", Globalization.CultureInfo.CurrentCulture)
                End Select
            End Get
        End Property

        ''' <summary>
        ''' The object's own stored fields, as one string.
        ''' </summary>
        Friend MustOverride Function Champs() As String

        ''' <summary>
        ''' The children that are saved with the object, and whose changes make it dirty.
        ''' </summary>
        Friend Overridable ReadOnly Property Enfants As IEnumerable(Of ObjetMajIC)
            Get
                Return Enumerable.Empty(Of ObjetMajIC)()
            End Get
        End Property

        ''' <summary>
        ''' The stored fields and children, as one string that changes when any of them does.
        ''' </summary>
        Private Function Signature() As String
            Return Joindre(Champs(), Joindre(Enfants.Select(Function(o) o.ObjectId.ToString() & o.Signature()).ToArray()))
        End Function

        Friend Sub MarquerEnregistre()
            For Each enfant In Enfants
                enfant.MarquerEnregistre()
            Next
            _Original = Signature()
        End Sub

        Protected Shared Function Joindre(ParamArray valeurs() As Object) As String
            Return String.Join(ChrW(31), valeurs)
        End Function

        ''' <summary>
        ''' Reads the results the update run wrote.
        ''' </summary>
        Friend Sub LireResultats(r As IDataRecord)
            DateMajOk = If(IsDBNull(r("date_maj_ok")), Nothing, CDate(r("date_maj_ok")))
            NombreEnregristrements = CInt(r("nombre_enregistrements"))
            DureeExecution = CStr(r("duree_execution"))
        End Sub

        ''' <summary>
        ''' Tells the user why the object is refused, and returns False for Validate.
        ''' </summary>
        Protected Shared Function Refuser(message As String) As Boolean
            UserMessage.MessageCritical("Saisie incomplète", message)
            Return False
        End Function

    End Class

End Namespace
