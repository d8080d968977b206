' Stand-in for the host CAD/CAM program's geometry API (CamBam.Geom): only the members that the
' plug-in and its start call, doing the real arithmetic.
Namespace Geom

    Public Structure Point3F
        Public X As Double
        Public Y As Double
        Public Z As Double

        Public Sub New(ByVal x As Double, ByVal y As Double, ByVal z As Double)
            Me.X = x
            Me.Y = y
            Me.Z = z
        End Sub

        Public Shared ReadOnly Property Undefined As Point3F
            Get
                Return New Point3F(Double.NaN, Double.NaN, Double.NaN)
            End Get
        End Property

        Public ReadOnly Property IsUndefined As Boolean
            Get
                Return Double.IsNaN(X) OrElse Double.IsNaN(Y) OrElse Double.IsNaN(Z)
            End Get
        End Property
    End Structure

    ''' <summary>
    ''' A 4x4 matrix for column points. Each call composes its step after those that the matrix
    ''' already holds.
    ''' </summary>
    Public Class Matrix4x4F
        Private m(,) As Double = {{1, 0, 0, 0}, {0, 1, 0, 0}, {0, 0, 1, 0}, {0, 0, 0, 1}}

        Public Shared ReadOnly Property Identity As Matrix4x4F
            Get
                Return New Matrix4x4F()
            End Get
        End Property

        Public Sub Translate(ByVal x As Double, ByVal y As Double, ByVal z As Double)
            Compose(New Double(,) {{1, 0, 0, x}, {0, 1, 0, y}, {0, 0, 1, z}, {0, 0, 0, 1}})
        End Sub

        Public Sub RotX(ByVal angle As Double)
            Dim c = Math.Cos(angle), s = Math.Sin(angle)
            Compose(New Double(,) {{1, 0, 0, 0}, {0, c, -s, 0}, {0, s, c, 0}, {0, 0, 0, 1}})
        End Sub

        Public Sub RotY(ByVal angle As Double)
            Dim c = Math.Cos(angle), s = Math.Sin(angle)
            Compose(New Double(,) {{c, 0, s, 0}, {0, 1, 0, 0}, {-s, 0, c, 0}, {0, 0, 0, 1}})
        End Sub

        Public Sub RotZ(ByVal angle As Double)
            Dim c = Math.Cos(angle), s = Math.Sin(angle)
            Compose(New Double(,) {{c, -s, 0, 0}, {s, c, 0, 0}, {0, 0, 1, 0}, {0, 0, 0, 1}})
        End Sub

        Friend Function Apply(ByVal p As Point3F) As Point3F
            Return New Point3F(m(0, 0) * p.X + m(0, 1) * p.Y + m(0, 2) * p.Z + m(0, 3),
                               m(1, 0) * p.X + m(1, 1) * p.Y + m(1, 2) * p.Z + m(1, 3),
                               m(2, 0) * p.X + m(2, 1) * p.Y + m(2, 2) * p.Z + m(2, 3))
        End Function

        Friend Function Copy() As Matrix4x4F
            Return New Matrix4x4F With {.m = CType(m.Clone(), Double(,))}
        End Function

        ' The step is applied after the matrix: m becomes step * m.
        Private Sub Compose(ByVal stepMatrix(,) As Double)
            Dim r(3, 3) As Double
            For i = 0 To 3
                For j = 0 To 3
                    For k = 0 To 3
                        r(i, j) += stepMatrix(i, k) * m(k, j)
                    Next
                Next
            Next
            m = r
        End Sub
    End Class

End Namespace
