Imports Autodesk.Revit.Attributes
Imports Autodesk.Revit.DB

Namespace GalvoLio.Revit.Rafter.Commands
    ''' <summary>
    ''' Manual transaction mode leaves opening and committing transactions to Core; Revit wraps
    ''' nothing around this command.
    ''' </summary>
    <Transaction(TransactionMode.Manual), Regeneration(RegenerationOption.Manual), Journaling(JournalingMode.NoCommandData)>
    Public Class InsertTrimmer
        Implements Autodesk.Revit.UI.IExternalCommand

        Function Execute(ByVal commandData As Autodesk.Revit.UI.ExternalCommandData,
                         ByRef message As String, ByVal elements As Autodesk.Revit.DB.ElementSet) _
            As Autodesk.Revit.UI.Result _
            Implements Autodesk.Revit.UI.IExternalCommand.Execute

            ' Core.Start runs the "InsertTrimmer" action; afterwards the command returns Core's
            ' message through the ByRef argument and Core's Result to Revit.
            Dim core = New Core()
            core.uiApp = commandData.Application
            core.message = message
            core.elements = elements
            core.action = "InsertTrimmer"
            core.Start()
            message = core.message
            Return core.Result
        End Function
    End Class
End Namespace
