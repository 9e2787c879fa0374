Namespace Tallenex.Revit.Libs
    ''' <summary>
    ''' Copies a dialog's settings between its config dictionary and its controls, as
    ''' GuiControlValues does.
    ''' </summary>
    Friend Class MyConfigForm
        Inherits Tallenex.Gui.GuiControlValues
    End Class
End Namespace
