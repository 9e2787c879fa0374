using Autodesk.Revit.DB.Structure;

namespace GalvoLio.Revit.FramingExtensions4D
{
    /// <summary>
    /// The host a framing tool works on: the tools set Wall, Roof, Floor, Opening or Host, the
    /// configuration trees are built for WallFrame, FloorFrame or RoofFrame (their names are image folders).
    /// </summary>
    public enum FrameHostType
    {
        Wall,
        Roof,
        Floor,
        Opening,
        Host,
        WallFrame,
        FloorFrame,
        RoofFrame
    }

    /// <summary>
    /// The state the running framing tool sets for the views it opens.
    /// </summary>
    public static class GLOBAL_STATE
    {
        public static FrameHostType FRAME_HOST_TYPE { get; set; } = FrameHostType.Wall;

        public static StructuralMaterialType MATERIAL_TYPE { get; set; } = StructuralMaterialType.Wood;

        public static bool IsSteelTool()
        {
            return MATERIAL_TYPE == StructuralMaterialType.Steel;
        }

        public static bool IsConcreteTool()
        {
            return MATERIAL_TYPE == StructuralMaterialType.Concrete;
        }

        public static bool IsRoof()
        {
            return FRAME_HOST_TYPE == FrameHostType.Roof || FRAME_HOST_TYPE == FrameHostType.RoofFrame;
        }

        /// <summary>
        /// The host's name as the tree captions show it.
        /// </summary>
        public static string GetFrameHostString()
        {
            switch (FRAME_HOST_TYPE)
            {
                case FrameHostType.Roof:
                case FrameHostType.RoofFrame:
                    return "Roof";
                case FrameHostType.Floor:
                case FrameHostType.FloorFrame:
                    return "Floor";
                default:
                    return "Wall";
            }
        }
    }

    public static class GLOBAL_SETTINGS
    {
        /// <summary>
        /// When on, every node of the configuration trees is shown, whatever the host.
        /// </summary>
        public static bool OPEN_ALL_TREE { get; set; } = false;

        /// <summary>
        /// The shared parameters (and panel columns) of an assembly's shop-drawing configuration and of the time it was made or updated.
        /// </summary>
        public const string SDC = "SDC";
        public const string ASSEMBLY_CREATED = "Assembly Created";

        /// <summary>
        /// Set when SmartAssemblies (not another framing tool) runs the assembly engine.
        /// </summary>
        public static bool IsSmartAssembliesTool { get; set; }
    }
}
