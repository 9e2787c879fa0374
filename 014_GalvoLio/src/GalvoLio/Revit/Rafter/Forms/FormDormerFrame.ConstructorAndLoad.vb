' Sets up the dormer-frame dialog from a caller-supplied configuration dictionary, a level list
' and three frame families. The constructor only stores these inputs, and the form's Load handler
' does the rest. On the first load it fills the combo boxes, pushes Config values into the
' controls listed in configCorrelation, and applies the selected family type's settings back into
' Config before redisplaying the form. On every call it refreshes pick buttons, pitches, position,
' opening and framing controls from the current state. LoadFramePitchesPickedBeams turns the
' pitch-pick results stored in Config into button states, tooltips and pitch values, and clears
' the one-shot flags.
Imports System.Windows
Imports Autodesk.Revit.DB
Imports GalvoLio.Utilities
Imports Tallenex.Gui
Imports Tallenex.Mui
Imports Tallenex.Mui.Forms
Imports Tallenex.Gui.Forms

Namespace GalvoLio.Revit.Rafter.Forms
Partial Friend Class FormDormerFrame
    Inherits MuiForm

#Region "Definitions"
    ''' <summary>
    ''' Passed to DormerFrameLoadTypes, and decides whether the family and type combos are editable
    ''' and whether the manual-position check box is hidden.
    ''' </summary>
    Private m_insertMode As Boolean = False
    ''' <summary>
    ''' Set only at the end of the Load handler, so the one-time setup blocks there run once, and
    ''' later calls only repeat the refresh steps.
    ''' </summary>
    Private m_loaded As Boolean = False
    Private m_IsFront As Boolean = False
    Private m_IsMono As Boolean = False

    ''' <summary>
    ''' Stores the arguments without reading them, so the combos and control values are filled later
    ''' by the Load handler, not here.
    ''' </summary>
    Public Sub New(ByVal insertMode As Boolean,
                   ByRef config As Dictionary(Of String, Object),
                   ByVal levelList As Dictionary(Of String, Level),
                   ByVal oFamilyFrontDouble As Family,
                   ByVal oFamilySideMono As Family,
                   ByVal oFamilySideDouble As Family)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' /--------------------------------------------------------------------*/
        ' Text rendering
        FormUtils.TextRendering.Set(Me)

        ' Carico la finestra
        Me.m_insertMode = insertMode
        Me.Config = config
        Me.m_levelList = levelList
        Me.m_FamilyFrontDouble = oFamilyFrontDouble
        Me.m_FamilySideMono = oFamilySideMono
        Me.m_FamilySideDouble = oFamilySideDouble
        '/--------------------------------------------------------------------*/
    End Sub

    ''' <summary>
    ''' m_FrameTypes maps family name to a dictionary of type name to FamilySymbol, built from the
    ''' three families according to insert mode; the Load handler reads its outer keys for the
    ''' family combo and both levels for the selected type.
    ''' </summary>
    Private Sub LoadFrameTypes()
        m_FrameTypes = Core.DormerFrameLoadTypes(m_FamilyFrontDouble, m_FamilySideMono, m_FamilySideDouble, m_insertMode)
    End Sub

    Private Sub DialogConfigFrameTwoBeams_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' One-time setup: combo items, defaults, control-to-config binding and enabled/visible
        ' states.
        If Not m_loaded Then
            Dim keys As Dictionary(Of String, Level).KeyCollection

            ' Level names go into the combo in dictionary order; SelectedIndex = 0 below throws if
            ' the level list is empty.
            keys = m_levelList.Keys
            For Each k As String In keys
                Me.ComboBoxFrameLevel.Items.Add(k)
            Next

            ' Must run before keys2 is read, because m_FrameTypes is null until then.
            LoadFrameTypes()
            Dim keys2 As Dictionary(Of String, Dictionary(Of String, FamilySymbol)).KeyCollection
            keys2 = m_FrameTypes.Keys
            For Each k As String In keys2
                Me.ComboBoxFrameFamily.Items.Add(k)
            Next

            Me.ComboBoxFramePositionByPickBeamX.Items.Add("Start")
            Me.ComboBoxFramePositionByPickBeamX.Items.Add("Middle")
            Me.ComboBoxFramePositionByPickBeamX.Items.Add("End")

            Me.ComboBoxFrameHeightByPickBeamType.Items.Add("Top")
            Me.ComboBoxFrameHeightByPickBeamType.Items.Add("Bottom")

            Me.ComboBoxFrameJustification.Items.Add("Left")
            Me.ComboBoxFrameJustification.Items.Add("Center")
            Me.ComboBoxFrameJustification.Items.Add("Right")

            ' Defaults are first level, first family, "Start", "Bottom" and "Center".
            ' SetControlValues below can replace them with values already held in Config.
            ComboBoxFrameLevel.SelectedIndex = 0
            ComboBoxFrameFamily.SelectedIndex = 0
            ComboBoxFramePositionByPickBeamX.SelectedIndex = 0
            ComboBoxFrameHeightByPickBeamType.SelectedIndex = 1
            ComboBoxFrameJustification.SelectedIndex = 1

            ' The same list is used to push Config into the controls and later to read the
            ' controls back into Config, so a control added here takes part in both directions.
            configCorrelation = New List(Of System.Windows.Forms.Control) From {
                ComboBoxFrameFamily,
                ComboBoxFrameType,
                TextBoxFramePitchTopLeft,
                TextBoxFramePitchTopRight,
                CheckBoxFrameOrientationByPickPitchTopLeft,
                CheckBoxFrameOrientationByPickPitchBottomLeft,
                TextBoxFramePitchBottomLeft,
                TextBoxFramePitchBottomRight,
                CheckBoxFramePositionManual,
                CheckBoxFramePositionByPickBeam1,
                CheckBoxFramePositionByPickBeam2,
                ComboBoxFramePositionByPickBeamX,
                ComboBoxFramePositionByPickBeamY,
                TextBoxFramePositionByPickBeamXFix,
                TextBoxFramePositionByPickBeamYFix,
                ComboBoxFrameLevel,
                TextBoxFrameOffset,
                TextBoxFrameLength,
                TextBoxFrameHeight,
                TextBoxFrameGirderOffset,
                ComboBoxFrameJustification,
                RadioButtonOpeningTypeNone,
                RadioButtonOpeningTypeWindow,
                RadioButtonOpeningTypeDoor,
                TextBoxOpeningHeadHeight,
                TextBoxOpeningSillHeight,
                TextBoxOpeningDistFromStart,
                TextBoxOpeningWidth,
                TextBoxOpeningHeadHeightFix,
                TextBoxOpeningSillHeightFix,
                TextBoxOpeningDistFromStartFix,
                TextBoxOpeningWidthFix,
                CheckBoxSetRidgeTop,
                TextBoxSetRidgeTopDist,
                CheckBoxSetRidgeBottom,
                TextBoxSetRidgeBottomDist,
                TextBoxTopRafterB,
                TextBoxTopRafterH,
                TextBoxTopRidgeB,
                TextBoxTopRidgeCenterOffset,
                TextBoxFramingType,
                CheckBoxExtendStudsToRafters,
                CheckBoxCutStudsForRafters,
                CheckBoxMirrorRafterConnections,
                TextBoxVerticalStudSpacing,
                TextBoxFrameDepth,
                TextBoxVerticalStudWidth,
                TextBoxTopPlateWidth,
                TextBoxBottomPlateWidth,
                TextBoxBottomPlateQuantity,
                RadioButtonJustGableStudsSide,
                RadioButtonJustGableStudsCenter,
                RadioButtonJustVerticalStudsSide,
                RadioButtonJustVerticalStudsCenter,
                RadioButtonJustJackStudsVertical,
                RadioButtonJustJackStudsCenter,
                CheckBoxRidgeStudExists,
                TextBoxKingStudWidth,
                TextBoxKingStudQuantity,
                TextBoxTrimmingStudWidth,
                TextBoxJackStudWidth,
                TextBoxLintelPlateWidth,
                TextBoxLintelPlateDepth,
                TextBoxLintelPlateQuantity,
                TextBoxLintelPlateConfiguration,
                TextBoxSillPlateWidth,
                TextBoxSillPlateQuantity,
                CheckBoxOpeningAdvanced
            }

            ' Runs before the refresh steps so that they work from the saved configuration rather
            ' than the hard-coded defaults.
            GuiControlValues.SetControlValues(Config, configCorrelation, False, False)

            FormUtils.AutoFocusControl.Bind(Me, Me.ButtonOK)

            ' When an existing frame is edited, its family and type are fixed, and the
            ' manual-position option is shown only in that mode.
            ComboBoxFrameFamily.Enabled = m_insertMode
            ComboBoxFrameType.Enabled = m_insertMode
            CheckBoxFramePositionManual.Visible = Not m_insertMode

        End If

        ' Runs on every call of the handler, so pick results written into Config since the
        ' previous load reach the buttons and pitch boxes before the refreshes that depend on
        ' them.
        LoadFramePitchesPickedBeams()
        LoadFramePositionPickedBeams()
        LoadOpeningPickedElement()
        LoadFramePickedSetRidge()

        RefreshFramePitches()
        RefreshSetRidge()

        RefreshFramePitchesOrientation()

        RefreshFramePositionCombo()
        RefreshFramePosition()
        RefreshFramePositionLevel()
        RefreshFramePositionOffset()
        RefreshFramePositionLengthCombo()
        RefreshFramePositionLength()
        RefreshFramePositionHeight()

        RefreshFramePositionGirderOffset()

        RefreshOpeningPanel()
        RefreshOpeningLevel()
        RefreshOpeningHeadHeight()
        RefreshOpeningSillHeight()
        RefreshOpeningDistFromStart()
        RefreshOpeningWidth()

        RefreshFramingType()
        RefreshFramingTypeCheckBoxes()
        RefreshFramingTypeTopPlateQuantity()
        RefreshOpeningDepths()
        RefreshLintelPlateConfiguration()

        If Not m_loaded Then
            ' First load only: captures the current control values into Config, then overlays the
            ' settings of the selected family type, and finally redisplays everything from the
            ' merged Config.
            GuiControlValues.GetControlValues(Config, configCorrelation)

            ' Needs a selected item in both the family and type combos, and both names as keys in
            ' m_FrameTypes; otherwise the ToString call or the dictionary lookup throws.
            Core.DormerFrameLoadConfigFromType(m_FrameTypes.Item(Me.ComboBoxFrameFamily.SelectedItem.ToString).Item(Me.ComboBoxFrameType.SelectedItem.ToString), Config)

            ReLoadFormFromConfig()

            ' A new frame starts with placement by picking the first beam.
            If m_insertMode Then
                CheckBoxFramePositionByPickBeam1.Checked = True
            End If
        End If

        ' TAB aggiustamenti -----------------------------
        FormUtils.AutoSizeTabControl.AutoSize(TabControlMain)
        ' Tab sizing comes after all content and visibility changes so the measured sizes match
        ' what is shown.
        FormUtils.AutoSizeTabControl.StretchInnerControls(TabControlMain)

        ' Dropdown widths are set after the items are loaded, since they depend on the longest
        ' entry text.
        Utilities.GuiControlUtils.SetDropDownWidthByLongestText(ComboBoxFrameFamily)
        Utilities.GuiControlUtils.SetDropDownWidthByLongestText(ComboBoxFrameType)
        Utilities.GuiControlUtils.SetDropDownWidthByLongestText(ComboBoxFrameLevel)
        Utilities.GuiControlUtils.SetDropDownWidthByLongestText(ComboBoxFrameJustification)

        ' Set last so a later call of the handler skips both one-time blocks.
        m_loaded = True
    End Sub

#End Region

    ''' <summary>
    ''' Handles the four pitch picks (top/bottom, left/right) in two passes. The "Picked" flags
    ''' choose the button look, and the "PickedNow" flags copy a freshly picked pitch into its text
    ''' box. Every key read here must exist in Config, or Item throws.
    ''' </summary>
    Private Sub LoadFramePitchesPickedBeams()
        ' A picked beam shows the "Beam" variant with the stored info text as tooltip; otherwise
        ' the button reverts to "Pick" and its tooltip is cleared.
        If CType(Config.Item("FramePickPitchTopLeftPicked"), Boolean) = True Then
            ButtonFramePickPitchTopLeft.MuiVariant = "Beam"
            ToolTipMain.SetToolTip(Me.ButtonFramePickPitchTopLeft, CType(Config.Item("FramePickPitchTopLeftInfo"), String))
        Else
            ButtonFramePickPitchTopLeft.MuiVariant = "Pick"
            ToolTipMain.SetToolTip(Me.ButtonFramePickPitchTopLeft, Nothing)
        End If

        If CType(Config.Item("FramePickPitchBottomLeftPicked"), Boolean) = True Then
            ButtonFramePickPitchBottomLeft.MuiVariant = "Beam"
            ToolTipMain.SetToolTip(Me.ButtonFramePickPitchBottomLeft, CType(Config.Item("FramePickPitchBottomLeftInfo"), String))
        Else
            ButtonFramePickPitchBottomLeft.MuiVariant = "Pick"
            ToolTipMain.SetToolTip(Me.ButtonFramePickPitchBottomLeft, Nothing)
        End If

        If CType(Config.Item("FramePickPitchTopRightPicked"), Boolean) = True Then
            ButtonFramePickPitchTopRight.MuiVariant = "Beam"
            ToolTipMain.SetToolTip(Me.ButtonFramePickPitchTopRight, CType(Config.Item("FramePickPitchTopRightInfo"), String))
        Else
            ButtonFramePickPitchTopRight.MuiVariant = "Pick"
            ToolTipMain.SetToolTip(Me.ButtonFramePickPitchTopRight, Nothing)
        End If

        If CType(Config.Item("FramePickPitchBottomRightPicked"), Boolean) = True Then
            ButtonFramePickPitchBottomRight.MuiVariant = "Beam"
            ToolTipMain.SetToolTip(Me.ButtonFramePickPitchBottomRight, CType(Config.Item("FramePickPitchBottomRightInfo"), String))
        Else
            ButtonFramePickPitchBottomRight.MuiVariant = "Pick"
            ToolTipMain.SetToolTip(Me.ButtonFramePickPitchBottomRight, Nothing)
        End If

        ' "PickedNow" is one-shot: the pitch is copied only once, and resetting the flag stops a
        ' later load from overwriting a value the user has since edited.
        If CType(Config.Item("FramePickPitchTopLeftPickedNow"), Boolean) = True Then
            TextBoxFramePitchTopLeft.GuiValue = CType(Config.Item("FramePickPitchTopLeftPitch"), Double)

            ' A top-left pick also makes its orientation option available and selects it, unless
            ' the bottom-left orientation is already checked.
            CheckBoxFrameOrientationByPickPitchTopLeft.Enabled = True
            If CheckBoxFrameOrientationByPickPitchBottomLeft.Checked = False Then
                CheckBoxFrameOrientationByPickPitchTopLeft.Checked = True
            End If
            Config.Item("FramePickPitchTopLeftPickedNow") = False

        End If

        ' The other three picks only copy the pitch and reset their flag; they do not change any
        ' orientation check box.
        If CType(Config.Item("FramePickPitchBottomLeftPickedNow"), Boolean) = True Then
            TextBoxFramePitchBottomLeft.GuiValue = CType(Config.Item("FramePickPitchBottomLeftPitch"), Double)
            Config.Item("FramePickPitchBottomLeftPickedNow") = False
        End If

        If CType(Config.Item("FramePickPitchTopRightPickedNow"), Boolean) = True Then
            TextBoxFramePitchTopRight.GuiValue = CType(Config.Item("FramePickPitchTopRightPitch"), Double)
            Config.Item("FramePickPitchTopRightPickedNow") = False
        End If

        If CType(Config.Item("FramePickPitchBottomRightPickedNow"), Boolean) = True Then
            TextBoxFramePitchBottomRight.GuiValue = CType(Config.Item("FramePickPitchBottomRightPitch"), Double)
            Config.Item("FramePickPitchBottomRightPickedNow") = False
        End If
    End Sub

End Class
End Namespace
