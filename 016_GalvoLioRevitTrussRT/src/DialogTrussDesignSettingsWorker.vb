Imports Autodesk.Revit.DB
Imports Autodesk.Revit.DB.Structure
Imports Autodesk.Revit.UI
Imports GalvoLio.Truss.AssemblyTT.RT.Database
Imports GalvoLio.Truss.AssemblyTT.RT.Util
Imports Tallenex.Revit.Libs

''' <summary>
''' The model side of the truss system configuration: the grid types (the types of the families
''' whose name begins with the grid family part) and the top chords they can take, which are
''' those of the roof truss types. Changes need an open transaction.
''' </summary>
Friend Class DialogTrussDesignSettingsWorker

    Private m_doc As Document
    Private m_FAMILY_GRID_LEFTPART As String
    Private m_topChords As Dictionary(Of String, FamilySymbol)
    Private m_gridTypes As Dictionary(Of String, FamilySymbol)

    Public Sub New(ByVal uiApp As UIApplication, ByVal FAMILY_GRID_LEFTPART As String, ByVal trussmode As String)
        m_doc = uiApp.ActiveUIDocument.Document
        m_FAMILY_GRID_LEFTPART = FAMILY_GRID_LEFTPART
    End Sub

    Public Function GetEndTypeList() As List(Of String)
        Return New List(Of String) From {"Barn End", "Gable End", "Hip End"}
    End Function

    ''' <summary>
    ''' False when no roof truss type names a top chord.
    ''' </summary>
    Public Function LoadTopChords() As Boolean
        m_topChords = New Dictionary(Of String, FamilySymbol)
        For Each trussType As TrussType In New FilteredElementCollector(m_doc).OfClass(GetType(TrussType))
            Dim group = MyTrussTrussB.GetTypeGroup(trussType.FamilyName)
            If group = "" OrElse group.StartsWith("F_") Then Continue For
            Dim topChord = New TrussTypeChords(trussType).TopChordType
            If topChord IsNot Nothing AndAlso Not m_topChords.ContainsKey(topChord.Name) Then m_topChords(topChord.Name) = topChord
        Next
        Return m_topChords.Count > 0
    End Function

    Public Function LoadGridTypes() As Boolean
        m_gridTypes = New Dictionary(Of String, FamilySymbol)
        For Each symbol As FamilySymbol In New FilteredElementCollector(m_doc).OfClass(GetType(FamilySymbol))
            If symbol.FamilyName.StartsWith(m_FAMILY_GRID_LEFTPART) Then m_gridTypes(symbol.Name) = symbol
        Next
        Return m_gridTypes.Count > 0
    End Function

    ''' <summary>
    ''' The names of the grid types of the system type, of all for "".
    ''' </summary>
    Public Function GetGridGroupTypes(ByVal group As String) As List(Of String)
        Return m_gridTypes.Values.Where(Function(t) group = "" OrElse t.LookupParameter("System Type").AsString() = group) _
            .Select(Function(t) t.Name).OrderBy(Function(n) n).ToList()
    End Function

    Public Function TopChordNames() As List(Of String)
        Return m_topChords.Keys.OrderBy(Function(n) n).ToList()
    End Function

    Public Function GetGridTypeInfo(ByVal name As String) As MyTrussGrid.GridTypeInfo
        Dim gridType = m_gridTypes(name)
        Dim info As New MyTrussGrid.GridTypeInfo
        info.name = name
        info.SystemType = gridType.LookupParameter("System Type").AsString()
        info.EndType = MyTrussGrid.GetTypeEndType(gridType)
        info.HipGirderTrusses = MyTrussGrid.HipGirder(gridType)
        info.JackTrusses = gridType.LookupParameter("Jack Truss").AsInteger() <> 0
        info.TopChord = gridType.LookupParameter("Top Chord").AsString()
        info.SetBack = Math.Round(GuiUnits.FeetToUserUnits(gridType.LookupParameter("Set Back").AsDouble()), GuiUnits.RoundLength())
        info.IsRotated = name.EndsWith("-R")
        Return info
    End Function

    ''' <summary>
    ''' "System-EndTypeInitials-HG|HR-JT|JR-TopChord-SetBack", with "-R" for a rotated top chord,
    ''' e.g. "California-BE-HR-JR-45x145-1200".
    ''' </summary>
    Public Function ComposeGridTypeName(ByVal info As MyTrussGrid.GridTypeInfo, ByVal rotated As Boolean) As String
        Dim initials = String.Concat(info.EndType.Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(w) w(0)))
        Return info.SystemType & "-" & initials & "-" & If(info.HipGirderTrusses, "HG", "HR") & "-" & If(info.JackTrusses, "JT", "JR") &
            "-" & info.TopChord & "-" & info.SetBack.ToString(Globalization.CultureInfo.InvariantCulture) & If(rotated, "-R", "")
    End Function

    Public Function GridTypeAlreadyExists(ByVal name As String) As Boolean
        Return m_gridTypes.ContainsKey(name)
    End Function

    ''' <summary>
    ''' A copy of a grid type of the model, named and set as given.
    ''' </summary>
    Public Function CreateGridType(ByVal name As String, ByVal info As MyTrussGrid.GridTypeInfo) As Boolean
        Dim gridType = CType(m_gridTypes.Values.First().Duplicate(name), FamilySymbol)
        SetGridType(gridType, info)
        Return True
    End Function

    Public Function ModifyGridType(ByVal oldName As String, ByVal newName As String, ByVal info As MyTrussGrid.GridTypeInfo) As Boolean
        Dim gridType = m_gridTypes(oldName)
        gridType.Name = newName
        SetGridType(gridType, info)
        Return True
    End Function

    ''' <summary>
    ''' Deletes the grid type and the grids of that type; returns the number of types deleted.
    ''' </summary>
    Public Function DeleteGridType(ByVal name As String) As Integer
        m_doc.Delete(m_gridTypes(name).Id)
        Return 1
    End Function

    ''' <summary>
    ''' Writes the settings to the grid type; its truss thickness and top chord height are those of
    ''' the top chord.
    ''' </summary>
    Private Sub SetGridType(ByVal gridType As FamilySymbol, ByVal info As MyTrussGrid.GridTypeInfo)
        Dim topChord = m_topChords(info.TopChord)
        gridType.LookupParameter("System Type").Set(info.SystemType)
        gridType.LookupParameter("End Type").Set(info.EndType)
        gridType.LookupParameter("Hip Girder").Set(If(info.HipGirderTrusses, 1, 0))
        gridType.LookupParameter("Jack Truss").Set(If(info.JackTrusses, 1, 0))
        gridType.LookupParameter("Top Chord").Set(info.TopChord)
        gridType.LookupParameter("Set Back").Set(GuiUnits.UserUnitsToFeet(info.SetBack))
        gridType.LookupParameter("Truss b").Set(topChord.LookupParameter("b").AsDouble())
        gridType.LookupParameter("Top Chord h").Set(topChord.LookupParameter("h").AsDouble())
    End Sub

End Class
