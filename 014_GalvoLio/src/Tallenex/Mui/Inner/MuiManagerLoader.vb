Imports System.Reflection

Namespace Tallenex.Mui.Inner

    Friend Class MuiManagerLoader

        ''' <summary>
        ''' Resources are looked up in the loaded assembly that embeds the set, else in the assembly
        ''' that contains MuiManagerLoader.
        ''' </summary>
        Public Function CreateManager(ByVal resourceName As String, Optional ByVal cultureName As String = Nothing) As MuiManager
            Dim holder As Assembly = AppDomain.CurrentDomain.GetAssemblies().FirstOrDefault(Function(a) Not a.IsDynamic AndAlso a.GetManifestResourceNames().Contains(resourceName & ".resources"))
            Return New MuiManager(resourceName, If(holder, Me.GetType().Assembly), cultureName)
        End Function

        ''' <summary>
        ''' The product is the nearest caller's assembly that embeds its own "&lt;Product&gt;.MuiResource"
        ''' set (several add-ins may share this library in one process), else the first loaded one
        ''' that does, else the assembly that contains MuiManagerLoader.
        ''' </summary>
        Public Shared Function ProductAssembly() As Assembly
            Dim callers = New StackTrace().GetFrames().Select(Function(f) f.GetMethod()?.DeclaringType?.Assembly).Where(Function(a) a IsNot Nothing)
            For Each asm As Assembly In callers.Concat(AppDomain.CurrentDomain.GetAssemblies()).Distinct()
                If asm.IsDynamic Then Continue For
                Dim product = CType(asm.GetCustomAttributes(GetType(AssemblyProductAttribute), False).FirstOrDefault, AssemblyProductAttribute)
                If product IsNot Nothing AndAlso asm.GetManifestResourceNames().Contains(product.Product & ".MuiResource.resources") Then Return asm
            Next
            Return GetType(MuiManagerLoader).Assembly
        End Function

    End Class

End Namespace
