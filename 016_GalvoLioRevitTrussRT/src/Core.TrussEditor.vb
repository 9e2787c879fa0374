Imports Autodesk.Revit.DB
Imports Autodesk.Revit.DB.Structure
Imports Autodesk.Revit.UI
Imports Canvas
Imports GalvoLio.Truss.AssemblyTT.Forms
Imports GalvoLio.Truss.AssemblyTT.Forms.VM
Imports GalvoLio.Truss.AssemblyTT.RT
Imports Tallenex.Revit.Libs

Partial Friend Class Core

    ''' <summary>
    ''' The web profiles of the side and of the middle, as FormModifyTruss's image lists name and
    ''' order them.
    ''' </summary>
    Private Shared ReadOnly WebProfilesSide As String() = {"web_profile_1_fink", "web_profile_2_queen", "web_profile_3_howe", "web_profile_4_pratt", "web_profile_5_fan", "web_profile_6_modfan"}
    Private Shared ReadOnly WebProfilesMiddle As String() = {"web_profile_1_fink", "web_profile_2_queen", "web_profile_3_howe", "web_profile_4_pratt", "web_profile_5_fan", "web_profile_6_king"}

    ''' <summary>
    ''' The truss editor on a picked truss; on OK the truss takes the family and values chosen.
    ''' </summary>
    Private Function ModifyTrussReplaceWithNew() As Result
        Dim lstPicked As List(Of Element) = SelectedOrPicked(AddressOf IsTruss, "Select the truss to modify")
        If lstPicked.Count = 0 Then Return Result.Cancelled
        Dim oTruss As FamilyInstance = CType(lstPicked(0), FamilyInstance)
        Dim oLine As Line = SpanLine(oTruss)
        Dim form As FormModifyTruss = ModifyTrussForm(TrussConfig(oTruss), TrussGroup(oTruss), oTruss.Symbol.Name)
        If ShowModifyTruss(form, oLine.GetEndPoint(0), oLine.GetEndPoint(1)) <> DialogResult.OK Then Return Result.Cancelled
        ApplyTrussConfig(oTruss, form.m_config)
        Return Result.Succeeded
    End Function

    ''' <summary>
    ''' A new truss along a picked model line, of the family and with the values chosen in the
    ''' truss editor; it starts with the values of the roof over the line.
    ''' </summary>
    Private Function CreateTrussFromProfile() As Result
        Const group As String = "Common"
        Dim sFamily As String = FirstFamilyOfGroup(group)
        If sFamily Is Nothing Then
            message = "No truss family of the group '" & group & "' is loaded."
            Return Result.Failed
        End If
        Dim oLine As ModelLine = TryCast(PickOne(AddressOf IsModelLine, "Pick the model line the truss spans"), ModelLine)
        If oLine Is Nothing Then Return Result.Cancelled
        Dim oStart As XYZ = oLine.GeometryCurve.GetEndPoint(0)
        Dim oEnd As XYZ = oLine.GeometryCurve.GetEndPoint(1)
        Dim config As Dictionary(Of String, Object) = ProfileConfig(sFamily, oLine)

        Dim form As FormModifyTruss = ModifyTrussForm(config, group, "")
        If ShowModifyTruss(form, oStart, oEnd) <> DialogResult.OK Then Return Result.Cancelled
        config = form.m_config
        Dim oSource As FamilySymbol = TypeIn(TrussFamily(CStr(config("TrussType"))), "")
        Dim oFamily As Family = oSource.Family
        If CBool(config("NewFamily")) Then
            Dim oMade As Family = NewTrussFamily(oSource, CStr(config("NewFamilyName")).Trim(), CBool(config("CreateAllTypes")))
            If CBool(config("ReplaceWithNewFamily")) Then oFamily = oMade
        End If
        Dim oLevel As Level = TryCast(m_doc.GetElement(oLine.LevelId), Level)
        PlaceTruss(TypeIn(oFamily, oSource.Name), oLevel, oStart, oStart + ((oEnd - oStart).Normalize() * CDbl(config("Length"))), TrussValues(config))
        Return Result.Succeeded
    End Function

    ''' <summary>
    ''' The truss editor's values for a new truss of the family along the line: its length and the
    ''' values of the roof over the line.
    ''' </summary>
    Private Shared Function ProfileConfig(ByVal family As String, ByVal line As ModelLine) As Dictionary(Of String, Object)
        Dim config As New Dictionary(Of String, Object) From {
            {"TrussType", family}, {"ChangeType", True}, {"NewFamily", False}, {"UpdateFamily", False}, {"UpdateType", False},
            {"CreateAllTypes", False}, {"UpdateTruss", True}, {"ReplaceWithNewFamily", True}, {"NewFamilyNameCustomPart", ""},
            {"Length", line.GeometryCurve.Length}, {"SetOverhang", False}, {"OverhangStart_Default", 0.0}, {"OverhangEnd_Default", 0.0},
            {"CutStart", False}, {"CutStartAngle", 0.0}, {"CutEnd", False}, {"CutEndAngle", 0.0}}
        Dim oRoof As FootPrintRoof = RoofOver(line.Document, line.GeometryCurve.Evaluate(0.5, True))
        If oRoof IsNot Nothing Then ReadRoofAtTruss(oRoof, line.GeometryCurve.GetEndPoint(0), line.GeometryCurve.GetEndPoint(1), config)
        Return config
    End Function

    ''' <summary>
    ''' The truss the profile editor creates along the line: of the type, with the pitches, heel
    ''' and overhangs Create Truss From Profile starts from.
    ''' </summary>
    Friend Shared Function ProfileTruss(ByVal trussType As TrussType, ByVal line As ModelLine) As TrussGenData
        Dim oGenData As New TrussGenData
        oGenData.Document = line.Document
        oGenData.TrussType = trussType
        oGenData.Level = TryCast(line.Document.GetElement(line.LevelId), Level)
        oGenData.Start = line.GeometryCurve.GetEndPoint(0)
        oGenData.End = line.GeometryCurve.GetEndPoint(1)
        Dim config As Dictionary(Of String, Object) = ProfileConfig(trussType.FamilyName, line)
        For Each sName As String In {"PitchLeft", "PitchRight", "HeelHeight", "OverhangStart", "OverhangEnd"}
            If config.ContainsKey(sName) Then oGenData.Profile(sName) = CDbl(config(sName))
        Next
        Return oGenData
    End Function

    ''' <summary>
    ''' The profile editor on a truss of the first common truss type along a picked model line,
    ''' with the profile of the roof over it, drawn with its pitches. Its OK raises the event, with
    ''' the editor as its handler, that creates the truss once the API is free.
    ''' </summary>
    Private Function TrussProfileEditor() As Result
        Dim sFamily As String = FirstFamilyOfGroup("Common")
        If sFamily Is Nothing Then
            message = "No truss family of the group 'Common' is loaded."
            Return Result.Failed
        End If
        Dim oLine As ModelLine = TryCast(PickOne(AddressOf IsModelLine, "Pick the model line the truss spans"), ModelLine)
        If oLine Is Nothing Then Return Result.Cancelled

        Dim oGenData As TrussGenData = ProfileTruss(CType(TrussTypes(m_doc)(sFamily).Values.First(), TrussType), oLine)
        ' The profile: the span and, under a roof, the ridge where its two pitches meet.
        Dim dLength As Double = oLine.GeometryCurve.Length
        Dim oCanvas As New TrussCanvasVM
        oCanvas.ModelPoints.Add(New UnitPoint(0, 0))
        If oGenData.Profile.ContainsKey("PitchLeft") Then
            Dim dLeft As Double = Math.Tan(oGenData.Profile("PitchLeft"))
            Dim dRight As Double = Math.Tan(oGenData.Profile("PitchRight"))
            If dLeft > 0 AndAlso dRight > 0 Then
                oCanvas.ModelPoints.Add(New UnitPoint(dLength * dRight / (dLeft + dRight), dLength * dLeft * dRight / (dLeft + dRight)))
            End If
        End If
        oCanvas.ModelPoints.Add(New UnitPoint(dLength, 0))

        Dim oEditor As New EditProfile
        oEditor.genData = oGenData
        oEditor.ProjectDocument = m_doc
        oEditor.DataContext = oCanvas
        ModelessCreate.ExEvent = ExternalEvent.Create(oEditor)
        If oEditor.ShowDialog() = True Then Return Result.Succeeded
        Return Result.Cancelled
    End Function

    ''' <summary>
    ''' The end type and cut of the selected trusses, as FormModifyTrussEndsAndOverhang sets them;
    ''' it starts from the first one's.
    ''' </summary>
    Private Function TrimExtendTruss() As Result
        Dim lstPicked As List(Of Element) = SelectedOrPicked(AddressOf IsTruss, "Select the trusses whose ends to set")
        If lstPicked.Count = 0 Then Return Result.Cancelled
        Dim config As Dictionary(Of String, Object) = ReadParameters(lstPicked(0))
        config("SetOverhang") = False
        config("OverhangStart_Default") = config("OverhangStart")
        config("OverhangEnd_Default") = config("OverhangEnd")
        Dim form As New FormModifyTrussEndsAndOverhang(TrussGroup(CType(lstPicked(0), FamilyInstance)))
        form.m_config = config
        If form.ShowDialog() <> DialogResult.OK Then Return Result.Cancelled
        Dim dicEnds As New Dictionary(Of String, Object)
        For Each sName As String In {"EndType", "Cut", "OFFrontVWOverhang", "Cantilever"}
            dicEnds(sName) = form.m_config(sName)
        Next
        For Each oTruss As Element In lstPicked
            WriteParameters(oTruss, dicEnds)
        Next
        Return Result.Succeeded
    End Function

    ''' <summary>
    ''' The first family, as the model lists them, of the truss group; Nothing when it has none.
    ''' </summary>
    Private Function FirstFamilyOfGroup(ByVal group As String) As String
        For Each sFamily As String In TrussTypes(m_doc).Keys
            If MyTrussTrussB.GetTypeGroup(sFamily) = group Then Return sFamily
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' FormModifyTruss for a truss of the group, offering the group's families, each by its type of
    ''' the name given (else its first), and the web profiles they offer.
    ''' </summary>
    Private Function ModifyTrussForm(ByVal config As Dictionary(Of String, Object), ByVal group As String, ByVal typeName As String, Optional ByVal hidden As Boolean = False) As FormModifyTruss
        Dim dicAll As Dictionary(Of String, Dictionary(Of String, FamilySymbol)) = TrussTypes(m_doc)
        Dim dicParams As New Dictionary(Of String, Dictionary(Of String, Object))
        Dim lstFamilies As New List(Of Family)
        Dim lstAllLower As New List(Of String)
        For Each kvpFamily In dicAll
            lstAllLower.Add(kvpFamily.Key.ToLower())
            If MyTrussTrussB.GetTypeGroup(kvpFamily.Key) <> group Then Continue For
            Dim oType As FamilySymbol = kvpFamily.Value.Values.First()
            If kvpFamily.Value.ContainsKey(typeName) Then oType = kvpFamily.Value(typeName)
            dicParams.Add(kvpFamily.Key, TrussTypeParameters(oType))
            lstFamilies.Add(kvpFamily.Value.Values.First().Family)
        Next
        Dim dicSide As Dictionary(Of String, Integer) = WebProfiles(lstFamilies, WebProfilesSide)
        Dim dicMiddle As Dictionary(Of String, Integer) = WebProfiles(lstFamilies, WebProfilesMiddle)
        ' The form checks its values as it loads, before it hides the web profile lists: a list
        ' the values leave empty starts at its first profile.
        For Each sKey As String In {"WebProfile1Left", "WebProfile1Right", "WebProfile2Left", "WebProfile2Right", "WebProfile3Left", "WebProfile3Right"}
            If Not config.ContainsKey(sKey) AndAlso dicSide.Count > 0 Then config(sKey) = dicSide.Keys.First()
        Next
        If Not config.ContainsKey("WebProfile1Middle") AndAlso dicMiddle.Count > 0 Then config("WebProfile1Middle") = dicMiddle.Keys.First()
        Return New FormModifyTruss(config, typeName, MyTrussTrussB.GetFamilyNamePartByGroup(group), group, dicParams,
                                   lstAllLower, dicSide, dicMiddle, MyTrussGrid.GetGroupList(), hidden)
    End Function

    ''' <summary>
    ''' The profiles a family offers (its Yes/No parameter of the profile's name set), each with
    ''' its place in the list.
    ''' </summary>
    Private Shared Function WebProfiles(ByVal lstFamilies As List(Of Family), ByVal sProfiles As String()) As Dictionary(Of String, Integer)
        Dim dicProfiles As New Dictionary(Of String, Integer)
        For i As Integer = 0 To sProfiles.Length - 1
            For Each oFamily As Family In lstFamilies
                Dim oParam As Parameter = oFamily.LookupParameter(sProfiles(i))
                If oParam IsNot Nothing AndAlso oParam.AsInteger() <> 0 Then
                    dicProfiles(sProfiles(i)) = i
                    Exit For
                End If
            Next
        Next
        Return dicProfiles
    End Function

    ''' <summary>
    ''' Shows the truss editor until it is closed with OK or Cancel. Retry asks for something to
    ''' pick: the roof, whose values the truss takes, or a model line, whose crossing with the
    ''' truss sets the ridge, the middle split or a support (the right one measured from the end).
    ''' A cancelled pick goes back to the editor as it was.
    ''' </summary>
    Private Function ShowModifyTruss(ByVal form As FormModifyTruss, ByVal start As XYZ, ByVal [end] As XYZ) As DialogResult
        Do
            Dim answer As DialogResult = form.ShowDialog()
            If answer <> DialogResult.Retry Then Return answer
            If form.ExitCode = FormModifyTruss.ExitCodes.UpdateTrussFromRoof Then
                Dim oRoof As FootPrintRoof = TryCast(PickOne(AddressOf IsFootPrintRoof, "Pick the roof"), FootPrintRoof)
                If oRoof IsNot Nothing Then ReadRoofAtTruss(oRoof, start, [end], form.m_config)
                Continue Do
            End If
            Dim oLine As ModelLine = TryCast(PickOne(AddressOf IsModelLine, "Pick the model line"), ModelLine)
            If oLine Is Nothing Then Continue Do
            Dim a As XYZ = Plan(start)
            Dim oDirection As XYZ = (Plan([end]) - a).Normalize()
            Dim dAlong, dOnLine As Double
            If Not PlanCrossing(start, oDirection, oLine.GeometryCurve.GetEndPoint(0), oLine.GeometryCurve.GetEndPoint(1), dAlong, dOnLine) Then Continue Do
            Select Case form.ExitCode
                Case FormModifyTruss.ExitCodes.UpdateRidgeFromLine
                    form.m_config("SetRidgeDist") = True
                    form.m_config("RidgeDist") = dAlong
                Case FormModifyTruss.ExitCodes.UpdateMiddleSplitFromLine
                    form.m_config("SplitMiddle") = True
                    form.m_config("SplitMiddleDist") = dAlong
                Case FormModifyTruss.ExitCodes.UpdateSupportLeftFromLine
                    form.m_config("SupportLeft") = True
                    form.m_config("SupportLeftDist") = dAlong
                Case FormModifyTruss.ExitCodes.UpdateSupportRightFromLine
                    form.m_config("SupportRight") = True
                    form.m_config("SupportRightDist") = a.DistanceTo(Plan([end])) - dAlong
            End Select
        Loop
    End Function

    ''' <summary>
    ''' FormModifyTruss's values of a truss: its own, its family as the truss type, and its length.
    ''' </summary>
    Private Shared Function TrussConfig(ByVal truss As FamilyInstance) As Dictionary(Of String, Object)
        Dim config As Dictionary(Of String, Object) = ReadParameters(truss)
        config("TrussType") = truss.Symbol.FamilyName
        config("Length") = SpanLine(truss).Length
        For Each sName As String In {"Cantilever", "CantilLengthInc", "CantilWedge", "CantilVWeb", "HipRafter", "HipGirder"}
            If config.ContainsKey(sName) Then config(sName) = CInt(config(sName)) <> 0
        Next
        config("CutStart") = CDbl(config("CutStartAngle")) > 0
        config("CutEnd") = CDbl(config("CutEndAngle")) > 0
        config("SetRidgeDist") = CDbl(config("RidgeDist")) > 0
        config("SetOverhang") = True
        config("OverhangStart_Default") = config("OverhangStart")
        config("OverhangEnd_Default") = config("OverhangEnd")
        For Each sName As String In {"ChangeType", "UpdateTruss"}
            config(sName) = True
        Next
        For Each sName As String In {"NewFamily", "UpdateFamily", "UpdateType", "CreateAllTypes", "ReplaceWithNewFamily"}
            config(sName) = False
        Next
        config("NewFamilyNameCustomPart") = ""
        ' The truss system the jacks and hip trusses are of: their grid's, else the first; their
        ' side and end pitches are their grid's.
        config("TrussSystem") = MyTrussGrid.GetGroupList()(0)
        Dim oGrid As FamilyInstance = TryCast(GridElement(truss, "Grid"), FamilyInstance)
        If oGrid IsNot Nothing Then
            config("TrussSystem") = oGrid.Symbol.LookupParameter("System Type").AsString()
            config("PitchSide") = oGrid.LookupParameter("SidePitch").AsDouble()
            config("PitchEnd") = oGrid.LookupParameter("EndPitch").AsDouble()
        End If
        Return config
    End Function

    ''' <summary>
    ''' The truss parameters of FormModifyTruss's values: an end not cut has no cut angle, and the
    ''' ridge distance counts only when set.
    ''' </summary>
    Private Shared Function TrussValues(ByVal config As Dictionary(Of String, Object)) As Dictionary(Of String, Object)
        Dim dicValues As New Dictionary(Of String, Object)(config)
        If Not CBool(config("CutStart")) Then dicValues("CutStartAngle") = 0.0
        If Not CBool(config("CutEnd")) Then dicValues("CutEndAngle") = 0.0
        If Not CBool(config("SetRidgeDist")) Then dicValues("RidgeDist") = 0.0
        Return dicValues
    End Function

    ''' <summary>
    ''' Applies FormModifyTruss's values to the truss. A type change moves it to the family chosen;
    ''' a new family is made from the truss's own and takes it when it replaces the old one. The
    ''' truss's parameters take the values unless only a new family was asked for.
    ''' </summary>
    Private Sub ApplyTrussConfig(ByVal truss As FamilyInstance, ByVal config As Dictionary(Of String, Object))
        Dim oFamily As Family = TrussFamily(CStr(config("TrussType")))
        Dim bUpdate As Boolean = True
        If CBool(config("NewFamily")) Then
            Dim oMade As Family = NewTrussFamily(truss.Symbol, CStr(config("NewFamilyName")).Trim(), CBool(config("CreateAllTypes")))
            oFamily = Nothing
            If CBool(config("ReplaceWithNewFamily")) Then oFamily = oMade
            bUpdate = CBool(config("UpdateTruss"))
        End If
        If oFamily IsNot Nothing AndAlso oFamily.Id <> truss.Symbol.Family.Id Then truss.Symbol = TypeIn(oFamily, truss.Symbol.Name)
        If bUpdate Then WriteParameters(truss, TrussValues(config))
    End Sub

    Private Function TrussFamily(ByVal name As String) As Family
        For Each oFamily As Family In New FilteredElementCollector(m_doc).OfClass(GetType(Family))
            If oFamily.Name = name Then Return oFamily
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The family's type of the name, else its first (by id).
    ''' </summary>
    Private Function TypeIn(ByVal family As Family, ByVal name As String) As FamilySymbol
        Dim oFirst As FamilySymbol = Nothing
        Dim oNamed As FamilySymbol = Nothing
        For Each oId As ElementId In family.GetFamilySymbolIds()
            Dim oType As FamilySymbol = CType(m_doc.GetElement(oId), FamilySymbol)
            If oFirst Is Nothing OrElse oType.Id.CompareTo(oFirst.Id) < 0 Then oFirst = oType
            If oType.Name = name AndAlso (oNamed Is Nothing OrElse oType.Id.CompareTo(oNamed.Id) < 0) Then oNamed = oType
        Next
        If oFirst Is Nothing Then Throw New ArgumentOutOfRangeException("family", "The family has no types.")
        If oNamed IsNot Nothing Then Return oNamed
        Return oFirst
    End Function

    ''' <summary>
    ''' A copy of the type's family under the name, with all its types or only this one; a family
    ''' of that name takes its types.
    ''' </summary>
    Private Function NewTrussFamily(ByVal trussType As FamilySymbol, ByVal name As String, ByVal allTypes As Boolean) As Family
        Dim oFamilyDoc As Document = m_doc.EditFamily(trussType.Family)
        If Not allTypes Then
            Using t As New Transaction(oFamilyDoc, "Types")
                t.Start()
                Dim lstOthers As New List(Of ElementId)
                For Each oSymbol As FamilySymbol In New FilteredElementCollector(oFamilyDoc).OfClass(GetType(FamilySymbol))
                    If oSymbol.Name <> trussType.Name Then lstOthers.Add(oSymbol.Id)
                Next
                oFamilyDoc.Delete(lstOthers)
                t.Commit()
            End Using
        End If
        oFamilyDoc.SaveAs(IO.Path.Combine(IO.Path.GetTempPath(), name & ".rfa"))
        Dim oFamily As Family = oFamilyDoc.LoadFamily(m_doc)
        oFamilyDoc.Close(False)
        Return oFamily
    End Function

End Class
