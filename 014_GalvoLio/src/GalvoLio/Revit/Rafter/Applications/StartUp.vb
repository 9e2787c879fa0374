' Runs when Revit loads the add-in. It restores the original culture and stops with a failed
' result if the package and software check does not pass. Otherwise it sets the UI language and
' builds the menu. Shutdown only reports success.
Imports Tallenex.Mui
Imports Tallenex.Mui.Utils
Imports GalvoLio.Utilities.AppDomainUtils
Imports Autodesk.Revit.Attributes
Imports Autodesk.Revit.UI

Namespace GalvoLio.Revit.Rafter.Applications
    <Regeneration(RegenerationOption.Manual), Transaction(TransactionMode.Manual)>
    Public Class StartUp
        Implements IExternalApplication

        Public Function OnStartup(application As UIControlledApplication) As Result _
            Implements IExternalApplication.OnStartup

            Culture.ResetCurrentCultureToOriginal()

            ' Returning Failed here skips the language setup and the menu creation.
            If Not CheckCurrentPackageAndSoftware.Check() Then
                Return Result.Failed
            End If

            'set language to default
            Localization.Language = ConfigAppDomain.GetDesiredLanguage("en")
            Mui.CultureName = ConfigAppDomain.GetDesiredLanguage("en")

            ' The flag is set before Create is called, so it already holds True while the menu is
            ' built.
            Menu.CreateMenu.InitializedFromRevitStartUp = True

            Menu.CreateMenu.Create(application)
            Return Result.Succeeded
        End Function


        Public Function OnShutdown(application As UIControlledApplication) As Result _
            Implements IExternalApplication.OnShutdown

            Return Result.Succeeded
        End Function
    End Class
End Namespace
