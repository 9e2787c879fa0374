' Resolves translated texts and images by key through MuiManager objects, one per resource name,
' created on first use and cached in shared state. A culture change is pushed to every cached
' manager. Plain lookups go GetMuiText or GetMuiImage, then the private Optional helper, then
' GetManager and the manager. The control and form overloads build an ordered list of candidate
' keys from form name, control name and variant, and take the first hit. In debug mode, each
' missing key is appended once to a per-resource log file, which is emptied when its manager is
' created.
Imports System.IO
Imports System.Reflection
Imports System.ComponentModel
Imports Tallenex.Mui.Inner
Imports Tallenex.Mui.Forms
Imports System.Windows.Forms
Imports System.Drawing

Namespace Tallenex.Mui
''' <summary>
''' Every member is Shared, so all callers share the same managers, culture and debug bookkeeping.
''' </summary>
Friend Class Mui

#Region "Culture"
    Private Shared m_CultureName As String = Nothing
    Shared Property CultureName As String
        Get
            Return m_CultureName
        End Get
        Set(value As String)
            ' VB string comparison treats Nothing and "" as equal, so changing Nothing to ""
            ' neither stores the value nor notifies the managers.
            If m_CultureName <> value Then
                m_CultureName = value
                ' Managers created later receive the culture in GetManager when they are built, so
                ' only the existing ones are updated here.
                For Each manager In m_managers.Values
                    manager.SetCulture(m_CultureName)
                Next
            End If
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Keyed by the full name ending in ".MuiResource"; each manager is built once and then reused.
    ''' </summary>
    Private Shared m_managers As New Dictionary(Of String, MuiManager)
    Private Shared m_debugMode As Boolean = False
    ''' <summary>
    ''' This and the three dictionaries below are keyed by manager BaseName, not by resource name:
    ''' two log paths, and the names already written, so each miss is logged once per run.
    ''' </summary>
    Private Shared m_debugControlFileNames As New Dictionary(Of String, String)
    Private Shared m_debugTextFileNames As New Dictionary(Of String, String)
    Private Shared m_debugNotFoundControlNames As New Dictionary(Of String, List(Of String))
    Private Shared m_debugNotFoundTextNames As New Dictionary(Of String, List(Of String))

    ''' <summary>
    ''' Normalizes the caller's name, then returns the cached manager or builds and caches a new
    ''' one.
    ''' </summary>
    Private Shared Function GetManager(resourceName As String) As MuiManager

        ' A missing or blank name means the product's own resource. First throws if the product
        ' assembly has no AssemblyProductAttribute.
        If resourceName Is Nothing OrElse resourceName.Trim = "" Then
            resourceName = CType(MuiManagerLoader.ProductAssembly().GetCustomAttributes(GetType(AssemblyProductAttribute), False).First, AssemblyProductAttribute).Product
        End If
        ' Blank names were replaced above, so Chars(0) has a character to read. A leading "&"
        ' makes the name relative to the product: with product "P", "&Forms" becomes "P.Forms",
        ' then "P.Forms.MuiResource".
        If resourceName.Chars(0) = "&" Then
            resourceName = CType(MuiManagerLoader.ProductAssembly().GetCustomAttributes(GetType(AssemblyProductAttribute), False).First, AssemblyProductAttribute).Product & "." & resourceName.Substring(1)
        End If
        ' Callers pass the name without the suffix. For example, "Tallenex.Mui" resolves to
        ' "Tallenex.Mui.MuiResource".
        resourceName = resourceName & ".MuiResource"

        If m_managers.ContainsKey(resourceName) Then
            Return m_managers(resourceName)
        Else
            Dim loader As New MuiManagerLoader
            ' If CreateManager throws, nothing is stored, so the next call tries again.
            m_managers(resourceName) = loader.CreateManager(resourceName, CultureName)

            If m_debugMode Then

                ' The log sits next to this assembly, named like
                ' "Mui_1_Mui_NotFoundControlNames_<BaseName>.log"; writing an empty string creates
                ' or truncates it.
                m_debugControlFileNames(m_managers(resourceName).BaseName) = Path.GetDirectoryName(GetType(Mui).Assembly.Location) & "\" & NameOf(Mui) & "_1_" & NameOf(Mui) & "_" & "NotFoundControlNames" & "_" & m_managers(resourceName).BaseName & ".log"
                m_debugNotFoundControlNames(m_managers(resourceName).BaseName) = New List(Of String)
                File.WriteAllText(m_debugControlFileNames(m_managers(resourceName).BaseName), String.Empty, System.Text.Encoding.Default)

                m_debugTextFileNames(m_managers(resourceName).BaseName) = Path.GetDirectoryName(GetType(Mui).Assembly.Location) & "\" & NameOf(Mui) & "_1_" & NameOf(Mui) & "_" & "NotFoundTextNames" & "_" & m_managers(resourceName).BaseName & ".log"
                m_debugNotFoundTextNames(m_managers(resourceName).BaseName) = New List(Of String)
                File.WriteAllText(m_debugTextFileNames(m_managers(resourceName).BaseName), String.Empty, System.Text.Encoding.Default)

            End If

            Return m_managers(resourceName)
        End If
    End Function

    ''' <summary>
    ''' Returns a Text from the Translation tables.
    ''' For Windows Forms Control's please use GetMuiControlText.
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared Function GetMuiStringOptional(name As String,
                                                 Optional resourceName As String = Nothing,
                                                 Optional skipDebug As Boolean = False) As String
        ' Starting from "" means a failed lookup falls through to the empty result below.
        Dim value As String = ""

        Try
            value = GetManager(resourceName).GetMuiString(name, skipDebug)
        Catch ex As Exception
            ' Any failure while creating the manager or reading from it becomes a warning box, not
            ' an exception to the caller.
            MsgBox("Mui Resource '" & resourceName & "' for '" & name & "' not found!", MsgBoxStyle.Exclamation, "Mui")
        End Try

        If value IsNot Nothing Then
            Return value.Trim
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Fallback order is the translation, then the trimmed default, then "$" plus the name unless
    ''' canReturnEmptyString. Example: key "Save" with no entry and no default gives "$Save"; with
    ''' default " Save " it gives "Save".
    ''' </summary>
    Shared Function GetMuiText(name As String, <DefaultValue(CStr(Nothing))> Optional defaultValue As String = Nothing,
                               Optional resourceName As String = Nothing, Optional skipDebug As Boolean = False, Optional canReturnEmptyString As Boolean = False) As String

        Dim value As String = GetMuiStringOptional(name, resourceName, skipDebug)

        Dim text As String = ""
        If defaultValue IsNot Nothing Then text = defaultValue.Trim
        ' A miss is logged with the default text as a suggestion, CRLF written as "\n". The debug
        ' dictionaries are filled only for managers created while debug mode was on.
        If m_debugMode And Not skipDebug Then
            If value = "" Then
                If m_debugNotFoundTextNames(GetManager(resourceName).BaseName).Contains(name) = False Then
                    File.AppendAllText(m_debugTextFileNames(GetManager(resourceName).BaseName), name & vbTab & text.Replace(vbCrLf, "\n") & vbCrLf, System.Text.Encoding.UTF8)
                    m_debugNotFoundTextNames(GetManager(resourceName).BaseName).Add(name)
                End If
            End If
        End If
        If value = "" AndAlso text <> "" Then value = text
        ' The "$" marker makes an untranslated key visible in the UI.
        If value = "" And Not canReturnEmptyString Then value = "$" & name & ""
        Return value

    End Function

    Shared Function GetMuiTextFormatted(name As String, args As Object(), <[DefaultValue](CStr(Nothing))>
                                        Optional defaultValue As String = Nothing, Optional resourceName As String = Nothing, Optional skipDebug As Boolean = False, Optional canReturnEmptyString As Boolean = False) As String

        ' Asks for an empty string on a miss so the "$name" placeholder never goes through
        ' String.Format.
        Dim value As String = GetMuiText(name, defaultValue, resourceName, skipDebug, True)
        If value <> "" Then value = String.Format(value, args)

        ' On a miss the arguments are shown too: key "Count" with args {3, "x"} gives "$Count(3,
        ' x)".
        If value = "" And Not canReturnEmptyString Then value = "$" & name & "(" & String.Join(", ", args) & ")"

        Return value

    End Function

    Shared Function GetMuiTextFormatted(name As String, arg0 As Object,
                                        Optional defaultValue As String = Nothing, Optional resourceName As String = Nothing, Optional skipDebug As Boolean = False, Optional canReturnEmptyString As Boolean = False) As String

        ' Wraps the single argument in an array so both overloads share one path.
        Return GetMuiTextFormatted(name, New Object() {arg0}, defaultValue, resourceName, skipDebug, canReturnEmptyString)

    End Function



    ''' <summary>
    ''' Candidate keys go from most to least specific. Form "FrmMain", control "btnOk", variant "V2"
    ''' tries FrmMain_btnOk_V2, FrmMain_btnOk, btnOk_V2, _btnOk, btnOk; without a variant only the
    ''' second, fourth and fifth.
    ''' </summary>
    Shared Function GetMuiControlText(ctrl As Control) As String

        'Set standard names and current form name if Control or and Form is a xrf interface
        Dim lstTextName As New List(Of String)
        ' A MuiName set through MuiControlInterface replaces the designer name in every candidate
        ' key.
        Dim strControlName As String = ctrl.Name
        Dim strControlFormat As String = ""
        Dim varArg0 As String = ""
        Dim varArg1 As String = ""
        Dim varArg2 As String = ""
        Dim varControlVariant As String = ""

        If TypeOf ctrl Is MuiControlInterface Then
            With CType(ctrl, MuiControlInterface)
                If .MuiName <> "" Then
                    strControlName = .MuiName
                End If
                strControlFormat = .MuiFormat
                varControlVariant = .MuiVariant
                varArg0 = .MuiArg0
                varArg1 = .MuiArg1
                varArg2 = .MuiArg2
            End With
        End If
        Dim parentForm As Form = ctrl.FindForm
        Dim strFormName As String = parentForm.Name
        Dim strFormResource As String = ""
        If TypeOf parentForm Is MuiFormInterface Then
            With CType(parentForm, MuiFormInterface)
                If .MuiName <> "" Then
                    strFormName = .MuiName
                End If
                ' The form's MuiResource picks the resource for every candidate; an empty value
                ' falls back to the product resource in GetManager.
                strFormResource = .MuiResource
            End With
        End If

        'First try to add the control and variant key 'FormName_tblControlName_Variant'
        If varControlVariant <> "" Then
            lstTextName.Add(strFormName & "_" & strControlName & "_" & varControlVariant)
        End If

        lstTextName.Add(strFormName & "_" & strControlName)
        If varControlVariant <> "" Then
            lstTextName.Add(strControlName & "_" & varControlVariant)
        End If
        lstTextName.Add("_" & strControlName)
        lstTextName.Add(strControlName)

        ' All three arguments are always passed, so stored texts can use {0} to {2}.
        Dim varArgs As Object() = {varArg0, varArg1, varArg2}
        Dim strText As String = ""
        For Each lstTextNameItem In lstTextName
            ' Per-candidate misses are neither logged nor given a placeholder; only the final miss
            ' is logged below.
            strText = GetMuiTextFormatted(lstTextNameItem, varArgs, Nothing, strFormResource, True, True)
            If strText <> "" Then
                Exit For
            End If
        Next
        ' MuiFormat wraps the found text, so format "{0}:" and text "Name" give "Name:".
        If strText <> "" And strControlFormat <> "" Then
            strText = String.Format(strControlFormat, strText)
        End If

        'If the Message Table name is not found write in debug file.
        If m_debugMode Then
            If strText = "" Then
                If m_debugNotFoundControlNames(GetManager(strFormResource).BaseName).Contains(lstTextName(0)) = False Then
                    ' A miss is logged under the most specific key, with the control's current
                    ' Text as the suggested value.
                    File.AppendAllText(m_debugControlFileNames(GetManager(strFormResource).BaseName), lstTextName(0) & vbTab & ctrl.Text.Replace(vbCrLf, "\n") & vbCrLf, System.Text.Encoding.UTF8)
                    m_debugNotFoundControlNames(GetManager(strFormResource).BaseName).Add(lstTextName(0))
                End If
            End If
        End If

        'If we have a Text return this
        Return strText

    End Function

    ''' <summary>
    ''' Form captions use a double underscore for the variant key. Form "FrmMain" with variant
    ''' "Edit" tries FrmMain__Edit, FrmMain_Edit, _FrmMain, FrmMain, all in the form's own
    ''' MuiResource.
    ''' </summary>
    Shared Function GetMuiControlText(frm As Form) As String

        'Set standard names and current form name if Control or and Form is a xrf interface
        Dim lstCtrlText As New List(Of String)

        Dim strControlName As String = frm.Name
        Dim strControlFormat As String = ""
        Dim varArg0 As String = ""
        Dim varArg1 As String = ""
        Dim varArg2 As String = ""
        Dim varControlVariant As String = ""

        Dim strFormResource As String = ""

        If TypeOf frm Is MuiFormInterface Then
            With CType(frm, MuiFormInterface)
                If .MuiName <> "" Then
                    strControlName = .MuiName
                End If
                strControlFormat = .MuiFormat
                varControlVariant = .MuiVariant
                strFormResource = .MuiResource
                varArg0 = .MuiArg0
                varArg1 = .MuiArg1
                varArg2 = .MuiArg2
            End With
        End If

        If varControlVariant <> "" Then
            lstCtrlText.Add(strControlName & "__" & varControlVariant)
            lstCtrlText.Add(strControlName & "_" & varControlVariant)
        End If
        lstCtrlText.Add("_" & strControlName)
        lstCtrlText.Add(strControlName)

        Dim varArgs As Object() = {varArg0, varArg1, varArg2}
        Dim strText As String = ""
        For Each lstCtrlTextItem In lstCtrlText
            ' As in the control overload, candidates are looked up silently, and only the overall
            ' miss is logged.
            strText = GetMuiTextFormatted(lstCtrlTextItem, varArgs, Nothing, strFormResource, True, True)
            If strText <> "" Then
                Exit For
            End If
        Next
        If strText <> "" And strControlFormat <> "" Then
            strText = String.Format(strControlFormat, strText)
        End If

        'If the Message Table name is not found write in debug file.
        If m_debugMode Then

            If strText = "" Then
                If m_debugNotFoundControlNames(GetManager(strFormResource).BaseName).Contains(lstCtrlText(0)) = False Then
                    File.AppendAllText(m_debugControlFileNames(GetManager(strFormResource).BaseName), lstCtrlText(0) & vbTab & frm.Text.Replace(vbCrLf, "\n") & vbCrLf, System.Text.Encoding.UTF8)
                    m_debugNotFoundControlNames(GetManager(strFormResource).BaseName).Add(lstCtrlText(0))
                End If
            End If

        End If

        'If we have a Text return this
        Return strText

    End Function

    ''' <summary>
    ''' Same error handling as the text helper, but a failure yields Nothing.
    ''' </summary>
    Private Shared Function GetMuiImageOptional(name As String, Optional resourceName As String = Nothing, Optional skipDebug As Boolean = False) As Bitmap
        Dim value As Bitmap = Nothing

        Try
            value = GetManager(resourceName).GetMuiImage(name, skipDebug)
        Catch ex As Exception
            MsgBox("Mui Resource '" & resourceName & "' for '" & name & "' not found!", MsgBoxStyle.Exclamation, "Mui")
        End Try

        Return value

    End Function

    ''' <summary>
    ''' The image is used when found, otherwise defaultValue, which may itself be Nothing. Misses go
    ''' into the text log with "[IMAGE]" in place of a default.
    ''' </summary>
    Shared Function GetMuiImage(name As String, <DefaultValue(CStr(Nothing))> Optional defaultValue As Bitmap = Nothing,
                               Optional resourceName As String = Nothing, Optional skipDebug As Boolean = False, Optional canReturnNothing As Boolean = False) As Bitmap


        Dim value As Bitmap = GetMuiImageOptional(name, resourceName, skipDebug)

        If m_debugMode And Not skipDebug Then
            If value Is Nothing Then
                If m_debugNotFoundTextNames(GetManager(resourceName).BaseName).Contains(name) = False Then
                    File.AppendAllText(m_debugTextFileNames(GetManager(resourceName).BaseName), name & vbTab & "[IMAGE]" & vbCrLf, System.Text.Encoding.UTF8)
                    m_debugNotFoundTextNames(GetManager(resourceName).BaseName).Add(name)
                End If
            End If
        End If
        If value Is Nothing AndAlso defaultValue IsNot Nothing Then value = defaultValue

        Return value

    End Function

    ''' <summary>
    ''' Builds the same candidate keys as the text overload for controls, but without arguments or
    ''' format, and returns the first image found.
    ''' </summary>
    Shared Function GetMuiControlImage(ctrl As PictureBox) As Bitmap

        'Set standard names and current form name if Control or and Form is a xrf interface
        Dim lstTextName As New List(Of String)
        Dim strControlName As String = ctrl.Name
        Dim strControlVariant As String = ""

        If TypeOf ctrl Is MuiControlInterface Then
            With CType(ctrl, MuiControlInterface)
                If .MuiName <> "" Then
                    strControlName = .MuiName
                End If
                strControlVariant = .MuiVariant
            End With
        End If
        Dim parentForm As Form = ctrl.FindForm
        Dim strFormName As String = parentForm.Name
        Dim strFormResource As String = ""

        If TypeOf parentForm Is MuiFormInterface Then
            With CType(parentForm, MuiFormInterface)
                If .MuiName <> "" Then
                    strFormName = .MuiName
                End If
                strFormResource = .MuiResource
            End With
        End If

        'Store possible control names in list
        'First try to add the control and variant key 'FormName_tblControlName_Variant'
        If strControlVariant <> "" Then
            lstTextName.Add(strFormName & "_" & strControlName & "_" & strControlVariant)
        End If

        lstTextName.Add(strFormName & "_" & strControlName)
        If strControlVariant <> "" Then
            lstTextName.Add(strControlName & "_" & strControlVariant)
        End If
        lstTextName.Add("_" & strControlName)
        lstTextName.Add(strControlName)

        'Retrieve the Mui image for control
        Dim image As Bitmap = Nothing

        For Each intTextNameItem In lstTextName
            ' Candidates are looked up without logging. Nothing is returned only when no candidate
            ' has an image.
            image = GetMuiImage(intTextNameItem, skipDebug:=True, canReturnNothing:=True, resourceName:=strFormResource)
            If image IsNot Nothing Then
                Exit For
            End If
        Next

        'If the Message Table name is not found write in debug file.
        If m_debugMode Then
            If image Is Nothing Then
                If m_debugNotFoundControlNames(GetManager(strFormResource).BaseName).Contains(lstTextName(0)) = False Then
                    ' Logged under the most specific key, so a translator can add that one entry.
                    File.AppendAllText(m_debugControlFileNames(GetManager(strFormResource).BaseName), lstTextName(0) & vbTab & "[IMAGE]" & vbCrLf, System.Text.Encoding.UTF8)
                    m_debugNotFoundControlNames(GetManager(strFormResource).BaseName).Add(lstTextName(0))
                End If
            End If
        End If

        'If we have a Text return this
        Return image

    End Function

End Class
End Namespace
