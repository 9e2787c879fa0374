/*
 * Derives chord segment lengths measured along a help line offset from the chord, from given
 * segment lengths and pitch angles. The constructor fixes the offset TCHh. DL turns each pair of
 * neighbouring pitches into a joint correction, L_L_Drop applies those corrections to L_L, and
 * L_ML, L_MR and L_ML_Drop sum the lists. Every getter recomputes from the current L_L, PitchL,
 * PitchR and L_L_CalculateDL, so these must be filled before reading. Clear empties the segment
 * and pitch lists.
 */
using GalvoLio.Utilities;
using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;

namespace GalvoLio.Truss.AssemblyTT.Roof.DL
{

    public class ProfileDL
    {
        #region fields
        private double l_ML = 0;
        private double l_MR = 0;
        private double l_ML_Drop = 0;
        private double l_MR_Drop = 0;
        public double TCHh = 2.0 / 32;//help line position for calculations

        private XYZ center = XYZ.Zero;
        public XYZ left = XYZ.Zero;
        public XYZ right = XYZ.Zero;
        private List<double> l_L = new List<double>();
        private List<double> l_R = new List<double>();
        private List<bool> l_L_CalculateDL = new List<bool>();
        private List<double> l_L_Drop = new List<double>();
        private List<double> l_R_Drop = new List<double>();
        private double _sPLM = 2;
        private double dGL1 = 2;
        private double dGR1 = 2;
        private List<double> dL = new List<double>();
        private List<double> dR = new List<double>();
        private List<double> pitchL = new List<double>();
        private List<double> pitchR = new List<double>();
        public bool Bottom = false;
        #endregion

        /// <summary>
        /// TCHh is b/2 minus the fraction tchAX of b/2 for a top chord, plus it for a bottom chord
        /// when GLOBAL_SETTINGS.RECALCULATE_BOTTOM_CHORDS is on, and plain b/2 otherwise; for b = 4
        /// and tchAX = 0.25 that gives 1.5, 2.5 or 2.
        /// </summary>
        public ProfileDL(double b, double tchAX, bool isBottom = false)
        {
            TCHh = b / 2.0 - (b / 2) * tchAX;
            Bottom = isBottom;
            if (isBottom)
            {
                if(GLOBAL_SETTINGS.RECALCULATE_BOTTOM_CHORDS)
                {
                    TCHh = b / 2.0 + (b / 2) * tchAX;
                }
                else
                {
                    TCHh = b / 2.0;
                }
            }
        }

        #region properties
        public double SPLM { get => _sPLM; set => _sPLM = value; }
        public List<double> PitchL { get => pitchL; set => pitchL = value; }
        public List<double> PitchR { get => pitchR; set => pitchR = value; }
        public List<double> DL
        {
            get
            {
                try
                {
                    // The backing list is rebuilt on each read and returned itself, so a reference
                    // kept from an earlier read is cleared and refilled by the next one.
                    dL.Clear();
                    for (int i = 0; i < PitchL.Count; i++)
                    {
                        if (i + 1 <= PitchL.Count - 1)
                        {
                            // The joint between pitches a = PitchL[i] and b = PitchL[i+1] gets
                            // TCHh * sin((a+b)/2) / cos((a-b)/2), with pitches in radians; TCHh =
                            // 1.5 with both pitches 0.5 gives 1.5 * sin(0.5) / cos(0) ≈ 0.719.
                            double dLCurrent = TCHh / Math.Cos((PitchL[i] / 2) - (PitchL[i + 1] / 2)) * Math.Sin((PitchL[i] / 2) + (PitchL[i + 1] / 2));
                            dL.Add(OnDLRCalculated(dLCurrent, i));
                        }
                        else if (PitchL.Count > 0 && PitchR.Count > 0)
                        {
                            // The last left pitch is paired with the last right pitch; with PitchR
                            // empty that joint gets 0.
                            double dLCurrent = TCHh / Math.Cos((PitchL.Last() / 2) - (PitchR.Last() / 2)) * Math.Sin((PitchL.Last() / 2) + (PitchR.Last() / 2));
                            dL.Add(OnDLRCalculated(dLCurrent, i));
                        }
                        else
                        {
                            dL.Add(0);
                        }
                    }
                }
                catch (Exception)
                {

                }
                return dL;
            }
            set { dL = value; }
        }
        private double OnDLRCalculated(double val, int i)
        {
            try
            {
                // Only an explicit false at index i zeroes the value; a null list or one too short
                // to reach i keeps it.
                if (L_L_CalculateDL != null && L_L_CalculateDL.Count >= i + 1)
                {
                    if (!l_L_CalculateDL[i])
                    {
                        return 0;
                    }
                }
            }
            catch (Exception)
            {

            }
            return val;
        }

        public double L_ML_Drop
        {
            get
            {
                try
                {
                    // For a top chord (Bottom false) the drops telescope to L_ML plus the last dL
                    // entry used, and for a bottom chord to L_ML minus it; l_ML_Drop, which
                    // nothing here assigns, is returned only when no drops were built.
                    var localpregenLL_Drop = L_L_Drop;
                    if (localpregenLL_Drop != null && localpregenLL_Drop.Count > 0)
                    {
                        return localpregenLL_Drop.Sum();
                    }
                    return l_ML_Drop;
                }
                catch (Exception)
                {

                }
                return l_ML_Drop;
            }
        }
        public double DGL1 { get => dGL1; set => dGL1 = value; }
        public double DGR1 { get => dGR1; set => dGR1 = value; }
        public List<double> L_L_Drop
        {
            get
            {
                try
                {
                    // Top chords add their own joint's dL and subtract the previous one, and
                    // bottom chords do the reverse; L_L = [10, 8] with dL = [0.7, 0.3] gives
                    // [10.7, 7.6] for a top chord. DL needs at least L_L.Count entries; otherwise
                    // the out-of-range index is caught and only the entries built so far are
                    // returned.
                    l_L_Drop.Clear();
                    // DL is read once into a local because each DL read rebuilds the list.
                    var localdL = DL;
                    for (int i = 0; i < L_L.Count; i++)
                    {
                        double converted = 0;

                        if (Bottom)
                        {
                            converted = L_L[i] - localdL[i];

                            if (i != 0)
                            {
                                converted += localdL[i - 1];
                            }
                        }
                        else
                        {
                            converted = L_L[i] + localdL[i];

                            if (i != 0)
                            {
                                converted -= localdL[i - 1];
                            }
                        }

                        l_L_Drop.Add(converted);
                    }

                }
                catch (Exception)
                {

 
                }
                return l_L_Drop;
            }
        }

        public double L_ML
        {
            get
            {
                try
                {
                    // A non-empty L_L overrides any value given to the setter, which is used only
                    // while L_L is empty; L_MR follows the same rule with L_R.
                    var localpregenLL = L_L;
                    if (localpregenLL != null && localpregenLL.Count>0)
                    {
                        return localpregenLL.Sum();
                    }
                    return l_ML;
                }
                catch (Exception)
                {
                   
                }
                return l_ML;
            }
            set => l_ML = value;
        }
        public double L_MR
        {
            get
            {
                try
                {
                    var localpregenLR = L_R;
                    if (localpregenLR != null && localpregenLR.Count > 0)
                    {
                        return localpregenLR.Sum();
                    }
                    return l_MR;
                }
                catch (Exception)
                {

                }
                return l_MR;
            }
            set => l_MR = value;
        }

        public XYZ Center { get => center; set => center = value; }
        public List<double> L_L { get => l_L; set => l_L = value; }
        public List<bool> L_L_CalculateDL { get => l_L_CalculateDL; set => l_L_CalculateDL = value; }

        public List<double> L_R { get => l_R; set => l_R = value; }

        #endregion
        internal void Clear()
        {
            // Each list is emptied in its own try, so a null list, which the setters accept, does
            // not stop the others; L_L_CalculateDL is left as it is.
            try
            {
                L_L.Clear();
            }
            catch (Exception)
            {
            }
            try
            {
                L_R.Clear();
            }
            catch (Exception)
            {
            }
            try
            {
                l_L_Drop.Clear();
            }
            catch (Exception)
            {
            }
            try
            {
                l_R_Drop.Clear();
            }
            catch (Exception)
            {
            }
            try
            {
                dL.Clear();
            }
            catch (Exception)
            {
            }
            try
            {
                dR.Clear();
            }
            catch (Exception)
            {
            }
            try
            {
                pitchL.Clear();
            }
            catch (Exception)
            {
            }
            try
            {
                pitchR.Clear();
            }
            catch (Exception)
            {
            }
        }
    }
}
