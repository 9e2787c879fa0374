Namespace Tallenex.Mui
    ''' <summary>
    ''' Culture-change broadcast: Mui controls subscribe and re-read their texts when it is raised.
    ''' </summary>
    Friend Class MuiHot

        Public Shared Event MuiHotCultureChanged()

    End Class
End Namespace
