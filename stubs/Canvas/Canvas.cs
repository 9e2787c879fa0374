// Stand-in for the CAD canvas library: the owner of a canvas is told where the cursor is and what it snaps to.
namespace Canvas
{
    public struct UnitPoint
    {
        public UnitPoint(double x, double y)
        {
            X = x;
            Y = y;
        }

        public double X { get; set; }
        public double Y { get; set; }
    }

    public interface ISnapPoint
    {
    }

    public interface ICanvasOwner
    {
        void SetPositionInfo(UnitPoint unitpos);
        void SetSnapInfo(ISnapPoint snap);
    }
}
