' Revit command that delegates to Core with the action "ConnectBeams". It passes the application,
' message and element set in, and after Start returns Core's message and result.
Imports Autodesk.Revit.Attributes
Imports Autodesk.Revit.DB

Namespace GalvoLio.Revit.Rafter.Commands
    <Transaction(TransactionMode.Manual), Journaling(JournalingMode.NoCommandData)>
    Public Class ConnectBeams
        Implements Autodesk.Revit.UI.IExternalCommand

        Function Execute(ByVal commandData As Autodesk.Revit.UI.ExternalCommandData,
                           ByRef message As String, ByVal elements As Autodesk.Revit.DB.ElementSet) _
               As Autodesk.Revit.UI.Result Implements Autodesk.Revit.UI.IExternalCommand.Execute

            Dim core = New Core()
            core.uiApp = commandData.Application
            core.message = message
            core.elements = elements
            core.action = "ConnectBeams"
            core.Start()
            message = core.message
            Return core.Result
        End Function
    End Class
End Namespace
