Imports System.Reflection

Namespace Tallenex.Mui.Inner

    Friend Class MuiManagerLoader

        ''' <summary>
        ''' Resources are looked up in the loaded assembly that embeds the set, else in the assembly
        ''' that contains MuiManagerLoader.
        ''' </summary>
        Public Function CreateManager(ByVal resourceName As String, Optional ByVal cultureName As String = Nothing) As MuiManager
            Dim holder As Assembly = Me.GetType().Assembly
            For Each asm As Assembly In AppDomain.CurrentDomain.GetAssemblies()
                If Not asm.IsDynamic AndAlso Array.IndexOf(asm.GetManifestResourceNames(), resourceName & ".resources") >= 0 Then
                    holder = asm
                    Exit For
                End If
            Next
            Return New MuiManager(resourceName, holder, cultureName)
        End Function

        ''' <summary>
        ''' The product is the nearest caller's assembly that embeds its own "&lt;Product&gt;.MuiResource"
        ''' set (several add-ins may share this library in one process), else the first loaded one
        ''' that does, else the assembly that contains MuiManagerLoader.
        ''' </summary>
        Public Shared Function ProductAssembly() As Assembly
            ' The callers' assemblies, nearest first, then the other loaded ones.
            Dim assemblies As New List(Of Assembly)
            For Each oFrame As StackFrame In New StackTrace().GetFrames()
                Dim oMethod As MethodBase = oFrame.GetMethod()
                If oMethod Is Nothing OrElse oMethod.DeclaringType Is Nothing Then Continue For
                If Not assemblies.Contains(oMethod.DeclaringType.Assembly) Then assemblies.Add(oMethod.DeclaringType.Assembly)
            Next
            For Each asm As Assembly In AppDomain.CurrentDomain.GetAssemblies()
                If Not assemblies.Contains(asm) Then assemblies.Add(asm)
            Next
            For Each asm As Assembly In assemblies
                If asm.IsDynamic Then Continue For
                Dim attributes As Object() = asm.GetCustomAttributes(GetType(AssemblyProductAttribute), False)
                If attributes.Length = 0 Then Continue For
                Dim product As AssemblyProductAttribute = CType(attributes(0), AssemblyProductAttribute)
                If Array.IndexOf(asm.GetManifestResourceNames(), product.Product & ".MuiResource.resources") >= 0 Then Return asm
            Next
            Return GetType(MuiManagerLoader).Assembly
        End Function

    End Class

End Namespace
