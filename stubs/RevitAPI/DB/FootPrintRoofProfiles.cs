// Stand-in for the Revit API: the footprint sketch of a footprint roof as model curves (one loop, in the order the
// model file lists its lines), and the slope of a footprint line set from code.
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace Autodesk.Revit.DB
{
    public partial class ModelCurveArray : IEnumerable<ModelCurve>
    {
        private readonly List<ModelCurve> _items = new List<ModelCurve>();
        public int Size => _items.Count;
        public bool IsEmpty => _items.Count == 0;
        public ModelCurve get_Item(int index) => _items[index];
        public void Append(ModelCurve curve) => _items.Add(curve);
        public IEnumerator<ModelCurve> GetEnumerator() => _items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public partial class ModelCurveArrArray : IEnumerable<ModelCurveArray>
    {
        private readonly List<ModelCurveArray> _items = new List<ModelCurveArray>();
        public int Size => _items.Count;
        public bool IsEmpty => _items.Count == 0;
        public ModelCurveArray get_Item(int index) => _items[index];
        public void Append(ModelCurveArray curves) => _items.Add(curves);
        public IEnumerator<ModelCurveArray> GetEnumerator() => _items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public partial class FootPrintRoof
    {
        public ModelCurveArrArray GetProfiles()
        {
            var loop = new ModelCurveArray();
            foreach (var curve in _footprint.Select(l => Document.GetElement(l.LineId)).OfType<ModelCurve>())
                loop.Append(curve);
            var profiles = new ModelCurveArrArray();
            profiles.Append(loop);
            return profiles;
        }

        public void set_SlopeAngle(ModelCurve curve, double value)
        {
            Document.CheckModifiable();
            Line(curve).SlopeAngle = value;
        }
    }
}
