Imports System.IO
Imports System.Reflection
Imports Autodesk.Revit.UI
Imports GalvoLio.ElementUtils.StorageClasses

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The sample model, form data and the windows a test has to answer.
''' </summary>
Friend Module Ui

    Function OpenHouse() As UIApplication
        Dim uiApp As New UIApplication(New Autodesk.Revit.ApplicationServices.Application())
        uiApp.OpenAndActivateDocument("House.xml")
        Return uiApp
    End Function

    Function BeamTypes(uiApp As UIApplication) As List(Of FamilySymbolExt)
        Return GalvoLio.Revit.Rafter.Core.GetBeamTypes(uiApp.ActiveUIDocument.Document)
    End Function

    ''' <summary>
    ''' "Key=Value;..." as a form's data: True/False are Booleans, numbers Doubles, the rest text.
    ''' </summary>
    Function Data(text As String) As Dictionary(Of String, Object)
        Dim result As New Dictionary(Of String, Object)
        For Each pair In text.Split(";"c).Where(Function(p) p.Trim() <> "")
            Dim key = pair.Split("="c)(0).Trim(), value = pair.Substring(pair.IndexOf("="c) + 1)
            Dim number As Double
            If value = "True" OrElse value = "False" Then
                result(key) = CBool(value)
            ElseIf Double.TryParse(value, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, number) Then
                result(key) = number
            Else
                result(key) = value
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' Runs action; each message box it opens is closed, and "caption: text" of each is returned.
    ''' </summary>
    Function MessagesOf(action As Action) As List(Of String)
        Dim seen As New List(Of String)
        Dim textField = GetType(Form).Assembly.GetType("System.Windows.Forms.MessageBox+MessageBoxForm").GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        WhileOpen(Sub()
                      For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                          seen.Add(box.Text & ": " & CStr(textField.GetValue(box)))
                          box.Close()
                      Next
                  End Sub, action)
        Return seen
    End Function

    ''' <summary>
    ''' Runs action, which shows a dialog of type T, and calls answer on the dialog once it shows.
    ''' </summary>
    Sub Answer(Of T As Form)(answer As Action(Of T), action As Action)
        Dim done As Boolean = False
        WhileOpen(Sub()
                      Dim dialog = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                      If dialog IsNot Nothing AndAlso Not done Then done = True : answer(dialog)
                  End Sub, action)
        Assert.True(done, GetType(T).Name & " was not shown")
    End Sub

    Private Sub WhileOpen(tick As Action, action As Action)
        Using timer As New Timer With {.Interval = 20}
            AddHandler timer.Tick, Sub() tick()
            timer.Start()
            action()
        End Using
    End Sub

    ''' <summary>
    ''' Runs action with an xdg-open on PATH that writes down the links it is given, and returns them.
    ''' </summary>
    Function LinksOpenedBy(action As Action) As List(Of String)
        Dim folder = Path.Combine(Path.GetTempPath(), "xdg-" & Guid.NewGuid().ToString("N"))
        Dim log = Path.Combine(folder, "opened.txt")
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> " & log & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(folder, "xdg-open")).WaitForExit()
        Dim oldPath = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", folder & ":" & oldPath)
        Try
            action()
        Finally
            Environment.SetEnvironmentVariable("PATH", oldPath)
        End Try
        ' The links are opened by processes of their own: wait until the log stops growing.
        Dim links As New List(Of String), count As Integer = -1
        For i = 1 To 50
            Threading.Thread.Sleep(200)
            If File.Exists(log) Then links = File.ReadAllLines(log).ToList()
            If links.Count > 0 AndAlso links.Count = count Then Exit For
            count = links.Count
        Next
        Return links
    End Function

End Module
