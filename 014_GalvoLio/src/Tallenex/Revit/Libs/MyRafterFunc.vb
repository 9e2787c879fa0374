Namespace Tallenex.Revit.Libs
    Friend Class MyRafterFunc

        ''' <summary>
        ''' The range of heights a girder may take under the back of a hip or valley beam that rises
        ''' from bottomZ to topZ at slopeAngle. The girder, girderB wide, must stay clear of the
        ''' beam's start cut (bStart, bLeftStart, bRightStart: horizontal lengths) and end cut, and
        ''' its top lies below the back by the rafter depth cut away at the seat (rafterH - sourceH,
        ''' across a rafter at rafterSlopeAngle). Lengths in one unit, angles in radians.
        ''' </summary>
        Public Shared Sub GetZBoundsBackOfBeamForGirder(ByRef minZ As Double, ByRef maxZ As Double,
                                                        ByVal bottomZ As Double, ByVal topZ As Double,
                                                        ByVal girderB As Double, ByVal slopeAngle As Double,
                                                        ByVal bStart As Double, ByVal bLeftStart As Double, ByVal bRightStart As Double,
                                                        ByVal bEnd As Double, ByVal bLeftEnd As Double, ByVal bRightEnd As Double,
                                                        ByVal sourceH As Double, ByVal rafterH As Double, ByVal rafterSlopeAngle As Double)
            Dim seat As Double = (rafterH - sourceH) / Math.Cos(rafterSlopeAngle)
            Dim startRun As Double = girderB / 2 + Math.Max(bStart, Math.Max(bLeftStart, bRightStart))
            Dim endRun As Double = girderB / 2 + Math.Max(bEnd, Math.Max(bLeftEnd, bRightEnd))
            minZ = bottomZ + startRun * Math.Tan(slopeAngle) - seat
            maxZ = topZ - endRun * Math.Tan(slopeAngle) - seat
        End Sub

    End Class
End Namespace
