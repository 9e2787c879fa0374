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
        For Each oTrussType As TrussType In New FilteredElementCollector(m_doc).OfClass(GetType(TrussType))
            Dim sGroup As String = MyTrussTrussB.GetTypeGroup(oTrussType.FamilyName)
            If sGroup = "" Then Continue For
            If Not m_TrussTypesGrouped.ContainsKey(sGroup) Then m_TrussTypesGrouped(sGroup) = New Dictionary(Of String, FamilySymbol)
            m_TrussTypesGrouped(sGroup)(oTrussType.FamilyName & ": " & oTrussType.Name) = oTrussType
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
        Dim dicFound As Dictionary(Of String, Boolean) = DialogTrussDesignSettings.LoadTrussGroupTypes(type, group, m_TrussTypesGrouped, m_GroupTypes)
        SetSharedComments(GroupTypes(), comments)
        Return dicFound
    End Function

    ''' <summary>
    ''' The framing types the chords and webs of the group's types can take; comments becomes the
    ''' type comments the types of this name share, if they share one.
    ''' </summary>
    Public Function LoadTrussChordTypes(ByVal name As String, ByVal group As String, ByRef comments As String) As TrussTypesChordCollector
        Dim lstTypes As List(Of FamilySymbol) = GroupTypes()
        If lstTypes.Count = 0 Then Return Nothing
        Dim lstNamed As New List(Of FamilySymbol)
        Dim lstTrussTypes As New List(Of TrussType)
        For Each oType As FamilySymbol In lstTypes
            If oType.Name = name Then lstNamed.Add(oType)
            lstTrussTypes.Add(CType(oType, TrussType))
        Next
        SetSharedComments(lstNamed, comments)
        Return New TrussTypesChordCollector(lstTrussTypes)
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
        Dim oFeet As New TrussTypeInfo
        oFeet.TopChordB = GuiUnits.UserUnitsToFeet(info.TopChordB)
        oFeet.TopChordH = GuiUnits.UserUnitsToFeet(info.TopChordH)
        oFeet.BottomChordB = GuiUnits.UserUnitsToFeet(info.BottomChordB)
        oFeet.BottomChordH = GuiUnits.UserUnitsToFeet(info.BottomChordH)
        oFeet.DiagonalWebB = GuiUnits.UserUnitsToFeet(info.DiagonalWebB)
        oFeet.DiagonalWebH = GuiUnits.UserUnitsToFeet(info.DiagonalWebH)
        oFeet.VerticalWebB = GuiUnits.UserUnitsToFeet(info.VerticalWebB)
        oFeet.VerticalWebH = GuiUnits.UserUnitsToFeet(info.VerticalWebH)
        Return oFeet.ComposeName()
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
        Dim sBaseName As String = Nothing
        If baseInfo IsNot Nothing Then sBaseName = ComposeTypeName(baseInfo)
        ' Family name -> its types, in the order the group lists them.
        Dim dicFamilies As New Dictionary(Of String, List(Of FamilySymbol))
        For Each oType As FamilySymbol In GroupTypes()
            If Not dicFamilies.ContainsKey(oType.FamilyName) Then dicFamilies(oType.FamilyName) = New List(Of FamilySymbol)
            dicFamilies(oType.FamilyName).Add(oType)
        Next
        Dim iCount As Integer = 0
        For Each lstFamilyTypes As List(Of FamilySymbol) In dicFamilies.Values
            Dim bHas As Boolean = False
            Dim oSource As FamilySymbol = Nothing
            For Each oType As FamilySymbol In lstFamilyTypes
                If oType.Name = name Then bHas = True
                If oSource Is Nothing AndAlso oType.Name = sBaseName Then oSource = oType
            Next
            If bHas Then Continue For
            If oSource Is Nothing Then oSource = lstFamilyTypes(0)
            Dim oCreated As ElementType = oSource.Duplicate(name)
            SetChord(oCreated, BuiltInParameter.TRUSS_FAMILY_TOP_CHORD_STRUCTURAL_TYPE, chords.TopChordType)
            SetChord(oCreated, BuiltInParameter.TRUSS_FAMILY_BOTTOM_CHORD_STRUCTURAL_TYPE, chords.BottomChordType)
            SetChord(oCreated, BuiltInParameter.TRUSS_FAMILY_DIAG_WEB_STRUCTURAL_TYPE, chords.DiagonalChordType)
            SetChord(oCreated, BuiltInParameter.TRUSS_FAMILY_VERT_WEB_STRUCTURAL_TYPE, chords.VerticalChordType)
            iCount += 1
        Next
        Return iCount
    End Function

    ''' <summary>
    ''' Deletes the type from every family of the listed group; returns how many were deleted.
    ''' </summary>
    Public Function DeleteGroupType(ByVal name As String) As Integer
        Dim iCount As Integer = 0
        For Each oType As FamilySymbol In GroupTypes()
            If oType.Name <> name Then Continue For
            m_doc.Delete(oType.Id)
            iCount += 1
        Next
        Return iCount
    End Function

    ''' <summary>
    ''' The types of all families of the listed group ("All": every roof group, or every floor
    ''' group for "F_").
    ''' </summary>
    Private Function GroupTypes() As List(Of FamilySymbol)
        Dim lstTypes As New List(Of FamilySymbol)
        For Each kvpGroup In m_TrussTypesGrouped
            Dim bListed As Boolean
            If m_lastGroup <> "All" Then
                bListed = kvpGroup.Key = m_lastGroup
            ElseIf m_lastType = "" Then
                bListed = Not kvpGroup.Key.StartsWith("F_")
            Else
                bListed = kvpGroup.Key.StartsWith(m_lastType)
            End If
            If bListed Then lstTypes.AddRange(kvpGroup.Value.Values)
        Next
        Return lstTypes
    End Function

    Private Shared Sub SetSharedComments(ByVal types As IEnumerable(Of FamilySymbol), ByRef comments As String)
        Dim lstValues As New List(Of String)
        For Each oType As FamilySymbol In types
            Dim sValue As String = Nothing
            Dim oParam As Parameter = oType.get_Parameter(BuiltInParameter.ALL_MODEL_TYPE_COMMENTS)
            If oParam IsNot Nothing Then sValue = oParam.AsString()
            If Not lstValues.Contains(sValue) Then lstValues.Add(sValue)
        Next
        If lstValues.Count = 1 AndAlso lstValues(0) IsNot Nothing Then comments = lstValues(0)
    End Sub

    Private Shared Sub SetChord(ByVal trussType As ElementType, ByVal parameter As BuiltInParameter, ByVal chord As FamilySymbol)
        If chord IsNot Nothing Then trussType.get_Parameter(parameter).Set(chord.Id)
    End Sub

End Class
