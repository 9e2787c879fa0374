' Revit command that hands its work to a new Core object and returns the Result that Core holds.
' It fills in the application, message, elements and an action name first. Execute is Revit's
' entry point and copies message both ways. Start lets other code run the same action with a
' callback and, when checkForLicence is False, call StartProtected instead of Start.
Imports Autodesk.Revit.Attributes
Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI

Namespace Commands
<Transaction(TransactionMode.Manual)>
<Regeneration(RegenerationOption.Manual)>
<Journaling(JournalingMode.NoCommandData)>
Public Class SortTrusses
    Implements IExternalCommand

    Public Overloads Function Execute(commandData As ExternalCommandData,
                                      ByRef message As String, elements As ElementSet) As Result Implements IExternalCommand.Execute

        Dim core As New Core
        With core
            .uiApp = commandData.Application
            .message = message
            .elements = elements
            ' The action is the declaring class name, here "SortTrusses", so renaming the class
            ' changes the string Core receives.
            .action = System.Reflection.MethodInfo.GetCurrentMethod.DeclaringType.Name
            .Start()
            ' message is ByRef, so copying Core's text back lets Revit show it.
            message = .message
            Return .Result
        End With

    End Function

    Public Overloads Function Start(uiApp As UIApplication,
                                    calledFromCLT As Action,
                                    Optional checkForLicence As Boolean = True) As Result

        Dim core As New Core
        With core
            .uiApp = uiApp
            .action = System.Reflection.MethodInfo.GetCurrentMethod.DeclaringType.Name
            .CalledFromCLT = calledFromCLT
            ' checkForLicence defaults to True, which calls Start. This path leaves message and
            ' elements unset on Core.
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
