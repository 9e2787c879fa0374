Imports Autodesk.Revit.UI
Imports GalvoLio.Revit.TrussRT.Commands

Public Class TrussDatabaseManagerTests

    ''' <summary>
    ''' A type made from other chord profiles goes into both Common families; a deleted one leaves
    ''' every family of the group.
    ''' </summary>
    <Fact>
    Public Sub CreatedAndDeletedTypesAreInTheSavedModel()
        Dim uiApp = Model.Open()
        ' The handler's steps run in order: select the Common group, start a type from
        ' 45x145-45x145-45x95-45x95, swap its bottom chord, confirm, delete
        ' 45x195-45x145-45x95-45x95, and close with OK.
        Ui.When(Of DialogTrussDatabaseManager)(
            Sub(d)
                d.RadioButtonGroupCommon.PerformClick()
                d.ListViewTypes.Items("45x145-45x145-45x95-45x95").Selected = True
                d.ButtonCreate.PerformClick()
                Assert.False(d.RadioButtonTypeFloor.Enabled)
                d.cbBottomChords.SelectedIndex = d.cbBottomChords.FindStringExact("Timber Profile: 45x195")
                ' Changing only the bottom chord to 45x195 rewrites the second part of the
                ' composed name, so 45x145-45x145-… becomes 45x145-45x195-….
                Assert.Equal("45x145-45x195-45x95-45x95", d.TextBoxTypeName.Text)
                d.ButtonCreateOK.PerformClick()
                ' Clearing the selection makes the type picked next the only one selected when
                ' Delete is clicked.
                d.ListViewTypes.SelectedItems.Clear()
                d.ListViewTypes.Items("45x195-45x145-45x95-45x95").Selected = True
                d.ButtonDelete.PerformClick()
                d.ButtonOK.PerformClick()
            End Sub)
        Ui.Answer("OK")
        Ui.Answer("Yes")
        Ui.Answer("OK")

        Dim result = New TrussDatabaseManager().Start(uiApp, Nothing, False)

        Assert.True(Ui.Done())
        Assert.Equal(Result.Succeeded, result)
        Dim doc = Model.Saved(uiApp)
        ' Both families of the Common group end with the same two sorted names, the source type
        ' and the created one; neither keeps the deleted type.
        Assert.Equal({"45x145-45x145-45x95-45x95", "45x145-45x195-45x95-45x95"}, Model.TypeNames(doc, "TrussB_Common"))
        Assert.Equal({"45x145-45x145-45x95-45x95", "45x145-45x195-45x95-45x95"}, Model.TypeNames(doc, "TrussB_Common 2 Panels"))
    End Sub

    ''' <summary>
    ''' On a model without truss types the editors end at once; the callback of the caller runs
    ''' once first.
    ''' </summary>
    <Fact>
    Public Sub ModelWithoutTrussTypesEndsTheEditors()
        Dim uiApp = Model.Open("House.xml")
        Dim calls = 0
        Ui.Answer("OK")

        ' The callback counts its runs. Exactly one run is expected, even though the manager
        ' returns Cancelled on this model without truss types.
        Dim manager = New TrussDatabaseManager().Start(uiApp, Sub() calls += 1, False)
        ' The design settings editor is started through Core by action name, so its failure is
        ' read from Result and message below.
        Dim core As New Core With {.uiApp = uiApp, .action = "TrussDesignSettings"}
        core.StartProtected()

        Assert.True(Ui.Done())
        Assert.Equal(Result.Cancelled, manager)
        Assert.Equal(1, calls)
        Assert.Equal(Result.Failed, core.Result)
        Assert.StartsWith("No truss types found in model.", core.message)
    End Sub

End Class
