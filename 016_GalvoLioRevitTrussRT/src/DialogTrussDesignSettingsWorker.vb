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
        For Each oTrussType As TrussType In New FilteredElementCollector(m_doc).OfClass(GetType(TrussType))
            Dim sGroup As String = MyTrussTrussB.GetTypeGroup(oTrussType.FamilyName)
            If sGroup = "" OrElse sGroup.StartsWith("F_") Then Continue For
            Dim oTopChord As FamilySymbol = New TrussTypeChords(oTrussType).TopChordType
            If oTopChord IsNot Nothing AndAlso Not m_topChords.ContainsKey(oTopChord.Name) Then m_topChords(oTopChord.Name) = oTopChord
        Next
        Return m_topChords.Count > 0
    End Function

    Public Function LoadGridTypes() As Boolean
        m_gridTypes = New Dictionary(Of String, FamilySymbol)
        For Each oSymbol As FamilySymbol In New FilteredElementCollector(m_doc).OfClass(GetType(FamilySymbol))
            If oSymbol.FamilyName.StartsWith(m_FAMILY_GRID_LEFTPART) Then m_gridTypes(oSymbol.Name) = oSymbol
        Next
        Return m_gridTypes.Count > 0
    End Function

    ''' <summary>
    ''' The names of the grid types of the system type, of all for "".
    ''' </summary>
    Public Function GetGridGroupTypes(ByVal group As String) As List(Of String)
        Dim lstNames As New List(Of String)
        For Each oGridType As FamilySymbol In m_gridTypes.Values
            If group = "" OrElse oGridType.LookupParameter("System Type").AsString() = group Then lstNames.Add(oGridType.Name)
        Next
        lstNames.Sort()
        Return lstNames
    End Function

    Public Function TopChordNames() As List(Of String)
        Dim lstNames As New List(Of String)(m_topChords.Keys)
        lstNames.Sort()
        Return lstNames
    End Function

    Public Function GetGridTypeInfo(ByVal name As String) As MyTrussGrid.GridTypeInfo
        Dim oGridType As FamilySymbol = m_gridTypes(name)
        Dim oInfo As New MyTrussGrid.GridTypeInfo
        oInfo.name = name
        oInfo.SystemType = oGridType.LookupParameter("System Type").AsString()
        oInfo.EndType = MyTrussGrid.GetTypeEndType(oGridType)
        oInfo.HipGirderTrusses = MyTrussGrid.HipGirder(oGridType)
        oInfo.JackTrusses = oGridType.LookupParameter("Jack Truss").AsInteger() <> 0
        oInfo.TopChord = oGridType.LookupParameter("Top Chord").AsString()
        oInfo.SetBack = Math.Round(GuiUnits.FeetToUserUnits(oGridType.LookupParameter("Set Back").AsDouble()), GuiUnits.RoundLength())
        oInfo.IsRotated = name.EndsWith("-R")
        Return oInfo
    End Function

    ''' <summary>
    ''' "System-EndTypeInitials-HG|HR-JT|JR-TopChord-SetBack", with "-R" for a rotated top chord,
    ''' e.g. "California-BE-HR-JR-45x145-1200".
    ''' </summary>
    Public Function ComposeGridTypeName(ByVal info As MyTrussGrid.GridTypeInfo, ByVal rotated As Boolean) As String
        Dim sInitials As String = ""
        For Each sWord As String In info.EndType.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            sInitials = sInitials & sWord(0)
        Next
        Dim sName As String = info.SystemType & "-" & sInitials
        If info.HipGirderTrusses Then
            sName = sName & "-HG"
        Else
            sName = sName & "-HR"
        End If
        If info.JackTrusses Then
            sName = sName & "-JT"
        Else
            sName = sName & "-JR"
        End If
        sName = sName & "-" & info.TopChord & "-" & info.SetBack.ToString(Globalization.CultureInfo.InvariantCulture)
        If rotated Then sName = sName & "-R"
        Return sName
    End Function

    Public Function GridTypeAlreadyExists(ByVal name As String) As Boolean
        Return m_gridTypes.ContainsKey(name)
    End Function

    ''' <summary>
    ''' A copy of a grid type of the model, named and set as given.
    ''' </summary>
    Public Function CreateGridType(ByVal name As String, ByVal info As MyTrussGrid.GridTypeInfo) As Boolean
        Dim oSource As FamilySymbol = Nothing
        For Each oGridType As FamilySymbol In m_gridTypes.Values
            oSource = oGridType
            Exit For
        Next
        If oSource Is Nothing Then Throw New InvalidOperationException("The model has no grid type to copy.")
        Dim oMade As FamilySymbol = CType(oSource.Duplicate(name), FamilySymbol)
        SetGridType(oMade, info)
        Return True
    End Function

    Public Function ModifyGridType(ByVal oldName As String, ByVal newName As String, ByVal info As MyTrussGrid.GridTypeInfo) As Boolean
        Dim oGridType As FamilySymbol = m_gridTypes(oldName)
        oGridType.Name = newName
        SetGridType(oGridType, info)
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
        Dim oTopChord As FamilySymbol = m_topChords(info.TopChord)
        gridType.LookupParameter("System Type").Set(info.SystemType)
        gridType.LookupParameter("End Type").Set(info.EndType)
        Dim iHipGirder As Integer = 0
        If info.HipGirderTrusses Then iHipGirder = 1
        gridType.LookupParameter("Hip Girder").Set(iHipGirder)
        Dim iJackTruss As Integer = 0
        If info.JackTrusses Then iJackTruss = 1
        gridType.LookupParameter("Jack Truss").Set(iJackTruss)
        gridType.LookupParameter("Top Chord").Set(info.TopChord)
        gridType.LookupParameter("Set Back").Set(GuiUnits.UserUnitsToFeet(info.SetBack))
        gridType.LookupParameter("Truss b").Set(oTopChord.LookupParameter("b").AsDouble())
        gridType.LookupParameter("Top Chord h").Set(oTopChord.LookupParameter("h").AsDouble())
    End Sub

End Class
