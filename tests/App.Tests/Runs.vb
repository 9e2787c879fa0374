Imports System.IO
Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI

''' <summary>
''' A command run on a model written in the test, with its dialogs answered in turn.
''' </summary>
Friend Module Runs

    ''' <summary>
    ''' A model with the two levels of the sample house (0 and 10 ft) and the given elements, active in a new application.
    ''' </summary>
    Function OpenModel(elements As String) As UIApplication
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        File.WriteAllText(path, "<model title='Model' units='Metric'><element id='1' class='View' name='{3D}'/>" &
            "<element id='3' class='Level' name='Level 1' elevation='0'/><element id='4' class='Level' name='Level 2' elevation='10'/>" & elements & "</model>")
        Dim uiApp As New UIApplication(New Autodesk.Revit.ApplicationServices.Application())
        uiApp.OpenAndActivateDocument(path)
        Return uiApp
    End Function

    Function Run(command As IExternalCommand, uiApp As UIApplication, Optional ByRef message As String = Nothing) As Result
        Return command.Execute(New ExternalCommandData(uiApp), message, New ElementSet())
    End Function

    ''' <summary>
    ''' The document as saved and opened again.
    ''' </summary>
    Function Saved(doc As Document) As Document
        Dim path = IO.Path.GetTempFileName()
        doc.SaveAs(path)
        Return New Autodesk.Revit.ApplicationServices.Application().OpenDocumentFile(path)
    End Function

    Function Axis(elem As Element) As Line
        Return CType(CType(elem.Location, LocationCurve).Curve, Line)
    End Function

    ''' <summary>
    ''' Runs action, answering each showing of the dialog T with the next answer.
    ''' </summary>
    Sub AnswerEach(Of T As Form)(action As Action, ParamArray answers As Action(Of T)())
        Dim given = 0
        Dim answered As T = Nothing
        Dim failure As Exception = Nothing
        Using timer As New Timer With {.Interval = 20}
            AddHandler timer.Tick, Sub()
                                       Dim dialog = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                                       If dialog Is Nothing OrElse dialog Is answered OrElse given = answers.Length Then Return
                                       answered = dialog
                                       AddHandler dialog.VisibleChanged, Sub() If Not dialog.Visible AndAlso answered Is dialog Then answered = Nothing
                                       given += 1
                                       Try
                                           answers(given - 1)(dialog)
                                       Catch ex As Exception
                                           ' A failed check cancels the dialog, so that the run ends and the failure shows.
                                           failure = ex
                                           given = answers.Length
                                           dialog.DialogResult = DialogResult.Cancel
                                       End Try
                                   End Sub
            timer.Start()
            action()
        End Using
        If failure IsNot Nothing Then Throw failure
        Assert.Equal(answers.Length, given)
    End Sub

    ''' <summary>
    ''' Runs action, clicking the button of the given text on each message box or input dialog it shows, after
    ''' typing input into an input dialog; returns the texts of the message boxes.
    ''' </summary>
    Function Clicking(button As String, action As Action, Optional input As String = Nothing) As List(Of String)
        Dim seen As New List(Of String)
        Dim textField = GetType(Form).Assembly.GetType("System.Windows.Forms.MessageBox+MessageBoxForm").GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Using timer As New Timer With {.Interval = 20}
            AddHandler timer.Tick, Sub()
                                       For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso {"MessageBoxForm", "MuiInputDialog"}.Contains(f.GetType().Name)).ToList()
                                           If box.GetType().Name = "MessageBoxForm" Then seen.Add(CStr(textField.GetValue(box)))
                                           If input IsNot Nothing AndAlso box.Controls.Find("TextBoxInput", True).Any() Then box.Controls.Find("TextBoxInput", True)(0).Text = input
                                           AllControls(box).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = button).PerformClick()
                                       Next
                                   End Sub
            timer.Start()
            action()
        End Using
        Return seen
    End Function

    Private Function AllControls(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

End Module
