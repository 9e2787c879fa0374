' Revit command that hands its work to Core under the action "AllignBeamSystemBySelectedBeam". It
' passes in the application, message and element set, runs Start, then copies Core's message and
' result back out to Revit.
Imports Autodesk.Revit.Attributes
Imports Autodesk.Revit.DB

Namespace GalvoLio.Revit.Rafter.Commands
    <Transaction(TransactionMode.Manual), Regeneration(RegenerationOption.Manual), Journaling(JournalingMode.NoCommandData)>
    Public Class AllignBeamSystemBySelectedBeam
        Implements Autodesk.Revit.UI.IExternalCommand

        Function Execute(ByVal commandData As Autodesk.Revit.UI.ExternalCommandData,
                           ByRef message As String, ByVal elements As Autodesk.Revit.DB.ElementSet) _
            As Autodesk.Revit.UI.Result Implements Autodesk.Revit.UI.IExternalCommand.Execute

            Dim core = New Core()
            core.uiApp = commandData.Application
            core.message = message
            core.elements = elements
            core.action = "AllignBeamSystemBySelectedBeam"
            ' Start is called only after every input field has been set.
            core.Start()
            ' Because message is ByRef, this copy is how any text Core set during Start reaches
            ' Revit.
            message = core.message
            Return core.Result
        End Function
    End Class
End Namespace
