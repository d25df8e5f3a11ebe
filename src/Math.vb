Namespace Numerics
    ''' <summary>
    ''' Helpers that Pod, Rudder and Prop_Design create with New Math. It sits in its own namespace so
    ''' that the other files keep reaching System.Math.
    ''' </summary>
    Public Class Math

        ''' <summary>
        ''' The largest of values(1) to values(n); index 0 is not read.
        ''' </summary>
        Public Function Max(ByVal values, ByVal n) As Single
            Max = values(1)
            For i As Integer = 2 To n
                If values(i) > Max Then Max = values(i)
            Next
        End Function

        ''' <summary>
        ''' Fills FOC.RM with the rotation about X, then Y, then Z by the given angles in radians, as
        ''' RotatePoint reads it. The translation column 3 is zero.
        ''' </summary>
        Public Sub MatrixBuild(ByVal ax, ByVal ay, ByVal az)
            Dim cx As Double = System.Math.Cos(ax), sx As Double = System.Math.Sin(ax)
            Dim cy As Double = System.Math.Cos(ay), sy As Double = System.Math.Sin(ay)
            Dim cz As Double = System.Math.Cos(az), sz As Double = System.Math.Sin(az)
            ReDim FOC.RM(3, 3)
            FOC.RM(0, 0) = cy * cz : FOC.RM(0, 1) = sx * sy * cz - cx * sz : FOC.RM(0, 2) = cx * sy * cz + sx * sz
            FOC.RM(1, 0) = cy * sz : FOC.RM(1, 1) = sx * sy * sz + cx * cz : FOC.RM(1, 2) = cx * sy * sz - sx * cz
            FOC.RM(2, 0) = -sy : FOC.RM(2, 1) = sx * cy : FOC.RM(2, 2) = cx * cy
            FOC.RM(3, 3) = 1
        End Sub
    End Class
End Namespace
