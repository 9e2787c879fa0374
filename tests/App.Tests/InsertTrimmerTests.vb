Imports Autodesk.Revit.DB
Imports Autodesk.Revit.DB.Structure
Imports Autodesk.Revit.UI
Imports GalvoLio.Revit.Rafter.Commands
Imports GalvoLio.Revit.Rafter.Forms

''' <summary>
''' The trimmer between two parallel rafters 4 ft apart, rising at 45° from 10 ft up the y axis.
''' </summary>
Public Class InsertTrimmerTests

    ''' <summary>
    ''' The timber family carries the Top Cut Angle instance parameter that the tests read. Rafters
    ''' 50 (x 0) and 51 (x 4) each run from (x,0,10) to (x,10,20), so each rises 10 ft over 10 ft of
    ''' run: 45°.
    ''' </summary>
    Private Const Rafters As String =
        "<element id='10' class='Family' name='Timber' category='OST_StructuralFraming'><instanceParam name='Top Cut Angle' storage='Double' value='0'/></element>" &
        "<element id='11' class='FamilySymbol' name='60x180' family='10'><param name='b' storage='Double' value='0.196850393700787'/><param name='h' storage='Double' value='0.590551181102362'/></element>" &
        "<element id='50' class='FamilyInstance' type='11' level='4' structuralType='Beam'><line start='0,0,10' end='0,10,20'/></element>" &
        "<element id='51' class='FamilyInstance' type='11' level='4' structuralType='Beam'><line start='4,0,10' end='4,10,20'/></element>"

    ''' <summary>
    ''' The 60x180 width b in feet, 60 mm; the expected offsets are derived from it.
    ''' </summary>
    Private Const B As Double = 0.196850393700787

    ''' <summary>
    ''' The one instance with an id above the two rafters, which is the trimmer the command made.
    ''' Single fails if there is none or more than one.
    ''' </summary>
    Private Shared Function Trimmer(doc As Document) As FamilyInstance
        Return New FilteredElementCollector(doc).OfClass(GetType(FamilyInstance)).Cast(Of FamilyInstance)().Single(Function(f) f.Id.Value > 51)
    End Function

    ''' <summary>
    ''' The reference plane that cuts the trimmer's start (0) or end (1). GetEndReference gives
    ''' Nothing for an uncut end, which the second test checks directly.
    ''' </summary>
    Private Shared Function EndPlane(trimmer As FamilyInstance, [end] As Integer) As ReferencePlane
        Return CType(trimmer.Document.GetElement(StructuralFramingUtils.GetEndReference(trimmer, [end])), ReferencePlane)
    End Function

    <Fact>
    Public Sub TrimmerTakesItsRotationFromAPickedRafterAndHasItsEndsCut()
        Dim uiApp = OpenModel(Rafters)
        ' The third pick, rafter 50 again, answers ButtonPickSlopeBeam.
        For Each pick In {"50", "51", "50"}
            uiApp.ActiveUIDocument.Selection.QueuePick(pick)
        Next
        Dim outcome As Result
        ' The form is answered a second time when it returns after the slope-beam pick.
        AnswerEach(Of FormTrimmer)(Sub() outcome = Runs.Run(New InsertTrimmer(), uiApp),
            Sub(form)
                form.RadioButtonPlaceOnStart.Checked = True
                form.RadioButtonHorizontalInside.Checked = True
                form.RadioButtonVerticalCut.Checked = True
                form.TextBoxVerticalOffset.Text = "0"
                form.RadioButtonCutStartByAxis.Checked = True
                form.RadioButtonRotationCustom.Checked = True
                form.ButtonPickSlopeBeam.PerformClick()
            End Sub,
            Sub(form)
                ' The rotation is taken from rafter 50's 45° slope, as −π/4.
                Assert.Equal(-Math.PI / 4, form.TextBoxRotationAngle.GuiValue, 6)
                form.RadioButtonCutEndBisection.Checked = True
                form.ButtonOK.PerformClick()
            End Sub)

        Assert.Equal(Result.Succeeded, outcome)
        Dim doc = Saved(uiApp.ActiveUIDocument.Document)
        Dim beam = Trimmer(doc)
        ' Inside the rafter system: its face on the rafters' start, across to the second rafter.
        Dim c = B / 2 / Math.Sqrt(2)
        ' The axis spans x 0 to 4, from the first rafter's axis to the second's.
        Assert.True(Axis(beam).GetEndPoint(0).IsAlmostEqualTo(New XYZ(0, c, 10 + c)) AndAlso Axis(beam).GetEndPoint(1).IsAlmostEqualTo(New XYZ(4, c, 10 + c)))
        Assert.Equal(-Math.PI / 4, beam.get_Parameter(BuiltInParameter.STRUCTURAL_BEND_DIR_ANGLE).AsDouble(), 9)
        Assert.Equal(0, beam.LookupParameter("Top Cut Angle").AsDouble(), 9)
        ' Cut along the first rafter's axis at the start, on the bisection with the second rafter at the end.
        Assert.True(EndPlane(beam, 0).Normal.CrossProduct(XYZ.BasisX).IsZeroLength())
        ' (1, √0.5, √0.5) is X plus the unit rafter direction. A sum of two unit vectors bisects
        ' the angle between them.
        Assert.True(EndPlane(beam, 1).Normal.CrossProduct(New XYZ(1, Math.Sqrt(0.5), Math.Sqrt(0.5))).IsZeroLength())
    End Sub

    <Fact>
    Public Sub VerticalTrimmerOutsideTheUpperEndIsLoweredToTheSlopeOrCutByIt()
        ' Moving and cutting are each tried on a fresh model.
        For Each move In {True, False}
            Dim uiApp = OpenModel(Rafters)
            uiApp.ActiveUIDocument.Selection.QueuePick("50")
            uiApp.ActiveUIDocument.Selection.QueuePick("51")
            AnswerEach(Of FormTrimmer)(Sub() Runs.Run(New InsertTrimmer(), uiApp),
                Sub(form)
                    form.RadioButtonPlaceOnEnd.Checked = True
                    ' Once the trimmer is placed on the end, custom rotation is no longer offered.
                    Assert.False(form.RadioButtonRotationCustom.Enabled)
                    form.RadioButtonHorizontalOutside.Checked = True
                    form.TextBoxVerticalOffset.Text = "0"
                    form.RadioButtonVerticalMove.Checked = move
                    form.RadioButtonVerticalCut.Checked = Not move
                    ' With the start uncut, an end cut like the other end is no cut either, so end
                    ' 1 has no reference.
                    form.RadioButtonCutStartNoCut.Checked = True
                    form.RadioButtonCutEndLikeOther.Checked = True
                    form.ButtonOK.PerformClick()
                End Sub)

            ' The live document is read here, not a saved copy.
            Dim beam = Trimmer(uiApp.ActiveUIDocument.Document)
            Dim c = B / 2 / Math.Sqrt(2)
            ' The upper end is at z 20, plus c for the B/2 offset along the slope. Moving lowers
            ' the trimmer by a further B/2, e.g. 20 + 0.0696 − 0.0984 ≈ 19.971 ft.
            Dim z = 20 + c - If(move, B / 2, 0)
            ' y is 10 + c, beyond the rafters' upper ends, because the trimmer is placed outside.
            Assert.True(Axis(beam).GetEndPoint(0).IsAlmostEqualTo(New XYZ(0, 10 + c, z)) AndAlso Axis(beam).GetEndPoint(1).IsAlmostEqualTo(New XYZ(4, 10 + c, z)))
            ' A moved trimmer keeps a top cut of 0; a cut one takes the 45° slope, π/4.
            Assert.Equal(If(move, 0, Math.PI / 4), beam.LookupParameter("Top Cut Angle").AsDouble(), 9)
            Assert.Null(StructuralFramingUtils.GetEndReference(beam, 1))
        Next
    End Sub

    <Fact>
    Public Sub OneBeamPickedTwiceOrCancelLeaveTheModelUnchanged()
        Dim uiApp = OpenModel(Rafters)
        Dim doc = uiApp.ActiveUIDocument.Document
        uiApp.ActiveUIDocument.Selection.QueuePick("50")
        uiApp.ActiveUIDocument.Selection.QueuePick("50")
        Dim message As String = Nothing
        ' Two picks of beam 50 make the run fail with its reason in message, and no message box is
        ' shown.
        Assert.Empty(Ui.MessagesOf(Sub() Assert.Equal(Result.Failed, Runs.Run(New InsertTrimmer(), uiApp, message))))
        Assert.Equal("Pick two different beams for the trimmer to run between.", message)

        ' The same application is reused, with fresh picks of two different beams.
        uiApp.ActiveUIDocument.Selection.QueuePick("50")
        uiApp.ActiveUIDocument.Selection.QueuePick("51")
        Dim outcome As Result
        AnswerEach(Of FormTrimmer)(Sub() outcome = Runs.Run(New InsertTrimmer(), uiApp), Sub(form) form.ButtonCancel.PerformClick())
        Assert.Equal(Result.Cancelled, outcome)
        ' After Cancel only the two rafters remain.
        Assert.Equal(2, New FilteredElementCollector(doc).OfClass(GetType(FamilyInstance)).Count())
    End Sub

End Class
