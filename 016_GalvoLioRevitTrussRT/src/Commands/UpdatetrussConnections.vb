' Revit command whose only entry, Execute, hands the application, message and elements to a new
' Core. It then returns Core's Result and message.
Imports Autodesk.Revit.Attributes
Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI

Namespace Commands
<Transaction(TransactionMode.Manual)>
<Regeneration(RegenerationOption.Manual)>
<Journaling(JournalingMode.NoCommandData)>
Public Class UpdateTrussConnections
    Implements IExternalCommand

    Public Overloads Function Execute(commandData As ExternalCommandData,
                                      ByRef message As String, elements As ElementSet) As Result Implements IExternalCommand.Execute

        Dim core As New Core
        With core
            .uiApp = commandData.Application
            .message = message
            .elements = elements
            ' The declaring class is UpdateTrussConnections, so that exact string becomes the
            ' action, whatever the file is named.
            .action = System.Reflection.MethodInfo.GetCurrentMethod.DeclaringType.Name
            .Start()
            message = .message
            Return .Result
        End With

    End Function


End Class
End Namespace
