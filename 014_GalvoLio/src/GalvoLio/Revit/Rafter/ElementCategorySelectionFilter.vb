' Revit selection filter that accepts an element only when its category id matches one of the
' given built-in categories. If the instance check is requested, the element must also be a family
' instance. References are always refused, and element types and elements without a category never
' pass.
Imports GalvoLio.Utilities.Extensions
Imports Autodesk.Revit
Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI.Selection

Namespace GalvoLio.Revit.Rafter
Public Class ElementCategorySelectionFilter
    Implements ISelectionFilter

    Protected _allowedCategories As BuiltInCategory()
    Protected _checkIfElementIsInstance As Boolean = False

    Sub New(ByVal allowedCategories As BuiltInCategory(), Optional ByVal chekForInstance As Boolean = False)
        _allowedCategories = allowedCategories
        _checkIfElementIsInstance = chekForInstance
    End Sub

    Public Function AllowReference(reference As Reference, position As XYZ) As Boolean _
        Implements ISelectionFilter.AllowReference

        ' Refusing every reference means faces, edges and points cannot be picked through this
        ' filter.
        Return False
    End Function

    Public Function AllowElement(Element As Element) As Boolean _
        Implements ISelectionFilter.AllowElement

        If Element Is Nothing Then Return False
        If TypeOf Element Is ElementType Then Return False

        If Element.Category IsNot Nothing Then
            For Each b In _allowedCategories
                ' BuiltInCategory values equal the integer ids of their categories, so a beam in
                ' the structural framing category matches OST_StructuralFraming.
                If b = Element.Category.Id.IntOrLong() Then
                    If _checkIfElementIsInstance = False Then
                        Return True
                    Else
                        ' With the instance check on, a category match that is not a
                        ' FamilyInstance keeps looping and ends at False.
                        If _checkIfElementIsInstance AndAlso TypeOf Element Is FamilyInstance Then
                            Return True
                        End If
                    End If
                End If
            Next
        End If

        Return False
    End Function

End Class
End Namespace
