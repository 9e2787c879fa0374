Imports Autodesk.Revit.DB
Imports Autodesk.Revit.DB.Structure
Imports Autodesk.Revit.UI
Imports GalvoLio.Revit.Rafter.Commands
Imports GalvoLio.Revit.Rafter.Forms
Imports Tallenex.Mui.Forms

''' <summary>
''' The ridge, girder, hip/valley and sleeper commands on a gable roof with three rafters a side (60-62 rising
''' to the ridge at y = 10 from the south, 63-65 from the north, slope 7.5:10) over a wall at y = 4 (20), an
''' eave beam (66), and a roof (41) with a hip and a valley. Feet; the forms show mm.
''' </summary>
Public Class RidgeGirderHipSleeperTests

    ''' <summary>
    ''' The framing family carries the End Type and h1 instance parameters. 50x150 is active and
    ''' 75x200 is not, so a test that places 75x200 itself must activate it. Sizes are in feet:
    ''' 0.164 = 50 mm, 0.492 = 150, 0.246 = 75, 0.656 = 200. The wall is 0.5 ft (152 mm) wide. Roof
    ''' 41's faces meet along a rising hip edge (40,0,10)–(50,10,20) and a falling valley edge
    ''' (60,0,20)–(70,10,10).
    ''' </summary>
    Private Const Model As String =
        "<element id='10' class='Family' name='Rectangular Timber' category='OST_StructuralFraming'>" &
        "<instanceParam name='End Type' storage='Integer' value='0'/><instanceParam name='h1' storage='Double' value='0'/></element>" &
        "<element id='11' class='FamilySymbol' name='50x150' family='10' active='true'>" &
        "<param name='b' storage='Double' value='0.164041994750656'/><param name='h' storage='Double' value='0.492125984251969'/></element>" &
        "<element id='12' class='FamilySymbol' name='75x200' family='10' active='false'>" &
        "<param name='b' storage='Double' value='0.246062992125984'/><param name='h' storage='Double' value='0.656167979002625'/></element>" &
        "<element id='20' class='Wall' name='Wall' level='3'><param name='Width' storage='Double' value='0.5'/><line start='0,4,0' end='30,4,0'/></element>" &
        "<element id='40' class='FootPrintRoof' name='Gable' level='4'><face><loop>0,0,10 30,0,10 30,10,17.5 0,10,17.5</loop></face>" &
        "<face><loop>30,20,10 0,20,10 0,10,17.5 30,10,17.5</loop></face></element>" &
        "<element id='41' class='FootPrintRoof' name='Hip and valley' level='4'>" &
        "<face><loop>40,0,10 50,0,10 50,10,20</loop></face><face><loop>40,0,10 50,10,20 40,10,10</loop></face>" &
        "<face><loop>60,0,20 70,0,20 70,10,10</loop></face><face><loop>60,0,20 70,10,10 60,10,20</loop></face></element>" &
        "<element id='60' class='FamilyInstance' type='11' level='4' structuralType='Beam'><line start='5,0,10' end='5,10,17.5'/></element>" &
        "<element id='61' class='FamilyInstance' type='11' level='4' structuralType='Beam'><line start='15,0,10' end='15,10,17.5'/></element>" &
        "<element id='62' class='FamilyInstance' type='11' level='4' structuralType='Beam'><line start='25,0,10' end='25,10,17.5'/></element>" &
        "<element id='63' class='FamilyInstance' type='11' level='4' structuralType='Beam'><line start='5,20,10' end='5,10,17.5'/></element>" &
        "<element id='64' class='FamilyInstance' type='11' level='4' structuralType='Beam'><line start='15,20,10' end='15,10,17.5'/></element>" &
        "<element id='65' class='FamilyInstance' type='11' level='4' structuralType='Beam'><line start='25,20,10' end='25,10,17.5'/></element>" &
        "<element id='66' class='FamilyInstance' type='11' level='4' structuralType='Beam'><line start='0,0,10' end='30,0,10'/></element>"

    ''' <summary>
    ''' Feet per millimetre, for turning the forms' mm values into model feet.
    ''' </summary>
    Private Const Mm As Double = 1 / 304.8

    Private Shared Function Open() As UIApplication
        Return Runs.OpenModel(Model)
    End Function

    ''' <summary>
    ''' Runs the command with the picks queued; each time a T shows (a new one or the same again), the next
    ''' answer is given to it. Returns the command's result.
    ''' </summary>
    Private Shared Function Run(Of T As Form)(uiApp As UIApplication, command As IExternalCommand, picks As String, ParamArray answers As Action(Of T)()) As Result
        ' The same run with the command's message discarded.
        Return Run(uiApp, command, picks, Nothing, answers)
    End Function

    ''' <summary>
    ''' Runs the command as Run does and hands back its message.
    ''' </summary>
    Private Shared Function Run(Of T As Form)(uiApp As UIApplication, command As IExternalCommand, picks As String, ByRef message As String, ParamArray answers As Action(Of T)()) As Result
        ' Picks are separated by spaces and queued as they are; an empty string queues none.
        For Each pick In picks.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            uiApp.ActiveUIDocument.Selection.QueuePick(pick)
        Next
        ' given counts the answers handed out. busy stops a tick from starting while an answer is
        ' still running, since an answer can open a modal message box that keeps the timer firing.
        ' failure keeps the error text for the final assertion.
        Dim given = 0, busy = False, failure As String = Nothing, result As Result
        ' A dialog waits for an answer from each time it shows until it closes.
        Dim waiting As New Dictionary(Of Form, Boolean)
        ' The form's non-public is_loaded field is read by reflection to tell whether its Load has
        ' finished.
        Dim loaded = GetType(Form).GetField("is_loaded", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' A Windows Forms timer ticks through the message loop, so it keeps firing while Execute
        ' shows modal dialogs.
        Using timer As New Timer With {.Interval = 20}
            AddHandler timer.Tick, Sub()
                                       ' Any exception form is closed first. Its text becomes the
                                       ' failure, so that the run can end and the assertion
                                       ' reports it.
                                       For Each shown In Application.OpenForms.OfType(Of Tallenex.Mui.Inner.MuiExceptionHandlerForm)().ToList()
                                           failure = shown.RichTextBox1.Text
                                           shown.Close()
                                       Next
                                       ' A dialog is answered once it has loaded (it is visible while it loads, and a message box it
                                       ' shows then runs this timer), so a message box it shows while it loads is answered first.
                                       Dim dialog = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible AndAlso CBool(loaded.GetValue(f)))
                                       ' Returns while an answer is running or while no loaded,
                                       ' visible T is shown.
                                       If busy OrElse dialog Is Nothing Then Return
                                       ' On first sight a dialog is due for an answer. Its
                                       ' visibility then drives waiting: hiding it clears the flag
                                       ' and showing it again sets it, so each showing gets one
                                       ' answer.
                                       If Not waiting.ContainsKey(dialog) Then
                                           waiting(dialog) = True
                                           AddHandler dialog.VisibleChanged, Sub(sender, e) waiting(CType(sender, Form)) = CType(sender, Form).Visible
                                       End If
                                       ' This showing has been answered already; wait until the
                                       ' dialog hides and shows again.
                                       If Not waiting(dialog) Then Return
                                       busy = True
                                       Try
                                           ' A showing beyond the answers given closes the dialog
                                           ' but still counts, so the count assertion at the end
                                           ' fails.
                                           If given < answers.Length Then answers(given)(dialog) Else dialog.Close()
                                       Catch ex As Exception
                                           ' A failed answer cancels the dialog, so that the run ends and the failure shows.
                                           failure = ex.ToString()
                                           dialog.DialogResult = DialogResult.Cancel
                                       End Try
                                       ' If the answer left the dialog visible, for example after
                                       ' an error message, waiting stays True and the next tick
                                       ' gives it the next answer. This is how a form that stays
                                       ' open is answered again.
                                       given += 1
                                       waiting(dialog) = dialog.Visible
                                       busy = False
                                   End Sub
            timer.Start()
            ' Execute blocks until the command returns; the timer answers its dialogs meanwhile.
            result = command.Execute(New ExternalCommandData(uiApp), message, New ElementSet())
        End Using
        Assert.Null(failure)
        ' Every answer must have been used, and no extra showing may have occurred.
        Assert.Equal(answers.Length, given)
        Return result
    End Function

    ''' <summary>
    ''' The beams of the model as saved.
    ''' </summary>
    Private Shared Function Beams(uiApp As UIApplication) As List(Of FamilyInstance)
        ' Every family instance in the saved document. The model holds no other instances, so
        ' these are the beams.
        Return New FilteredElementCollector(Runs.Saved(uiApp.ActiveUIDocument.Document)).OfClass(GetType(FamilyInstance)).Cast(Of FamilyInstance)().ToList()
    End Function

    ''' <summary>
    ''' Points are compared in feet within 1e-4 by default. On failure the actual point is reported.
    ''' </summary>
    Private Shared Sub AssertPoint(x As Double, y As Double, z As Double, p As XYZ, Optional tolerance As Double = 0.0001)
        Assert.True(p.IsAlmostEqualTo(New XYZ(x, y, z), tolerance), p.ToString())
    End Sub

    <Fact>
    Public Sub RidgeBetweenTheRaftersTakesTheirMeetingPointAndCutsThemToItsSides()
        Dim uiApp = Open()
        ' The south and north rafters at x 5 are picked as the pair that meets at the ridge.
        Dim result = Run(Of FormRidge)(uiApp, New CreateRidge(), "60 63",
                                       Sub(form)
                                           form.ComboBoxBeamTypeForInsert.SelectedIndex = 0
                                           form.ComboBoxBeamType.SelectedIndex = 0
                                           form.RadioButtonH.Checked = True
                                           ' A depth of 200 on the 50x150 width gives the 50x200
                                           ' type checked below.
                                           form.TextBoxH.Text = "200"
                                           form.CheckBoxUpdateRoofRafterSystems.Checked = True
                                           form.ButtonOK.PerformClick()
                                       End Sub)

        Assert.Equal(Result.Succeeded, result)
        ' The ridge is the one beam with an id above the model's 66.
        Dim ridge = Beams(uiApp).Single(Function(b) b.Id.IntegerValue > 66)
        Assert.Equal("50x200", ridge.Symbol.Name)
        ' The ridge runs from x 25 to x 5, the outermost rafters, extended 25 mm, half the 50 mm
        ' width, past each. It lies at the rafters' meeting point (y 10, z 17.5).
        AssertPoint(25 + 25 * Mm, 10, 17.5, Axis(ridge).GetEndPoint(0))
        AssertPoint(5 - 25 * Mm, 10, 17.5, Axis(ridge).GetEndPoint(1))
        ' The rafters end at the ridge's sides, 25 mm either side of the ridge line.
        AssertPoint(15, 10 - 25 * Mm, 17.5 - 0.75 * 25 * Mm, Axis(Beams(uiApp).Single(Function(b) b.Id.IntegerValue = 61)).GetEndPoint(1))
        ' The rafters' slope is 7.5 in 10, so ending 25 mm short of y 10 lowers them by 0.75 × 25
        ' mm.
        AssertPoint(15, 10 + 25 * Mm, 17.5 - 0.75 * 25 * Mm, Axis(Beams(uiApp).Single(Function(b) b.Id.IntegerValue = 64)).GetEndPoint(1))
    End Sub

    <Fact>
    Public Sub BearingRidgeLiesUnderTheRaftersAndTakesThePickedRidgesSize()
        Dim uiApp = Open()
        Dim doc = uiApp.ActiveUIDocument.Document
        ' Hips from the corners to the ridge line's ends at x = 5 and 25, and a source ridge of the second type, 150 mm
        ' under the ridge line.
        Using t As New Transaction(doc, "source")
            t.Start()
            ' Each hip runs 10 ft in x and 10 ft in y from a corner to the nearer end of the ridge
            ' line, at 45° to it in plan.
            For Each corner In {New XYZ(-5, 0, 10), New XYZ(-5, 20, 10), New XYZ(35, 0, 10), New XYZ(35, 20, 10)}
                doc.Create.NewFamilyInstance(Line.CreateBound(corner, New XYZ(If(corner.X < 0, 5, 25), 10, 17.5)), CType(doc.GetElement(New ElementId(11)), FamilySymbol), Nothing, StructuralType.Beam)
            Next
            Dim type = CType(doc.GetElement(New ElementId(12)), FamilySymbol)
            ' The 75x200 type is activated before it is used to place an instance.
            type.Activate()
            doc.Create.NewFamilyInstance(Line.CreateBound(New XYZ(40, 10, 17.5 - 150 * Mm), New XYZ(50, 10, 17.5 - 150 * Mm)), type, Nothing, StructuralType.Beam)
            t.Commit()
        End Using
        ' The source ridge was created last, so it has the highest id.
        Dim sourceId = Beams(uiApp).Max(Function(b) b.Id.IntegerValue)
        Dim shown As String = Nothing
        Dim corners As New List(Of Object)
        Dim result As Result
        ' The third pick answers ButtonPickSourceRidge. The form is answered again when it
        ' returns.
        Dim messages = Ui.MessagesOf(Sub() result = Run(Of FormRidge)(uiApp, New CreateRidge(), "60 63 " & sourceId,
                                                                         Sub(form)
                                                                             form.ComboBoxBeamType.SelectedIndex = 1
                                                                             form.ButtonPickSourceRidge.PerformClick()
                                                                         End Sub,
                                                                         Sub(form)
                                                                             shown = form.LabelSourceRidgeDimensions.Text
                                                                             corners.AddRange({form.m_CLS_type, form.m_CRS_type, form.m_CLE_type, form.m_CRE_type, form.LabelStartLeftHipValley.Text,
                                                                                               Math.Round(form.m_CLS_b, 6), Math.Round(form.m_CRE_h, 6), Math.Round(form.m_CLS_Angle_To_Ho, 6), Math.Round(form.m_CRS_Slope, 2), form.m_Angle_TLS,
                                                                                               form.TextBoxEndCutCLS.Text, form.TextBoxHCutCLS.Text})
                                                                             form.ButtonOK.PerformClick()
                                                                         End Sub))

        Assert.Equal(Result.Succeeded, result)
        ' Taking the source ridge's offset brings exactly one message: the h Cut is recalculated.
        Assert.Equal({"Information: 'h Cut' recalculated to fit to selected Ridge beam z-direction offset."}, messages)
        Assert.Equal("Dimensions: 75x200", shown)
        ' The hips' corner data: their type, size, 45° to the ridge, their slope, and the cuts worked out from them.
        Assert.Equal(New Object() {"Hip", "Hip", "Hip", "Hip", "Left hip", 50.0, 150.0, 45.0, 27.94, 0.0, "38", "53"}, corners.ToArray())
        ' The new ridge has an id above the source ridge's.
        Dim ridge = Beams(uiApp).Single(Function(b) b.Id.IntegerValue > sourceId)
        Assert.Equal("75x200", ridge.Symbol.Name)
        ' The ridge is 150 mm lower, like the source. The tolerance is looser at 0.005 ft.
        AssertPoint(25 + 25 * Mm, 10, 17.5 - 150 * Mm, Axis(ridge).GetEndPoint(0), 0.005)
    End Sub

    <Fact>
    Public Sub RidgeStaysOpenOnATextHCutOffTheCentreOrAnOversizedTopExtension()
        ' In the first case a non-numeric h Cut gives an error. In the second an oversized top
        ' extension gives a question about errors in the calculation.
        For Each item In {(Type:=1, Box:="TextBoxHCutLeft", Text:="x", Message:="Error: Enter numeric value."),
                         (Type:=2, Box:="TextBoxTopExtensionLeft", Text:="9999", Message:="Question: There are errors in calculations. Do you want to continue?")}
            Dim uiApp = Open()
            Dim result As Result
            ' Off the centre, by the left top extension (the shoulder beam's); the message box is closed unanswered, so
            ' the form stays until it is cancelled.
            Dim messages = Ui.MessagesOf(Sub() result = Run(Of FormRidge)(uiApp, New CreateRidge(), "60 63",
                                                                          Sub(form)
                                                                              form.ComboBoxBeamType.SelectedIndex = item.Type
                                                                              form.RadioButtonOffseted.Checked = True
                                                                              form.RadioButtonTopExtensionLeft.Checked = True
                                                                              ' The box is found by name anywhere in the form's
                                                                              ' control tree, so one answer serves both cases.
                                                                              form.Controls.Find(item.Box, True)(0).Text = item.Text
                                                                              form.ButtonOK.PerformClick()
                                                                          End Sub,
                                                                          Sub(form) form.ButtonCancel.PerformClick()))
            Assert.Equal({item.Message}, messages)
            ' The error leaves the command cancelled rather than failed.
            Assert.Equal(Result.Cancelled, result)
        Next
    End Sub

    <Fact>
    Public Sub GirderPicksTheWallAndLiesUnderTheRaftersBesideIt()
        Dim uiApp = Open()
        Dim doc = uiApp.ActiveUIDocument.Document
        ' A deeper hip at the slope's left (west) end, and a rafter of the west slope beside it.
        Using t As New Transaction(doc, "hip")
            t.Start()
            Dim hipType = CType(doc.GetElement(New ElementId(12)), FamilySymbol)
            hipType.Activate()
            ' The deeper 75x200 hip runs from the west corner (0,0,10) up to (10,10,17.5). It is
            ' activated like the source ridge above.
            doc.Create.NewFamilyInstance(Line.CreateBound(New XYZ(0, 0, 10), New XYZ(10, 10, 17.5)), hipType, Nothing, StructuralType.Beam)
            ' The west-slope rafter rises 3.75 ft over 5 ft: atan(0.75) = 36.87°.
            doc.Create.NewFamilyInstance(Line.CreateBound(New XYZ(0, 5, 10), New XYZ(5, 5, 13.75)), CType(doc.GetElement(New ElementId(11)), FamilySymbol), Nothing, StructuralType.Beam)
            t.Commit()
        End Using
        Dim shown As String = Nothing
        Dim corners As New List(Of Object)
        ' Rafter 61 is picked first. Wall 20 answers ButtonPickWallOrBeam, and the form is
        ' answered again when it returns.
        Dim result = Run(Of FormGirder)(uiApp, New CreateGirder(), "61 20",
                                        Sub(form) form.ButtonPickWallOrBeam.PerformClick(),
                                        Sub(form)
                                            shown = form.LabelWallOrBeamWidth.Text
                                            ' The angles are stored in radians and turned into
                                            ' degrees here.
                                            corners.AddRange({form.m_CornerBeamLeftType, form.GroupBoxLeftBeam.Text, Math.Round(form.m_CornerBeamLeftSBSAngle * 180 / Math.PI, 6),
                                                              Math.Round(form.m_CornerBeamLeftOtherSBSH, 6), Math.Round(form.m_CornerBeamLeftOtherSBSSlopeAngle * 180 / Math.PI, 2),
                                                              Math.Round(form.m_CornerBeamLeftOtherSBSAngle * 180 / Math.PI, 6), form.m_CornerBeamRightType})
                                            form.ComboBoxBeamType.SelectedIndex = 0
                                            form.RadioButtonCutByHCut.Checked = True
                                            form.TextBoxRafterHCut.Text = "0"
                                            form.RadioButtonDistanceHorWallOrBeam.Checked = True
                                            form.TextBoxDistanceHorWallOrBeam.Text = "0"
                                            form.RadioEndLeftConnected.Checked = True
                                            form.RadioEndRightNotConnected.Checked = True
                                            form.ButtonOK.PerformClick()
                                        End Sub)

        Assert.Equal(Result.Succeeded, result)
        ' 0.5 ft is 152.4 mm, shown rounded to 152.
        Assert.Equal("Width: 152", shown)
        ' The left end meets the hip, 45° to the girder, with the west slope's rafter beside it; the right end a common rafter.
        Assert.Equal(New Object() {"Hip", "Left hip/valley", 45.0, 150.0, 36.87, 45.0, "Common"}, corners.ToArray())
        ' The rafters' top is 3962.4 above the wall; their underside 250 along the slope lower, the girder's
        ' side on the wall's axis: top 3756.15 (12.3233 ft), 25 short of the wall.
        Dim girder = Beams(uiApp).Single(Function(b) b.Id.IntegerValue > 68)
        ' The girder's axis is 25 mm south of the wall axis at y 4, half its 50 mm width. It
        ' starts at x 5 on the connected left end.
        AssertPoint(5, 4 - 25 * Mm, 3756.15 * Mm, Axis(girder).GetEndPoint(0))
        ' The right end, left unconnected, runs 25 mm past the last rafter at x 25.
        AssertPoint(25 + 25 * Mm, 4 - 25 * Mm, 3756.15 * Mm, Axis(girder).GetEndPoint(1))
        ' The girder is not rotated to the slope.
        Assert.Equal(0, girder.get_Parameter(BuiltInParameter.STRUCTURAL_BEND_DIR_ANGLE).AsDouble())
    End Sub

    <Fact>
    Public Sub GirderStaysOpenOnATextWidthOfTheHipItMeets()
        Dim uiApp = Open()
        Dim doc = uiApp.ActiveUIDocument.Document
        ' A hip at the slope's left (west) end, whose width the form lets the user edit.
        Using t As New Transaction(doc, "hip")
            t.Start()
            doc.Create.NewFamilyInstance(Line.CreateBound(New XYZ(0, 0, 10), New XYZ(10, 10, 17.5)), CType(doc.GetElement(New ElementId(11)), FamilySymbol), Nothing, StructuralType.Beam)
            t.Commit()
        End Using
        Dim result As Result
        Dim messages = Ui.MessagesOf(Sub() result = Run(Of FormGirder)(uiApp, New CreateGirder(), "61 20",
                                                                          Sub(form) form.ButtonPickWallOrBeam.PerformClick(),
                                                                          Sub(form)
                                                                              ' Choosing to modify the hip it meets makes its
                                                                              ' width editable. Non-numeric text there is then
                                                                              ' refused.
                                                                              form.RadioButtonLeftBeamModify.Checked = True
                                                                              form.TextBoxLeftBeamB.Text = "x"
                                                                              form.ButtonOK.PerformClick()
                                                                          End Sub,
                                                                          Sub(form) form.ButtonCancel.PerformClick()))
        Assert.Equal({"Error: Enter numeric value."}, messages)
        Assert.Equal(Result.Cancelled, result)
    End Sub

    <Fact>
    Public Sub HipAndValleyGetABeamEachAndAreUpdatedTheNextTime()
        Dim uiApp = Open()
        Dim titles As New List(Of String)
        ' Roof 41 shows the form twice: first for the hips, then for the valleys.
        Assert.Equal(Result.Succeeded, Run(Of FormHipValley)(uiApp, New CreateHipValleyBeams(), "41",
                                                             Sub(form)
                                                                 titles.Add(form.Text)
                                                                 HipValleyAnswer(0, 1)(form)
                                                             End Sub,
                                                             Sub(form)
                                                                 titles.Add(form.Text)
                                                                 HipValleyAnswer(0, 0)(form)
                                                             End Sub))
        Assert.Equal({"Configure Hip Beams", "Configure Valley Beams"}, titles)
        ' The hip and valley are told apart by their start x: the hip lies at x 40–50, the valley
        ' at x 60–70.
        Dim hip = Beams(uiApp).Single(Function(b) b.Id.IntegerValue > 66 AndAlso Axis(b).GetEndPoint(0).X < 55)
        Dim valley = Beams(uiApp).Single(Function(b) b.Id.IntegerValue > 66 AndAlso Axis(b).GetEndPoint(0).X > 55)
        AssertPoint(40, 0, 10, Axis(hip).GetEndPoint(0))
        ' The hip runs up its edge from (40,0,10) to (50,10,20).
        AssertPoint(50, 10, 20, Axis(hip).GetEndPoint(1))
        ' The valley starts at its low end, (70,10,10).
        AssertPoint(70, 10, 10, Axis(valley).GetEndPoint(0))
        ' End Type takes the index chosen in ComboBoxBeam: 1 for the hip, 0 for the valley.
        Assert.Equal({1, 0}, {hip.LookupParameter("End Type").AsInteger(), valley.LookupParameter("End Type").AsInteger()})
        ' The 30 mm cut is stored in feet.
        Assert.Equal(30 * Mm, hip.LookupParameter("h1").AsDouble(), 9)

        ' The second run gives the hip type index 1 and leaves the valley as it was.
        Assert.Equal(Result.Succeeded, Run(Of FormHipValley)(uiApp, New CreateHipValleyBeams(), "41", HipValleyAnswer(1, 1), HipValleyAnswer(0, 0)))
        ' 9 beams: the 7 of the model plus one hip and one valley. The second run updated these
        ' two instead of adding more.
        Assert.Equal(9, Beams(uiApp).Count)
        Assert.Equal("75x200", Beams(uiApp).Single(Function(b) b.Id = hip.Id).Symbol.Name)
    End Sub

    ''' <summary>
    ''' Builds an answer that picks the type and end type by index, sets a 30 mm cut and confirms.
    ''' </summary>
    Private Shared Function HipValleyAnswer(type As Integer, endType As Integer) As Action(Of FormHipValley)
        Return Sub(form)
                   form.ComboBoxBeamType.SelectedIndex = type
                   form.ComboBoxBeam.SelectedIndex = endType
                   form.TextBoxCutH.Text = "30"
                   form.ButtonOK.PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub SleeperIsRefusedUntilItsSlopeIsPickedThenLiesOnIt()
        Dim uiApp = Open()
        Dim shown As New List(Of String)
        Dim result As Result
        ' The picks are two points and then rafter 61. The first OK is refused because no slope
        ' has been picked yet. The form stays open and takes the slope pick, then the final
        ' answer.
        Dim messages = Ui.MessagesOf(Sub() result = Run(Of FormSleeper)(uiApp, New InsertUpdateSleeper(), "10:5:0 20:5:0 61",
                                                                            Sub(form) form.ButtonOK.PerformClick(),
                                                                            Sub(form) form.ButtonPickSlopeBeam.PerformClick(),
                                                                            Sub(form)
                                                                                ' The south slope rises 7.5 in 10, so atan(0.75) =
                                                                                ' 36.87° appears both as the rotation, negative, and
                                                                                ' as the lay angle.
                                                                                shown.AddRange({form.TextBoxRotationAngle.Text, form.TextBoxLayOnSlopeAngle.Text, form.TextBoxCutAngleStart.Text})
                                                                                form.ComboBoxBeamType.SelectedIndex = 1
                                                                                form.ButtonOK.PerformClick()
                                                                            End Sub))

        Assert.Equal({"Error: Pick slope to lay sleeper on."}, messages)
        Assert.Equal(Result.Succeeded, result)
        Assert.Equal({"-36.87", "36.87", "0.00"}, shown)
        Dim sleeper = Beams(uiApp).Single(Function(b) b.Id.IntegerValue > 66)
        Assert.Equal("75x200", sleeper.Symbol.Name)
        ' The picked points are raised onto the slope: at y 5, z = 10 + 0.75 × 5 = 13.75.
        AssertPoint(10, 5, 13.75, Axis(sleeper).GetEndPoint(0))
        AssertPoint(20, 5, 13.75, Axis(sleeper).GetEndPoint(1))
        Assert.Equal(ZJustification.Bottom, CType(sleeper.get_Parameter(BuiltInParameter.Z_JUSTIFICATION).AsInteger(), ZJustification))
        ' The bend angle is the negative slope angle shown above, compared to 4 decimals.
        Assert.Equal(-Math.Atan(0.75), sleeper.get_Parameter(BuiltInParameter.STRUCTURAL_BEND_DIR_ANGLE).AsDouble(), 4)
    End Sub

    <Fact>
    Public Sub SelectedSleeperGetsTheFormsTypeAndEndCuts()
        Dim uiApp = Open()
        Dim doc = uiApp.ActiveUIDocument.Document
        ' Eave beam 66 is preselected, so no picks are needed and this beam is updated in place.
        uiApp.ActiveUIDocument.Selection.SetElementIds({New ElementId(66)})
        Dim result = Run(Of FormSleeper)(uiApp, New InsertUpdateSleeper(), "",
                                         Sub(form)
                                             form.ComboBoxBeamType.SelectedIndex = 1
                                             form.TextBoxCutAngleEnd.Text = "30"
                                             form.ButtonOK.PerformClick()
                                         End Sub)

        Assert.Equal(Result.Succeeded, result)
        Dim saved = Runs.Saved(doc)
        Dim sleeper = CType(saved.GetElement(New ElementId(66)), FamilyInstance)
        Assert.Equal("75x200", sleeper.Symbol.Name)
        ' Only the end is cut; the start keeps no reference.
        Assert.Null(StructuralFramingUtils.GetEndReference(sleeper, 0))
        Dim cut = CType(saved.GetElement(StructuralFramingUtils.GetEndReference(sleeper, 1)), ReferencePlane)
        ' Beam 66 runs along X, so the 30° end cut shows as a normal π/6 off X.
        Assert.Equal(Math.PI / 6, XYZ.BasisX.AngleTo(cut.Normal), 6)
        ' The count stays 7: the beam was updated and nothing was added.
        Assert.Equal(7, Beams(uiApp).Count)
    End Sub

    <Fact>
    Public Sub WrongPicksEndInTheirErrors()
        ' Each command gets picks it must reject: two rafters on one slope, the level eave beam,
        ' the gable roof with no hips or valleys, and two points one above the other.
        For Each item In {(Command:=CType(New CreateRidge(), IExternalCommand), Picks:="60 61", Message:="Pick two rafters of opposite slopes that meet at a ridge."),
                         (Command:=CType(New CreateGirder(), IExternalCommand), Picks:="66", Message:="Pick a sloped rafter."),
                         (Command:=CType(New CreateHipValleyBeams(), IExternalCommand), Picks:="40", Message:="The picked roof has no hips or valleys."),
                         (Command:=CType(New InsertUpdateSleeper(), IExternalCommand), Picks:="1:1:0 1:1:5", Message:="Pick two points apart in plan for the sleeper.")}
            Dim uiApp = Open()
            Dim result As Result
            Dim message As String = Nothing
            ' No answers are given, so any form that showed would be closed and counted, failing
            ' the run. No message box may show either.
            Assert.Empty(Ui.MessagesOf(Sub() result = Run(Of MuiForm)(uiApp, item.Command, item.Picks, message)))
            Assert.Equal(Result.Failed, result)
            Assert.Equal(item.Message, message)
            ' A refused pick leaves all 7 beams in place.
            Assert.Equal(7, Beams(uiApp).Count)
        Next
    End Sub

    <Fact>
    Public Sub CancelLeavesTheModelAsItWas()
        For Each item In {(Command:=CType(New CreateRidge(), IExternalCommand), Picks:="60 63"),
                         (Command:=CType(New CreateGirder(), IExternalCommand), Picks:="60"),
                         (Command:=CType(New CreateHipValleyBeams(), IExternalCommand), Picks:="41"),
                         (Command:=CType(New InsertUpdateSleeper(), IExternalCommand), Picks:="1:1:0 9:1:0")}
            Dim uiApp = Open()
            ' Beam origins are recorded as text so that the model after the run can be compared
            ' with it.
            Dim before = Beams(uiApp).Select(Function(b) Axis(b).Origin.ToString()).ToList()
            ' The hips are answered, the valleys cancelled; the other forms are cancelled at once.
            Dim cancel As Action(Of MuiForm) = Sub(form) CType(form.Controls.Find("ButtonCancel", True)(0), Button).PerformClick()
            ' For hips and valleys the hips form is accepted and the valleys form cancelled. The
            ' model must still come back unchanged.
            Dim answers = If(TypeOf item.Command Is CreateHipValleyBeams, {Sub(form) CType(form, FormHipValley).ButtonOK.PerformClick(), cancel}, {cancel})
            Assert.Equal(Result.Cancelled, Run(Of MuiForm)(uiApp, item.Command, item.Picks, answers))
            Assert.Equal(before, Beams(uiApp).Select(Function(b) Axis(b).Origin.ToString()).ToList())
        Next
    End Sub

End Class
