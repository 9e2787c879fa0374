Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI

''' <summary>
''' Framing between the two parallel rafters of the sample house, 30 ft apart and 12.5 ft long.
''' </summary>
Public Class FrameTwoBeamsTests

    ''' <summary>
    ''' The members the saved model holds besides the rafters: type name, start along the first
    ''' rafter, end x, comments.
    ''' </summary>
    Private Shared Function SavedMembers(uiApp As UIApplication) As List(Of Object())
        ' Ids above 51 leave out the two rafters, 50 and 51. The start is measured as the distance
        ' from (0, 0, 10), and the end x is read from end point 1.
        Return New FilteredElementCollector(Model.Saved(uiApp)).OfClass(GetType(FamilyInstance)).Cast(Of FamilyInstance)() _
            .Where(Function(m) m.Id.IntegerValue > 51).Select(Function(m) New Object() {
                m.Symbol.Name, Math.Round(CType(CType(m.Location, LocationCurve).Curve, Line).Origin.DistanceTo(New XYZ(0, 0, 10)), 6),
                Math.Round(CType(CType(m.Location, LocationCurve).Curve, Line).GetEndPoint(1).X, 6), m.LookupParameter("Comments").AsString()}).ToList()
    End Function

    <Fact>
    Public Sub FrameTwoBeamsPlacesTheChosenTypeFromTheOffsetWithTheMembersName()
        Dim uiApp = Model.Open("House.xml")
        ' The rafters are queued as picks in this order: 50 first, then 51.
        uiApp.ActiveUIDocument.Selection.QueuePick("50")
        uiApp.ActiveUIDocument.Selection.QueuePick("51")
        Ui.When(Of Forms.FormFrameTwoBeams)(Sub(d)
                                                d.ComboBoxBeamType.SelectedItem = "Rectangular Timber: 75x200"
                                                d.RadioButtonJustificationBeginning.Checked = True
                                                d.TextBoxOffset.GuiValue = 2.5
                                                d.TextBoxSpacing.GuiValue = 5.0
                                                ' Even with Number set to 0, the saved members fill
                                                ' the rafter from the 2.5 ft offset in 5 ft steps to
                                                ' its 12.5 ft length: 2.5, 7.5 and 12.5.
                                                d.TextBoxNumber.Text = "0"
                                                d.TextBoxFramingMember.Text = "Outlooker"
                                                d.ButtonOK.PerformClick()
                                            End Sub)

        Assert.Equal(Result.Succeeded, TrussModelTests.Run(uiApp, "FrameTwoBeams").Result)

        Assert.True(Ui.Done())
        ' Every member ends at x = 30, at the second rafter 30 ft away, and carries the framing
        ' member text in Comments.
        Assert.Equal({New Object() {"75x200", 2.5, 30.0, "Outlooker"}, New Object() {"75x200", 7.5, 30.0, "Outlooker"}, New Object() {"75x200", 12.5, 30.0, "Outlooker"}},
                     SavedMembers(uiApp))
    End Sub

    ''' <summary>
    ''' A size the rafters' family lacks becomes a new type of it; the members start at the offset.
    ''' </summary>
    <Fact>
    Public Sub FrameTwoBeamsBySizeMakesTheMissingType()
        Dim uiApp = Model.Open("House.xml")
        uiApp.ActiveUIDocument.Selection.QueuePick("50")
        uiApp.ActiveUIDocument.Selection.QueuePick("51")
        Ui.When(Of DialogConfigFrameTwoBeams)(Sub(d)
                                                  ' This dialog takes millimetres: 60 × 220 is a size
                                                  ' the rafters' family does not have yet.
                                                  d.TextBoxBeamB.Text = "60"
                                                  d.TextBoxBeamH.Text = "220"
                                                  ' 1524 mm is 5 ft; with offset 0 the members start
                                                  ' at 0, 5 and 10, and 15 would pass the 12.5 ft
                                                  ' rafter.
                                                  d.TextBoxSpacing.Text = "1524"
                                                  d.TextBoxOffset.Text = "0"
                                                  d.OK_Button.PerformClick()
                                              End Sub)

        Assert.Equal(Result.Succeeded, TrussModelTests.Run(uiApp, "FrameTwoBeamsBySize").Result)

        Assert.True(Ui.Done())
        Assert.Equal({0.0, 5.0, 10.0}, SavedMembers(uiApp).Select(Function(m) CDbl(m(1))))
        ' Every member uses the new 60x220 type rather than an existing one.
        Assert.True(SavedMembers(uiApp).All(Function(m) CStr(m(0)) = "60x220"))
        ' Single also checks that only one 60x220 type was made.
        Dim sized = New FilteredElementCollector(Model.Saved(uiApp)).OfClass(GetType(FamilySymbol)).Cast(Of FamilySymbol)().Single(Function(s) s.Name = "60x220")
        ' h is stored in feet: 220 / 304.8 ≈ 0.7218, compared to 9 decimal places.
        Assert.Equal(220 / 304.8, sized.LookupParameter("h").AsDouble(), 9)
    End Sub

End Class
