' Clears the MyTrace log when run as a Revit command, then reports success. The read-only
' transaction mode fits because the document is never changed.
Imports Tallenex.Revit.Libs
Imports Autodesk.Revit.Attributes
Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI

Namespace Commands
<Transaction(TransactionMode.ReadOnly)>
<Regeneration(RegenerationOption.Manual)>
<Journaling(JournalingMode.NoCommandData)>
Public Class Debug_MyTraceClear
    Implements IExternalCommand

    Public Function Execute(commandData As ExternalCommandData, ByRef message As String, elements As ElementSet) As Autodesk.Revit.UI.Result Implements IExternalCommand.Execute
        MyTrace.Clear()

        Return Result.Succeeded
    End Function
End Class
End Namespace
