' A modal dialog for editing overhang-framing values kept in a dictionary supplied by the caller.
' On load it fills nine text boxes from that dictionary and caps three of them at the config's
' Overhang value. OK writes the boxes back only after validation passes, then closes with an OK
' result.
Imports Tallenex.Gui
Imports Tallenex.Mui.Forms
Imports GalvoLio.Utilities.FormUtils

Friend Class FormModifyTrussOverhangFraming
    Inherits MuiForm
    Public Sub New(ByVal config As Dictionary(Of String, Object))
        InitializeComponent()
        m_config = config
        TextRendering.Set(Me)
        AutoFocusControl.Bind(Me, ButtonOK)
    End Sub

    ''' <summary>
    ''' Holds the caller's dictionary itself rather than a copy, so values saved on OK go straight
    ''' into it.
    ''' </summary>
    Public m_config As Dictionary(Of String, Object)

    Private m_configCorrelation As List(Of Control)

    Private Sub FormTrussCantilever_Load(sender As Object, e As EventArgs) _
        Handles MyBase.Load

        ' Both load and save use this same list, so a control added to one step must be added
        ' here.
        m_configCorrelation = New List(Of Control) From {
            TextBoxOFFrontHeelHeight,
            TextBoxOFFrontVWOverhang,
            TextBoxOFFrontVWh,
            TextBoxOFNextVWh,
            TextBoxOFHWh,
            TextBoxOFFrontVWBottomOffset,
            TextBoxOFNextVWBottomOffset,
            TextBoxOFNextVWWallOffset,
            TextBoxOFHWWallOffset
        }
        ' Set values on controls
        GuiControlValues.SetControlValues(m_config, m_configCorrelation, True, True)
        'Set limits on controls 
        TextBoxOFFrontVWOverhang.GuiMax = CType(m_config!Overhang, Double)
        ' A wall offset cannot go beyond the overhang.
        TextBoxOFNextVWWallOffset.GuiMax = CType(m_config!Overhang, Double)
        TextBoxOFHWWallOffset.GuiMax = CType(m_config!Overhang, Double)

    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) _
        Handles ButtonOK.Click

        ' When validation fails, nothing is saved and the dialog stays open.
        If GuiCheckAll(True, False, False) Then
            'Save values from controls   
            GuiControlValues.GetControlValues(m_config, m_configCorrelation)
            DialogResult = DialogResult.OK
            Close()
        End If

    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        ' Cancel skips GetControlValues, so the edits are discarded.
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub FormModifyTrussOverhangFraming_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        GalvoLio.Revit.TrussRT.EHelpF1.OpenHelp()
    End Sub
End Class
