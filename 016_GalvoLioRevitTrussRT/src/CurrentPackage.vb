''' <summary>
''' The package this add-in belongs to. Its id heads the keys the last values are kept under.
''' </summary>
Friend Class CurrentPackage

    Public Shared ReadOnly Package As New Ac.Products.Package With {.Definition = New Ac.Products.Definition With {.Id = "GalvoLio.TrussRT"}}

End Class

''' <summary>
''' The TrussRT component of the package, with its parameters (e.g. EHelpUrl).
''' </summary>
Friend Class CurrentComponent

    Public Shared ReadOnly Component As New Ac.Products.Component With {.Definition = New Ac.Products.Definition With {.Id = "TrussRT"}}

End Class
