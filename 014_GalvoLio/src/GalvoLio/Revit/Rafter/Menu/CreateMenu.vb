Imports System.Drawing
Imports Tallenex.Mui
Imports GalvoLio.Revit.Rafter.Commands
Imports Autodesk.Revit.UI

Namespace GalvoLio.Revit.Rafter.Menu
''' <summary>
''' The Rafter panel of the Add-Ins tab: one drop-down with a button for every command.
''' </summary>
Friend Class CreateMenu

    ''' <summary>
    ''' True when the menu is built by the add-in's start-up in Revit.
    ''' </summary>
    Public Shared InitializedFromRevitStartUp As Boolean = False

    ''' <summary>
    ''' The commands of the drop-down, in menu order; Nothing is a separator. A button's text is
    ''' the "Command&lt;class&gt;_DisplayName" text of the product set.
    ''' </summary>
    Private Shared Function MenuCommands() As (Command As Type, Icon As Bitmap)()
        ' Each entry pairs a command class with its 16x16 icon, in menu order. The tuple (Nothing,
        ' Nothing) marks a separator, and Create recognises it by the Command part alone.
        Return {
            (GetType(CreateRoofRafterSystems), My.Resources.icon_16x16_CreateRafter),
            (GetType(CreateRoofRafterSystemsHorizontal), My.Resources.icon_16x16_CreateRafter),
            (GetType(CreateRoofRafterSystemsFloor), My.Resources.icon_16x16_CreateFloorBeamSystems),
            (GetType(CreateRoofRafterSystemsBatten), My.Resources.icon_16x16_CreateBatten),
            (GetType(CreateOpeningsInRoofRafterSystems), My.Resources.icon_16x16_CreateOpenings),
            (GetType(AllignBeamSystemBySelectedBeam), My.Resources.icon_16x16_SelectBeamSystems),
            (Nothing, Nothing),
            (GetType(FrameOpeningsByFace), My.Resources.icon_16x16_FrameOpenings),
            (GetType(FrameTwoBeams), My.Resources.icon_16x16_FrameTwoBeams),
            (GetType(InsertUpdateCollarBeam), My.Resources.icon_16x16_Collar),
            (GetType(CreateRidge), My.Resources.icon_16x16_Ridge),
            (GetType(CreateGirder), My.Resources.icon_16x16_Girder),
            (GetType(CreateHipValleyBeams), My.Resources.icon_16x16_Hip),
            (GetType(InsertUpdateSleeper), My.Resources.icon_16x16_Sleeper),
            (GetType(ConnectBeams), My.Resources.icon_16x16_ExtendBeam),
            (GetType(InsertTrimmer), My.Resources.icon_16x16_Trimmer),
            (GetType(InsertDormerFrame), My.Resources.icon_16x16_DormerFrame),
            (GetType(SplitBeamSystem), My.Resources.icon_16x16_SplitBeamSystems),
            (GetType(UpdateRoofRafterSystems), My.Resources.icon_16x16_UpdateRafter),
            (Nothing, Nothing),
            (GetType(cLoadFamilies), My.Resources.icon_16x16_Transparent),
            (GetType(EHelpWeb), My.Resources.icon_16x16_Help),
            (GetType(About), My.Resources.icon_16x16_About),
            (GetType(cUpdate), My.Resources.RecommendedUpdate)
        }
    End Function

    ''' <summary>
    ''' Makes a ribbon panel named after the package's display name and adds one pull-down to it
    ''' with the logo and the 32x32 rafter icon. It then walks MenuCommands, adding a separator or a
    ''' push button for each entry.
    ''' </summary>
    Public Shared Sub Create(ByVal application As UIControlledApplication)
        ' Every push button tells Revit to load its command class from this assembly's file, so
        ' each listed command type must be compiled into this assembly.
        Dim assemblyPath As String = GetType(CreateMenu).Assembly.Location
        Dim panel As RibbonPanel = application.CreateRibbonPanel(CurrentPackage.Package.DisplayName)
        ' AddItem returns a general ribbon item, so it is cast to PulldownButton so that buttons
        ' and separators can be added to it.
        Dim pulldown As PulldownButton = CType(panel.AddItem(New PulldownButtonData(CurrentComponentId.Id, CurrentPackage.Package.DisplayName) With {
            .Image = My.Resources.t4r_logo_16x16,
            .LargeImage = My.Resources.icon_32x32_Rafter}), PulldownButton)

        For Each item As (Command As Type, Icon As Bitmap) In MenuCommands()
            ' A Nothing command is a separator; its icon is ignored.
            If item.Command Is Nothing Then
                pulldown.AddSeparator()
            Else
                ' The button's internal name and the class Revit runs are both the command's full
                ' type name, which keeps the names distinct per command. The text key is built
                ' from the short name: for InsertTrimmer it is "CommandInsertTrimmer_DisplayName".
                ' The one 16x16 icon serves as both the small and the large image.
                pulldown.AddPushButton(New PushButtonData(item.Command.FullName, Mui.GetMuiText("Command" & item.Command.Name & "_DisplayName"),
                                                          assemblyPath, item.Command.FullName) With {
                    .Image = item.Icon,
                    .LargeImage = item.Icon})
            End If
        Next
    End Sub

End Class
End Namespace
