Imports Autodesk.Revit.Attributes
Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI

Namespace Commands
''' <summary>
''' In manual transaction mode Revit opens no transaction, so this command's changes to the model
''' depend on transactions that the called code opens.
''' </summary>
<Transaction(TransactionMode.Manual)>
<Regeneration(RegenerationOption.Manual)>
<Journaling(JournalingMode.NoCommandData)>
Public Class DeleteTrussesByGrid
    Implements IExternalCommand

    ''' <summary>
    ''' The message goes into Core before Start and comes back after it, so Revit shows Core's text;
    ''' the Result is Core's.
    ''' </summary>
    Public Overloads Function Execute(commandData As ExternalCommandData,
                                      ByRef message As String, elements As ElementSet) As Result Implements IExternalCommand.Execute

        Dim core As New Core
        With core
            .uiApp = commandData.Application
            .message = message
            .elements = elements
            ' Reflection gives "DeleteTrussesByGrid", the class name, so a rename changes the
            ' action that Core receives.
            .action = System.Reflection.MethodInfo.GetCurrentMethod.DeclaringType.Name
            .Start()
            message = .message
            Return .Result
        End With

    End Function

    ''' <summary>
    ''' A callback-based entry that fills in neither message nor elements; it calls StartProtected
    ''' in place of Start when checkForLicence is False.
    ''' </summary>
    Public Overloads Function Start(uiApp As UIApplication,
                                    calledFromCLT As Action,
                                    Optional checkForLicence As Boolean = True) As Result

        Dim core As New Core
        With core
            .uiApp = uiApp
            .action = System.Reflection.MethodInfo.GetCurrentMethod.DeclaringType.Name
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
