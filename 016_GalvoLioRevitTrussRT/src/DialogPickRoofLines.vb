' Shows a modal dialog with the state of a footprint roof and four model lines (end, left, right
' and valley), and hands each requested pick, remove or show operation back to the caller instead
' of doing it. The constructor only stores the roof, the lines and the display flags. The Load
' handler then fills each panel through DisplayLineInfo and DisplayRoofInfo and decides whether OK
' is allowed. Every Pick, Remove or Show button closes the form with DialogResult.Yes and records
' the request in the public action and what fields. OK and Cancel close with their own results and
' leave those fields empty.
Imports Autodesk.Revit.ApplicationServices
Imports Autodesk.Revit.DB
Imports Tallenex.Revit.Libs
Imports GalvoLio.Truss.AssemblyTT.RT

Public Class DialogPickRoofLines
    ''' <summary>
    ''' Kept only to pass to MyRoof.GetModelLineInfo when the line panels are filled on Load.
    ''' </summary>
    Private m_Application As Application = Nothing
    ''' <summary>
    ''' When this is Nothing, no line panel shows line details, even if a line was passed in.
    ''' </summary>
    Private m_Roof As FootPrintRoof = Nothing
    Private m_ModelLineEnd As ModelLine = Nothing
    Private m_ModelLineLeft As ModelLine = Nothing
    Private m_ModelLineRight As ModelLine = Nothing
    Private m_ModelLineValley As ModelLine = Nothing
    ''' <summary>
    ''' The four highlight flags paint a line's panel red, whether or not that line is defined.
    ''' </summary>
    Private m_HighlightEndModelLine As Boolean = False
    Private m_HighlightLeftModelLine As Boolean = False
    Private m_HighlightRightModelLine As Boolean = False
    Private m_HighlightValleyModelLine As Boolean = False
    ''' <summary>
    ''' When True and no roof is given, OK stays disabled, so the user must pick a roof or cancel.
    ''' </summary>
    Private m_RequiredRoof As Boolean = False
    ''' <summary>
    ''' Applied to the left, right and valley lines only; the end line always gets False on Load.
    ''' </summary>
    Private m_OtherLinesCalculated As Boolean = False
    ''' <summary>
    ''' Set only by the Yes buttons, to "Pick", "Remove" or "Show"; it stays "" after OK or Cancel,
    ''' so the caller should check DialogResult first.
    ''' </summary>
    Public action As String = ""
    ''' <summary>
    ''' Set together with action, to "Roof", "LineEnd", "LineLeft", "LineRight" or "LineValley".
    ''' </summary>
    Public what As String = ""

    Public Sub New(requiredRoof As Boolean, otherLinesCalculated As Boolean, oApplication As Application, oRoof As FootPrintRoof,
                   oModelLineEnd As ModelLine, oModelLineLeft As ModelLine, oModelLineRight As ModelLine, oModelLineValley As ModelLine,
                   highlightEndModelLine As Boolean, highlightLeftModelLine As Boolean,
                   highlightRightModelLine As Boolean, highlightValleyModelLine As Boolean)

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        m_Application = oApplication
        m_Roof = oRoof
        m_RequiredRoof = requiredRoof
        m_OtherLinesCalculated = otherLinesCalculated
        m_ModelLineEnd = oModelLineEnd
        m_ModelLineLeft = oModelLineLeft
        m_ModelLineRight = oModelLineRight
        m_ModelLineValley = oModelLineValley
        m_HighlightEndModelLine = highlightEndModelLine
        m_HighlightLeftModelLine = highlightLeftModelLine
        m_HighlightRightModelLine = highlightRightModelLine
        m_HighlightValleyModelLine = highlightValleyModelLine

        Utilities.FormUtils.TextRendering.Set(Me)

        ' set initial focus
        Utilities.FormUtils.AutoFocusControl.Bind(Me, Me.ButtonOK)
    End Sub
    ''' <summary>
    ''' Fills one line panel, with the line's length, overhang and slope text and its buttons, and
    ''' colours the panel to show the line's state.
    ''' </summary>
    Private Sub DisplayLineInfo(oApplication As Application, oRoof As FootPrintRoof, oModelLine As ModelLine, calculated As Boolean,
                                labelLength As Label, labelSlopeAngle1 As Label, labelSlopeAngle2 As Label, labelOverhang As Label,
                                buttonPick As Button, buttonRemove As Button, buttonShow As Button,
                                panelPicture As System.Windows.Forms.Panel, highlight As Boolean)

        ' Details need both the roof and the line, because the line info is read relative to the
        ' roof; with no roof, a given line still shows as "No line defined".
        If oRoof IsNot Nothing And oModelLine IsNot Nothing Then
            ' Lengths and angles are converted from system units to the user's display format
            ' before they go into the labels.
            Dim modelLineInfo As MyRoof.ModelCurveInfo = MyRoof.GetModelLineInfo(oApplication, oRoof, oModelLine, True)
            labelLength.Text = "Line length: " & Util.GuiUnits.SystemUnitsToUserUnitsFormat(modelLineInfo.Length, Util.MyUnitType.Distance, Util.MyUnitSystem.Default)
            ' The overhang value is only shown for lines created by picking walls.
            If modelLineInfo.CreatedByPickWalls Then
                labelOverhang.Text = "Overhang: " & Util.GuiUnits.SystemUnitsToUserUnitsFormat(modelLineInfo.Overhang, Util.MyUnitType.Distance, Util.MyUnitSystem.Default)
            Else
                labelOverhang.Text = "The line is not created by pick walls."
            End If

            ' Only one slope source is shown, in this order: the line's own slope, then a single
            ' slope arrow, then a left and right arrow pair.
            If modelLineInfo.DefinesSlope Then
                labelSlopeAngle1.Text = "Slope angle: " & Util.GuiUnits.SystemUnitsToUserUnitsFormat(modelLineInfo.SlopeAngle, Util.MyUnitType.Angle, Util.MyUnitSystem.Default) & "°"
                labelSlopeAngle2.Text = ""
            Else
                If modelLineInfo.HasSlopeArrow Then
                    labelSlopeAngle1.Text = "Slope Arrow angle: " & Util.GuiUnits.SystemUnitsToUserUnitsFormat(modelLineInfo.SlopeArrowAngle, Util.MyUnitType.Angle, Util.MyUnitSystem.Default) & "°"
                    labelSlopeAngle2.Text = ""
                Else
                    ' Both arrows must exist; with only one of them, the text falls through to
                    ' "does not define a slope". The second label is filled only in this two-arrow
                    ' case.
                    If modelLineInfo.HasLeftSlopeArrow And modelLineInfo.HasRightSlopeArrow Then
                        labelSlopeAngle1.Text = "Left Slope Arrow angle: " & Util.GuiUnits.SystemUnitsToUserUnitsFormat(modelLineInfo.LeftSlopeArrowAngle, Util.MyUnitType.Angle, Util.MyUnitSystem.Default) & "°"
                        labelSlopeAngle2.Text = "Right Slope Arrow angle: " & Util.GuiUnits.SystemUnitsToUserUnitsFormat(modelLineInfo.RightSlopeArrowAngle, Util.MyUnitType.Angle, Util.MyUnitSystem.Default) & "°"
                    Else
                        labelSlopeAngle1.Text = "The line does not define a slope."
                        labelSlopeAngle2.Text = ""
                    End If
                End If
            End If

            ' A defined line can be removed or shown but not picked again, so Remove must come
            ' first to replace it.
            buttonPick.Visible = False
            buttonRemove.Visible = True
            buttonShow.Visible = True
            ' Green marks a defined line; light grey marks an undefined one.
            panelPicture.BackColor = System.Drawing.Color.Green
        Else
            labelLength.Text = "No line defined."
            labelOverhang.Text = ""
            ' The automatic-calculation hint takes the place of the overhang text when the line
            ' has none.
            If calculated Then labelOverhang.Text = "(Try to calculate automatically)"
            labelSlopeAngle1.Text = ""
            labelSlopeAngle2.Text = ""
            ' Picking a line needs a roof first, so without one the Pick button is shown but
            ' disabled.
            If oRoof IsNot Nothing Then
                buttonPick.Enabled = True
            Else
                buttonPick.Enabled = False
            End If
            buttonPick.Visible = True
            buttonRemove.Visible = False
            buttonShow.Visible = False
            panelPicture.BackColor = System.Drawing.Color.LightGray
        End If

        ' Highlighting is applied last, so red overrides both green and grey.
        If highlight Then
            panelPicture.BackColor = System.Drawing.Color.Red
        End If
    End Sub
    ''' <summary>
    ''' Fills the roof panel with level, offset, slope and thickness. Unlike the line panels, it
    ''' only toggles button visibility and never enables or disables them.
    ''' </summary>
    Private Sub DisplayRoofInfo(oRoof As FootPrintRoof, buttonPick As Button, buttonRemove As Button, buttonShow As Button,
                                labelLevel As Label, labelOffset As Label, labelSlopeAngle As Label, labelThickness As Label)
        If oRoof IsNot Nothing Then
            Dim roofLevel As Level = MyRoof.GetLevel(oRoof)
            ' If the roof has no level, the panel shows "none" rather than failing on the missing
            ' level.
            If roofLevel IsNot Nothing Then
                labelLevel.Text = "Level: " & roofLevel.Name & "  (Elevation: " & Util.GuiUnits.SystemUnitsToUserUnitsFormat(roofLevel.Elevation, Util.MyUnitType.Distance, Util.MyUnitSystem.Default) & ")"
            Else
                labelLevel.Text = "Level: none"
            End If
            labelOffset.Text = "Offset from base: " & Util.GuiUnits.SystemUnitsToUserUnitsFormat(MyRoof.GetOffsetFromBase(oRoof), Util.MyUnitType.Distance, Util.MyUnitSystem.Default)
            labelSlopeAngle.Text = "Slope Angle: " & Util.GuiUnits.SystemUnitsToUserUnitsFormat(MyRoof.GetSlopeAngle(oRoof), Util.MyUnitType.Angle, Util.MyUnitSystem.Default) & "°"
            labelThickness.Text = "Thickness: " & Util.GuiUnits.SystemUnitsToUserUnitsFormat(MyRoof.GetThickness(oRoof), Util.MyUnitType.Distance, Util.MyUnitSystem.Default)
            buttonPick.Visible = False
            buttonRemove.Visible = True
            buttonShow.Visible = True
        Else
            labelLevel.Text = "No roof defined"
            labelOffset.Text = ""
            labelSlopeAngle.Text = ""
            labelThickness.Text = ""
            buttonPick.Visible = True
            buttonRemove.Visible = False
            buttonShow.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Fills every panel from the stored state, then decides whether OK can be used.
    ''' </summary>
    Private Sub DialogInsert3DGridPickRoofLines_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DisplayLineInfo(m_Application, m_Roof, m_ModelLineEnd, False, LabelLineEndLength, LabelLineEndSlopeAngle1, LabelLineEndSlopeAngle2, LabelLineEndOverhang, ButtonPickLineEnd, ButtonRemoveLineEnd, ButtonShowLineEnd, PanelLineEnd, m_HighlightEndModelLine)
        ' The left, right and valley lines share the single calculated flag, so the hint is shown
        ' for all three or none.
        DisplayLineInfo(m_Application, m_Roof, m_ModelLineLeft, m_OtherLinesCalculated, LabelLineLeftLength, LabelLineLeftSlopeAngle1, LabelLineLeftSlopeAngle2, LabelLineLeftOverhang, ButtonPickLineLeft, ButtonRemoveLineLeft, ButtonShowLineLeft, PanelLineLeft, m_HighlightLeftModelLine)
        DisplayLineInfo(m_Application, m_Roof, m_ModelLineRight, m_OtherLinesCalculated, LabelLineRightLength, LabelLineRightSlopeAngle1, LabelLineRightSlopeAngle2, LabelLineRightOverhang, ButtonPickLineRight, ButtonRemoveLineRight, ButtonShowLineRight, PanelLineRight, m_HighlightRightModelLine)
        DisplayLineInfo(m_Application, m_Roof, m_ModelLineValley, m_OtherLinesCalculated, LabelLineValleyLength, LabelLineValleySlopeAngle1, LabelLineValleySlopeAngle2, LabelLineValleyOverhang, ButtonPickLineValley, ButtonRemoveLineValley, ButtonShowLineValley, PanelLineValley, m_HighlightValleyModelLine)
        DisplayRoofInfo(m_Roof, ButtonPickRoof, ButtonRemoveRoof, ButtonShowRoof, LabelRoofLevel, LabelRoofOffset, LabelRoofSlopeAngle, LabelRoofThickness)

        ' solo se viene definito un roof si richiede necessariamente anche la prima linea.
        If m_Roof IsNot Nothing And m_ModelLineEnd Is Nothing Then ButtonOK.Enabled = False

        ' This check runs after the end-line check. Either one alone can disable OK, and nothing
        ' here enables it again.
        If m_RequiredRoof And m_Roof Is Nothing Then
            ButtonOK.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Returns OK with action and what still empty, so the caller takes the current state as final.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Cancel also leaves action and what empty.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Each request button below uses the same pattern: it sets DialogResult.Yes and the two
    ''' request strings, then closes, leaving the operation to the caller.
    ''' </summary>
    Private Sub ButtonPickRoof_Click(sender As Object, e As EventArgs) Handles ButtonPickRoof.Click
        Me.DialogResult = DialogResult.Yes
        action = "Pick"
        what = "Roof"
        Me.Close()
    End Sub
    Private Sub ButtonRemoveRoof_Click(sender As Object, e As EventArgs) Handles ButtonRemoveRoof.Click
        Me.DialogResult = DialogResult.Yes
        action = "Remove"
        what = "Roof"
        Me.Close()
    End Sub
    Private Sub ButtonShowRoof_Click(sender As Object, e As EventArgs) Handles ButtonShowRoof.Click
        Me.DialogResult = DialogResult.Yes
        action = "Show"
        what = "Roof"
        Me.Close()
    End Sub
    ''' <summary>
    ''' The four line Pick buttons can only be clicked when a roof exists, because DisplayLineInfo
    ''' disables them otherwise.
    ''' </summary>
    Private Sub ButtonPickLineEnd_Click(sender As Object, e As EventArgs) Handles ButtonPickLineEnd.Click
        Me.DialogResult = DialogResult.Yes
        action = "Pick"
        what = "LineEnd"
        Me.Close()
    End Sub
    Private Sub ButtonPickLineLeft_Click(sender As Object, e As EventArgs) Handles ButtonPickLineLeft.Click
        Me.DialogResult = DialogResult.Yes
        action = "Pick"
        what = "LineLeft"
        Me.Close()
    End Sub
    Private Sub ButtonPickLineRight_Click(sender As Object, e As EventArgs) Handles ButtonPickLineRight.Click
        Me.DialogResult = DialogResult.Yes
        action = "Pick"
        what = "LineRight"
        Me.Close()
    End Sub
    Private Sub ButtonPickLineValley_Click(sender As Object, e As EventArgs) Handles ButtonPickLineValley.Click
        Me.DialogResult = DialogResult.Yes
        action = "Pick"
        what = "LineValley"
        Me.Close()
    End Sub
    ''' <summary>
    ''' The Remove and Show buttons for a line are visible only while that line is shown as defined.
    ''' </summary>
    Private Sub ButtonRemoveLineEnd_Click(sender As Object, e As EventArgs) Handles ButtonRemoveLineEnd.Click
        Me.DialogResult = DialogResult.Yes
        action = "Remove"
        what = "LineEnd"
        Me.Close()
    End Sub
    Private Sub ButtonRemoveLineLeft_Click(sender As Object, e As EventArgs) Handles ButtonRemoveLineLeft.Click
        Me.DialogResult = DialogResult.Yes
        action = "Remove"
        what = "LineLeft"
        Me.Close()
    End Sub
    Private Sub ButtonRemoveLineRight_Click(sender As Object, e As EventArgs) Handles ButtonRemoveLineRight.Click
        Me.DialogResult = DialogResult.Yes
        action = "Remove"
        what = "LineRight"
        Me.Close()
    End Sub
    Private Sub ButtonRemoveLineValley_Click(sender As Object, e As EventArgs) Handles ButtonRemoveLineValley.Click
        Me.DialogResult = DialogResult.Yes
        action = "Remove"
        what = "LineValley"
        Me.Close()
    End Sub
    Private Sub ButtonShowLineEnd_Click(sender As Object, e As EventArgs) Handles ButtonShowLineEnd.Click
        Me.DialogResult = DialogResult.Yes
        action = "Show"
        what = "LineEnd"
        Me.Close()
    End Sub
    Private Sub ButtonShowLineLeft_Click(sender As Object, e As EventArgs) Handles ButtonShowLineLeft.Click
        Me.DialogResult = DialogResult.Yes
        action = "Show"
        what = "LineLeft"
        Me.Close()
    End Sub
    Private Sub ButtonShowLineRight_Click(sender As Object, e As EventArgs) Handles ButtonShowLineRight.Click
        Me.DialogResult = DialogResult.Yes
        action = "Show"
        what = "LineRight"
        Me.Close()
    End Sub
    Private Sub ButtonShowLineValley_Click(sender As Object, e As EventArgs) Handles ButtonShowLineValley.Click
        Me.DialogResult = DialogResult.Yes
        action = "Show"
        what = "LineValley"
        Me.Close()
    End Sub
    ''' <summary>
    ''' Pressing F1 on the dialog opens the help through EHelpF1.OpenHelp.
    ''' </summary>
    Private Sub DialogPickRoofLines_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        Call EHelpF1.OpenHelp()
    End Sub
End Class
