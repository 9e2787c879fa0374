Imports System.Drawing
Imports System.Reflection
Imports System.Resources
Imports System.Runtime.CompilerServices
Imports Autodesk.Revit.DB

Namespace Tallenex.Revit.Libs
    ''' <summary>
    ''' The 3D truss system grids. A grid type keeps its settings in its type parameters "System
    ''' Type", "End Type", "Hip Girder", "Jack Truss", "Top Chord", "Set Back", "Truss b" and "Top
    ''' Chord h".
    ''' </summary>
    Friend Class MyTrussGrid

        ''' <summary>
        ''' A grid type's settings; SetBack is in user units.
        ''' </summary>
        Public Class GridTypeInfo
            Public name As String
            Public EndType As String
            Public SystemType As String
            Public TopChord As String
            Public JackTrusses As Boolean
            Public HipGirderTrusses As Boolean
            Public IsRotated As Boolean
            Public SetBack As Double
        End Class

        ''' <summary>
        ''' The system types, sorted.
        ''' </summary>
        Public Shared Function GetGroupList() As List(Of String)
            Return New List(Of String) From {"California", "Standard"}
        End Function

        ''' <summary>
        ''' The picture "TST_&lt;system&gt;_&lt;end type initials&gt;_&lt;HG|HR&gt;_&lt;JT|JR&gt;" of
        ''' the calling add-in's resources, Nothing when it has none.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Public Shared Function GetPreviewImageForForm(ByVal systemType As String, ByVal endType As String, ByVal hipGirder As Boolean, ByVal jackTrusses As Boolean) As Bitmap
            Dim initials As String = ""
            For Each word As String In endType.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                initials &= word(0)
            Next
            Dim name As String = "TST_" & systemType & "_" & initials & "_"
            If hipGirder Then
                name &= "HG_"
            Else
                name &= "HR_"
            End If
            If jackTrusses Then
                name &= "JT"
            Else
                name &= "JR"
            End If
            Try
                Return CType(New ResourceManager("Resources", Assembly.GetCallingAssembly()).GetObject(name), Bitmap)
            Catch ex As Exception
                If TypeOf ex Is MissingManifestResourceException Then Return Nothing
                Throw
            End Try
        End Function

        Public Shared Function GetTypeEndType(ByVal gridType As FamilySymbol) As String
            Return gridType.LookupParameter("End Type").AsString()
        End Function

        Public Shared Function HipGirder(ByVal gridType As FamilySymbol) As Boolean
            Return gridType.LookupParameter("Hip Girder").AsInteger() <> 0
        End Function

    End Class
End Namespace
