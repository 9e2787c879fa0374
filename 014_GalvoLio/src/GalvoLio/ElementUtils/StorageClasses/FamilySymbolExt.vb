Imports Autodesk.Revit.DB

Namespace GalvoLio.ElementUtils.StorageClasses
    ''' <summary>
    ''' A family type as the beam type lists show it: "Family : Type". The text is also the key
    ''' under which a chosen type is remembered.
    ''' </summary>
    Friend Class FamilySymbolExt

        Public ReadOnly Symbol As FamilySymbol

        Public Sub New(ByVal symbol As FamilySymbol)
            Me.Symbol = symbol
        End Sub

        Public Overrides Function ToString() As String
            Return Symbol.FamilyName & " : " & Symbol.Name
        End Function

    End Class
End Namespace
