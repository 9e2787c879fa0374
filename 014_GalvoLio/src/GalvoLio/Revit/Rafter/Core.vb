Imports Tallenex.Gui
Imports Tallenex.Mui
Imports Tallenex.Mui.Utils
Imports GalvoLio.Utilities.AppDomainUtils
Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI

Namespace GalvoLio.Revit.Rafter
''' <summary>
''' Runs the action a command names on the active document; each area of actions is a
''' Core.&lt;Area&gt;.vb part.
''' </summary>
Partial Friend Class Core

    ''' <summary>
    ''' The metal build of the product (metal rafters) instead of the timber one.
    ''' </summary>
    Public Shared ReadOnly MetalRafterBuild As Boolean = False

    Public uiApp As UIApplication
    Public message As String
    Public elements As ElementSet
    Public action As String
    Public Result As Result = Result.Failed

    Public Sub Start()
        Result = Result.Failed

        ' Forms read and write numbers with "." whatever the user's culture.
        Culture.ResetCurrentCultureToOriginal()
        Culture.SetEnglishDecimalNumberFormat()
        Localization.Language = ConfigAppDomain.GetDesiredLanguage("en")
        Mui.CultureName = Localization.Language
        If uiApp.ActiveUIDocument.Document.DisplayUnitSystem = DisplayUnit.IMPERIAL Then
            GuiUnits.UnitSystem = MyUnitSystem.Imperial
        Else
            GuiUnits.UnitSystem = MyUnitSystem.Metric
        End If

        ' Each action makes its changes in transactions of its own inside this group; the group
        ' keeps them only when the action succeeds, so a cancelled or failed run leaves the model
        ' as it was.
        Using group As New TransactionGroup(uiApp.ActiveUIDocument.Document, action)
            group.Start()
            Try
                Select Case action
                    Case "CreateRoofRafterSystems", "CreateHorizontalBeamSystems", "CreateFloorBeamSystems", "CreateBattenBeamSystems"
                        CreateBeamSystems()
                    Case "CreateOpeningsInRoofRafterSystems"
                        CreateOpeningsInRoofRafterSystems()
                    Case "AllignBeamSystemBySelectedBeam"
                        AllignBeamSystemBySelectedBeam()
                    Case "ConnectBeams"
                        ConnectBeams()
                    Case "cLoadFamilies"
                        LoadFamilies()
                    Case "FrameOpeningsByFace"
                        FrameOpeningsByFace()
                    Case "FrameTwoBeams"
                        FrameTwoBeams()
                    Case "InsertUpdateCollarBeams"
                        InsertUpdateCollarBeams()
                    Case "InsertTrimmer"
                        InsertTrimmer()
                    Case "InsertDormerFrame"
                        InsertDormerFrame()
                    Case "SplitBeamSystem"
                        SplitBeamSystem()
                    Case "UpdateRoofRafterSystems"
                        UpdateRoofRafterSystems()
                    Case "CreateRidge"
                        CreateRidge()
                    Case "CreateGirder"
                        CreateGirder()
                    Case "CreateHipValleyBeams"
                        CreateHipValleyBeams()
                    Case "InsertUpdateSleeper"
                        InsertUpdateSleeper()
                    Case Else
                        message = "Unknown action '" & action & "'."
                End Select
            Catch ex As Exception
                ' Esc during a pick cancels the action.
                If TypeOf ex Is Autodesk.Revit.Exceptions.OperationCanceledException Then
                    Result = Result.Cancelled
                Else
                    MuiExceptionHandler.HandleException(ex)
                    message = ex.Message
                    Result = Result.Failed
                End If
            End Try
            If Result = Result.Succeeded Then
                group.Assimilate()
            Else
                group.RollBack()
            End If
        End Using
    End Sub

End Class
End Namespace
