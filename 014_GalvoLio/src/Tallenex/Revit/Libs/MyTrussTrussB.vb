Namespace Tallenex.Revit.Libs
    ''' <summary>
    ''' Names of the truss families of the "B" truss mode: a family is named after its group
    ''' ("TrussB_Common", "TrussB_F_Common" for floor trusses), optionally followed by a space and
    ''' a part of the user's.
    ''' </summary>
    Friend Class MyTrussTrussB

        Private Const FAMILY_NAME_PREFIX As String = "TrussB_"

        Private Shared ReadOnly m_groups As String() = {
            "Common", "HipEnd", "Jack", "MonoPitch", "HipGirder", "Valley", "Gable", "HipFrame", "Scissors", "SpecialMultitype",
            "F_Common", "F_HipEnd", "F_Jack", "F_MonoPitch", "F_HipGirder", "F_Valley", "F_Gable", "F_HipFrame", "F_Scissors", "F_SpecialMultitype", "F_Cantilever"}

        Public Shared Function GetFamilyNamePartByGroup(ByVal group As String) As String
            Return FAMILY_NAME_PREFIX & group
        End Function

        ''' <summary>
        ''' The group of a truss family (or of a name made like one), "" when it fits none.
        ''' </summary>
        Public Shared Function GetTypeGroup(ByVal familyName As String) As String
            For Each group As String In m_groups
                Dim part As String = GetFamilyNamePartByGroup(group)
                If familyName = part OrElse familyName.StartsWith(part & " ") Then Return group
            Next
            Return ""
        End Function

    End Class
End Namespace
