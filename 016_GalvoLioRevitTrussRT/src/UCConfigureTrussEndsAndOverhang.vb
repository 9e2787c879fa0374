' Lets the user pick a truss end and overhang configuration from an image combo box and edit its
' cut and framing-length values, using a list loaded from and saved to the Revit document's
' project info. InitializeConfiguration must run after m_doc is set: it copies the stored
' configurations into m_config, fills the combo box and selects an entry. Each selection change
' runs RefreshTextBoxes, which marks that entry selected and shows its values. Text box edits
' write back into the selected entry once _loaded is set, and SaveConfiguration validates every
' control, flushes both text boxes, persists the list and remembers the cantilever flag. Combo
' positions and list indices differ, so GetSelectedIndex and GetIndexToSelect translate between
' them, with different tables for metal and non-metal settings.
Imports Ac.Deployment.Extension

Friend Class UCConfigureTrussEndsAndOverhang
    Inherits UserControl

#Region "MEMBERS"
    ''' <summary>
    ''' Combo position that counts as the cantilevered end: 4 for non-metal, reset to 2 for metal in
    ''' the constructor. Both map through GetSelectedIndex to list entry 6.
    ''' </summary>
    Private cantiliveredConfigurationIndex As Integer = 4
    Public m_config As List(Of TrussEndsAndOverhang)

    Public m_doc As Autodesk.Revit.DB.Document
    Public m_trussEndsOverhangsProjectInfoPersistanse As TrussEndsOverhangsProjectInfoPersistanse
    Public _loaded As Boolean = False
#End Region

#Region "METHODS"
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        GalvoLio.Utilities.FormUtils.TextRendering.Set(Me)
        GalvoLio.Utilities.FormUtils.AutoFocusControl.Bind(Me, ComboBoxBeam)
        If GalvoLio.Truss.AssemblyTT.GLOBAL_SETTINGS.IS_METAL Then
            Try
                cantiliveredConfigurationIndex = 2
                ' Five removals at position 1 drop the original images 1 to 5. After that, the
                ' original image 0 and then image 6 sit at position 0, so the two RemoveAt(0)
                ' calls drop those, and the three metal images are appended. Any failure here is
                ' swallowed and can leave the list partly changed.
                Me.ImageListBeams.Images.RemoveAt(1)
                Me.ImageListBeams.Images.RemoveAt(1)
                Me.ImageListBeams.Images.RemoveAt(1)
                Me.ImageListBeams.Images.RemoveAt(1)
                Me.ImageListBeams.Images.RemoveAt(1)
                Me.ImageListBeams.Images.RemoveAt(0)
                Me.ImageListBeams.Images.RemoveAt(0)
                Me.ImageListBeams.Images.Add(1, My.Resources.OF_N1_Metal)
                Me.ImageListBeams.Images.Add(5, My.Resources.OF_N5_Metal)
                Me.ImageListBeams.Images.Add(0, My.Resources.OF_N0_Metal)
                Me.LabelCutH.Text = "Height"
                Me.LabelFramingLength.Text = "Width"
            Catch ex As Exception

            End Try
        Else
            ' Index 5 is removed before 3 so that removing one does not shift the image that the
            ' other index refers to.
            Me.ImageListBeams.Images.RemoveAt(5)
            Me.ImageListBeams.Images.RemoveAt(3)
        End If

    End Sub
    ''' <summary>
    ''' Does nothing unless m_doc is set and stored configurations exist. All exceptions are
    ''' swallowed and no value is returned.
    ''' </summary>
    Public Function InitializeConfiguration()
        Try

            If m_doc IsNot Nothing Then
                m_trussEndsOverhangsProjectInfoPersistanse = TrussEndsOverhangsProjectInfoPersistanse.Init(m_doc)

                If Not m_trussEndsOverhangsProjectInfoPersistanse Is Nothing Then
                    Dim config As TrussEndsAndOverhangConfiguration = m_trussEndsOverhangsProjectInfoPersistanse.GetConfiguration
                    If Not config Is Nothing AndAlso Not config.Configuration Is Nothing AndAlso config.Configuration.Count > 0 Then

                        m_config = New List(Of TrussEndsAndOverhang)
                        For Each endAndOverhang In config.Configuration
                            m_config.Add(endAndOverhang)
                        Next

                        Tallenex.Revit.Libs.MyGUI.ComboBoxInit(Me.ComboBoxBeam, Me.ImageListBeams, Nothing, False)
                        Dim indexToSelect As Integer = 0
                        ' If the last saved cantilever flag is False, the first entry flagged
                        ' SelectedConfig decides the combo position; otherwise the cantilevered
                        ' position is used. If no entry is flagged, position 0 stays.
                        If CBool(Tallenex.Revit.Libs.MyConfigReg.LoadLastValue(CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id,
                                                    "GenConfigCantilivered", CoreConst.Cantilivered_Truss)) = False Then
                            For Each endAndOverhang In config.Configuration
                                If endAndOverhang IsNot Nothing AndAlso endAndOverhang.SelectedConfig Then
                                    indexToSelect = endAndOverhang.EndType
                                    ' The stored EndType is a list index, so it is translated to a
                                    ' combo position. For example, end type 6 becomes position 4
                                    ' for non-metal or 2 for metal.
                                    indexToSelect = GetIndexToSelect(endAndOverhang.EndType)
                                    Exit For
                                End If
                            Next
                        Else
                            indexToSelect = cantiliveredConfigurationIndex

                        End If
                        Try

                            ' Setting the index raises SelectedIndexChanged, so RefreshTextBoxes
                            ' fills the text boxes while _loaded is still False, and the
                            ' TextChanged handlers skip writing those values back. An out-of-range
                            ' index falls back to the first item.
                            Me.ComboBoxBeam.SelectedIndex = indexToSelect
                        Catch ex As Exception
                            Me.ComboBoxBeam.SelectedIndex = 0
                        End Try
                        _loaded = True
                    End If

                End If
            End If

        Catch ex As Exception

        End Try

    End Function
    Public Function SaveConfiguration() As Boolean
        ' Validation runs first; on failure nothing is saved and False is returned.
        If Not GuiCheckAllRecursive(Me) Then
            Return False
        End If
        ' The TextChanged handlers are called directly to copy the current text into the selected
        ' entry before saving.
        TextBoxCut_TextChanged(Me.TextBoxCut, Nothing)
        TextBoxFramingLength_TextChanged(Me.TextBoxFramingLength, Nothing)
        ' With a null or empty list nothing is persisted, but True is still returned.
        ' m_trussEndsOverhangsProjectInfoPersistanse must already have been set by
        ' InitializeConfiguration.
        If Not m_config Is Nothing AndAlso m_config.Count > 0 Then
            Dim config As New TrussEndsAndOverhangConfiguration(m_config)
            m_trussEndsOverhangsProjectInfoPersistanse.SaveConfigurations(config)

            m_trussEndsOverhangsProjectInfoPersistanse.Serialize(False)
            ' Only the first entry flagged SelectedConfig supplies the cantilever flag that
            ' InitializeConfiguration reads back.
            For Each endAndOverhang In m_config
                If endAndOverhang.SelectedConfig Then

                    Tallenex.Revit.Libs.MyConfigReg.SaveLastValue(CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id,
                                                        "GenConfigCantilivered", endAndOverhang.Cantilever)
                    Exit For
                End If
            Next

        End If

        Return True
    End Function

    Private Sub ComboBoxBeam_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles ComboBoxBeam.DrawItem

        Tallenex.Revit.Libs.MyGUI.ComboBoxDrawItem(sender, e)
    End Sub

    ''' <summary>
    ''' Maps a combo position to an index in m_config. For metal, position 1 maps to 4 and 2 maps to
    ''' 6; for non-metal, 3 maps to 4 and 4 maps to 6. All other positions pass through unchanged,
    ''' so non-metal position 5 reads entry 5.
    ''' </summary>
    Public Shared Function GetSelectedIndex(comboboxBeam As ComboBox) As Integer
        If GalvoLio.Truss.AssemblyTT.GLOBAL_SETTINGS.IS_METAL Then
            If comboboxBeam.SelectedIndex = 1 Then
                Return 4
            ElseIf comboboxBeam.SelectedIndex = 2 Then
                Return 6
            End If
        ElseIf comboboxBeam.SelectedIndex = 3 Then
            Return 4
        ElseIf comboboxBeam.SelectedIndex = 4 Then
            Return 6
        End If

        Return comboboxBeam.SelectedIndex
    End Function
    ''' <summary>
    ''' Reverses GetSelectedIndex for the two remapped end types; any other end type is returned
    ''' unchanged as the position.
    ''' </summary>
    Public Shared Function GetIndexToSelect(endType As Integer) As Integer
        If GalvoLio.Truss.AssemblyTT.GLOBAL_SETTINGS.IS_METAL Then
            If endType = 4 Then
                Return 1
            ElseIf endType = 6 Then
                Return 2
            End If
        ElseIf endType = 4 Then
            Return 3
        ElseIf endType = 6 Then
            Return 4
        End If

        Return endType
    End Function
    ''' <summary>
    ''' Leaves exactly one entry flagged SelectedConfig, the one under the current combo position,
    ''' and then shows its inputs. m_config must hold an entry at the mapped index, or the indexer
    ''' throws.
    ''' </summary>
    Private Sub RefreshTextBoxes()

        For Each item In m_config
            item.SelectedConfig = False
        Next
        Dim selectedIndex As Integer = GetSelectedIndex(ComboBoxBeam)
        Dim currentconfig = m_config(selectedIndex)
        currentconfig.SelectedConfig = True

        Me.LabelCutH.Visible = currentconfig.ShowCutInput
        Me.TextBoxCut.Visible = currentconfig.ShowCutInput
        Try

            ' Position 5 hides the cut input regardless of ShowCutInput.
            If ComboBoxBeam.SelectedIndex = 5 Then
                Me.LabelCutH.Visible = False
                Me.TextBoxCut.Visible = False
            End If
        Catch ex As Exception

        End Try
        ' The check box mirrors the selection: it is checked only at the cantilevered position.
        If Me.ComboBoxBeam.SelectedIndex = cantiliveredConfigurationIndex Then
            Me.CheckBoxCantilevered.Checked = True
        Else
            Me.CheckBoxCantilevered.Checked = False
        End If

        Me.LabelFramingLength.Visible = currentconfig.ShowOFFrontVWOverhang
        Me.TextBoxFramingLength.Visible = currentconfig.ShowOFFrontVWOverhang

        Dim valueDictionary = New Dictionary(Of String, Object) From {
                        {"Cut", currentconfig.CSFTInput},
                        {"FramingLength", currentconfig.OFFrontVWOverhang}
             }

        ' Only visible text boxes are included, so hidden inputs are left untouched.
        Dim textControls = New Dictionary(Of String, Control)

        If currentconfig.ShowCutInput Then
            textControls("Cut") = Me.TextBoxCut
        End If
        If currentconfig.ShowOFFrontVWOverhang Then
            textControls("FramingLength") = Me.TextBoxFramingLength

        End If

        Tallenex.Gui.GuiControlValues.SetControlValues(valueDictionary, textControls, False)

    End Sub

    Private Sub ButtonOverhangFramingSettings_Click(sender As Object, e As EventArgs) Handles ButtonOverhangFramingSettings.Click

    End Sub

    Private Sub CheckBoxSetOverhang_Click(sender As Object, e As EventArgs) Handles CheckBoxSetOverhang.Click

    End Sub

    Private Sub ComboBoxBeam_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxBeam.SelectedIndexChanged
        RefreshTextBoxes()
    End Sub
    Private Sub FormModifyTrussEndsAndOverhang_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        EHelpF1.OpenHelp()
    End Sub

    Private Sub TextBoxCut_TextChanged(sender As Object, e As EventArgs)
        ' Edits are ignored before loading finishes, while the box is hidden, or when its text
        ' fails validation.
        If _loaded = True And TextBoxCut.Visible = True Then
            If (Not m_config Is Nothing) AndAlso Me.TextBoxCut.GuiCheck(True, False, False) Then
                Dim currentconfig = m_config(GetSelectedIndex(ComboBoxBeam))

                Dim valueDictionaryCanti = New Dictionary(Of String, Object) From {
                    {"Cut", currentconfig.CSFTInput}}
                Dim textControlsCanti = New Dictionary(Of String, Control) From {
                    {"Cut", Me.TextBoxCut}}
                ' The dictionary is seeded with the current value, and GetControlValues replaces
                ' it with the value read from the text box; CDbl then converts it.
                Tallenex.Gui.GuiControlValues.GetControlValues(valueDictionaryCanti, textControlsCanti)
                currentconfig.CSFTInput = CDbl(valueDictionaryCanti("Cut"))

                ' When the entry ties heel height to the cut value, the heel height follows each
                ' edit.
                If currentconfig.SameAsCSFTInput Then
                    currentconfig.OFFrontHeelHeight = currentconfig.CSFTInput
                End If

            End If

        End If

    End Sub


    Private Sub TextBoxFramingLength_TextChanged(sender As Object, e As EventArgs)

        ' Uses the same guards as the cut handler; the value read from the text box goes into
        ' OFFrontVWOverhang of the selected entry.
        If _loaded = True And TextBoxFramingLength.Visible = True Then

            If (Not m_config Is Nothing) AndAlso Me.TextBoxFramingLength.GuiCheck(True, False, False) Then

                Dim currentconfig = m_config(GetSelectedIndex(ComboBoxBeam))
                Dim valueDictionaryCanti = New Dictionary(Of String, Object) From {
                     {"FramingLength", currentconfig.OFFrontVWOverhang}}
                Dim textControlsCanti = New Dictionary(Of String, Control) From {
                    {"FramingLength", Me.TextBoxFramingLength}}

                Tallenex.Gui.GuiControlValues.GetControlValues(valueDictionaryCanti, textControlsCanti)
                currentconfig.OFFrontVWOverhang = CDbl(valueDictionaryCanti("FramingLength"))


            End If
        End If



    End Sub
    Private Sub TextBoxOverhangEnd_TextChanged(sender As Object, e As EventArgs) Handles TextBoxOverhangEnd.TextChanged


    End Sub

    Private Sub TextBoxFramingLength_TextChanged_1(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Walks the whole control tree depth-first and validates each control that implements
    ''' GuiControlInterface.
    ''' </summary>
    Public Function GuiCheckAllRecursive(containerControl As Control) As Boolean
        Dim retOK = True

        For Each ctrl As Control In containerControl.Controls
            If TypeOf ctrl Is Tallenex.Gui.Forms.GuiControlInterface Then

                Dim gctrl As Tallenex.Gui.Forms.GuiControlInterface = CType(ctrl, Tallenex.Gui.Forms.GuiControlInterface)
                ' Using And rather than AndAlso means every control's GuiCheck still runs after
                ' one fails.
                retOK = retOK And gctrl.GuiCheck(True, False, False)

            End If

            retOK = retOK And GuiCheckAllRecursive(ctrl)
        Next

        Return retOK
    End Function

#End Region


End Class
