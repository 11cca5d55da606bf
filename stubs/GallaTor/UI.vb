' Stand-in for the GallaTor framework, written for this project: combo items and user messages.

Namespace GallaTor.UI.Core

    ''' <summary>An entry of a combo: an id, the text shown and the object it stands for.</summary>
    Public Class ComboItem(Of TId, TDesc)

        Private ReadOnly _Id As TId
        Private ReadOnly _Description As TDesc
        Private ReadOnly _Model As Object

        Public Sub New(id As TId, description As TDesc)
            Me.New(id, description, id)
        End Sub

        Public Sub New(id As TId, description As TDesc, model As Object)
            _Id = id
            _Description = description
            _Model = model
        End Sub

        Public ReadOnly Property Id As TId
            Get
                Return _Id
            End Get
        End Property

        Public ReadOnly Property Description As TDesc
            Get
                Return _Description
            End Get
        End Property

        Public ReadOnly Property Model As Object
            Get
                Return _Model
            End Get
        End Property

    End Class

    Public Class ComboItemCollection(Of TId, TDesc, TItem As ComboItem(Of TId, TDesc))
        Inherits System.Collections.ObjectModel.Collection(Of TItem)

        Private ReadOnly _AddEmptyItem As Boolean

        ''' <param name="addEmptyItem">Only kept; no empty item is added.</param>
        Public Sub New(addEmptyItem As Boolean)
            _AddEmptyItem = addEmptyItem
        End Sub

    End Class

    Public Enum MessageQuestionType
        YesNo
        Warning
    End Enum

    Public Enum UserMessageResponse
        Yes
        No
    End Enum

    ''' <summary>Message boxes shown to the user.</summary>
    Public NotInheritable Class UserMessage

        Private Sub New()
        End Sub

        ''' <summary>Test seam: when set, called with (title, text) instead of showing any box.</summary>
        Public Shared Property Responder As Func(Of String, String, UserMessageResponse)

        Public Shared Function MessageQuestion(type As MessageQuestionType, title As String, text As String) As UserMessageResponse
            If Responder IsNot Nothing Then Return Responder(title, text)
            Dim icon As MessageBoxIcon = If(type = MessageQuestionType.Warning, MessageBoxIcon.Warning, MessageBoxIcon.Question)
            If MessageBox.Show(text, title, MessageBoxButtons.YesNo, icon) = DialogResult.Yes Then
                Return UserMessageResponse.Yes
            End If
            Return UserMessageResponse.No
        End Function

        Public Shared Sub MessageCritical(title As String, text As String)
            Informer(title, text, MessageBoxIcon.Error)
        End Sub

        Public Shared Sub MessageInformation(title As String, text As String)
            Informer(title, text, MessageBoxIcon.Information)
        End Sub

        Private Shared Sub Informer(title As String, text As String, icon As MessageBoxIcon)
            If Responder IsNot Nothing Then
                Responder.Invoke(title, text)
            Else
                MessageBox.Show(text, title, MessageBoxButtons.OK, icon)
            End If
        End Sub

    End Class

End Namespace

Namespace GallaTor.UI.Specialized

    Public Class StringComboItem
        Inherits GallaTor.UI.Core.ComboItem(Of String, String)

        Public Sub New(id As String, description As String)
            MyBase.New(id, description)
        End Sub

    End Class

    Public Class StringComboItemCollection
        Inherits GallaTor.UI.Core.ComboItemCollection(Of String, String, StringComboItem)

        Public Sub New()
            MyBase.New(False)
        End Sub

        Public Overloads Sub Add(id As String, description As String)
            MyBase.Add(New StringComboItem(id, description))
        End Sub

    End Class

End Namespace
