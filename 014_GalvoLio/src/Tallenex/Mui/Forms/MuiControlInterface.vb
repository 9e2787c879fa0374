' Control contract: six string properties (name, variant, format, three arguments) plus refresh
' and text-setting methods.
Namespace Tallenex.Mui.Forms


Interface MuiControlInterface

    Property MuiName As String

    Property MuiVariant As String

    Property MuiFormat As String

    Property MuiArg0 As String

    Property MuiArg1 As String

    Property MuiArg2 As String

    Sub MuiRefresh()

    Sub SetMuiText()

End Interface


End Namespace
