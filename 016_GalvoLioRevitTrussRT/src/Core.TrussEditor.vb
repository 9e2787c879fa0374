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
    ''' The truss editor on a picked truss; on OK the truss takes the family and values chosen.
    ''' </summary>
    Private Function ModifyTrussReplaceWithNew() As Result
        Dim picked = SelectedOrPicked(AddressOf IsTruss, "Select the truss to modify")
        If picked.Count = 0 Then Return Result.Cancelled
        Dim truss = CType(picked(0), FamilyInstance)
        Dim line = SpanLine(truss)
        Dim form = ModifyTrussForm(TrussConfig(truss), TrussGroup(truss), truss.Symbol.Name)
        If ShowModifyTruss(form, line.GetEndPoint(0), line.GetEndPoint(1)) <> DialogResult.OK Then Return Result.Cancelled
        ApplyTrussConfig(truss, form.m_config)
        Return Result.Succeeded
    End Function

    ''' <summary>
    ''' A new truss along a picked model line, of the family and with the values chosen in the
    ''' truss editor; it starts with the values of the roof over the line.
    ''' </summary>
    Private Function CreateTrussFromProfile() As Result
        Const group As String = "Common"
        Dim families = TrussTypes(m_doc).Where(Function(f) MyTrussTrussB.GetTypeGroup(f.Key) = group).ToList()
        If families.Count = 0 Then
            message = "No truss family of the group '" & group & "' is loaded."
            Return Result.Failed
        End If
        Dim line = TryCast(PickOne(Function(e) TypeOf e Is ModelLine, "Pick the model line the truss spans"), ModelLine)
        If line Is Nothing Then Return Result.Cancelled
        Dim start = line.GeometryCurve.GetEndPoint(0)
        Dim [end] = line.GeometryCurve.GetEndPoint(1)
        Dim config As New Dictionary(Of String, Object) From {
            {"TrussType", families(0).Key}, {"ChangeType", True}, {"NewFamily", False}, {"UpdateFamily", False}, {"UpdateType", False},
            {"CreateAllTypes", False}, {"UpdateTruss", True}, {"ReplaceWithNewFamily", True}, {"NewFamilyNameCustomPart", ""},
            {"Length", line.GeometryCurve.Length}, {"SetOverhang", False}, {"OverhangStart_Default", 0.0}, {"OverhangEnd_Default", 0.0},
            {"CutStart", False}, {"CutStartAngle", 0.0}, {"CutEnd", False}, {"CutEndAngle", 0.0}}
        Dim roof = RoofOver(m_doc, line.GeometryCurve.Evaluate(0.5, True))
        If roof IsNot Nothing Then ReadRoofAtTruss(roof, start, [end], config)

        Dim form = ModifyTrussForm(config, group, "")
        If ShowModifyTruss(form, start, [end]) <> DialogResult.OK Then Return Result.Cancelled
        config = form.m_config
        Dim source = TypeIn(TrussFamily(CStr(config("TrussType"))), "")
        Dim family = source.Family
        If CBool(config("NewFamily")) Then
            Dim made = NewTrussFamily(source, CStr(config("NewFamilyName")).Trim(), CBool(config("CreateAllTypes")))
            If CBool(config("ReplaceWithNewFamily")) Then family = made
        End If
        Dim level = TryCast(m_doc.GetElement(line.LevelId), Level)
        PlaceTruss(TypeIn(family, source.Name), level, start, start + (([end] - start).Normalize() * CDbl(config("Length"))), TrussValues(config))
        Return Result.Succeeded
    End Function

    ''' <summary>
    ''' The profile editor on a truss of the first common truss type along a picked model line,
    ''' drawn with the pitches of the roof over it. Its OK raises the event, with the editor as its
    ''' handler, that creates the truss once the API is free.
    ''' </summary>
    Private Function TrussProfileEditor() As Result
        Dim oType As FamilySymbol = Nothing
        For Each kvpFamily As KeyValuePair(Of String, Dictionary(Of String, FamilySymbol)) In TrussTypes(m_doc)
            If oType Is Nothing AndAlso MyTrussTrussB.GetTypeGroup(kvpFamily.Key) = "Common" Then oType = kvpFamily.Value.Values.First()
        Next
        If oType Is Nothing Then
            message = "No truss family of the group 'Common' is loaded."
            Return Result.Failed
        End If
        Dim oLine As ModelLine = TryCast(PickOne(Function(e) TypeOf e Is ModelLine, "Pick the model line the truss spans"), ModelLine)
        If oLine Is Nothing Then Return Result.Cancelled

        Dim oGenData As New TrussGenData
        oGenData.Document = m_doc
        oGenData.TrussType = CType(oType, TrussType)
        oGenData.Level = TryCast(m_doc.GetElement(oLine.LevelId), Level)
        oGenData.Start = oLine.GeometryCurve.GetEndPoint(0)
        oGenData.End = oLine.GeometryCurve.GetEndPoint(1)
        ' The profile: the span and, under a roof, the ridge where its two pitches meet.
        Dim dLength As Double = oLine.GeometryCurve.Length
        Dim oCanvas As New TrussCanvasVM
        oCanvas.ModelPoints.Add(New UnitPoint(0, 0))
        Dim oRoof As FootPrintRoof = RoofOver(m_doc, oLine.GeometryCurve.Evaluate(0.5, True))
        If oRoof IsNot Nothing Then
            Dim dicRoof As New Dictionary(Of String, Object)
            ReadRoofAtTruss(oRoof, oGenData.Start, oGenData.End, dicRoof)
            Dim dLeft As Double = Math.Tan(dicRoof("PitchLeft"))
            Dim dRight As Double = Math.Tan(dicRoof("PitchRight"))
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
        Dim picked = SelectedOrPicked(AddressOf IsTruss, "Select the trusses whose ends to set")
        If picked.Count = 0 Then Return Result.Cancelled
        Dim config = ReadParameters(picked(0))
        config("SetOverhang") = False
        config("OverhangStart_Default") = config("OverhangStart")
        config("OverhangEnd_Default") = config("OverhangEnd")
        Dim form As New FormModifyTrussEndsAndOverhang(TrussGroup(CType(picked(0), FamilyInstance))) With {.m_config = config}
        If form.ShowDialog() <> DialogResult.OK Then Return Result.Cancelled
        Dim ends = {"EndType", "Cut", "OFFrontVWOverhang", "Cantilever"}.ToDictionary(Function(name) name, Function(name) form.m_config(name))
        For Each truss As Element In picked
            WriteParameters(truss, ends)
        Next
        Return Result.Succeeded
    End Function

    ''' <summary>
    ''' The web profiles of the side and of the middle, as FormModifyTruss's image lists name and
    ''' order them.
    ''' </summary>
    Private Shared ReadOnly WebProfilesSide As String() = {"web_profile_1_fink", "web_profile_2_queen", "web_profile_3_howe", "web_profile_4_pratt", "web_profile_5_fan", "web_profile_6_modfan"}
    Private Shared ReadOnly WebProfilesMiddle As String() = {"web_profile_1_fink", "web_profile_2_queen", "web_profile_3_howe", "web_profile_4_pratt", "web_profile_5_fan", "web_profile_6_king"}

    ''' <summary>
    ''' FormModifyTruss for a truss of the group, offering the group's families, each by its type of
    ''' the name given (else its first), and the web profiles they offer.
    ''' </summary>
    Private Function ModifyTrussForm(config As Dictionary(Of String, Object), group As String, typeName As String, Optional hidden As Boolean = False) As FormModifyTruss
        Dim all = TrussTypes(m_doc)
        Dim params = all.Where(Function(f) MyTrussTrussB.GetTypeGroup(f.Key) = group) _
            .ToDictionary(Function(f) f.Key, Function(f) TrussTypeParameters(If(f.Value.ContainsKey(typeName), f.Value(typeName), f.Value.Values.First())))
        Dim lstFamilies As New List(Of Family)
        For Each sFamily As String In params.Keys
            lstFamilies.Add(all(sFamily).Values.First().Family)
        Next
        Return New FormModifyTruss(config, typeName, MyTrussTrussB.GetFamilyNamePartByGroup(group), group, params,
                                   all.Keys.Select(Function(n) n.ToLower()).ToList(), WebProfiles(lstFamilies, WebProfilesSide), WebProfiles(lstFamilies, WebProfilesMiddle),
                                   MyTrussGrid.GetGroupList(), hidden)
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
    Private Function ShowModifyTruss(form As FormModifyTruss, start As XYZ, [end] As XYZ) As DialogResult
        Do
            Dim result = form.ShowDialog()
            If result <> DialogResult.Retry Then Return result
            If form.ExitCode = FormModifyTruss.ExitCodes.UpdateTrussFromRoof Then
                Dim roof = TryCast(PickOne(Function(e) TypeOf e Is FootPrintRoof, "Pick the roof"), FootPrintRoof)
                If roof IsNot Nothing Then ReadRoofAtTruss(roof, start, [end], form.m_config)
                Continue Do
            End If
            Dim line = TryCast(PickOne(Function(e) TypeOf e Is ModelLine, "Pick the model line"), ModelLine)
            If line Is Nothing Then Continue Do
            Dim a = Plan(start)
            Dim direction = (Plan([end]) - a).Normalize()
            Dim along, onLine As Double
            If Not PlanCrossing(start, direction, line.GeometryCurve.GetEndPoint(0), line.GeometryCurve.GetEndPoint(1), along, onLine) Then Continue Do
            Select Case form.ExitCode
                Case FormModifyTruss.ExitCodes.UpdateRidgeFromLine
                    form.m_config("SetRidgeDist") = True
                    form.m_config("RidgeDist") = along
                Case FormModifyTruss.ExitCodes.UpdateMiddleSplitFromLine
                    form.m_config("SplitMiddle") = True
                    form.m_config("SplitMiddleDist") = along
                Case FormModifyTruss.ExitCodes.UpdateSupportLeftFromLine
                    form.m_config("SupportLeft") = True
                    form.m_config("SupportLeftDist") = along
                Case FormModifyTruss.ExitCodes.UpdateSupportRightFromLine
                    form.m_config("SupportRight") = True
                    form.m_config("SupportRightDist") = a.DistanceTo(Plan([end])) - along
            End Select
        Loop
    End Function

    ''' <summary>
    ''' FormModifyTruss's values of a truss: its own, its family as the truss type, and its length.
    ''' </summary>
    Private Shared Function TrussConfig(truss As FamilyInstance) As Dictionary(Of String, Object)
        Dim config = ReadParameters(truss)
        config("TrussType") = truss.Symbol.FamilyName
        config("Length") = SpanLine(truss).Length
        For Each name In {"Cantilever", "CantilLengthInc", "CantilWedge", "CantilVWeb", "HipRafter", "HipGirder"}
            If config.ContainsKey(name) Then config(name) = CInt(config(name)) <> 0
        Next
        config("CutStart") = CDbl(config("CutStartAngle")) > 0
        config("CutEnd") = CDbl(config("CutEndAngle")) > 0
        config("SetRidgeDist") = CDbl(config("RidgeDist")) > 0
        config("SetOverhang") = True
        config("OverhangStart_Default") = config("OverhangStart")
        config("OverhangEnd_Default") = config("OverhangEnd")
        For Each name In {"ChangeType", "UpdateTruss"}
            config(name) = True
        Next
        For Each name In {"NewFamily", "UpdateFamily", "UpdateType", "CreateAllTypes", "ReplaceWithNewFamily"}
            config(name) = False
        Next
        config("NewFamilyNameCustomPart") = ""
        ' The truss system the jacks and hip trusses are of: their grid's, else the first.
        config("TrussSystem") = MyTrussGrid.GetGroupList()(0)
        Dim oParam As Parameter = truss.LookupParameter("Grid")
        If oParam IsNot Nothing Then
            Dim oGrid As FamilyInstance = TryCast(truss.Document.GetElement(oParam.AsElementId()), FamilyInstance)
            If oGrid IsNot Nothing Then config("TrussSystem") = oGrid.Symbol.LookupParameter("System Type").AsString()
        End If
        Return config
    End Function

    ''' <summary>
    ''' The truss parameters of FormModifyTruss's values: an end not cut has no cut angle, and the
    ''' ridge distance counts only when set.
    ''' </summary>
    Private Shared Function TrussValues(config As Dictionary(Of String, Object)) As Dictionary(Of String, Object)
        Dim values As New Dictionary(Of String, Object)(config)
        values("CutStartAngle") = If(CBool(config("CutStart")), config("CutStartAngle"), 0.0)
        values("CutEndAngle") = If(CBool(config("CutEnd")), config("CutEndAngle"), 0.0)
        values("RidgeDist") = If(CBool(config("SetRidgeDist")), config("RidgeDist"), 0.0)
        Return values
    End Function

    ''' <summary>
    ''' Applies FormModifyTruss's values to the truss. A type change moves it to the family chosen;
    ''' a new family is made from the truss's own and takes it when it replaces the old one. The
    ''' truss's parameters take the values unless only a new family was asked for.
    ''' </summary>
    Private Sub ApplyTrussConfig(truss As FamilyInstance, config As Dictionary(Of String, Object))
        Dim family = TrussFamily(CStr(config("TrussType")))
        Dim update = True
        If CBool(config("NewFamily")) Then
            Dim made = NewTrussFamily(truss.Symbol, CStr(config("NewFamilyName")).Trim(), CBool(config("CreateAllTypes")))
            family = If(CBool(config("ReplaceWithNewFamily")), made, Nothing)
            update = CBool(config("UpdateTruss"))
        End If
        If family IsNot Nothing AndAlso family.Id <> truss.Symbol.Family.Id Then truss.Symbol = TypeIn(family, truss.Symbol.Name)
        If update Then WriteParameters(truss, TrussValues(config))
    End Sub

    Private Function TrussFamily(name As String) As Family
        Return New FilteredElementCollector(m_doc).OfClass(GetType(Family)).Cast(Of Family)().FirstOrDefault(Function(f) f.Name = name)
    End Function

    ''' <summary>
    ''' The family's type of the name, else its first.
    ''' </summary>
    Private Function TypeIn(family As Family, name As String) As FamilySymbol
        Dim types = family.GetFamilySymbolIds().Select(Function(id) CType(m_doc.GetElement(id), FamilySymbol)).OrderBy(Function(t) t.Id).ToList()
        Return If(types.FirstOrDefault(Function(t) t.Name = name), types(0))
    End Function

    ''' <summary>
    ''' A copy of the type's family under the name, with all its types or only this one; a family
    ''' of that name takes its types.
    ''' </summary>
    Private Function NewTrussFamily(trussType As FamilySymbol, name As String, allTypes As Boolean) As Family
        Dim familyDoc = m_doc.EditFamily(trussType.Family)
        If Not allTypes Then
            Using t As New Transaction(familyDoc, "Types")
                t.Start()
                familyDoc.Delete(New FilteredElementCollector(familyDoc).OfClass(GetType(FamilySymbol)).Where(Function(s) s.Name <> trussType.Name).Select(Function(s) s.Id).ToList())
                t.Commit()
            End Using
        End If
        familyDoc.SaveAs(IO.Path.Combine(IO.Path.GetTempPath(), name & ".rfa"))
        Dim family = familyDoc.LoadFamily(m_doc)
        familyDoc.Close(False)
        Return family
    End Function

End Class
