Imports System.Runtime.CompilerServices

Namespace Tallenex.Revit.Libs
    Friend Module MyGUIExtensions

        ''' <summary>
        ''' Lets a TextBox call ReadOnlyField as its own method; MyGUI.ReadOnlyField does the work.
        ''' </summary>
        <Extension()>
        Public Sub ReadOnlyField(ByVal ctrl As TextBox, ByVal IsReadOnly As Boolean)
            MyGUI.ReadOnlyField(ctrl, IsReadOnly)
        End Sub

    End Module
End Namespace
