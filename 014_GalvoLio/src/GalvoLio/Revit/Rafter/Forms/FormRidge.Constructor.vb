' Constructor part of a partial form class that fills the form's fields from a caller-supplied
' dictionary before the form is shown. Values are copied out by string key, three source-ridge
' lengths are rounded on the way in, and an optional second dictionary is kept as is.
Imports Ac

Namespace GalvoLio.Revit.Rafter.Forms
Partial Friend Class FormRidge
    Inherits Tallenex.Mui.Forms.MuiForm

    Dim _proceed As Boolean = True

    ''' <summary>
    ''' Every key read below must exist in data, since the Dictionary indexer throws
    ''' KeyNotFoundException for a missing key; control_data may be omitted.
    ''' </summary>
    Public Sub New(data As Dictionary(Of String, Object),
                   Optional control_data As Dictionary(Of String, Object) = Nothing)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        GalvoLio.Utilities.FormUtils.TextRendering.Set(Me)

        ' These values are assigned straight from the dictionary without rounding.
        m_isTop = data("isTop")
        m_isTopExtension = data("isTopExtension")
        m_isTopCut = data("isTopCut")
        m_isCentered = data("isCentered")
        m_z_offset = data("z_offset")
        m_Ch_Top = data("Ch_Top")

        m_SourceRidgeDefined = data("SourceRidgeDefined")
        ' CDbl converts the stored Object, and Math.Round keeps the number of decimals returned by
        ' RoundLength, using banker's rounding by default; if that were 3, 2.4567 would become
        ' 2.457.
        m_SourceRidgeB = Math.Round(CDbl(data("SourceRidgeB")), Gui.GuiUnits.RoundLength(Gui.MyUnitType.Length, Gui.MyUnitSystem.Undefined))
        m_SourceRidgeH = Math.Round(CDbl(data("SourceRidgeH")), Gui.GuiUnits.RoundLength(Gui.MyUnitType.Length, Gui.MyUnitSystem.Undefined))
        m_SourceRidgeIsTop = data("SourceRidgeIsTop")
        m_SourceRidgeIsTopExtension = data("SourceRidgeIsTopExtension")
        m_SourceRidgeIsTopCut = data("SourceRidgeIsTopCut")
        m_SourceRidgeIsCentered = data("SourceRidgeIsCentered")
        m_SourceRidgeZOffset = Math.Round(CDbl(data("SourceRidgeZOffset")), Gui.GuiUnits.RoundLength(Gui.MyUnitType.Length, Gui.MyUnitSystem.Undefined))
        m_h_Cut_Left = data("h_Cut_Left")
        m_h_Cut_Right = data("h_Cut_Right")

        m_b = data("b")
        m_h = data("h")
        m_b_Left = data("b_Left")
        m_h_Left = data("h_Left")
        m_b_Right = data("b_Right")
        m_h_Right = data("h_Right")
        m_Slope_Left = data("Slope_Left")
        m_Slope_Right = data("Slope_Right")

        'supports
        m_CLE_b = data("CLE_b")
        m_CLE_h = data("CLE_h")

        m_CRE_b = data("CRE_b")
        m_CRE_h = data("CRE_h")

        m_CLE_Slope = data("CLE_Slope")
        m_CRE_Slope = data("CRE_Slope")
        m_CLE_Angle_To_Ho = data("CLE_Angle_To_Ho")
        m_CRE_Angle_To_Ho = data("CRE_Angle_To_Ho")
        m_CLE_type = data("CLE_type")
        m_CRE_type = data("CRE_type")


        m_CLS_b = data("CLS_b")
        m_CLS_h = data("CLS_h")

        m_CRS_b = data("CRS_b")
        m_CRS_h = data("CRS_h")

        m_CLS_Slope = data("CLS_Slope")
        m_CRS_Slope = data("CRS_Slope")
        m_CLS_Angle_To_Ho = data("CLS_Angle_To_Ho")
        m_CRS_Angle_To_Ho = data("CRS_Angle_To_Ho")
        m_CLS_type = data("CLS_type")
        m_CRS_type = data("CRS_type")

        'angles
        m_Angle_TLS = data("Angle_TLS")
        m_Angle_TRS = data("Angle_TRS")
        m_Angle_TLE = data("Angle_TLE")
        m_Angle_TRE = data("Angle_TRE")

        ' This stays Nothing when the caller passes no control_data.
        Me.control_data = control_data

    End Sub

End Class
End Namespace
