using System.Collections.Generic;
using Autodesk.Revit.DB;

namespace GalvoLio.Revit.SmartDimensions.Forms
{
    public partial class FormCategoryShowDataForm : System.Windows.Forms.Form
    {
        private void TryDoSomething(Wall theOneWall, List<Wall> joinedWalls,
            DimensionedElement dimTheOneWall, XYZ oneStart,
            List<DimensionedElement> dimensionElements, Line myLine, XYZ oneEnd, List<Wall> masterWalls)
        {
            // Κλήση της μεθόδου για να βρεθούν οι άκρες και να δημιουργηθούν οι διαστάσεις

            GetWallEndsOrConnectingWallsOuterFaces(theOneWall, joinedWalls, dimTheOneWall, ref dimensionElements, myLine, oneStart,oneEnd, masterWalls);
        }
    }
}
