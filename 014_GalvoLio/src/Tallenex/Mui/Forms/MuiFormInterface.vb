' Form contract mirroring MuiControlInterface but adding MuiResource and MuiRefreshAll alongside
' MuiRefresh; all seven properties are strings.
Namespace Tallenex.Mui.Forms


Interface MuiFormInterface

    Property MuiName As String

    Property MuiVariant As String

    Property MuiResource As String

    Property MuiFormat As String

    Property MuiArg0 As String

    Property MuiArg1 As String

    Property MuiArg2 As String

    Sub MuiRefresh()

    Sub MuiRefreshAll()

    Sub SetMuiText()

End Interface


End Namespace
