' Reads strings and bitmaps from an embedded resource set using one stored culture rather than the
' thread's UI culture. The constructor or SetCulture sets that culture, and both lookups pass it.
' When the debug flag is on, the constructor empties two log files beside the assembly. Lookups
' then append each name at most once: names with no value, and names whose value matches the
' current UI culture's.
Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Resources
Imports System.Text

Namespace Tallenex.Mui.Inner

    ''' <summary>
    ''' Mui manager
    ''' Resource manager that returns resources according to the culture that is set.
    ''' </summary>
    Friend Class MuiManager
        Inherits ResourceManager

        ''' <summary>
        ''' A specific culture built from "en" is used until SetCulture succeeds.
        ''' </summary>
        Private m_culture As CultureInfo = CultureInfo.CreateSpecificCulture("en")

        Private m_debugMode As Boolean = False
        Private m_debugFileName As String = ""
        Private m_debugNotFoundNames As New List(Of String)
        Private m_debugWrongCultureFileName As String = ""
        Private m_debugWrongCultureNames As New List(Of String)


        Public Sub New(ByVal resourceFullName As String, ByRef assembly As Assembly, Optional cultureName As String = Nothing)
            MyBase.New(resourceFullName, assembly)

            ' Nothing or an empty name keeps the default culture.
            If Not cultureName Is Nothing AndAlso cultureName <> "" Then
                SetCulture(cultureName)
            End If

            If m_debugMode Then
                m_debugFileName = Path.GetDirectoryName(GetType(MuiManager).Assembly.Location) & "\Mui_2_MuiManager_NotFoundNames_" & BaseName & ".log"

                File.WriteAllText(m_debugFileName, String.Empty, Encoding.Default)

                ' The culture in this log's name is fixed at construction, so a later SetCulture
                ' does not rename the file.
                m_debugWrongCultureFileName = Path.GetDirectoryName(GetType(MuiManager).Assembly.Location) & "\Mui_3_MuiManager_NotTranslatedNames_" & BaseName & "." & m_culture.Name & ".log"

                File.WriteAllText(m_debugWrongCultureFileName, String.Empty, Encoding.Default)
            End If
        End Sub

        ''' <summary>
        ''' An unknown name makes CreateSpecificCulture throw. The exception is swallowed and the
        ''' previous culture stays in use.
        ''' </summary>
        Public Sub SetCulture(ByVal cultureName As String)
            Try
                m_culture = CultureInfo.CreateSpecificCulture(cultureName)
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Returns Nothing for a missing name. If GetString throws, a message box is shown and ""
        ''' is returned.
        ''' </summary>
        Public Function GetMuiString(name As String, Optional ByVal skipDebug As Boolean = False) As String
            Dim str As String = ""

            Try
                str = GetString(name, m_culture)

                If m_debugMode AndAlso Not skipDebug AndAlso (str Is Nothing OrElse str.Trim = "") AndAlso Not m_debugNotFoundNames.Contains(name) Then
                    File.AppendAllText(m_debugFileName, name & vbTab & vbNewLine, Encoding.UTF8)
                    m_debugNotFoundNames.Add(name)
                End If

                ' Logs a name as untranslated when the culture-specific lookup gives the same
                ' value as the lookup for the current UI culture. For example, with culture de-DE
                ' under an en-US UI, a name that has only a neutral value is logged. skipDebug
                ' does not suppress this check.
                If m_debugMode AndAlso Not str Is Nothing AndAlso str.Trim <> "" AndAlso Not m_culture.IsNeutralCulture AndAlso m_culture.LCID <> CultureInfo.CurrentUICulture.LCID AndAlso str = GetString(name) AndAlso Not m_debugWrongCultureNames.Contains(name) Then
                    File.AppendAllText(m_debugWrongCultureFileName, name & vbTab & str & vbNewLine, Encoding.UTF8)
                    m_debugWrongCultureNames.Add(name)
                End If

                If str Is Nothing Then
                Else
                    ' The two characters \n in a resource value become a CR LF line break.
                    str = str.Replace("\n", vbCrLf)
                End If

            Catch ex As Exception
                MsgBox("Resource not loaded!" & vbCrLf & "Exception: " & ex.Message, MsgBoxStyle.Exclamation, "Mui Manager")
            End Try

            Return str
        End Function

        ''' <summary>
        ''' Follows the same scheme as GetMuiString but has no exception handler or newline
        ''' conversion. A missing name yields Nothing.
        ''' </summary>
        Public Function GetMuiImage(name As String, Optional ByVal skipDebug As Boolean = False) As Drawing.Bitmap
            Dim img As Drawing.Bitmap

            img = CType(GetObject(name, m_culture), Drawing.Bitmap)

            If m_debugMode AndAlso Not skipDebug AndAlso img Is Nothing AndAlso Not m_debugNotFoundNames.Contains(name) Then
                File.AppendAllText(m_debugFileName, name & vbTab & "[IMAGE]" & vbNewLine, Encoding.UTF8)
                m_debugNotFoundNames.Add(name)
            End If

            If m_debugMode AndAlso Not img Is Nothing AndAlso Not m_culture.IsNeutralCulture AndAlso m_culture.LCID <> CultureInfo.CurrentUICulture.LCID AndAlso img.Equals(CType(GetObject(name), Drawing.Bitmap)) AndAlso Not m_debugWrongCultureNames.Contains(name) Then
                File.AppendAllText(m_debugWrongCultureFileName, name & vbTab & "[IMAGE]" & vbNewLine, Encoding.UTF8)
                m_debugWrongCultureNames.Add(name)
            End If

            Return img
        End Function

    End Class

End Namespace
