' Draws cables, rods, tubes and spheres into the Helix viewport my_view_Kabel.
' zeichenbereich_Vorbereiten resets the scene to lights plus a ground grid, and each drawing
' method then adds one new visual without removing earlier ones. The scene therefore builds up
' across calls until it is prepared again. The pipe and sphere methods build a mesh with
' MeshBuilder and wrap it as GeometryModel3D, then Model3DGroup, then ModelVisual3D. zeichne_tube
' uses a ready-made TubeVisual3D instead.
Imports System.Windows.Media
Imports System.Windows.Media.Media3D
Imports HelixToolkit.Wpf

Partial Public Class UserControl2
    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Zeichenbereich_Management"
    ''' <summary>
    ''' Clearing must come first, because the lights are added as an ordinary child visual and would
    ''' be wiped out by a later clear.
    ''' </summary>
    Public Sub zeichenbereich_Vorbereiten()
        lösche_Oberfläche()
        licht()
        zeichne_Grid()
    End Sub

    Public Sub lösche_Oberfläche()
        my_view_Kabel.Children.Clear()
    End Sub

    ''' <summary>
    ''' Lights.Children is emptied, but DefaultLights goes into Children, so it is removed only by
    ''' lösche_Oberfläche.
    ''' </summary>
    Public Sub licht()
        my_view_Kabel.Lights.Children.Clear()

        Dim ParalLight As New DefaultLights()
        my_view_Kabel.Children.Add(ParalLight)
    End Sub
    Public Sub zeichne_Grid()

        Dim GL As New HelixToolkit.Wpf.GridLinesVisual3D()

        GL.Thickness = 0.0005
        GL.Width = 5
        GL.Length = 5
        GL.MajorDistance = 0.5
        GL.MinorDistance = 0.125

        ' These later assignments override the spacing set just above, so the grid drawn is 5 by 5
        ' with major lines every 1 and minor lines every 0.25.
        GL.MajorDistance = 1
        GL.MinorDistance = 0.25
        GL.BackMaterial = MaterialHelper.CreateMaterial(Colors.Black)
        GL.Fill = New SolidColorBrush(System.Windows.Media.Color.FromArgb(255, 0, 0, 0))

        my_view_Kabel.Children.Add(GL)

    End Sub
#End Region

    ''' <summary>
    ''' Draws a solid red, blue or green rod between two points. Any farbe other than 0, 1 or 2
    ''' leaves the model without a material.
    ''' </summary>
    Public Sub Zeichne_ein_Vektor(x_start As Double, y_start As Double, z_start As Double, x_ende As Double, y_ende As Double, z_ende As Double, farbe As Integer)

        Dim _builder_isolator As New MeshBuilder(True, True)

        Dim _start As New Point3D
        _start.X = x_start
        _start.Y = y_start
        _start.Z = z_start

        Dim _ende As New Point3D
        _ende.X = x_ende
        _ende.Y = y_ende
        _ende.Z = z_ende

        ' An inner size of 0 makes AddPipe build a solid rod rather than a hollow tube, with outer
        ' size 0.02 and 36 segments around.
        _builder_isolator.AddPipe(_start, _ende, 0, 0.02, 36)

        Dim _group_3d_modelle_isolator As New Model3DGroup

        Dim _model_3_d_isolator As New GeometryModel3D

        _model_3_d_isolator.Geometry = _builder_isolator.ToMesh()

        If farbe = 0 Then _model_3_d_isolator.Material = MaterialHelper.CreateMaterial(System.Windows.Media.Colors.Red)
        If farbe = 1 Then _model_3_d_isolator.Material = MaterialHelper.CreateMaterial(System.Windows.Media.Colors.Blue)
        If farbe = 2 Then _model_3_d_isolator.Material = MaterialHelper.CreateMaterial(System.Windows.Media.Colors.ForestGreen)

        _group_3d_modelle_isolator.Children.Add(_model_3_d_isolator)

        Dim _model_visual3d_isolator As New ModelVisual3D
        _model_visual3d_isolator.Content = _group_3d_modelle_isolator
        my_view_Kabel.Children.Add(_model_visual3d_isolator)

    End Sub

    ''' <summary>
    ''' Draws a hollow pipe segment whose wall lies between innen_radius and aussen_radius. farbe
    ''' must be exactly "Rot", "Grün" or "Kupfer" to receive a material, and "Kupfer" is rendered as
    ''' gold.
    ''' </summary>
    Public Sub zeiche_ein_Kabel(Label As String, x_start As Double, y_start As Double, z_start As Double, x_ende As Double, y_ende As Double, z_ende As Double, innen_radius As Double, aussen_radius As Double, farbe As String)

        Dim _builder_isolator As New MeshBuilder(True, True)

        Dim _start As New Point3D
        _start.X = x_start
        _start.Y = y_start
        _start.Z = z_start

        Dim _ende As New Point3D
        _ende.X = x_ende
        _ende.Y = y_ende
        _ende.Z = z_ende

        _builder_isolator.AddPipe(_start, _ende, innen_radius, aussen_radius, 36)

        Dim _group_3d_modelle_isolator As New Model3DGroup

        Dim _model_3_d_isolator As New GeometryModel3D
        If farbe = "Rot" Then _model_3_d_isolator.Material = MaterialHelper.CreateMaterial(System.Windows.Media.Colors.Red)
        If farbe = "Grün" Then _model_3_d_isolator.Material = MaterialHelper.CreateMaterial(System.Windows.Media.Colors.Green)
        If farbe = "Kupfer" Then _model_3_d_isolator.Material = MaterialHelper.CreateMaterial(System.Windows.Media.Colors.Gold)
        _model_3_d_isolator.Geometry = _builder_isolator.ToMesh()

        _group_3d_modelle_isolator.Children.Add(_model_3_d_isolator)

        Dim _model_visual3d_isolator As New ModelVisual3D
        _model_visual3d_isolator.Content = _group_3d_modelle_isolator
        my_view_Kabel.Children.Add(_model_visual3d_isolator)

    End Sub

    ''' <summary>
    ''' Draws a two-point tube that is gold normally and forest green when Hervorheben is True. The
    ''' radius argument is used as-is for TubeVisual3D.Diameter.
    ''' </summary>
    Public Sub zeichne_tube(x_start As Double, y_start As Double, z_start As Double, x_ende As Double, y_ende As Double, z_ende As Double, radius As Double, Hervorheben As Boolean)


        Dim TV As New TubeVisual3D()
        If Hervorheben = False Then
            TV.Fill = Brushes.Gold
            TV.BackMaterial = MaterialHelper.CreateMaterial(Colors.Gold)
        Else
            TV.Fill = Brushes.ForestGreen
            TV.BackMaterial = MaterialHelper.CreateMaterial(Colors.ForestGreen)
        End If
        Dim _path As New Point3DCollection()
        ' Point3D is a structure, so Add stores a copy and the same variable can be reused for the
        ' end point without altering the start point.
        Dim _point As New Point3D
        _point.X = x_start
        _point.Y = y_start
        _point.Z = z_start
        _path.Add(_point)
        _point.X = x_ende
        _point.Y = y_ende
        _point.Z = z_ende
        _path.Add(_point)

        TV.Diameter = radius
        TV.ThetaDiv = 64
        TV.Path = _path
        TV.IsPathClosed = False

        my_view_Kabel.Children.Add(TV)
    End Sub

    ''' <summary>
    ''' Draws a sphere with 20 by 20 divisions at the given point. The default colour is red, and
    ''' only farbe "iso" switches it to green.
    ''' </summary>
    Public Sub zeiche_bommel(x_start As Double, y_start As Double, z_start As Double, radius As Double, farbe As String)
        Dim _builder As New MeshBuilder(True, True)

        Dim _child_point As New Point3D
        _child_point.X = x_start
        _child_point.Y = y_start
        _child_point.Z = z_start

        _builder.AddSphere(_child_point, radius, 20, 20)

        Dim _group_3D_modelles As New Model3DGroup

        Dim _model_3_d As New GeometryModel3D

        _model_3_d.Material = MaterialHelper.CreateMaterial(System.Windows.Media.Color.FromRgb(255, 0, 0))
        If farbe = "iso" Then _model_3_d.Material = MaterialHelper.CreateMaterial(Colors.Green)

        ' ToMesh(True) asks Helix for a frozen mesh, which cannot be modified after it is created.
        _model_3_d.Geometry = _builder.ToMesh(True)

        _group_3D_modelles.Children.Add(_model_3_d)

        Dim _model_visual3D As New ModelVisual3D
        _model_visual3D.Content = _group_3D_modelles

        my_view_Kabel.Children.Add(_model_visual3D)

    End Sub
End Class
