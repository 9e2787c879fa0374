// Stand-in for the Revit API: the built-in categories (at Revit's own integer values) and parameters.
namespace Autodesk.Revit.DB
{
    public enum BuiltInCategory
    {
        INVALID = -1,
        OST_Walls = -2000011,
        OST_Windows = -2000014,
        OST_Doors = -2000023,
        OST_Floors = -2000032,
        OST_Roofs = -2000035,
        OST_Ceilings = -2000038,
        OST_Lines = -2000051,
        OST_GenericModel = -2000151,
        OST_Rooms = -2000160,
        OST_Grids = -2000220,
        OST_Levels = -2000240,
        OST_Assemblies = -2000267,
        OST_Views = -2000279,
        OST_TitleBlocks = -2000280,
        OST_Viewports = -2000510,
        OST_Materials = -2000700,
        OST_ScheduleGraphics = -2000570,
        OST_Parts = -2001270,
        OST_StructuralFraming = -2001320,
        OST_StructuralFramingSystem = -2001327,
        OST_StructuralTruss = -2001336,
        OST_Sheets = -2003100,
        OST_ProjectInformation = -2003101,
        OST_MEPSpaces = -2003600,
        OST_Rebar = -2009000,
    }

    public enum BuiltInParameter
    {
        INVALID = -1,
        ALL_MODEL_MARK,
        ALL_MODEL_TYPE_MARK,
        ALL_MODEL_INSTANCE_COMMENTS,
        ALL_MODEL_TYPE_COMMENTS,
        ALL_MODEL_DESCRIPTION,
        TRUSS_FAMILY_TOP_CHORD_STRUCTURAL_TYPE,
        TRUSS_FAMILY_BOTTOM_CHORD_STRUCTURAL_TYPE,
        TRUSS_FAMILY_DIAG_WEB_STRUCTURAL_TYPE,
        TRUSS_FAMILY_VERT_WEB_STRUCTURAL_TYPE,
        ROOF_LEVEL_OFFSET_PARAM,
        ROOF_ATTR_THICKNESS_PARAM,
        FLOOR_ATTR_THICKNESS_PARAM,
        ROOF_SLOPE,
        Z_JUSTIFICATION,
        STRUCTURAL_BEND_DIR_ANGLE,
        VIEW_DISCIPLINE,
        STRUCTURAL_MATERIAL_PARAM,
        VIEW_TYPE_SCHEDULES,
        VIEW_DESCRIPTION,
        MODEL_GRAPHICS_STYLE,
        SHEET_NAME,
        SHEET_NUMBER,
        VIEWPORT_VIEW_NAME,
        VIEWPORT_SHEET_NAME,
        VIEWPORT_SHEET_NUMBER,
        WALL_USER_HEIGHT_PARAM,
    }

    public enum DisplayUnit { IMPERIAL = 0, METRIC = 1 }
}
