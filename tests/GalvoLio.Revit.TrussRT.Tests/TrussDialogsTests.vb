Imports Autodesk.Revit.DB

''' <summary>
''' The paths of the truss dialogs that the commands' tests don't take: the truss end
''' configurations of the design settings, and the checks that keep a dialog open.
''' </summary>
Public Class TrussDialogsTests

    ''' <summary>
    ''' Foot length of one millimetre (1 / 304.8), as in the other test classes.
    ''' </summary>
    Private Shared ReadOnly Mm As Double = 1 / 304.8

    ''' <summary>
    ''' Two forms in turn write the project's end configurations. Configuration 5 keeps the first
    ''' form's 600 mm framing length, while the second form's choice, index 2 with a 200 mm cut,
    ''' becomes the selected one.
    ''' </summary>
    <Fact>
    Public Sub TrussEndConfigurationIsKeptOnTheProject()
        Dim uiApp = Model.Open()
        Dim doc = uiApp.ActiveUIDocument.Document

        ' The forms write to the document, so they run inside a started transaction; the commit
        ' puts their edits into the model that is saved below.
        Using t As New Transaction(doc, "Truss ends")
            t.Start()
            Ui.Show(New FormConfigureTrussEndsAndOverhang(doc), Sub(d)
                                                                    d.ComboBoxBeam.SelectedIndex = 5
                                                                    d.TextBoxFramingLength.GuiValue = 600 * Mm
                                                                    d.ButtonOK.PerformClick()
                                                                End Sub)
            Ui.Show(New FormConfigureTrussEndsAndOverhang(doc), Sub(d)
                                                                    d.ComboBoxBeam.SelectedIndex = 2
                                                                    d.TextBoxCut.GuiValue = 200 * Mm
                                                                    d.ButtonOK.PerformClick()
                                                                End Sub)
            t.Commit()
        End Using

        Dim saved = TrussEndsOverhangsProjectInfoPersistanse.Init(Model.Saved(uiApp))
        Dim selected = saved.GetSelectedConfiguration()
        Assert.Equal(2, selected.EndType)
        Assert.Equal(200 * Mm, selected.CSFTInput, 9)
        ' The framing length set on the form is read back as that configuration's
        ' OFFrontVWOverhang.
        Assert.Equal(600 * Mm, saved.GetConfiguration().Configuration(5).OFFrontVWOverhang, 9)
    End Sub

    ''' <summary>
    ''' Builds a truss editor on family TrussB_Common of group Common, with fixed sizes: 145 mm
    ''' chords, a 45 mm width and 4 panels. The list entry "trussb_common" is that family name in
    ''' lower case, and hidden is passed on as the last argument.
    ''' </summary>
    Private Shared Function ModifyTruss(config As Dictionary(Of String, Object), Optional hidden As Boolean = False) As FormModifyTruss
        Dim params = Ui.Config("TCH h", 145 * Mm, "Truss b", 45 * Mm, "BCH h", 145 * Mm, "Panels", 4)
        Return New FormModifyTruss(config, "", "TrussB_Common", "Common",
                                   New Dictionary(Of String, Dictionary(Of String, Object)) From {{"TrussB_Common", params}},
                                   New List(Of String) From {"trussb_common"}, New Dictionary(Of String, Integer) From {{"Fink", 1}, {"Queen", 2}},
                                   New Dictionary(Of String, Integer) From {{"Fink", 1}}, New List(Of String), hidden)
    End Function

    ''' <summary>
    ''' The heel height is an Object, so a test can pass a length or text that cannot be read as
    ''' one. The other values are fixed, with Spacing 600 mm as the value the hidden test expects to
    ''' survive.
    ''' </summary>
    Private Shared Function TrussConfig(heelHeight As Object) As Dictionary(Of String, Object)
        Return Ui.Config("TrussType", "TrussB_Common", "ChangeType", True, "NewFamily", False, "PitchLeft", 0.5, "PitchRight", 0.5,
                         "HeelHeight", heelHeight, "Spacing", 600 * Mm, "SetBack", 0.0, "Number", 1.0, "Length", 20.0,
                         "OverhangStart_Default", 500 * Mm, "OverhangEnd_Default", 500 * Mm, "CutStart", False, "CutStartAngle", 0.0,
                         "CutEnd", False, "CutEndAngle", 0.0)
    End Function

    ''' <summary>
    ''' The truss editor keeps itself open when a new family would overwrite one of the
    ''' project's, and returns its values on OK.
    ''' </summary>
    <Fact>
    Public Sub ModifyTrussKeepsItselfOpenRatherThanOverwriteAFamily()
        Dim config = TrussConfig(300 * Mm)
        Dim form = ModifyTruss(config)

        Dim ok = Ui.Show(form, Sub(d)
                                   d.TextBoxSpacing.GuiValue = 400 * Mm
                                   ' With the new-family option chosen, OK must not close the
                                   ' form, so it stays visible; switching back to changing the
                                   ' type lets the second OK end it.
                                   d.RadioButtonNewFamily.PerformClick()
                                   d.ButtonOK.PerformClick()
                                   Assert.True(d.Visible)
                                   d.RadioButtonChangeType.PerformClick()
                                   d.ButtonOK.PerformClick()
                               End Sub, "Cancel")

        ' The OK result, the Close exit code and the 400 mm spacing in the caller's dictionary all
        ' come from the second OK.
        Assert.Equal(DialogResult.OK, ok)
        Assert.Equal(FormModifyTruss.ExitCodes.Close, form.ExitCode)
        Assert.Equal(400 * Mm, CDbl(config("Spacing")), 9)
    End Sub

    ''' <summary>
    ''' The hidden truss editor that updates a truss cancels when it can't restore the truss's
    ''' values, rather than apply its defaults.
    ''' </summary>
    <Fact>
    Public Sub HiddenModifyTrussThatCannotRestoreTheValuesLeavesThem()
        ' An empty string for the heel height is the value the hidden editor cannot restore.
        Dim config = TrussConfig("")

        ' Shown with ShowDialog and no handler, the hidden form must end by itself, here with
        ' Cancel.
        Dim ok = ModifyTruss(config, True).ShowDialog()

        Assert.Equal(DialogResult.Cancel, ok)
        Assert.Equal(600 * Mm, CDbl(config("Spacing")), 9)
    End Sub

End Class
