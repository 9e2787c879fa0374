' Revit command that runs Core with the action "CreateHorizontalBeamSystems". It feeds Core the
' application, message and elements, calls Start, and returns Core's message and result.
Imports Autodesk.Revit.Attributes
Imports Autodesk.Revit.DB

Namespace GalvoLio.Revit.Rafter.Commands
    <Transaction(TransactionMode.Manual), Regeneration(RegenerationOption.Manual), Journaling(JournalingMode.NoCommandData)>
    Public Class CreateRoofRafterSystemsHorizontal
        Implements Autodesk.Revit.UI.IExternalCommand

        Function Execute(ByVal commandData As Autodesk.Revit.UI.ExternalCommandData,
                         ByRef message As String, ByVal elements As Autodesk.Revit.DB.ElementSet) _
            As Autodesk.Revit.UI.Result _
            Implements Autodesk.Revit.UI.IExternalCommand.Execute

            Dim core = New Core()
            core.uiApp = commandData.Application
            core.message = message
            core.elements = elements
            ' The action key differs from the class name, so searching Core for the class name
            ' will not find it.
            core.action = "CreateHorizontalBeamSystems"
            core.Start()
            message = core.message
            Return core.Result
        End Function
    End Class
End Namespace
