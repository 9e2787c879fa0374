Imports System.IO
Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI

''' <summary>
''' A gable roof's rafters in pairs, a girder and a collar under the ridge, a floor with an opening; and a
''' command run on it whose dialogs are answered in turn.
''' </summary>
Friend Module FramingModel

    Private Const Model As String =
        "<model title='Framing' units='Metric'>
           <element id='1' class='Level' name='Level 1' elevation='0'/>
           <element id='2' class='Level' name='Level 2' elevation='10'/>
           <element id='3' class='View' name='{3D}'/>
           <element id='10' class='Family' name='Rectangular Timber' category='OST_StructuralFraming'/>
           <element id='11' class='FamilySymbol' name='50x150' family='10' active='true'>
             <param name='b' storage='Double' value='0.164041994750656'/><param name='h' storage='Double' value='0.492125984251969'/></element>
           <element id='12' class='FamilySymbol' name='75x200' family='10'>
             <param name='b' storage='Double' value='0.246062992125984'/><param name='h' storage='Double' value='0.656167979002625'/></element>
           <element id='20' class='Wall' name='Wall' level='1'><line start='0,0,0' end='10,0,0'/></element>
           <element id='30' class='Floor' name='Floor' level='2'>
             <face><loop>0,0,10 10,0,10 10,20,10 0,20,10</loop><loop>2,3,10 2,8,10 6,8,10 6,3,10</loop></face>
             <face><loop>2,3,9 2,8,9 2,8,10 2,3,10</loop></face>
             <face><loop>2,3,10 6,3,10 6,3,9 2,3,9</loop></face>
           </element>
           <element id='60' class='FamilyInstance' type='11' level='2' structuralType='Beam'><line start='0,0,10' end='0,10,17.5'/></element>
           <element id='61' class='FamilyInstance' type='11' level='2' structuralType='Beam'><line start='0,20,10' end='0,10,17.5'/></element>
           <element id='62' class='FamilyInstance' type='11' level='2' structuralType='Beam'><line start='5,0,10' end='5,10,17.5'/></element>
           <element id='63' class='FamilyInstance' type='11' level='2' structuralType='Beam'><line start='5,20,10' end='5,10,17.5'/></element>
           <element id='70' class='FamilyInstance' type='11' level='2' structuralType='Beam'><line start='-1,10,15' end='6,10,15'/></element>
           <element id='80' class='FamilyInstance' type='11' level='2' structuralType='Beam'><line start='0,5,13.75' end='0,15,13.75'/></element>
         </model>"

    Function Open(ParamArray picks As String()) As UIApplication
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "framing-" & Guid.NewGuid().ToString("N") & ".xml")
        File.WriteAllText(path, Model)
        Dim uiApp As New UIApplication(New Autodesk.Revit.ApplicationServices.Application())
        uiApp.OpenAndActivateDocument(path)
        For Each pick In picks
            uiApp.ActiveUIDocument.Selection.QueuePick(pick)
        Next
        Return uiApp
    End Function

    ''' <summary>
    ''' Runs the command; the dialogs of type T are answered in the order they show (a dialog beyond the
    ''' answers is closed).
    ''' </summary>
    Function Run(Of T As Form)(command As IExternalCommand, uiApp As UIApplication, ParamArray answers As Action(Of T)()) As Result
        Return Run(command, uiApp, Nothing, answers)
    End Function

    ''' <summary>
    ''' Runs the command as Run does and hands back its message.
    ''' </summary>
    Function Run(Of T As Form)(command As IExternalCommand, uiApp As UIApplication, ByRef message As String, ParamArray answers As Action(Of T)()) As Result
        Dim answered As New List(Of Form)
        Using timer As New Timer With {.Interval = 20}
            AddHandler timer.Tick, Sub()
                                       Dim dialog = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible AndAlso Not answered.Contains(f))
                                       If dialog Is Nothing Then Return
                                       answered.Add(dialog)
                                       If answered.Count > answers.Length Then dialog.Close() Else answers(answered.Count - 1)(dialog)
                                   End Sub
            timer.Start()
            Return command.Execute(New ExternalCommandData(uiApp), message, New ElementSet())
        End Using
    End Function

    ''' <summary>
    ''' The beams of the saved model from the id on (81: those the model did not hold), as "type id: start end" in feet.
    ''' </summary>
    Function Beams(uiApp As UIApplication, Optional fromId As Integer = 81) As List(Of String)
        Dim path = IO.Path.GetTempFileName()
        uiApp.ActiveUIDocument.Document.SaveAs(path)
        Dim point = Function(text As String) String.Join(",", text.Split(","c).Select(
            Function(n) (Math.Round(Double.Parse(n, Globalization.CultureInfo.InvariantCulture), 3) + 0.0).ToString(Globalization.CultureInfo.InvariantCulture)))
        Return XDocument.Load(path).Root.Elements("element") _
            .Where(Function(e) CStr(e.Attribute("class")) = "FamilyInstance" AndAlso CInt(e.@id) >= fromId) _
            .Select(Function(e) e.@type & ": " & point(e.<line>.@start) & " " & point(e.<line>.@end)).ToList()
    End Function

End Module
