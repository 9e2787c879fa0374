Namespace Global.GalvoLio.Common

    ''' <summary>
    ''' Defaults of the truss generation options, used where no value was saved yet.
    ''' </summary>
    Friend Class CoreConst

        Public Shared Cantilivered_Truss As Boolean = False
        Public Shared Cope_WebVerticalCutType As Boolean = False
        Public Shared Attach_truss_to_top_Face As Boolean = False
        ''' <summary>
        ''' Forced to False for metal trusses.
        ''' </summary>
        Public Shared Cope_Truss_Elements_By_Params As Boolean = False
        Public Shared SEP As Boolean = False
        Public Shared Update_From_Roof_Default As Boolean = True
        Public Shared Update_Truss_Connections As Boolean = True
        Public Shared Update_Truss_Elements As Boolean = True

    End Class

End Namespace

''' <summary>
''' Names shared by the commands and the dialogs.
''' </summary>
Friend Module TrussRTConst

    ''' <summary>
    ''' The truss kind prefix of roof groups; floor groups take "F_".
    ''' </summary>
    Public Const RoofTypeName As String = ""

    ''' <summary>
    ''' The fixed left part of the names of the 3D truss system grid families.
    ''' </summary>
    Public Const FAMILY_GRID_LEFTPART As String = "TST"

End Module
