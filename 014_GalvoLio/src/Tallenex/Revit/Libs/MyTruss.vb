Imports Autodesk.Revit.DB

Namespace Tallenex.Revit.Libs
    ''' <summary>
    ''' Truss types are family symbols. These regroup them, as symbols or as element types.
    ''' </summary>
    Friend Class MyTruss

        ''' <summary>
        ''' Retypes each inner map of the two-level map to ElementType and keeps both keys; a
        ''' FamilySymbol is an ElementType, so no cast is needed and the same objects are stored.
        ''' </summary>
        Public Shared Function TrussTypesToSymbols(ByVal trussTypes As Dictionary(Of String, Dictionary(Of String, FamilySymbol))) As Dictionary(Of String, Dictionary(Of String, ElementType))
            Dim result As New Dictionary(Of String, Dictionary(Of String, ElementType))
            For Each group As KeyValuePair(Of String, Dictionary(Of String, FamilySymbol)) In trussTypes
                Dim types As New Dictionary(Of String, ElementType)
                For Each kvp As KeyValuePair(Of String, FamilySymbol) In group.Value
                    ' The inner keys come from a dictionary, so Add never meets a duplicate here.
                    types.Add(kvp.Key, kvp.Value)
                Next
                result(group.Key) = types
            Next
            Return result
        End Function

        ''' <summary>
        ''' Reverses one level only: CType throws InvalidCastException on any value that is not a
        ''' FamilySymbol, and then no map is returned.
        ''' </summary>
        Public Shared Function SymbolsToTrussTypes(ByVal symbols As Dictionary(Of String, ElementType)) As Dictionary(Of String, FamilySymbol)
            Dim result As New Dictionary(Of String, FamilySymbol)
            For Each kvp As KeyValuePair(Of String, ElementType) In symbols
                result.Add(kvp.Key, CType(kvp.Value, FamilySymbol))
            Next
            Return result
        End Function

        ''' <summary>
        ''' Family name -&gt; type name -&gt; type.
        ''' </summary>
        Public Shared Function GetTypesGroupedByFamily(ByVal trussTypes As Dictionary(Of String, FamilySymbol)) As Dictionary(Of String, Dictionary(Of String, FamilySymbol))
            Dim result As New Dictionary(Of String, Dictionary(Of String, FamilySymbol))
            For Each symbol As FamilySymbol In trussTypes.Values
                ' The input keys are ignored; each symbol is placed by its FamilyName, and that
                ' family's inner map is created the first time the family is seen.
                If Not result.ContainsKey(symbol.FamilyName) Then result(symbol.FamilyName) = New Dictionary(Of String, FamilySymbol)
                ' A later symbol with the same family and type name overwrites an earlier one;
                ' symbols ("Common","A") and ("Common","B") give {"Common": {"A", "B"}}.
                result(symbol.FamilyName)(symbol.Name) = symbol
            Next
            Return result
        End Function

    End Class
End Namespace
