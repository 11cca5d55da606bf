Imports System.ComponentModel.Design
Imports GallaTor.Winforms.KryptonToolkit.Controls
Imports Lordaren.Elevage.Objets.Belterex
Imports Lordaren.Elevage.Winforms.KryptonToolkit.Controls.Belterex
Imports Lordaren.Elevage.Winforms.KryptonToolkit.Controls.Belterex.Design

''' <summary>
''' BovinSelector, LabeledBovinSelector and their smart tags.
''' </summary>
Public Class BelterexTests

    ''' <summary>
    ''' Types <paramref name="texte"/> into a box as the keyboard would: KeyPress filters and
    ''' changes each character, which then replaces the selection within MaxLength. Then the
    ''' focus moves on, as the tab that the box sends itself does (SendKeys needs a window
    ''' manager, which Xvfb lacks).
    ''' </summary>
    Private Shared Sub Taper(box As TextBox, texte As String)
        box.Focus()
        Application.DoEvents()
        For Each c In texte
            Dim e As New KeyPressEventArgs(c)
            ' OnKeyPress is protected, so it is reached by reflection; the call dispatches to the
            ' box's own override and KeyPress handlers, which may set Handled or change KeyChar
            ' before the character is inserted.
            GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {e})
            ' This mirrors the box's length limit: with MaxLength 12, twelve characters and
            ' nothing selected, 12 - 0 < 12 fails and the character is dropped, while a selection
            ' makes room by being replaced.
            If Not e.Handled AndAlso box.TextLength - box.SelectionLength < box.MaxLength Then box.SelectedText = e.KeyChar
        Next
        ' Moving focus to the next control makes the box lose focus, so whatever the selector does
        ' on leaving a box runs here; DoEvents then lets the queued messages be processed.
        box.FindForm().SelectNextControl(box, True, True, True, True)
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub TypingAndLeavingTheBoxesGivesTheIdentifier()
        Dim labeled As New LabeledBovinSelector With {.LabelText = "Bovin"}
        Dim selector = labeled.ctlBovin
        Dim pays = CType(selector.Controls("txtPaysBovin"), TextBox)
        Dim numero = CType(selector.Controls("txtNumBovin"), TextBox)
        Dim changements As New List(Of Object)
        AddHandler labeled.BovinChanged, Sub(s, e) changements.Add(s)
        Using f As New Form()
            f.Controls.Add(labeled)
            ' The button gives Taper a control to move focus to, so the boxes can be left.
            f.Controls.Add(New Button With {.Top = 40})
            f.Show()
            ' Before anything is typed, the country box starts at FR.
            Assert.Equal("FR", labeled.Bovin.CodePays)
            Taper(pays, "b1e")
            ' Digits are dropped from the country and letters upper-cased: typing b1e gives BE,
            ' and the number stays empty.
            Assert.Equal({"BE", ""}, {labeled.Bovin.CodePays, labeled.Bovin.NumeroNational})
            Assert.Equal(12, selector.MaxLength)
            ' The letter and the space are filtered out and the rest is cut at the 12 characters
            ' allowed for BE: 12a 3456789012345 gives 123456789012.
            Taper(numero, "12a 3456789012345")
            Assert.Equal("123456789012", labeled.Bovin.NumeroNational)
            ' Two changes so far, one per box left, each sent with the labeled control as sender
            ' rather than the inner selector.
            Assert.Equal({labeled, labeled}, changements)
            Taper(pays, "fr")
            ' Going back to FR cuts the stored number to its first ten digits, 1234567890.
            Assert.Equal({"FR", "1234567890"}, {labeled.Bovin.CodePays, labeled.Bovin.NumeroNational})
            Taper(numero, "1234567890")
            ' Retyping the same ten digits raises nothing more, so the count stays at three.
            Assert.Equal(3, changements.Count)
            selector.AllowLetterInNumBovin = True
            Taper(numero, "ab")
            ' Allowed letters are upper-cased, and the expected AB shows that the ten digits were
            ' replaced rather than kept in front.
            Assert.Equal("AB", labeled.Bovin.NumeroNational)
        End Using
    End Sub

    <Fact>
    Public Sub SettingTheIdentifierCutsTheNumberAndRaisesNothing()
        Dim selector As New BovinSelector()
        Dim changements = 0
        AddHandler selector.BovinChanged, Sub(s, e) changements += 1
        Dim source As New IdentifiantBovin("FR", "123456789012")
        ' Assigning the identifier cuts the FR number to ten digits in the selector while the
        ' source object keeps all twelve, and, like the two assignments below, raises no
        ' BovinChanged.
        selector.Bovin = source
        Assert.Equal("1234567890", selector.Bovin.NumeroNational)
        Assert.Equal("123456789012", source.NumeroNational)
        ' Nothing gives an empty country and number, and with no country the number box allows 12
        ' characters.
        selector.Bovin = Nothing
        Assert.Equal({"", ""}, {selector.Bovin.CodePays, selector.Bovin.NumeroNational})
        Assert.Equal(12, selector.MaxLength)
        ' ResetBovin goes back to FR with an empty number.
        selector.ResetBovin()
        Assert.Equal({"FR", ""}, {selector.Bovin.CodePays, selector.Bovin.NumeroNational})
        Assert.Equal(0, changements)
        ' The inner boxes follow the selector's height.
        selector.Height = 80
        Assert.Equal(selector.Controls("txtPaysBovin").Height, selector.Height)
    End Sub

    <Fact>
    Public Sub HiddenLabelLeavesTheWidthToTheSelector()
        Dim labeled As New LabeledBovinSelector With {.Width = 10}
        ' The label and the selector share the whole width; once the label is hidden the selector
        ' is docked Fill and takes all of it.
        Assert.Equal(labeled.lblTitre.Width + labeled.ctlBovin.Width, labeled.Width)
        labeled.ShowLabel = False
        Assert.False(labeled.lblTitre.Visible)
        Assert.Equal(DockStyle.Fill, labeled.ctlBovin.Dock)
        labeled.Width = 10
        Assert.Equal(labeled.ctlBovin.Width, labeled.Width)
        ' PaysBovinEnabled on the labeled control is passed on to the inner selector.
        labeled.PaysBovinEnabled = False
        Assert.False(labeled.ctlBovin.PaysBovinEnabled)
    End Sub

    <Fact>
    Public Sub SmartTagsSetTheirControlUnderTheirHeaders()
        Dim selector As New BovinSelector()
        Dim labeled As New LabeledBovinSelector()
        Dim listes As DesignerActionList() = {New BovinSelectorActionList(selector), New LabeledBovinSelectorActionList(labeled)}
        For Each liste In listes
            Dim elements = liste.GetSortedActionItems().Cast(Of DesignerActionItem)().ToList()
            Dim entetes = elements.OfType(Of DesignerActionHeaderItem)().Select(Function(h) h.Category).ToList()
            ' Every property item must belong to a category that one of the list's headers
            ' carries, and its MemberName must be a property of the action list itself, since the
            ' designer looks the property up by that name.
            For Each prop In elements.OfType(Of DesignerActionPropertyItem)()
                Assert.Contains(prop.Category, entetes)
                Assert.NotNull(liste.GetType().GetProperty(prop.MemberName))
            Next
        Next
        Dim bovin = CType(listes(0), BovinSelectorActionList)
        ' Values set through the action lists reach the controls themselves.
        bovin.NumeroBovinEnabled = False
        bovin.BackStyleType = BackStyleType.Transparent
        Assert.False(selector.NumeroBovinEnabled)
        Assert.Equal(BackStyleType.Transparent, selector.BackStyleType)
        Dim etiquette = CType(listes(1), LabeledBovinSelectorActionList)
        etiquette.LabelText = "Animal"
        etiquette.ShowLabel = False
        Assert.Equal({"Animal", "False"}, {labeled.LabelText, CStr(labeled.ShowLabel)})

        ' A design surface creates each control as the forms designer would; the first action list
        ' of its designer must be named after the control type plus ActionList.
        Using surface As New DesignSurface(GetType(Form))
            Dim hote = CType(surface.GetService(GetType(IDesignerHost)), IDesignerHost)
            For Each type In {GetType(BovinSelector), GetType(LabeledBovinSelector)}
                Dim designer = CType(hote.GetDesigner(hote.CreateComponent(type)), ComponentDesigner)
                Assert.Equal(type.Name & "ActionList", designer.ActionLists(0).GetType().Name)
            Next
        End Using
    End Sub

End Class
