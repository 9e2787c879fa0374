' Shows the MyTrace log from a Revit command and always reports success. Read-only transaction
' mode suits it because the document is not modified.
Imports Tallenex.Revit.Libs
Imports Autodesk.Revit.Attributes
Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI

Namespace Commands
<Transaction(TransactionMode.ReadOnly)>
<Regeneration(RegenerationOption.Manual)>
<Journaling(JournalingMode.NoCommandData)>
Public Class _Debug_ShowMyTrace
    Implements IExternalCommand

    Public Function Execute(commandData As ExternalCommandData, ByRef message As String, elements As ElementSet) As Autodesk.Revit.UI.Result Implements IExternalCommand.Execute
        MyTrace.Show()
        Return Result.Succeeded
    End Function
End Class
End Namespace
