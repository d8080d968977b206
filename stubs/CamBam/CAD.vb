' Stand-in for the host CAD/CAM program's drawing API (CamBam.CAD): only the members that the
' plug-in and its start call. The entities are plain point lists with real geometry.
Imports CamBam.Geom
Imports CamBam.UI

Namespace CAD

    Public MustInherit Class Entity
        Private Shared lastID As Integer

        Public ID As Integer
        Public Transform As Matrix4x4F = Matrix4x4F.Identity
        Friend Points As List(Of Point3F)

        Protected Sub New(ByVal points As IEnumerable(Of Point3F))
            lastID += 1
            ID = lastID
            Me.Points = New List(Of Point3F)(points)
        End Sub

        Public ReadOnly Property PrimitiveType As String
            Get
                Return [GetType]().Name
            End Get
        End Property

        ''' <summary>Moves the points by the transform.</summary>
        Public Function ApplyTransformation() As Boolean
            ' Transform stays as it is after the points move, so a second call moves them again;
            ' CamBam resets it to the identity once it has been applied.
            For i = 0 To Points.Count - 1
                Points(i) = Transform.Apply(Points(i))
            Next
            Return True
        End Function

        ''' <summary>The host recomputes cached data here; the points hold all there is.</summary>
        Public Sub Update()
        End Sub

        Public Function GetCentroid() As Point3F
            Return New Point3F(Points.Average(Function(p) p.X), Points.Average(Function(p) p.Y), Points.Average(Function(p) p.Z))
        End Function

        ''' <summary>The bounding box of the points.</summary>
        Public Sub GetExtrema(ByRef min As Point3F, ByRef max As Point3F, ByVal transformed As Boolean)
            ' The transformed argument is ignored here and the box always comes from the stored
            ' points without Transform, whereas CamBam includes the entity's Transform when the
            ' argument is true.
            min = New Point3F(Points.Min(Function(p) p.X), Points.Min(Function(p) p.Y), Points.Min(Function(p) p.Z))
            max = New Point3F(Points.Max(Function(p) p.X), Points.Max(Function(p) p.Y), Points.Max(Function(p) p.Z))
        End Sub

        Public Function Clone() As Entity
            Dim copy = CType(MemberwiseClone(), Entity)
            lastID += 1
            copy.ID = lastID
            copy.Points = New List(Of Point3F)(Points)
            copy.Transform = Transform.Copy()
            Return copy
        End Function
    End Class

    Public Class Polyline
        Inherits Entity

        Public Sub New(ByVal ParamArray points() As Point3F)
            MyBase.New(points)
        End Sub
    End Class

    Public Class PolyRectangle
        Inherits Polyline

        Public Sub New(ByVal corner As Point3F, ByVal width As Double, ByVal height As Double)
            MyBase.New(corner, New Point3F(corner.X + width, corner.Y, corner.Z),
                       New Point3F(corner.X + width, corner.Y + height, corner.Z), New Point3F(corner.X, corner.Y + height, corner.Z))
        End Sub

        Public Function ConvertToPolylines(ByVal closed As Boolean) As Polyline()
            Return {New Polyline(Points.ToArray())}
        End Function
    End Class

    Public Class EntityCollection
        Inherits List(Of Entity)
    End Class

    Public Class Layer
        Public Entities As New EntityCollection
    End Class

    Public Class CADFile
        Public Modified As Boolean
        Public ActiveLayer As New Layer

        Public Sub Add(ByVal entity As Entity)
            ActiveLayer.Entities.Add(entity)
        End Sub
    End Class

    Public Class MiscUtils
        ''' <summary>The host's scale command: scales the selected entities by the factor asked for.</summary>
        Public Shared Sub ScaleObjects()
            Dim factor As Double
            If Not Double.TryParse(InputBox("Scale factor", "Scale"), factor) Then Return
            Dim view = CamBamUI.MainUI.ActiveView
            For Each e In view.SelectedEntities
                e.Points = e.Points.Select(Function(p) New Point3F(p.X * factor, p.Y * factor, p.Z * factor)).ToList()
            Next
            view.RefreshView()
        End Sub
    End Class

End Namespace
