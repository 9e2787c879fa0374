Imports GalvoLio.Utilities.AppDomainUtils

Namespace GalvoLio.Revit.Rafter
''' <summary>
''' The Rafter package: its name and the version of this assembly.
''' </summary>
Friend Class CurrentPackage

    Public Shared ReadOnly Package As Ac.Products.Package = CreatePackage()

    Public Shared ReadOnly InstalledPackage As New Ac.Products.InstalledPackage With {
        .Language = ConfigAppDomain.GetDesiredLanguage("en")}

    Private Shared Function CreatePackage() As Ac.Products.Package
        Dim version As Version = GetType(CurrentPackage).Assembly.GetName().Version
        Dim package As New Ac.Products.Package With {
            .DisplayName = "Rafter",
            .VersionMinor = version.Minor,
            .VersionBuild = version.Build}
        package.Definition.VersionMajor = version.Major
        Return package
    End Function

End Class

''' <summary>
''' The Rafter component; its parameters may override the help and update links.
''' </summary>
Friend Class CurrentComponent

    Public Shared ReadOnly Component As New Ac.Products.Component

End Class

Friend Class CurrentComponentId

    Public Const Id As String = "GalvoLio.Revit.Rafter"

End Class
End Namespace
