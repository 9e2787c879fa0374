Imports Autodesk.Revit.DB
Imports Autodesk.Revit.DB.Structure
Imports Autodesk.Revit.UI
Imports GalvoLio.Truss.AssemblyTT.RT.Database
Imports GalvoLio.Truss.AssemblyTT.RT.TrussData
Imports GalvoLio.Truss.AssemblyTT.RT.Util
Imports Tallenex.Revit.Libs

''' <summary>
''' The model side of the Truss Database Manager: the truss types of the loaded truss families,
''' grouped as the dialog lists them, and the types it creates and deletes in every family of the
''' listed group. Changes need an open transaction.
''' </summary>
Friend Class DialogTrussDatabaseManagerWorker

    Private m_doc As Document
    ''' <summary>
    ''' Group -&gt; "family: type" -&gt; truss type.
    ''' </summary>
    Public m_TrussTypesGrouped As Dictionary(Of String, Dictionary(Of String, FamilySymbol))
    ''' <summary>
    ''' Type name -&gt; truss type, for the group listed last.
    ''' </summary>
    Public m_GroupTypes As Dictionary(Of String, ElementType)
    Private m_lastType As String = ""
    Private m_lastGroup As String = "All"

    Public Sub New(ByVal uiApp As UIApplication, ByVal trussmode As String)
        m_doc = uiApp.ActiveUIDocument.Document
    End Sub

    ''' <summary>
    ''' False when the model holds no truss family of a known group.
    ''' </summary>
    Public Function LoadTrussTypes() As Boolean
        m_TrussTypesGrouped = New Dictionary(Of String, Dictionary(Of String, FamilySymbol))
        For Each trussType As TrussType In New FilteredElementCollector(m_doc).OfClass(GetType(TrussType))
            Dim group = MyTrussTrussB.GetTypeGroup(trussType.FamilyName)
            If group = "" Then Continue For
            If Not m_TrussTypesGrouped.ContainsKey(group) Then m_TrussTypesGrouped(group) = New Dictionary(Of String, FamilySymbol)
            m_TrussTypesGrouped(group)(trussType.FamilyName & ": " & trussType.Name) = trussType
        Next
        Return m_TrussTypesGrouped.Count > 0
    End Function

    ''' <summary>
    ''' The type names of the group, True where every family of the group has the type. comments
    ''' becomes the type comments the group's types share, if they share one.
    ''' </summary>
    Public Function LoadTrussGroupTypes(ByVal type As String, ByVal group As String, ByRef comments As String) As Dictionary(Of String, Boolean)
        m_lastType = type
        m_lastGroup = group
        Dim result = DialogTrussDesignSettings.LoadTrussGroupTypes(type, group, m_TrussTypesGrouped, m_GroupTypes)
        SetSharedComments(GroupTypes(), comments)
        Return result
    End Function

    ''' <summary>
    ''' The framing types the chords and webs of the group's types can take; comments becomes the
    ''' type comments the types of this name share, if they share one.
    ''' </summary>
    Public Function LoadTrussChordTypes(ByVal name As String, ByVal group As String, ByRef comments As String) As TrussTypesChordCollector
        Dim types = GroupTypes()
        If types.Count = 0 Then Return Nothing
        SetSharedComments(types.Where(Function(t) t.Name = name), comments)
        Return New TrussTypesChordCollector(types.Cast(Of TrussType)())
    End Function

    ''' <summary>
    ''' The sizes of the named type of the listed group, in user units.
    ''' </summary>
    Public Function GetGroupTypeInfo(ByVal name As String) As TrussTypeInfo
        Return TrussTypeInfo.TypeInfoUserUnits(GetTypeInfo(name, m_GroupTypes))
    End Function

    ''' <summary>
    ''' The name of a type of these sizes, given in user units.
    ''' </summary>
    Public Function ComposeTypeName(ByVal info As TrussTypeInfo) As String
        Dim feet As New TrussTypeInfo
        feet.TopChordB = GuiUnits.UserUnitsToFeet(info.TopChordB)
        feet.TopChordH = GuiUnits.UserUnitsToFeet(info.TopChordH)
        feet.BottomChordB = GuiUnits.UserUnitsToFeet(info.BottomChordB)
        feet.BottomChordH = GuiUnits.UserUnitsToFeet(info.BottomChordH)
        feet.DiagonalWebB = GuiUnits.UserUnitsToFeet(info.DiagonalWebB)
        feet.DiagonalWebH = GuiUnits.UserUnitsToFeet(info.DiagonalWebH)
        feet.VerticalWebB = GuiUnits.UserUnitsToFeet(info.VerticalWebB)
        feet.VerticalWebH = GuiUnits.UserUnitsToFeet(info.VerticalWebH)
        Return feet.ComposeName()
    End Function

    ''' <summary>
    ''' The sizes (in feet) of the named type, Nothing when the types hold none of that name.
    ''' </summary>
    Public Shared Function GetTypeInfo(ByVal name As String, ByVal types As Dictionary(Of String, ElementType)) As TrussTypeInfo
        If name Is Nothing OrElse Not types.ContainsKey(name) Then Return Nothing
        Return New TrussTypeChords(CType(types(name), TrussType)).GetInfo()
    End Function

    ''' <summary>
    ''' Adds the type to each family of the listed group that lacks it and returns how many were
    ''' made. A new type (createNew) is a copy of the family's base type with the chosen chords; a
    ''' missing one takes the chords of the type of that name in the other families.
    ''' </summary>
    Public Function CreateGroupType(ByVal name As String, ByVal info As TrussTypeInfo, ByVal createNew As Boolean, ByVal chords As TrussTypeChords, ByVal baseInfo As TrussTypeInfo) As Integer
        If Not createNew Then chords = New TrussTypeChords(CType(m_GroupTypes(name), TrussType))
        Dim baseName = If(baseInfo Is Nothing, Nothing, ComposeTypeName(baseInfo))
        Dim count = 0
        For Each family In GroupTypes().GroupBy(Function(t) t.FamilyName)
            If family.Any(Function(t) t.Name = name) Then Continue For
            Dim source = If(family.FirstOrDefault(Function(t) t.Name = baseName), family.First())
            Dim created = source.Duplicate(name)
            SetChord(created, BuiltInParameter.TRUSS_FAMILY_TOP_CHORD_STRUCTURAL_TYPE, chords.TopChordType)
            SetChord(created, BuiltInParameter.TRUSS_FAMILY_BOTTOM_CHORD_STRUCTURAL_TYPE, chords.BottomChordType)
            SetChord(created, BuiltInParameter.TRUSS_FAMILY_DIAG_WEB_STRUCTURAL_TYPE, chords.DiagonalChordType)
            SetChord(created, BuiltInParameter.TRUSS_FAMILY_VERT_WEB_STRUCTURAL_TYPE, chords.VerticalChordType)
            count += 1
        Next
        Return count
    End Function

    ''' <summary>
    ''' Deletes the type from every family of the listed group; returns how many were deleted.
    ''' </summary>
    Public Function DeleteGroupType(ByVal name As String) As Integer
        Dim types = GroupTypes().Where(Function(t) t.Name = name).ToList()
        For Each t In types
            m_doc.Delete(t.Id)
        Next
        Return types.Count
    End Function

    ''' <summary>
    ''' The types of all families of the listed group ("All": every roof group, or every floor
    ''' group for "F_").
    ''' </summary>
    Private Function GroupTypes() As List(Of FamilySymbol)
        Dim result As New List(Of FamilySymbol)
        For Each group In m_TrussTypesGrouped
            Dim listed As Boolean
            If m_lastGroup = "All" Then
                listed = If(m_lastType = "", Not group.Key.StartsWith("F_"), group.Key.StartsWith(m_lastType))
            Else
                listed = group.Key = m_lastGroup
            End If
            If listed Then result.AddRange(group.Value.Values)
        Next
        Return result
    End Function

    Private Shared Sub SetSharedComments(ByVal types As IEnumerable(Of FamilySymbol), ByRef comments As String)
        Dim values = types.Select(Function(t) t.get_Parameter(BuiltInParameter.ALL_MODEL_TYPE_COMMENTS)?.AsString()).Distinct().ToList()
        If values.Count = 1 AndAlso values(0) IsNot Nothing Then comments = values(0)
    End Sub

    Private Shared Sub SetChord(ByVal trussType As ElementType, ByVal parameter As BuiltInParameter, ByVal chord As FamilySymbol)
        If chord IsNot Nothing Then trussType.get_Parameter(parameter).Set(chord.Id)
    End Sub

End Class
