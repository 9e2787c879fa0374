Imports System.Globalization
Imports System.Reflection
Imports System.Resources
Imports System.Runtime.CompilerServices

Namespace Tallenex.Mui
    ''' <summary>
    ''' Localized texts of an assembly, read from its "&lt;assembly name&gt;.Localization" set in the
    ''' current Language.
    ''' </summary>
    Public NotInheritable Class Localization

        Private Shared m_managers As New Dictionary(Of Assembly, ResourceManager)

        Public Shared Property Language As String = "en"

        ''' <summary>
        ''' When on, every code without a text is traced.
        ''' </summary>
        Public Shared Property DebugMode As Boolean = False

        ''' <summary>
        ''' The text of code in the calling assembly. A found text is formatted with args; the one
        ''' argument of a code without a text is its default, else the code itself is returned.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Public Shared Function GetString(ByVal code As String, ParamArray args As String()) As String
            Dim text As String = Find(Assembly.GetCallingAssembly(), code)
            If text Is Nothing Then
                If args.Length = 1 Then Return args(0)
                Return code
            End If
            Try
                Return String.Format(text, args)
            Catch ex As Exception
                ' The argument was a default, not a format value, for a text with placeholders.
                If TypeOf ex Is FormatException Then Return text
                Throw
            End Try
        End Function

        Public Shared Function GetString(ByVal asm As Assembly, ByVal code As String, ByVal defaultValue As String) As String
            Dim text As String = Find(asm, code)
            If text Is Nothing Then Return defaultValue
            Return text
        End Function

        ''' <summary>
        ''' Sets the text of the container and of every control in it that has a text keyed by its
        ''' name in the container's assembly; the others keep their designer text.
        ''' </summary>
        Public Shared Sub SetControlsText(ByVal container As Control)
            SetControlsText(container, container.GetType().Assembly)
        End Sub

        ''' <summary>
        ''' As SetControlsText, with the texts of asm: a shared dialog takes those of the add-in that opens it.
        ''' </summary>
        Public Shared Sub SetControlsText(ByVal ctrl As Control, ByVal asm As Assembly)
            Dim text As String = Find(asm, ctrl.Name)
            If text IsNot Nothing Then ctrl.Text = text
            For Each child As Control In ctrl.Controls
                SetControlsText(child, asm)
            Next
        End Sub

        Private Shared Function Find(ByVal asm As Assembly, ByVal code As String) As String
            Dim manager As ResourceManager = Nothing
            SyncLock m_managers
                If Not m_managers.TryGetValue(asm, manager) Then
                    manager = New ResourceManager(asm.GetName().Name & ".Localization", asm)
                    m_managers(asm) = manager
                End If
            End SyncLock
            Dim text As String = Nothing
            If code <> "" Then
                Try
                    text = manager.GetString(code, CultureInfo.GetCultureInfo(Language))
                Catch ex As Exception
                    ' An assembly without the set, or an unknown language, has no text.
                    If Not (TypeOf ex Is MissingManifestResourceException OrElse TypeOf ex Is CultureNotFoundException) Then Throw
                End Try
            End If
            If text Is Nothing AndAlso DebugMode Then Trace.WriteLine("Localization: no text for '" & code & "' in " & asm.GetName().Name)
            Return text
        End Function

    End Class
End Namespace
