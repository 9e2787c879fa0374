Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI

''' <summary>
''' The sample models, opened in the Revit stand-in; the one with truss families by default.
''' </summary>
Friend Module Model

    Public Function Open(Optional file As String = "Trusses.xml") As UIApplication
        Dim uiApp As New UIApplication(New Autodesk.Revit.ApplicationServices.Application())
        uiApp.OpenAndActivateDocument(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, file))
        Return uiApp
    End Function

    ''' <summary>
    ''' The model as saved and read back.
    ''' </summary>
    Public Function Saved(uiApp As UIApplication) As Document
        Dim path = IO.Path.GetTempFileName()
        uiApp.ActiveUIDocument.Document.SaveAs(path)
        Return uiApp.Application.OpenDocumentFile(path)
    End Function

    Public Function TypeNames(doc As Document, familyName As String) As List(Of String)
        Return New FilteredElementCollector(doc).OfClass(GetType(FamilySymbol)).Cast(Of FamilySymbol)() _
            .Where(Function(s) s.FamilyName = familyName).Select(Function(s) s.Name).OrderBy(Function(n) n).ToList()
    End Function

End Module
