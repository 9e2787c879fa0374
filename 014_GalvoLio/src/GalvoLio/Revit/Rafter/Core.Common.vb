Imports Autodesk.Revit.DB
Imports Autodesk.Revit.DB.Structure
Imports Autodesk.Revit.UI
Imports Autodesk.Revit.UI.Selection
Imports GalvoLio.ElementUtils.StorageClasses
Imports Tallenex.Gui
Imports Tallenex.Mui
Imports Tallenex.Revit.Libs

Namespace GalvoLio.Revit.Rafter
Partial Friend Class Core

    ''' <summary>
    ''' Ends the action as failed with the product text, handed back as the command's message.
    ''' </summary>
    Public Sub Fail(ByVal name As String)
        ' Revit shows the message of a failed command, so no box of its own is shown.
        message = Mui.GetMuiText(name)
        Result = Result.Failed
    End Sub

    ''' <summary>
    ''' The structural framing types of the document, as the beam type lists of the forms show them.
    ''' </summary>
    Public Shared Function GetBeamTypes(ByVal doc As Document) As List(Of FamilySymbolExt)
        Dim beamTypes As New List(Of FamilySymbolExt)
        For Each oSymbol As FamilySymbol In New FilteredElementCollector(doc).OfClass(GetType(FamilySymbol)).OfCategory(BuiltInCategory.OST_StructuralFraming)
            ' In order of their names; types of one name keep the order of the document.
            Dim oType As New FamilySymbolExt(oSymbol)
            Dim i As Integer = beamTypes.Count
            While i > 0 AndAlso String.Compare(beamTypes(i - 1).ToString(), oType.ToString()) > 0
                i -= 1
            End While
            beamTypes.Insert(i, oType)
        Next
        Return beamTypes
    End Function

    ''' <summary>
    ''' The entry of beamTypes for the symbol (the forms find their CurrentBeamType in the list by reference).
    ''' </summary>
    Public Shared Function FindBeamType(ByVal beamTypes As List(Of FamilySymbolExt), ByVal symbol As FamilySymbol) As FamilySymbolExt
        For Each oType As FamilySymbolExt In beamTypes
            If oType.Symbol.Id = symbol.Id Then Return oType
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The entry of beamTypes of the name the forms show and save, Nothing when there is none.
    ''' </summary>
    Public Shared Function FindBeamTypeByName(ByVal beamTypes As List(Of FamilySymbolExt), ByVal name As String) As FamilySymbolExt
        For Each oType As FamilySymbolExt In beamTypes
            If oType.ToString() = name Then Return oType
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Replaces each value of the form's data by the one last saved for it; data holds the defaults.
    ''' </summary>
    Public Shared Sub LoadLastValues(ByVal formName As String, ByVal data As Dictionary(Of String, Object))
        For Each key As String In New List(Of String)(data.Keys)
            data(key) = MyConfigReg.LoadLastValue(CurrentComponentId.Id, formName & "_" & key, data(key))
        Next
    End Sub

    ''' <summary>
    ''' Saves the plain values (numbers, flags, texts) of the form's data for the next run.
    ''' </summary>
    Public Shared Sub SaveLastValues(ByVal formName As String, ByVal data As Dictionary(Of String, Object))
        For Each pair As KeyValuePair(Of String, Object) In data
            If pair.Value Is Nothing OrElse Not (TypeOf pair.Value Is String OrElse pair.Value.GetType().IsPrimitive) Then Continue For
            MyConfigReg.SaveLastValue(CurrentComponentId.Id, formName & "_" & pair.Key, pair.Value)
        Next
    End Sub

    ''' <summary>
    ''' The type of the symbol's family with the section b × h (feet): the symbol itself, another type of the
    ''' family, or a new type duplicated from the symbol and named by its size. Runs inside a transaction.
    ''' </summary>
    Public Shared Function GetBeamType(ByVal symbol As FamilySymbol, ByVal b As Double, ByVal h As Double) As FamilySymbol
        Dim doc As Document = symbol.Document
        If HasSize(symbol, b, h) Then Return symbol
        Dim names As New List(Of String)
        For Each id As ElementId In symbol.Family.GetFamilySymbolIds()
            Dim other As FamilySymbol = CType(doc.GetElement(id), FamilySymbol)
            If HasSize(other, b, h) Then Return other
            names.Add(other.Name)
        Next

        Dim round As Integer = GuiUnits.RoundLength(MyUnitType.Length)
        Dim name As String = Math.Round(GuiUnits.FeetToUserUnits(b), round) & "x" & Math.Round(GuiUnits.FeetToUserUnits(h), round)
        Dim newName As String = name
        Dim i As Integer = 1
        While names.Contains(newName)
            i += 1
            newName = name & " (" & i & ")"
        End While
        Dim newType As FamilySymbol = CType(symbol.Duplicate(newName), FamilySymbol)
        newType.LookupParameter("b").Set(b)
        Dim depth As Parameter = newType.LookupParameter("h")
        If depth Is Nothing Then depth = newType.LookupParameter("d")
        depth.Set(h)
        Return newType
    End Function

    Private Shared Function HasSize(ByVal symbol As FamilySymbol, ByVal b As Double, ByVal h As Double) As Boolean
        Return Math.Abs(MyParameter.GetValue(symbol, "b") - b) < 0.0001 AndAlso Math.Abs(MyParameter.GetValue(symbol, "h", "d") - h) < 0.0001
    End Function

    ''' <summary>
    ''' A structural framing beam of the type along the curve on the level, with its top, centre or bottom
    ''' on the curve. Runs inside a transaction.
    ''' </summary>
    Public Shared Function CreateBeam(ByVal doc As Document, ByVal curve As Curve, ByVal symbol As FamilySymbol, ByVal level As Level,
                                      ByVal justification As ZJustification) As FamilyInstance
        If Not symbol.IsActive Then symbol.Activate()
        Dim beam As FamilyInstance = doc.Create.NewFamilyInstance(curve, symbol, level, StructuralType.Beam)
        beam.get_Parameter(BuiltInParameter.Z_JUSTIFICATION).Set(CInt(justification))
        Return beam
    End Function

    ''' <summary>
    ''' True when the element is of one of the categories.
    ''' </summary>
    Public Shared Function IsOfCategory(ByVal elem As Element, ByVal categories As BuiltInCategory()) As Boolean
        If elem Is Nothing OrElse elem.Category Is Nothing Then Return False
        For Each category As BuiltInCategory In categories
            If elem.Category.Id.IntegerValue = category Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' One element of the categories, picked by the user.
    ''' </summary>
    Public Function PickElement(ByVal categories As BuiltInCategory(), ByVal prompt As String) As Element
        Dim uiDoc As UIDocument = uiApp.ActiveUIDocument
        Return uiDoc.Document.GetElement(uiDoc.Selection.PickObject(ObjectType.Element, New ElementCategorySelectionFilter(categories), prompt))
    End Function

    ''' <summary>
    ''' The selected elements of the categories or, when none is selected, the ones the user picks.
    ''' </summary>
    Public Function GetSelectedOrPickedElements(ByVal categories As BuiltInCategory(), ByVal prompt As String) As List(Of Element)
        Dim uiDoc As UIDocument = uiApp.ActiveUIDocument
        Dim filter As New ElementCategorySelectionFilter(categories)
        Dim picked As New List(Of Element)
        For Each id As ElementId In uiDoc.Selection.GetElementIds()
            Dim oElem As Element = uiDoc.Document.GetElement(id)
            If filter.AllowElement(oElem) Then picked.Add(oElem)
        Next
        If picked.Count = 0 Then
            For Each oRef As Reference In uiDoc.Selection.PickObjects(ObjectType.Element, filter, prompt)
                picked.Add(uiDoc.Document.GetElement(oRef))
            Next
        End If
        Return picked
    End Function

End Class
End Namespace
