' Revit command that runs the "TrussDatabaseManagerB" action through a new Core object and returns
' Core's Result. It can be reached from Revit's Execute entry or from Start. Callers of Start pass
' a callback and choose between Core.Start and Core.StartProtected.
Imports Autodesk.Revit.Attributes
Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI

Namespace Commands
<Transaction(TransactionMode.Manual)>
<Regeneration(RegenerationOption.Manual)>
<Journaling(JournalingMode.NoCommandData)>
Public Class TrussDatabaseManager
    Implements IExternalCommand

    Public Overloads Function Execute(commandData As ExternalCommandData,
                                      ByRef message As String, elements As ElementSet) As Result Implements IExternalCommand.Execute

        Dim core As New Core
        With core
            .uiApp = commandData.Application
            .message = message
            .elements = elements
            ' The action is a fixed literal rather than the class name, so both entry points must
            ' keep the same string.
            .action = "TrussDatabaseManagerB"
            .Start()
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
            .action = "TrussDatabaseManagerB"
            .CalledFromCLT = calledFromCLT
            ' The default True calls Start and False calls StartProtected. Neither branch of this
            ' path sets message or elements on Core.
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
