Imports Autodesk.Revit.ApplicationServices
Imports Autodesk.Revit.DB

Namespace Tallenex.Revit.Libs
    ''' <summary>
    ''' What the truss tools read of a roof, in feet and radians.
    ''' </summary>
    Friend Class MyRoof

        ''' <summary>
        ''' A line of a footprint roof's sketch and the roof's properties along it.
        ''' </summary>
        Public Class ModelCurveInfo
            Public Length As Double
            Public Overhang As Double
            Public SlopeAngle As Double
            Public SlopeArrowAngle As Double
            Public LeftSlopeArrowAngle As Double
            Public RightSlopeArrowAngle As Double
            Public CreatedByPickWalls As Boolean
            Public DefinesSlope As Boolean
            Public HasSlopeArrow As Boolean
            Public HasLeftSlopeArrow As Boolean
            Public HasRightSlopeArrow As Boolean
        End Class

        ''' <summary>
        ''' The line's length, whether it defines the roof's slope and at which angle, and the
        ''' overhang of a line made by picking a wall. The roofs read here have no slope arrows.
        ''' </summary>
        Public Shared Function GetModelLineInfo(ByVal app As Application, ByVal roof As FootPrintRoof, ByVal line As ModelLine, ByVal withSlopeArrows As Boolean) As ModelCurveInfo
            Dim info As New ModelCurveInfo
            info.Length = line.GeometryCurve.Length
            info.DefinesSlope = roof.get_DefinesSlope(line)
            If info.DefinesSlope Then info.SlopeAngle = roof.get_SlopeAngle(line)
            Try
                info.Overhang = roof.get_Overhang(line)
                info.CreatedByPickWalls = True
            Catch ex As Exception
                ' Only a line made by picking a wall has an overhang.
                If Not TypeOf ex Is Autodesk.Revit.Exceptions.InvalidOperationException Then Throw
            End Try
            Return info
        End Function

        Public Shared Function GetLevel(ByVal roof As RoofBase) As Level
            Return TryCast(roof.Document.GetElement(roof.LevelId), Level)
        End Function

        Public Shared Function GetOffsetFromBase(ByVal roof As RoofBase) As Double
            Return roof.get_Parameter(BuiltInParameter.ROOF_LEVEL_OFFSET_PARAM).AsDouble()
        End Function

        Public Shared Function GetSlopeAngle(ByVal roof As RoofBase) As Double
            Return roof.get_Parameter(BuiltInParameter.ROOF_SLOPE).AsDouble()
        End Function

        Public Shared Function GetThickness(ByVal roof As RoofBase) As Double
            Return roof.get_Parameter(BuiltInParameter.ROOF_ATTR_THICKNESS_PARAM).AsDouble()
        End Function

    End Class
End Namespace
