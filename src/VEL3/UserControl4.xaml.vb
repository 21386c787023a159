' Draws a cable cross-section in the viewport my_view_Kabel_Geometrie. Conductors and their
' insulation are drawn as short columns standing on the z=0 plane. zeichenbereich_Vorbereiten
' clears the scene, then adds lights, then adds a small grid with red x and green y axis markers.
' The two Zeichne_… methods then each add one conductor or insulation ring without removing
' earlier ones. The grid is sized around 0.01 units, so callers are expected to pass coordinates
' and diameters in that range.
Imports System.Windows.Media
Imports System.Windows.Media.Media3D
Imports HelixToolkit.Wpf

Partial Public Class UserControl4

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Zeichenbereich_Management"
    ''' <summary>
    ''' Lights are added as a child visual, so they must be re-added after the clear.
    ''' </summary>
    Public Sub zeichenbereich_Vorbereiten()
        lösche_Oberfläche()
        licht()
        zeichne_Grid()
    End Sub

    Public Sub lösche_Oberfläche()
        my_view_Kabel_Geometrie.Children.Clear()
    End Sub

    Public Sub licht()
        my_view_Kabel_Geometrie.Lights.Children.Clear()

        Dim ParalLight As New DefaultLights()
        my_view_Kabel_Geometrie.Children.Add(ParalLight)
    End Sub

    Public Sub zeichne_Grid()

        Dim GL As New HelixToolkit.Wpf.GridLinesVisual3D()

        GL.Thickness = 0.0001
        GL.Width = 0.01
        GL.Length = 0.01
        GL.MajorDistance = 0.05
        GL.MinorDistance = 0.0125

        ' These values replace the spacings above, giving major lines every 0.005 and minor lines
        ' every 0.00125 on the 0.01 by 0.01 grid.
        GL.MajorDistance = 0.005
        GL.MinorDistance = 0.00125
        GL.BackMaterial = MaterialHelper.CreateMaterial(Colors.Black)

        my_view_Kabel_Geometrie.Children.Add(GL)

        ' Each axis runs from the origin to half the grid size, which is 0.005, and is passed a
        ' dicke of 0.0002.
        Zeichne_noch_Zwei_Achsen(GL.Width / 2, 0, "x", GL.Thickness * 2)
        Zeichne_noch_Zwei_Achsen(0, GL.Length / 2, "y", GL.Thickness * 2)

    End Sub

    ''' <summary>
    ''' Draws one axis line from the origin to (x, y, 0). Achse "x" is red and "y" is green, and any
    ''' other value leaves Fill unset.
    ''' </summary>
    Private Sub Zeichne_noch_Zwei_Achsen(x As Double, y As Double, Achse As String, dicke As Double)


        Dim TV As New TubeVisual3D()
        If Achse = "x" Then
            TV.Fill = Brushes.Red

        End If
        If Achse = "y" Then
            TV.Fill = Brushes.Green

        End If

        Dim _path As New Point3DCollection()
        Dim _point As New Point3D
        _point.X = 0
        _point.Y = 0
        _point.Z = 0
        _path.Add(_point)
        _point.X = x
        _point.Y = y
        _point.Z = 0
        _path.Add(_point)

        ' The diameter is twice dicke, so a grid thickness of 0.0001 gives an axis tube 0.0004
        ' thick.
        TV.Diameter = dicke * 2
        TV.ThetaDiv = 8
        TV.Path = _path
        TV.IsPathClosed = False

        my_view_Kabel_Geometrie.Children.Add(TV)


    End Sub
#End Region

#Region "Geometriekabelzeichnung"
    ''' <summary>
    ''' Draws a solid gold conductor as a cylinder of diameter durchmesser, extruded 0.1 along z
    ''' from z=0. Seen from above, it appears as a filled disk at (x, y).
    ''' </summary>
    Public Sub Zeichne_einen_Leiter_2D(x As Double, y As Double, durchmesser As Double)

        Dim _builder_leiter As New MeshBuilder(True, True)

        Dim _start As New Point3D
        _start.X = x
        _start.Y = y
        _start.Z = 0

        Dim _ende As New Point3D
        _ende.X = x
        _ende.Y = y
        _ende.Z = 0.1

        _builder_leiter.AddPipe(_start, _ende, 0, durchmesser, 36)

        Dim _group_3d_modelle_leiter As New Model3DGroup

        Dim _model_3_d_leiter As New GeometryModel3D
        _model_3_d_leiter.Material = MaterialHelper.CreateMaterial(System.Windows.Media.Colors.Gold)
        _model_3_d_leiter.Geometry = _builder_leiter.ToMesh()

        _group_3d_modelle_leiter.Children.Add(_model_3_d_leiter)

        Dim _model_visual3d_leiter As New ModelVisual3D
        _model_visual3d_leiter.Content = _group_3d_modelle_leiter
        my_view_Kabel_Geometrie.Children.Add(_model_visual3d_leiter)

    End Sub

    ''' <summary>
    ''' Draws a forest-green ring from innen_durchmesser to aussen_durchmesser, with the same 0.1
    ''' height as the conductor. When innen_durchmesser equals a conductor's diameter at the same
    ''' (x, y), the ring fits directly around it.
    ''' </summary>
    Public Sub Zeichne_einen_Isolator_für_den_Leiter_2D(x As Double, y As Double, innen_durchmesser As Double, aussen_durchmesser As Double)

        Dim _builder_isolator As New MeshBuilder(True, True)

        Dim _start As New Point3D
        _start.X = x
        _start.Y = y
        _start.Z = 0

        Dim _ende As New Point3D
        _ende.X = x
        _ende.Y = y
        _ende.Z = 0.1

        _builder_isolator.AddPipe(_start, _ende, innen_durchmesser, aussen_durchmesser, 36)

        Dim _group_3d_modelle_isolator As New Model3DGroup

        Dim _model_3_d_isolator As New GeometryModel3D
        _model_3_d_isolator.Material = MaterialHelper.CreateMaterial(System.Windows.Media.Colors.ForestGreen)
        _model_3_d_isolator.Geometry = _builder_isolator.ToMesh()

        _group_3d_modelle_isolator.Children.Add(_model_3_d_isolator)

        Dim _model_visual3d_isolator As New ModelVisual3D
        _model_visual3d_isolator.Content = _group_3d_modelle_isolator
        my_view_Kabel_Geometrie.Children.Add(_model_visual3d_isolator)

    End Sub


#End Region


End Class
