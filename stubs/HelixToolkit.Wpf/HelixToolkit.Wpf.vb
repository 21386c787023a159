' Stand-in for the HelixToolkit.Wpf 3D library (not served by any package registry here).
' A plain renderer stand-in: only the types and members VEL3's UserControl1/2/4 use, drawing
' through WPF's own Viewport3D. Under Mono there is no WPF, so it only serves the build.

<Assembly: XmlnsDefinition("http://helix-toolkit.org/wpf", "HelixToolkit.Wpf")>

Namespace Global.HelixToolkit.Wpf

    ''' <summary>A Viewport3D with a camera, a light group and a subtitle.</summary>
    Public Class HelixViewport3D
        Inherits ContentControl

        Private ReadOnly Viewport As New Viewport3D
        Public Property Camera As New PerspectiveCamera(New Point3D(4, -7, 4), New Vector3D(-4, 7, -4), New Vector3D(0, 0, 1), 45)
        Public ReadOnly Property Lights As New Model3DGroup
        ''' <summary>
        ''' These two properties only store a value: the stub has no mouse camera control and draws
        ''' no subtitle, unlike HelixViewport3D.
        ''' </summary>
        Public Property RotateAroundMouseDownPoint As Boolean
        Public Property SubTitle As String

        Public Sub New()
            Viewport.Camera = Camera
            Viewport.Children.Add(New ModelVisual3D With {.Content = Lights})
            Content = Viewport
        End Sub

        Public ReadOnly Property Children As Visual3DCollection
            Get
                Return Viewport.Children
            End Get
        End Property

        ''' <summary>Looks at the centre of all visuals from the camera's direction.</summary>
        Public Sub ZoomExtents(Optional animationTime As Double = 0)
            ' animationTime is ignored and the camera jumps at once, whereas HelixToolkit animates
            ' the zoom over that time.
            Dim bounds = Rect3D.Empty
            For Each v In Viewport.Children
                bounds.Union(VisualTreeHelper.GetDescendantBounds(v))
            Next
            If bounds.IsEmpty Then Return
            Dim mitte As New Point3D(bounds.X + bounds.SizeX / 2, bounds.Y + bounds.SizeY / 2, bounds.Z + bounds.SizeZ / 2)
            Dim richtung = Camera.LookDirection
            richtung.Normalize()
            richtung *= Math.Max(Math.Max(bounds.SizeX, bounds.SizeY), bounds.SizeZ) * 2 + 1
            Camera.Position = mitte - richtung
            Camera.LookDirection = richtung
        End Sub
    End Class

    Public Class SunLight
        Inherits ModelVisual3D
        Public Sub New()
            Content = New DirectionalLight(Colors.White, New Vector3D(-1, -1, -2))
        End Sub
    End Class

    Public Class DefaultLights
        Inherits ModelVisual3D
        Public Sub New()
            Dim g As New Model3DGroup
            g.Children.Add(New AmbientLight(Color.FromRgb(64, 64, 64)))
            g.Children.Add(New DirectionalLight(Colors.White, New Vector3D(-1, -1, -1)))
            Content = g
        End Sub
    End Class

    Public NotInheritable Class MaterialHelper
        Public Shared Function CreateMaterial(farbe As Color) As Material
            Return New DiffuseMaterial(New SolidColorBrush(farbe))
        End Function
    End Class

    Public NotInheritable Class Materials
        Public Shared ReadOnly Black As Material = MaterialHelper.CreateMaterial(Colors.Black)
        Public Shared ReadOnly Blue As Material = MaterialHelper.CreateMaterial(Colors.Blue)
        Public Shared ReadOnly DarkGray As Material = MaterialHelper.CreateMaterial(Colors.DarkGray)
        Public Shared ReadOnly Green As Material = MaterialHelper.CreateMaterial(Colors.Green)
        Public Shared ReadOnly Red As Material = MaterialHelper.CreateMaterial(Colors.Red)
    End Class

    ''' <summary>Collects triangles of pipes, spheres and boxes into one mesh.</summary>
    Public Class MeshBuilder
        Private ReadOnly Mesh As New MeshGeometry3D

        ''' <summary>
        ''' Both flags are ignored, so the mesh never gets normals or texture coordinates, unlike
        ''' HelixToolkit's MeshBuilder.
        ''' </summary>
        Public Sub New(generateNormals As Boolean, generateTextureCoordinates As Boolean)
        End Sub

        Private Sub AddQuad(a As Point3D, b As Point3D, c As Point3D, d As Point3D)
            Dim n = Mesh.Positions.Count
            For Each p In {a, b, c, d}
                Mesh.Positions.Add(p)
            Next
            For Each i In {0, 1, 2, 0, 2, 3}
                Mesh.TriangleIndices.Add(n + i)
            Next
        End Sub

        ''' <summary>
        ''' innerDiameter is ignored and only the outer wall is built, whereas HelixToolkit can
        ''' build a hollow pipe.
        ''' </summary>
        Public Sub AddPipe(point1 As Point3D, point2 As Point3D, innerDiameter As Double, diameter As Double, thetaDiv As Integer)
            Dim achse = point2 - point1
            Dim u = Vector3D.CrossProduct(achse, If(Math.Abs(achse.Z) < Math.Abs(achse.Length) * 0.9, New Vector3D(0, 0, 1), New Vector3D(1, 0, 0)))
            u.Normalize()
            Dim v = Vector3D.CrossProduct(achse, u)
            v.Normalize()
            Dim r = diameter / 2
            For i = 0 To thetaDiv - 1
                Dim w1 = 2 * Math.PI * i / thetaDiv, w2 = 2 * Math.PI * (i + 1) / thetaDiv
                Dim o1 = r * (Math.Cos(w1) * u + Math.Sin(w1) * v), o2 = r * (Math.Cos(w2) * u + Math.Sin(w2) * v)
                AddQuad(point1 + o1, point1 + o2, point2 + o2, point2 + o1)
            Next
        End Sub

        Public Sub AddSphere(center As Point3D, radius As Double, thetaDiv As Integer, phiDiv As Integer)
            For j = 0 To phiDiv - 1
                For i = 0 To thetaDiv - 1
                    AddQuad(Kugel(center, radius, i, j, thetaDiv, phiDiv), Kugel(center, radius, i + 1, j, thetaDiv, phiDiv),
                            Kugel(center, radius, i + 1, j + 1, thetaDiv, phiDiv), Kugel(center, radius, i, j + 1, thetaDiv, phiDiv))
                Next
            Next
        End Sub

        Private Shared Function Kugel(c As Point3D, r As Double, i As Integer, j As Integer, thetaDiv As Integer, phiDiv As Integer) As Point3D
            Dim theta = 2 * Math.PI * i / thetaDiv, phi = Math.PI * j / phiDiv
            Return New Point3D(c.X + r * Math.Sin(phi) * Math.Cos(theta), c.Y + r * Math.Sin(phi) * Math.Sin(theta), c.Z + r * Math.Cos(phi))
        End Function

        Public Sub AddBox(center As Point3D, xlength As Double, ylength As Double, zlength As Double)
            Dim x = xlength / 2, y = ylength / 2, z = zlength / 2
            Dim p = Function(a As Integer, b As Integer, c As Integer) New Point3D(center.X + a * x, center.Y + b * y, center.Z + c * z)
            AddQuad(p(-1, -1, -1), p(1, -1, -1), p(1, 1, -1), p(-1, 1, -1))
            AddQuad(p(-1, -1, 1), p(1, -1, 1), p(1, 1, 1), p(-1, 1, 1))
            AddQuad(p(-1, -1, -1), p(1, -1, -1), p(1, -1, 1), p(-1, -1, 1))
            AddQuad(p(-1, 1, -1), p(1, 1, -1), p(1, 1, 1), p(-1, 1, 1))
            AddQuad(p(-1, -1, -1), p(-1, 1, -1), p(-1, 1, 1), p(-1, -1, 1))
            AddQuad(p(1, -1, -1), p(1, 1, -1), p(1, 1, 1), p(1, -1, 1))
        End Sub

        Public Function ToMesh(Optional freeze As Boolean = False) As MeshGeometry3D
            Dim m = Mesh.Clone()
            If freeze Then m.Freeze()
            Return m
        End Function
    End Class

    ''' <summary>
    ''' This class and the two visual classes below only hold properties and add no geometry, so
    ''' they render nothing, whereas HelixToolkit builds lines, grids and tubes from them.
    ''' </summary>
    Public Class LinesVisual3D
        Inherits ModelVisual3D
        Public Property Points As New Point3DCollection
        Public Property Color As Color
        Public Property Thickness As Double
    End Class

    Public Class GridLinesVisual3D
        Inherits ModelVisual3D
        Public Property Width As Double
        Public Property Length As Double
        Public Property MajorDistance As Double
        Public Property MinorDistance As Double
        Public Property Thickness As Double
        Public Property Fill As Brush
        Public Property BackMaterial As Material
    End Class

    Public Class TubeVisual3D
        Inherits ModelVisual3D
        Public Property Path As Point3DCollection
        Public Property Diameter As Double
        Public Property ThetaDiv As Integer
        Public Property IsPathClosed As Boolean
        Public Property Fill As Brush
        Public Property BackMaterial As Material
    End Class

    ''' <summary>Reads an ASCII STL file into one mesh.</summary>
    Public Class StLReader
        ''' <summary>
        ''' A binary STL file yields an empty mesh here, because only ASCII vertex lines are
        ''' counted; HelixToolkit also reads binary STL.
        ''' </summary>
        Public Function Read(path As String) As Model3DGroup
            Dim mesh As New MeshGeometry3D
            For Each zeile In File.ReadAllLines(path)
                Dim t = zeile.Trim().Split({" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                If t.Length = 4 AndAlso t(0) = "vertex" Then
                    mesh.TriangleIndices.Add(mesh.Positions.Count)
                    mesh.Positions.Add(New Point3D(Val(t(1)), Val(t(2)), Val(t(3))))
                End If
            Next
            Dim g As New Model3DGroup
            g.Children.Add(New GeometryModel3D(mesh, MaterialHelper.CreateMaterial(Colors.Gray)))
            Return g
        End Function
    End Class

    ''' <summary>Loads the model files it can read (STL).</summary>
    Public Class ModelImporter
        Public Function Load(path As String) As Model3DGroup
            If IO.Path.GetExtension(path).ToLower() = ".stl" Then Return New StLReader().Read(path)
            Return New Model3DGroup()                   ' other formats (.3ds, .obj): an empty model
        End Function
    End Class

End Namespace
