' Shows the About form. It resets the culture and looks up a localized description whose resource
' key depends on whether the metal build is active. It then passes the installed and current
' package details, the component id and that description to the form.
Imports Tallenex.Mui
Imports Tallenex.Mui.Utils
Imports GalvoLio.CommonControls.About
Imports GalvoLio.Utilities.AppDomainUtils
Imports Autodesk.Revit.Attributes

Namespace GalvoLio.Revit.Rafter.Commands
    ''' <summary>
    ''' ReadOnly transaction mode means Revit does not let this command change the model.
    ''' </summary>
    <Transaction(TransactionMode.ReadOnly), Journaling(JournalingMode.NoCommandData)>
    Public Class About
        Implements Autodesk.Revit.UI.IExternalCommand

        Function Execute(ByVal commandData As Autodesk.Revit.UI.ExternalCommandData,
                           ByRef message As String, ByVal elements As Autodesk.Revit.DB.ElementSet) _
                            As Autodesk.Revit.UI.Result _
            Implements Autodesk.Revit.UI.IExternalCommand.Execute

            Culture.ResetCurrentCultureToOriginal()

            ' IIf returns Object, so CType turns the chosen resource key back into a String before
            ' the lookup.
            Dim description As String =
                    Mui.GetMuiText(CType(IIf(Core.MetalRafterBuild, "FormAboutMetal_LabelDescription",
                                             "FormAbout_LabelDescription"), String),
                                   Nothing, "&Forms", False, False)

            'set language to default
            Localization.Language = ConfigAppDomain.GetDesiredLanguage("en")

            FormAbout.ShowAboutInfo(CurrentPackage.InstalledPackage, CurrentPackage.Package,
                                    CurrentComponentId.Id, description)
            ' Every run ends with Succeeded.
            Return Autodesk.Revit.UI.Result.Succeeded
        End Function
    End Class
End Namespace
