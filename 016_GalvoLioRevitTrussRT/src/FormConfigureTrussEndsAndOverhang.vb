' Dialog for choosing a truss end type from an image combo box and editing the cut and
' framing-length values of the chosen entry, then storing the whole list back in the Revit
' document. Load reads the stored configuration, copies its entries into m_config and picks a
' starting entry. Changing the combo selection runs RefreshTextBoxes, which flags that entry as
' selected and fills its text boxes. OK copies the text box values back into the selected entry,
' saves and serializes the list, and records that entry's cantilever flag as a last-used value.
' The combo's SelectedIndex is used directly as an index into m_config throughout.
Imports Tallenex.Gui
Imports Tallenex.Mui.Forms
Imports GalvoLio.Common
Imports GalvoLio.Revit.Extentions.Common.Controls
Imports Tallenex.Revit.Libs

Friend Class FormConfigureTrussEndsAndOverhang

    Inherits MuiForm

    ''' <summary>
    ''' Stores the document for the Load handler; if it is Nothing, Load does nothing and m_config
    ''' stays Nothing.
    ''' </summary>
    Public Sub New(document As Autodesk.Revit.DB.Document)
        MyBase.New()
        Me.InitializeComponent()

        Me.m_doc = document
        GalvoLio.Utilities.FormUtils.TextRendering.Set(Me)

        GalvoLio.Utilities.FormUtils.AutoFocusControl.Bind(Me, ButtonOK)

    End Sub

    ''' <summary>
    ''' Holds the entries in stored order, so combo item positions must match list positions.
    ''' </summary>
    Public m_config As List(Of TrussEndsAndOverhang)
    Public m_doc As Autodesk.Revit.DB.Document

    Public m_trussEndsOverhangsProjectInfoPersistanse As TrussEndsOverhangsProjectInfoPersistanse
    ''' <summary>
    ''' Set only after a successful load; the two text handlers ignore input until then.
    ''' </summary>
    Public _loaded As Boolean = False

    Private Sub DialogCommonRafterCreateConfig_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        GalvoLio.Revit.Extentions.Common.Controls.MyGUI.SetFormLocationByMouse(Me)

        If m_doc IsNot Nothing Then

            m_trussEndsOverhangsProjectInfoPersistanse = TrussEndsOverhangsProjectInfoPersistanse.Init(m_doc)

            If m_trussEndsOverhangsProjectInfoPersistanse IsNot Nothing Then

                Dim configs As TrussEndsAndOverhangConfiguration = m_trussEndsOverhangsProjectInfoPersistanse.GetConfiguration

                ' With no stored entries, the combo is not set up, _loaded stays False and OK
                ' saves nothing.
                If configs IsNot Nothing AndAlso configs.Configuration IsNot Nothing AndAlso configs.Configuration.Count > 0 Then

                    m_config = New List(Of TrussEndsAndOverhang)
                    For Each item As TrussEndsAndOverhang In configs.Configuration
                        m_config.Add(item)
                    Next

                    Tallenex.Revit.Libs.MyGUI.ComboBoxInit(ComboBoxBeam, Me.ImageListBeams, Nothing, False)

                    Dim defaultItem As Integer = 0

                    ' The last value is keyed by package and component id. If it is False, the
                    ' start index is the EndType of the first entry flagged SelectedConfig, which
                    ' is treated as a combo index (0 if none is flagged). If it is True, index 6
                    ' is used, the entry the form titles "Cantilevered".
                    If Not CBool(MyConfigReg.LoadLastValue(CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id, "GenConfigCantilivered", CoreConst.Cantilivered_Truss)) Then
                        For Each o As TrussEndsAndOverhang In configs.Configuration
                            If o IsNot Nothing AndAlso o.SelectedConfig Then
                                defaultItem = o.EndType
                                Exit For
                            End If
                        Next
                    Else
                        defaultItem = 6
                    End If

                    ' This raises SelectedIndexChanged and so RefreshTextBoxes. _loaded is still
                    ' False here, so filling the boxes is not read back through the text handlers.
                    ComboBoxBeam.SelectedIndex = defaultItem

                    _loaded = True

                End If

            End If

        End If

    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        ' Only when every input passes the check are values stored and the dialog closed;
        ' otherwise it stays open.
        If GuiCheckAll(True, False, False) Then

            ' Reads the current text into the selected entry before saving, so the last edit is
            ' kept even if no text event carried it. Each call does nothing for a hidden box.
            Me.TextBoxCut_TextChanged(Me.TextBoxCut, Nothing)

            Me.TextBoxFramingLength_TextChanged(Me.TextBoxFramingLength, Nothing)

            If m_config IsNot Nothing AndAlso m_config.Count > 0 Then

                Dim trassEndOverhangsConfig As New TrussEndsAndOverhangConfiguration(m_config)
                ' The list is handed to the persistence object first and then written out with
                ' Serialize.
                m_trussEndsOverhangsProjectInfoPersistanse.SaveConfigurations(trassEndOverhangsConfig)

                m_trussEndsOverhangsProjectInfoPersistanse.Serialize(False)

                ' Records the selected entry's Cantilever flag so the next Load either jumps to
                ' index 6 or restores the flagged entry. If no entry is flagged, nothing is
                ' recorded.
                For Each item In m_config
                    If item.SelectedConfig Then
                        Tallenex.Revit.Libs.MyConfigReg.SaveLastValue(CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id, "GenConfigCantilivered", item.Cantilever)
                        Exit For
                    End If
                Next

            End If
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub ComboBoxBeam_DrawItem(sender As Object, e As DrawItemEventArgs) Handles ComboBoxBeam.DrawItem

        Tallenex.Revit.Libs.MyGUI.ComboBoxDrawItem(sender, e)

    End Sub

    ''' <summary>
    ''' Leaves exactly one entry with SelectedConfig set: the one at the current combo index. It
    ''' also shows or hides the inputs to match that entry.
    ''' </summary>
    Private Sub RefreshTextBoxes()

        For Each o As TrussEndsAndOverhang In m_config
            o.SelectedConfig = False
        Next

        Dim item As TrussEndsAndOverhang = m_config(ComboBoxBeam.SelectedIndex)
        item.SelectedConfig = True


        LabelCutH.Visible = item.ShowCutInput
        TextBoxCut.Visible = item.ShowCutInput

        Try
            ' Index 5 hides the cut input even when the entry's ShowCutInput is True.
            If ComboBoxBeam.SelectedIndex = 5 Then
                LabelCutH.Visible = False
                TextBoxCut.Visible = False
            End If
        Catch ex As Exception

        End Try

        'Cantilever
        If ComboBoxBeam.SelectedIndex = 6 Then
            GroupBox1.Text = "End Type - Cantilevered"
        Else
            GroupBox1.Text = "End Type"
        End If

        'Framing length
        LabelFramingLength.Visible = item.ShowOFFrontVWOverhang
        TextBoxFramingLength.Visible = item.ShowOFFrontVWOverhang


        ' Values are keyed by name, and only visible inputs get a control entry, so
        ' SetControlValues fills only the boxes that are shown.
        Dim _values As New Dictionary(Of String, Object) From {
            {"Cut", item.CSFTInput},
            {"FramingLength", item.OFFrontVWOverhang}
        }

        'ControlValues
        Dim _controls As New Dictionary(Of String, Control)

        If item.ShowCutInput Then
            _controls("Cut") = TextBoxCut
        End If

        If item.ShowOFFrontVWOverhang Then
            _controls("FramingLength") = TextBoxFramingLength
        End If

        GuiControlValues.SetControlValues(_values, _controls, False)
    End Sub
    Private Sub ButtonOverhangFramingSettings_Click(sender As Object, e As EventArgs) Handles ButtonOverhangFramingSettings.Click

    End Sub

    Private Sub CheckBoxSetOverhang_Click(sender As Object, e As EventArgs) Handles CheckBoxSetOverhang.Click
    End Sub

    Private Sub ComboBoxBeam_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxBeam.SelectedIndexChanged

        Me.RefreshTextBoxes()

    End Sub

    Private Sub FormModifyTrussEndsAndOverhang_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
        EHelpF1.OpenHelp()
    End Sub

    Private Sub TextBoxCut_TextChanged(sender As Object, e As EventArgs)


        ' The Visible guard keeps a hidden box from overwriting the entry's stored value.
        If Me._loaded And Me.TextBoxCut.Visible Then
            If m_config IsNot Nothing Then

                If Me.TextBoxCut.GuiCheck(True, False, False) = True Then

                    Dim item As TrussEndsAndOverhang = m_config(ComboBoxBeam.SelectedIndex)

                    Dim _values As New Dictionary(Of String, Object) From {
                        {"Cut", item.CSFTInput}
                    }

                    'ControlValues
                    Dim _controls As New Dictionary(Of String, Control)

                    _controls("Cut") = Me.TextBoxCut

                    ' Reads the parsed text back into the dictionary under the same key.
                    GuiControlValues.GetControlValues(_values, _controls)

                    item.CSFTInput = _values("Cut")

                    ' When linked, the heel height follows the cut value. For example, a cut of
                    ' 150 also sets OFFrontHeelHeight to 150.
                    If item.SameAsCSFTInput Then
                        item.OFFrontHeelHeight = item.CSFTInput
                    End If

                End If
            End If
        End If

    End Sub
    Private Sub TextBoxFramingLength_TextChanged(sender As Object, e As EventArgs)

        ' Follows the same pattern as the cut handler, but for OFFrontVWOverhang and with no
        ' linked field.
        If Me._loaded And Me.TextBoxFramingLength.Visible Then
            If m_config IsNot Nothing Then
                If Me.TextBoxFramingLength.GuiCheck(True, False, False) = True Then

                    Dim item As TrussEndsAndOverhang = m_config(ComboBoxBeam.SelectedIndex)

                    Dim _values As New Dictionary(Of String, Object) From {
                    {"FramingLength", item.OFFrontVWOverhang}
                }

                    'ControlValues
                    Dim _controls As New Dictionary(Of String, Control)

                    _controls("FramingLength") = Me.TextBoxFramingLength

                    GuiControlValues.GetControlValues(_values, _controls)

                    item.OFFrontVWOverhang = _values("FramingLength")

                End If
            End If
        End If

    End Sub

    Private Sub TextBoxOverhangEnd_TextChanged(sender As Object, e As EventArgs) Handles TextBoxOverhangEnd.TextChanged

    End Sub


    Private Sub TextBoxFramingLength_TextChanged_1(sender As Object, e As EventArgs)

    End Sub

End Class
