Imports System.Reflection

Namespace Tallenex.Mui.Inner

    Friend Class MuiManagerLoader

        ''' <summary>
        ''' Resources are looked up in the assembly that contains MuiManagerLoader.
        ''' </summary>
        Public Function CreateManager(ByVal resourceName As String, Optional ByVal cultureName As String = Nothing) As MuiManager
            Return New MuiManager(resourceName, Me.GetType().Assembly, cultureName)
        End Function

    End Class

End Namespace
