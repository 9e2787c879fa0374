' Revit command that runs the "Modify3DGridAutoB" action through a new Core. It copies Core's
' message back into the ByRef parameter and returns Core's Result.
Imports Autodesk.Revit.Attributes
Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI

Namespace Commands
<Transaction(TransactionMode.Manual)>
<Regeneration(RegenerationOption.Manual)>
<Journaling(JournalingMode.NoCommandData)>
Public Class UpdateGridFromRoofB
    Implements IExternalCommand

    Public Overloads Function Execute(commandData As ExternalCommandData,
                             ByRef message As String, elements As ElementSet) As Result Implements IExternalCommand.Execute

        Dim core As New Core
        With core
            .uiApp = commandData.Application
            .message = message
            .elements = elements
            ' The action does not match the class name, so either can change without affecting the
            ' other.
            .action = "Modify3DGridAutoB"
            .Start()
            message = .message
            Return .Result
        End With
    End Function

End Class
End Namespace
