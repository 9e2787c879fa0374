' Revit command that runs the "UpdateTrussFromRoof" action through a new Core. Execute is Revit's
' entry and returns Core's message through the ByRef parameter. Start lets other code pass a
' callback and, with checkForLicence False, call StartProtected rather than Start.
Imports Autodesk.Revit.Attributes
Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI

Namespace Commands
<Transaction(TransactionMode.Manual)>
<Regeneration(RegenerationOption.Manual)>
<Journaling(JournalingMode.NoCommandData)>
Public Class UpdateMultiPanelTruss
    Implements IExternalCommand

    Public Overloads Function Execute(commandData As ExternalCommandData, ByRef message As String, elements As ElementSet) As Result Implements IExternalCommand.Execute

        Dim core As New Core
        With core
            .uiApp = commandData.Application
            .message = message
            .elements = elements
            .action = "UpdateTrussFromRoof"
            .Start()
            message = .message
            Return .Result
        End With

    End Function

    Public Overloads Function Start(uiApp As UIApplication, calledFromCLT As Action, Optional checkForLicence As Boolean = True) As Result

        Dim core As New Core
        With core
            .uiApp = uiApp
            ' This is the same literal as in Execute; both must change together for the two entry
            ' points to run one action.
            .action = "UpdateTrussFromRoof"
            .CalledFromCLT = calledFromCLT
            If checkForLicence Then
                .Start()
            Else
                .StartProtected()
            End If

            Return .Result
        End With

    End Function

End Class
End Namespace
