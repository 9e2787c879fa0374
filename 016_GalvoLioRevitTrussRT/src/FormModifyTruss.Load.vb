' Loads the truss modification dialog and adapts it to the truss group held in m_group. On the
' first load of a form instance it fills the truss type, web profile and truss system combo boxes
' from the form's dictionaries and lists. It then shows, hides or locks each control according to
' m_group and collects the controls whose values are stored in m_config into m_configCorrelation.
' On every load GuiControlValues.SetControlValues copies m_config into those controls, and the
' first load then trims the table layouts, sets pitch minimums and calls RefreshTrussTypeMode.
' When HideForm is set, the handler finishes by calling the OK or Cancel handler itself, depending
' on whether loading threw.
Imports System.ComponentModel
Imports Tallenex.Gui
Imports GalvoLio.Common.EnumsAndTypes.Assembly
Imports GalvoLio.Common.HelperFunctions
Imports GalvoLio.CommonControls
Imports GalvoLio.Licensing
Imports GalvoLio.Revit.TrussRT.Settings.CreateViewBased3Dviews
Imports GalvoLio.Truss.AssemblyTT.RT.Truss.data
Imports GalvoLio.Truss.AssemblyTT.RT.Util
Imports GalvoLio.Utilities
Imports Autodesk.Revit.UI
Imports W = System.Windows

Partial Friend Class FormModifyTruss
    Inherits Tallenex.Mui.Forms.MuiForm

    ''' <summary>
    ''' Load handler for the form. The m_loaded flag splits it into one-time setup and steps that
    ''' repeat on every load. A later Load event only reapplies m_config, refreshes the web profile
    ''' rows and runs the HideForm path.
    ''' </summary>
    Private Sub DialogTruss_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Set only in the Catch block and read after the Try. An exception anywhere in setup
        ' therefore turns a HideForm run into a Cancel instead of an OK.
        Dim loadFailed As Boolean = False
        Try
            '20220323 找不到按钮的单独位置放置，用facade属性的前置条件时再启用这个按钮
            If ButtonOverhangFramingSettings IsNot Nothing Then
                ' This runs on every load, not only the first, so the button stays hidden whatever
                ' the designer or a group setting did to it.
                ButtonOverhangFramingSettings.Visible = False
            End If

            '窗口初始化一次
            If m_loaded = False Then
                '参数列表
                ComboBoxWebProfile1Left.GuiInit()
                ' Every web profile combo gets GuiInit before its item list is rebuilt. This whole
                ' block is guarded by m_loaded, so each form instance does it once unless an
                ' earlier attempt threw before m_loaded was set.
                ComboBoxWebProfile1Middle.GuiInit()
                ComboBoxWebProfile1Right.GuiInit()

                ComboBoxWebProfile2Left.GuiInit()
                ComboBoxWebProfile2Right.GuiInit()

                ComboBoxWebProfile3Left.GuiInit()
                ComboBoxWebProfile3Right.GuiInit()

                ' The truss type list follows the key enumeration order of m_trussTypesParams;
                ' only the keys are shown and the values are not read here.
                ComboBoxTrussType.Items.Clear()
                '设置gui顺序
                For Each key As String In m_trussTypesParams.Keys
                    ComboBoxTrussType.Items.Add(key)
                Next

                ' The lists are cleared before filling, so any items left in the combos are
                ' dropped and the six side combos end up with identical contents.
                ComboBoxWebProfile1Left.Items.Clear()
                ComboBoxWebProfile1Right.Items.Clear()

                ComboBoxWebProfile2Left.Items.Clear()
                ComboBoxWebProfile2Right.Items.Clear()

                ComboBoxWebProfile3Left.Items.Clear()
                ComboBoxWebProfile3Right.Items.Clear()

                ' Every key of m_webProfilesSide goes into all six left/right combos in the same
                ' order; the Integer values are ignored. For example, a dictionary with three keys
                ' gives each combo three items.
                For Each kvp As KeyValuePair(Of String, Integer) In m_webProfilesSide
                    ComboBoxWebProfile1Left.Items.Add(kvp.Key)
                    ComboBoxWebProfile1Right.Items.Add(kvp.Key)

                    ComboBoxWebProfile2Left.Items.Add(kvp.Key)
                    ComboBoxWebProfile2Right.Items.Add(kvp.Key)

                    ComboBoxWebProfile3Left.Items.Add(kvp.Key)
                    ComboBoxWebProfile3Right.Items.Add(kvp.Key)

                Next

                ' The middle combo is filled only from m_webProfilesMiddle, so it can hold a
                ' different set of names from the left/right combos.
                ComboBoxWebProfile1Middle.Items.Clear()
                For Each kvp As KeyValuePair(Of String, Integer) In m_webProfilesMiddle
                    ComboBoxWebProfile1Middle.Items.Add(kvp.Key)
                Next

                ' The truss system combo takes the names in m_trussSystems order, duplicates
                ' included, because nothing filters them.
                ComboBoxTrussSystem.Items.Clear()
                For Each systemName As String In m_trussSystems
                    ComboBoxTrussSystem.Items.Add(systemName)
                Next

                '20230502 之前没有隐藏  造成控件报错  保存不了ini  只能手动设置为0或者默认整体设定为0
                GroupBoxSplitAndSupport.Visible = m_group = "SpecialMultitype"
                ' Each Visible rule below is an exact string comparison against m_group. A group
                ' name not listed in a rule hides that control. For m_group = "Gable", every
                ' control in this split and support section ends up hidden.
                CheckBoxSplitMiddle.Visible = m_group = "SpecialMultitype"
                TextBoxSplitMiddleDist.Visible = m_group = "SpecialMultitype"
                ButtonUpdateSplitMiddleFromLine.Visible = m_group = "SpecialMultitype"

                LabelSupportDist.Visible = m_group = "SpecialMultitype"

                CheckBoxSupportLeft.Visible = m_group = "SpecialMultitype"
                TextBoxSupportLeftDist.Visible = m_group = "SpecialMultitype"
                ButtonUpdateSupportLeftFromLine.Visible = m_group = "SpecialMultitype"

                LabelSupportDist.Visible = m_group = "SpecialMultitype"

                CheckBoxSupportRight.Visible = m_group = "SpecialMultitype"
                TextBoxSupportRightDist.Visible = m_group = "SpecialMultitype"
                ButtonUpdateSupportRightFromLine.Visible = m_group = "SpecialMultitype"

                LabelMakeSloped.Visible = m_group = "SpecialMultitype"
                CheckBoxMakeSlopedLeft.Visible = m_group = "SpecialMultitype"
                CheckBoxMakeSlopedRight.Visible = m_group = "SpecialMultitype"

                'roof 更新
                GroupBoxUpdateFromRoof.Visible = m_group = "Common" Or m_group = "MonoPitch" Or m_group = "Scissors" Or m_group = "Gable" Or m_group = "SpecialMultitype"
                ' The roof update controls appear for five groups and stay hidden for HipEnd, Jack
                ' and HipGirder.
                CheckBoxRoofTopFaces.Visible = m_group = "Common" Or m_group = "MonoPitch" Or m_group = "Scissors" Or m_group = "Gable" Or m_group = "SpecialMultitype"
                ButtonUpdateTrussFromRoof.Visible = m_group = "Common" Or m_group = "MonoPitch" Or m_group = "Scissors" Or m_group = "Gable" Or m_group = "SpecialMultitype"


                ' The roof-top-faces check box is shown but never editable. Its value still comes
                ' from m_config because it is in m_configCorrelation.
                CheckBoxRoofTopFaces.Enabled = False


                '基于army 排除对于side  方格
                LabelMiddle.Visible = m_group = "HipEnd"
                ' The end label covers every group except Jack and HipGirder; the middle label
                ' appears only for HipEnd, which is also the only group with a visible middle web
                ' profile combo.
                LabelEnd.Visible = m_group = "Common" Or m_group = "Scissors" Or m_group = "Gable" Or m_group = "MonoPitch" Or m_group = "HipEnd" Or m_group = "SpecialMultitype"

                ' The left pitch stays visible but read-only for Jack, HipGirder and
                ' SpecialMultitype, so those groups can only get its value from m_config or from
                ' code.
                TextBoxPitchLeft.ReadOnly = m_group = "Jack" Or m_group = "HipGirder" Or m_group = "SpecialMultitype"
                ' The right pitch is hidden for MonoPitch, Jack and HipGirder. Among the groups
                ' that show it, only HipEnd and SpecialMultitype make it read-only, so Common,
                ' Scissors and Gable can edit it.
                TextBoxPitchRight.Visible = m_group = "Common" Or m_group = "Scissors" Or m_group = "Gable" Or m_group = "HipEnd" Or m_group = "SpecialMultitype"
                TextBoxPitchRight.ReadOnly = m_group = "HipEnd" Or m_group = "SpecialMultitype"
                ' The bottom pitch inputs and their calculated counterparts appear only for
                ' Scissors.
                LabelPitchBottom.Visible = m_group = "Scissors"
                TextBoxPitchBottomLeft.Visible = m_group = "Scissors"
                TextBoxPitchBottomRight.Visible = m_group = "Scissors"
                LabelPitchBottomCalc.Visible = m_group = "Scissors"
                TextBoxPitchBottomLeftCalc.Visible = m_group = "Scissors"
                TextBoxPitchBottomRightCalc.Visible = m_group = "Scissors"

                LabelWebProfile1.Visible = m_group = "Common" Or m_group = "Scissors" Or m_group = "HipEnd" Or m_group = "Jack" Or m_group = "MonoPitch" Or m_group = "SpecialMultitype" Or m_group = "HipGirder"
                ' Only SpecialMultitype renames the label. Other groups keep the label's existing
                ' text, and because this block runs once, the rename is not undone on later loads.
                If m_group = "SpecialMultitype" Then
                    LabelWebProfile1.Text = "Web profile 1"
                End If
                ComboBoxWebProfile1Left.Visible = m_group = "Common" Or m_group = "Scissors" Or m_group = "HipEnd" Or m_group = "Jack" Or m_group = "MonoPitch" Or m_group = "SpecialMultitype" Or m_group = "HipGirder"
                ' The groups use different subsets of row 1. Jack, MonoPitch and HipGirder show
                ' only the left combo, Common, Scissors and SpecialMultitype show left and right,
                ' and HipEnd shows left, middle and right.
                ComboBoxWebProfile1Right.Visible = m_group = "Common" Or m_group = "Scissors" Or m_group = "HipEnd" Or m_group = "SpecialMultitype"
                ComboBoxWebProfile1Middle.Visible = m_group = "HipEnd"

                ' Web profile rows 2 and 3 exist only for SpecialMultitype.
                LabelWebProfile2.Visible = m_group = "SpecialMultitype"
                ComboBoxWebProfile2Left.Visible = m_group = "SpecialMultitype"
                ComboBoxWebProfile2Right.Visible = m_group = "SpecialMultitype"

                LabelWebProfile3.Visible = m_group = "SpecialMultitype"
                ComboBoxWebProfile3Left.Visible = m_group = "SpecialMultitype"
                ComboBoxWebProfile3Right.Visible = m_group = "SpecialMultitype"

                ' SpecialMultitype uses separate left and right heel heights. The single heel
                ' height fields below list every other group but not this one.
                LabelHeelHeightLeftRight.Visible = m_group = "SpecialMultitype"
                TextBoxHeelHeightLeft.Visible = m_group = "SpecialMultitype"
                TextBoxHeelHeightRight.Visible = m_group = "SpecialMultitype"

                ' MonoPitch shows the flat-start option but not flat-end, while Common and Gable
                ' show both.
                CheckBoxFlatStart.Visible = m_group = "Common" Or m_group = "Gable" Or m_group = "MonoPitch"
                CheckBoxFlatEnd.Visible = m_group = "Common" Or m_group = "Gable"


                ' The ridge distance option, its text box and the pick-from-line button share one
                ' rule: Common, Scissors and Gable only.
                CheckBoxSetRidgeDist.Visible = m_group = "Common" Or m_group = "Scissors" Or m_group = "Gable"
                TextBoxRidgeDist.Visible = m_group = "Common" Or m_group = "Scissors" Or m_group = "Gable"
                ButtonUpdateRidgeFromLine.Visible = m_group = "Common" Or m_group = "Scissors" Or m_group = "Gable"

                ' All five cut controls share one rule. For Jack, HipGirder and HipEnd, all of
                ' them are hidden.
                LabelCut.Visible = m_group = "Common" Or m_group = "Scissors" Or m_group = "Gable" Or m_group = "MonoPitch" Or m_group = "SpecialMultitype"
                CheckBoxCutStart.Visible = m_group = "Common" Or m_group = "Scissors" Or m_group = "Gable" Or m_group = "MonoPitch" Or m_group = "SpecialMultitype"
                CheckBoxCutEnd.Visible = m_group = "Common" Or m_group = "Scissors" Or m_group = "Gable" Or m_group = "MonoPitch" Or m_group = "SpecialMultitype"
                TextBoxCutStartAngle.Visible = m_group = "Common" Or m_group = "Scissors" Or m_group = "Gable" Or m_group = "MonoPitch" Or m_group = "SpecialMultitype"
                TextBoxCutEndAngle.Visible = m_group = "Common" Or m_group = "Scissors" Or m_group = "Gable" Or m_group = "MonoPitch" Or m_group = "SpecialMultitype"

                '20230516 applies to start side of mono pitch 
                TextBoxOverhangEnd.Visible = m_group = "Common" Or m_group = "Scissors" Or m_group = "Gable" Or m_group = "MonoPitch" Or m_group = "HipEnd" Or m_group = "SpecialMultitype"
                ' Unlike the end overhang text box, the end overhang framing check box leaves out
                ' MonoPitch.
                CheckBoxOverhangFramingEnd.Visible = m_group = "Common" Or m_group = "Scissors" Or m_group = "Gable" Or m_group = "HipEnd" Or m_group = "SpecialMultitype"

                ' The truss system selector applies only to the hip-related groups HipEnd, Jack
                ' and HipGirder.
                LabelTrussSystem.Visible = m_group = "HipEnd" Or m_group = "Jack" Or m_group = "HipGirder"
                ComboBoxTrussSystem.Visible = m_group = "HipEnd" Or m_group = "Jack" Or m_group = "HipGirder"

                '20230524 jack参考表对比排查隐藏对比
                LabelPitchSide.Visible = m_group = "Jack" Or m_group = "HipGirder"
                ' The side pitch is shown for Jack and HipGirder, while the end pitch also
                ' includes HipEnd.
                TextBoxPitchSide.Visible = m_group = "Jack" Or m_group = "HipGirder"
                LabelPitchEnd.Visible = m_group = "HipEnd" Or m_group = "Jack" Or m_group = "HipGirder"
                TextBoxPitchEnd.Visible = m_group = "HipEnd" Or m_group = "Jack" Or m_group = "HipGirder"

                ' The side/end choice is Jack-only, while the left/right choice below is shared
                ' with HipGirder.
                LabelJackSideEnd.Visible = m_group = "Jack"
                RadioButtonJackSide.Visible = m_group = "Jack"
                RadioButtonJackEnd.Visible = m_group = "Jack"

                LabelJackLeftRight.Visible = m_group = "Jack" Or m_group = "HipGirder"
                RadioButtonJackLeft.Visible = m_group = "Jack" Or m_group = "HipGirder"
                RadioButtonJackRight.Visible = m_group = "Jack" Or m_group = "HipGirder"

                ' The truss/rafter choice appears only for HipGirder.
                RadioButtonTrussTruss.Visible = m_group = "HipGirder"
                RadioButtonTrussRafter.Visible = m_group = "HipGirder"

                ButtonJackTrussSettings.Visible = m_group = "Jack"


                ' The support type radio buttons appear only for Scissors.
                LabelSupportType.Visible = m_group = "Scissors"
                RadioButtonSupportTypeEndWeb.Visible = m_group = "Scissors"
                RadioButtonSupportTypeBottomChord.Visible = m_group = "Scissors"

                LabelHeelHeight.Visible = m_group = "Common" Or m_group = "Scissors" Or m_group = "Gable" Or m_group = "HipEnd" Or m_group = "Jack" Or m_group = "MonoPitch" Or m_group = "HipGirder"
                TextBoxHeelHeight.Visible = m_group = "Common" Or m_group = "Scissors" Or m_group = "Gable" Or m_group = "HipEnd" Or m_group = "Jack" Or m_group = "MonoPitch" Or m_group = "HipGirder"
                LabelHeelHeightTrue.Visible = m_group = "Common" Or m_group = "Scissors" Or m_group = "Gable" Or m_group = "HipEnd" Or m_group = "Jack" Or m_group = "MonoPitch" Or m_group = "HipGirder"
                TextBoxHeelHeightTrue.Visible = m_group = "Common" Or m_group = "Scissors" Or m_group = "Gable" Or m_group = "HipEnd" Or m_group = "Jack" Or m_group = "MonoPitch" Or m_group = "HipGirder"
                ' Spacing, number and the girder check box are shown for every group except
                ' HipGirder.
                LabelSpacing.Visible = m_group = "Common" Or m_group = "Scissors" Or m_group = "Gable" Or m_group = "MonoPitch" Or m_group = "SpecialMultitype" Or m_group = "HipEnd" Or m_group = "Jack"
                TextBoxSpacing.Visible = m_group = "Common" Or m_group = "Scissors" Or m_group = "Gable" Or m_group = "MonoPitch" Or m_group = "SpecialMultitype" Or m_group = "HipEnd" Or m_group = "Jack"

                LabelNumber.Visible = m_group = "Common" Or m_group = "Scissors" Or m_group = "Gable" Or m_group = "MonoPitch" Or m_group = "SpecialMultitype" Or m_group = "HipEnd" Or m_group = "Jack"
                TextBoxNumber.Visible = m_group = "Common" Or m_group = "Scissors" Or m_group = "Gable" Or m_group = "MonoPitch" Or m_group = "SpecialMultitype" Or m_group = "HipEnd" Or m_group = "Jack"

                LabelSetBack.Visible = m_group = "Common" Or m_group = "Scissors" Or m_group = "Gable" Or m_group = "HipEnd" Or m_group = "Jack" Or m_group = "MonoPitch" Or m_group = "HipGirder"
                TextBoxSetBack.Visible = m_group = "Common" Or m_group = "Scissors" Or m_group = "Gable" Or m_group = "HipEnd" Or m_group = "Jack" Or m_group = "MonoPitch" Or m_group = "HipGirder"

                LabelRoofRidgeDist.Visible = m_group = "Jack" Or m_group = "HipGirder"
                TextBoxRoofRidgeDist.Visible = m_group = "Jack" Or m_group = "HipGirder"

                ' The true number field is shown only for HipEnd.
                LabelTrueNumber.Visible = m_group = "HipEnd" '仅hipend
                TextBoxTrueNumber.Visible = m_group = "HipEnd"

                CheckBoxGirder.Visible = m_group = "Common" Or m_group = "Scissors" Or m_group = "Gable" Or m_group = "MonoPitch" Or m_group = "SpecialMultitype" Or m_group = "HipEnd" Or m_group = "Jack"

                'add to dict
                m_configCorrelation = New List(Of Control)

                ' The list holds the controls that SetControlValues fills from m_config. It
                ' includes controls hidden above and controls this handler never touches, such as
                ' the length, overhang and coping fields, so those receive saved values regardless
                ' of group. The list is built once per instance.
                m_configCorrelation.Add(ComboBoxTrussType)
                m_configCorrelation.Add(RadioButtonChangeType)
                m_configCorrelation.Add(RadioButtonNewFamily)
                m_configCorrelation.Add(CheckBoxUpdateFamily)
                m_configCorrelation.Add(CheckBoxUpdateType)
                m_configCorrelation.Add(TextBoxNewFamilyName)
                m_configCorrelation.Add(CheckBoxCreateAllTypes)
                m_configCorrelation.Add(CheckBoxUpdateTruss)
                m_configCorrelation.Add(CheckBoxReplaceWithNewFamily)
                m_configCorrelation.Add(CheckBoxSplitMiddle)
                m_configCorrelation.Add(TextBoxSplitMiddleDist)
                m_configCorrelation.Add(CheckBoxSupportLeft)
                m_configCorrelation.Add(TextBoxSupportLeftDist)
                m_configCorrelation.Add(CheckBoxSupportRight)
                m_configCorrelation.Add(TextBoxSupportRightDist)
                m_configCorrelation.Add(CheckBoxMakeSlopedLeft)
                m_configCorrelation.Add(CheckBoxMakeSlopedRight)
                m_configCorrelation.Add(CheckBoxRoofTopFaces)
                '20230516 mono pitch拆分所有控件
                m_configCorrelation.Add(TextBoxPitchLeft)
                ' The pitch boxes are registered one by one, so a group that hides some of them
                ' still keeps their values in m_config.
                m_configCorrelation.Add(TextBoxPitchRight)
                m_configCorrelation.Add(TextBoxPitchBottomLeft)
                m_configCorrelation.Add(TextBoxPitchBottomRight)

                m_configCorrelation.Add(ComboBoxWebProfile1Left)
                m_configCorrelation.Add(ComboBoxWebProfile1Middle)
                m_configCorrelation.Add(ComboBoxWebProfile1Right)
                m_configCorrelation.Add(ComboBoxWebProfile2Left)
                m_configCorrelation.Add(ComboBoxWebProfile2Right)
                m_configCorrelation.Add(ComboBoxWebProfile3Left)
                m_configCorrelation.Add(ComboBoxWebProfile3Right)

                m_configCorrelation.Add(TextBoxHeelHeightLeft)
                m_configCorrelation.Add(TextBoxHeelHeightRight)

                m_configCorrelation.Add(CheckBoxFlatStart)
                m_configCorrelation.Add(CheckBoxFlatEnd)

                m_configCorrelation.Add(CheckBoxSetRidgeDist)
                m_configCorrelation.Add(TextBoxRidgeDist)

                m_configCorrelation.Add(CheckBoxCutStart)
                m_configCorrelation.Add(TextBoxCutStartAngle)
                m_configCorrelation.Add(CheckBoxCutEnd)
                m_configCorrelation.Add(TextBoxCutEndAngle)

                m_configCorrelation.Add(TextBoxOverhang)
                m_configCorrelation.Add(CheckBoxSetOverhang)
                m_configCorrelation.Add(TextBoxOverhangStart)
                m_configCorrelation.Add(TextBoxOverhangEnd)
                m_configCorrelation.Add(CheckBoxOverhangFramingStart)
                m_configCorrelation.Add(CheckBoxOverhangFramingEnd)
                m_configCorrelation.Add(CheckBoxCantilever)


                m_configCorrelation.Add(ComboBoxTrussSystem)

                m_configCorrelation.Add(TextBoxPitchSide)
                m_configCorrelation.Add(TextBoxPitchEnd)

                m_configCorrelation.Add(RadioButtonJackSide)
                m_configCorrelation.Add(RadioButtonJackEnd)

                m_configCorrelation.Add(RadioButtonJackLeft)
                m_configCorrelation.Add(RadioButtonJackRight)

                m_configCorrelation.Add(RadioButtonTrussTruss)
                m_configCorrelation.Add(RadioButtonTrussRafter)

                m_configCorrelation.Add(RadioButtonSupportTypeEndWeb)
                m_configCorrelation.Add(RadioButtonSupportTypeBottomChord)

                m_configCorrelation.Add(TextBoxHeelHeight)
                m_configCorrelation.Add(TextBoxLength)
                m_configCorrelation.Add(TextBoxSpacing)

                m_configCorrelation.Add(TextBoxSetBack)
                m_configCorrelation.Add(TextBoxRoofRidgeDist)

                m_configCorrelation.Add(CheckBoxGirder)

                m_configCorrelation.Add(TextBoxButtCut)

                m_configCorrelation.Add(TextBoxNumber)
                m_configCorrelation.Add(TextBoxTrueNumber)

                m_configCorrelation.Add(TextBoxCopingDistance)
                m_configCorrelation.Add(CheckBoxCopeTruss)

                '20220322 自定义族名称  修改添加 通用方法  TextBoxNewFamilyName  仅界面除了GUID其余参数不动
                m_configCorrelation.Add(TextBoxNewFamilyNameCustomPart)
            End If

            'staging配置
            GuiControlValues.SetControlValues(m_config, m_configCorrelation, True, False)


            '内嵌表格拆分单面顶坡(重新初始化reshowdialog赋值初始化控件caption
            If m_loaded = False Then
                ' Both tables are trimmed into the same hidden container, once per instance. This
                ' happens after visibility is set and saved values are restored.
                GuiTableLayoutPanelFunc.MyTableTrim(TableLayoutPanelLeftMiddleRight, PanelHiddenContainer)
                GuiTableLayoutPanelFunc.MyTableTrim(TableLayoutPanelSplitAndSupport, PanelHiddenContainer) '分割项

                '20230525 基于规则hard metric =等于角度例如48  change the minimum to the next smallest unit for instance 5 mm隐式更新数值梁选择时显示梁尺寸 但不修改梁尺寸
                '20230531 计算spacing and pitch要基于真实顶坡计算而不是梁尺寸 同理  最小值大于角度等于角度
                If m_group = "Common" Or m_group = "Gable" Or m_group = "MonoPitch" Or m_group = "SpecialMultitype" Then
                    ' For these four groups the pitch minimum is cleared whatever the unit system.
                    ' For Jack, HipGirder and HipEnd it is cleared only under the metric unit
                    ' system, so in imperial units those controls keep their existing minimum.
                    TextBoxPitchLeft.GuiHardMetricMin = 0.0
                    TextBoxPitchRight.GuiHardMetricMin = 0.0
                End If

                If Tallenex.Gui.GuiUnits.UnitSystem = Tallenex.Gui.MyUnitSystem.Metric Then
                    If m_group = "Jack" Or m_group = "HipGirder" Then
                        TextBoxPitchLeft.GuiHardMetricMin = 0.0
                        TextBoxPitchSide.GuiHardMetricMin = 0.0
                        TextBoxPitchEnd.GuiHardMetricMin = 0.0
                    End If
                    '20230516 add
                    If m_group = "HipEnd" Then
                        TextBoxPitchLeft.GuiHardMetricMin = 0.0
                        TextBoxPitchRight.GuiHardMetricMin = 0.0
                        TextBoxPitchEnd.GuiHardMetricMin = 0.0
                    End If

                End If

                ' This is called last in the one-time block, after m_config has been applied, so
                ' it sees the restored values rather than designer defaults.
                RefreshTrussTypeMode(sender)
            End If

            ' This is reached only when nothing above threw. A failed first load therefore leaves
            ' m_loaded False, and the next Load repeats the whole one-time setup.
            m_loaded = True
            ' This runs on every successful load, after the flag is set and the values are
            ' restored, so it reflects the current configuration.
            RefreshWebProfilesVisibility()
        Catch ex As Exception
            ' The error is shown in a Revit TaskDialog titled with the form caption. The handler
            ' then carries on, so web profile rows are still hidden and the HideForm path still
            ' runs.
            loadFailed = True
            TaskDialog.Show(Me.Text, ex.Message)
        End Try

        '初始化控件时
        HideWebProfileRows()

        ' When HideForm is set, the dialog applies its values without waiting for the user. This
        ' runs after the saved values are restored, so the OK handler reads the restored
        ' configuration. When the Try block above failed, the dialog closes with Cancel instead.
        If HideForm Then
            ' Both handlers are called directly with Nothing as their EventArgs, so neither may
            ' rely on its e argument when HideForm is set.
            If loadFailed Then
                ButtonCancel_Click(Me, Nothing)
            Else
                ButtonOK_Click(Me, Nothing)
            End If
        End If
    End Sub


End Class
