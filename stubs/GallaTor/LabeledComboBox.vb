' Stand-in for the GallaTor framework, written for this project: a labeled drop-down list of combo items.

Namespace GallaTor.Winforms.KryptonToolkit.Controls

    ''' <summary>
    ''' A label and a drop-down list. The items are objects with Id, Description and Model
    ''' properties; SelectedValue is the Id of the selected item.
    ''' </summary>
    Public Class LabeledComboBox
        Inherits LabeledControl

        Private ReadOnly _Combo As ComboBox

        ''' <summary>
        ''' Raised when the selection changes to an item (the "SelectedValue" binding listens to it).
        ''' Not raised when the selection becomes empty: Mono's Binding would then write DBNull into
        ''' the bound property and throw.
        ''' </summary>
        Public Event SelectedValueChanged As EventHandler

        ''' <summary>Raised whenever the selection changes, the empty selection included.</summary>
        Public Event ValueChanged As EventHandler

        Public Sub New()
            _Combo = New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList, .DisplayMember = "Description", .ValueMember = "Id"}
            AddInput(_Combo)
            AddHandler _Combo.SelectedIndexChanged, AddressOf Combo_SelectedIndexChanged
        End Sub

        Public Property Titre As String
            Get
                Return Caption
            End Get
            Set(value As String)
                Caption = value
            End Set
        End Property

        Public Property ListeEnabled As Boolean
            Get
                Return _Combo.Enabled
            End Get
            Set(value As Boolean)
                _Combo.Enabled = value
            End Set
        End Property

        ''' <summary>
        ''' Lists the items, showing their Description, and selects the first one as a data-bound
        ''' combo does. The items are added one by one rather than through DataSource, because under
        ''' Mono a data-bound combo cannot keep an empty selection.
        ''' </summary>
        Public Sub Initialize(items As System.Collections.IList)
            _Combo.BeginUpdate()
            _Combo.Items.Clear()
            If items IsNot Nothing Then
                For Each item As Object In items
                    _Combo.Items.Add(item)
                Next
            End If
            _Combo.EndUpdate()
            If _Combo.Items.Count > 0 Then _Combo.SelectedIndex = 0
        End Sub

        ''' <summary>Id of the selected item; setting it selects the item whose Id equals the value, or nothing.</summary>
        <Bindable(True), Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property SelectedValue As Object
            Get
                Return ItemProperty(_Combo.SelectedItem, "Id")
            End Get
            Set(value As Object)
                Dim index As Integer = -1
                If value IsNot Nothing Then
                    For i As Integer = 0 To _Combo.Items.Count - 1
                        If value.Equals(ItemProperty(_Combo.Items(i), "Id")) Then
                            index = i
                            Exit For
                        End If
                    Next
                End If
                If _Combo.SelectedIndex <> index Then _Combo.SelectedIndex = index
            End Set
        End Property

        ''' <summary>Model of the selected item, Nothing when none.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property SelectedModel As Object
            Get
                Return ItemProperty(_Combo.SelectedItem, "Model")
            End Get
        End Property

        ''' <summary>Selects the first item, when there is one, and raises the change events.</summary>
        Public Sub SelectFirstItem()
            If _Combo.Items.Count = 0 Then Return
            If _Combo.SelectedIndex = 0 Then
                OnSelectionChanged()
            Else
                _Combo.SelectedIndex = 0
            End If
        End Sub

        Private Shared Function ItemProperty(item As Object, name As String) As Object
            If item Is Nothing Then Return Nothing
            Dim prop As PropertyDescriptor = TypeDescriptor.GetProperties(item)(name)
            If prop Is Nothing Then Return Nothing
            Return prop.GetValue(item)
        End Function

        Private Sub Combo_SelectedIndexChanged(sender As Object, e As EventArgs)
            OnSelectionChanged()
        End Sub

        Private Sub OnSelectionChanged()
            If _Combo.SelectedIndex >= 0 Then RaiseEvent SelectedValueChanged(Me, EventArgs.Empty)
            RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Sub

    End Class

End Namespace
