Namespace Tallenex.Revit.Libs
    Friend Class MyDictionary

        ''' <summary>
        ''' A deep copy: nested dictionaries are copied too, other values are shared.
        ''' </summary>
        Public Shared Function Copy(Of TKey, TValue)(ByVal source As Dictionary(Of TKey, TValue)) As Dictionary(Of TKey, TValue)
            Return CType(CopyValue(source), Dictionary(Of TKey, TValue))
        End Function

        Private Shared Function CopyValue(ByVal value As Object) As Object
            ' Any IDictionary value is rebuilt as a new instance of its own runtime type through
            ' its parameterless constructor and filled recursively. Any other value, lists
            ' included, is returned as the same reference. Example: {"a": {"b": 1}} gives a new
            ' outer and inner dictionary holding the same 1.
            Dim source As IDictionary = TryCast(value, IDictionary)
            If source Is Nothing Then Return value
            Dim result As IDictionary = CType(Activator.CreateInstance(value.GetType()), IDictionary)
            For Each entry As DictionaryEntry In source
                result.Add(entry.Key, CopyValue(entry.Value))
            Next
            Return result
        End Function

    End Class
End Namespace
