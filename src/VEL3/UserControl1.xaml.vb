Imports HelixToolkit
Imports HelixToolkit.Wpf
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Media.Media3D
Imports Microsoft.Win32
Imports System.Windows.Media
Partial Public Class UserControl1
    ''' <summary>
    ''' These six GeometryModel3D fields serve only as holders of a Material assigned in
    ''' UserControl1_Loaded. The hover and click handlers test state with Is, a reference
    ''' comparison, so a model must be given exactly these Material instances; a new material of
    ''' equal colour would not be recognized as final, hover or selected.
    ''' </summary>
    Public vorschau_farbe As New GeometryModel3D
    Public Endgültig_farbe As New GeometryModel3D
    Public Maus_Over_farbe As New GeometryModel3D
    Public select_Model_Material As New GeometryModel3D
    Public Punkt_Deaktiv_farbe As New GeometryModel3D
    Public Punkt_Aktiv_farbe As New GeometryModel3D
    ''' <summary>
    ''' Flips on each click on a point marker: False means the next click fills the start
    ''' coordinates, True means it fills the end coordinates.
    ''' </summary>
    Public erster_klick As Boolean
    Public nicht_zoom_Objekte_Quellen() As Integer ' speichert die id von erstellten objekte und Spannungsquellen, welche nicht vergrößert werden sollen
    Public nicht_zoom_Objekte_RLC() As Integer ' speichert die id von erstellten objekte und RLC, welche nicht vergrößert werden sollen
    ''' <summary>
    ''' Slot 0 holds the grid visual's hash, slots 1 and 2 the red X and green Y axis lines; a 0 in
    ''' slot 0 is what Grid_an_aus reads as no grid shown.
    ''' </summary>
    Public GRID_ID(2) As Integer ' sind Objekte vorhanden, welche das grid anzeigen 

    ''' <summary>
    ''' Definition welches Objekt in diesem Modul als Model in Betracht kommt 
    ''' </summary>
    Public Shared ReadOnly objekt_3d_Model_NamenProperty As DependencyProperty = DependencyProperty.Register("objekt_3d_Model_Namen", GetType(String), GetType(Koordinaten.NameModel))
    ''' <summary>
    ''' The start, end and radius properties are set on each final wire's ModelUIElement3D and read
    ''' back by the wire hover handler. Point markers reuse only the three start properties for
    ''' their centre, which is why the point click handler reads start values for both the start and
    ''' the end text boxes.
    ''' </summary>
    Public Shared ReadOnly ModelKoordinaten_x_startProperty As DependencyProperty = DependencyProperty.Register("ModelKoordinaten_x_start", GetType(Double), GetType(Koordinaten.xstart))
    Public Shared ReadOnly ModelKoordinaten_y_startProperty As DependencyProperty = DependencyProperty.Register("ModelKoordinaten_y_start", GetType(Double), GetType(Koordinaten.ystart))
    Public Shared ReadOnly ModelKoordinaten_z_startProperty As DependencyProperty = DependencyProperty.Register("ModelKoordinaten_z_start", GetType(Double), GetType(Koordinaten.zstart))
    Public Shared ReadOnly ModelKoordinaten_x_endeProperty As DependencyProperty = DependencyProperty.Register("ModelKoordinaten_x_ende", GetType(Double), GetType(Koordinaten.xende))
    Public Shared ReadOnly ModelKoordinaten_y_endeProperty As DependencyProperty = DependencyProperty.Register("ModelKoordinaten_y_ende", GetType(Double), GetType(Koordinaten.yende))
    Public Shared ReadOnly ModelKoordinaten_z_endeProperty As DependencyProperty = DependencyProperty.Register("ModelKoordinaten_z_ende", GetType(Double), GetType(Koordinaten.zende))
    Public Shared ReadOnly ModelKoordinaten_aussenradiusProperty As DependencyProperty = DependencyProperty.Register("ModelKoordinaten_aussenradius", GetType(Double), GetType(Koordinaten.radius))
    Public User_Controll_Load As Boolean
    ''' <summary>
    ''' Space restores the fixed default view and clears the subtitle; Escape removes the endpoint
    ''' markers whose container hashes the wire hover handler stored in Punkte.
    ''' </summary>
    Private Sub UserControl1_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.Key = Key.Space Then
            Setzte_Kamera()
            SubTitel_an_aus("")
        End If
        If e.Key = Key.Escape Then
            Loesche_erstellte_Ojekte(Punkte)
        End If
    End Sub

    ''' <summary>
    ''' The materials must be assigned before anything is drawn, because every drawing and hover
    ''' function copies them from these holder fields; afterwards the viewport is reduced to one sun
    ''' light, the grid is forced on and the camera placed.
    ''' </summary>
    Private Sub UserControl1_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        Me.vorschau_farbe.Material = Materials.DarkGray
        Me.Endgültig_farbe.Material = MaterialHelper.CreateMaterial(Color.FromRgb(255, 200, 10))
        Me.Maus_Over_farbe.Material = MaterialHelper.CreateMaterial(Color.FromRgb(255, 255, 170))
        Me.select_Model_Material.Material = MaterialHelper.CreateMaterial(Color.FromRgb(255, 10, 10))
        Me.Punkt_Deaktiv_farbe.Material = Materials.Black
        Me.Punkt_Aktiv_farbe.Material = Materials.Red
        Loesche_gesamten_3D_Container()
        GRID_ID(0) = 0
        Grid_an_aus(True)
        Setzte_Kamera()
    End Sub
    ''' <summary>
    ''' Removes every viewport child, including lights, grid and all drawn objects, then adds one
    ''' SunLight back so the scene stays lit. ZoomExtents(500) animates over 500 ms, and
    ''' Setzte_Kamera then sets the fixed view.
    ''' </summary>
    Sub Loesche_gesamten_3D_Container()
        Me.my_view_3D_Objekte.Children.Clear()
        Dim sonnenLicht As New HelixToolkit.Wpf.SunLight()

        Me.my_view_3D_Objekte.Children.Add(sonnenLicht)
        Me.my_view_3D_Objekte.ZoomExtents(500)
        Setzte_Kamera()
    End Sub
    ''' <summary>
    ''' Draws a final, hoverable and clickable wire. The result is "elementHash/containerHash": the
    ''' first part is the ModelUIElement3D hash that the click handler passes to the tree search,
    ''' and the second is the top-level container hash that the deletion routines match.
    ''' </summary>
    Function zeiche_ein_Wire(Label As String, x_start As Double, y_start As Double, z_start As Double, x_ende As Double, y_ende As Double, z_ende As Double, aussen_radius As Double) As String
        Dim mesh_Builder As New MeshBuilder(True, True)
        Dim Pipe_Start As New Point3D With {.X = x_start, .Y = y_start, .Z = z_start}
        Dim Pipe_Ende As New Point3D With {.X = x_ende, .Y = y_ende, .Z = z_ende}
        ' AddPipe takes diameters, so aussen_radius * 2 makes aussen_radius the pipe's radius:
        ' with 0.01 the pipe is 0.02 across. Inner diameter 0 makes it solid, with 36 segments
        ' around.
        mesh_Builder.AddPipe(Pipe_Start, Pipe_Ende, 0, aussen_radius * 2, 36)
        Dim objekt1 As New GeometryModel3D
        Dim module_3d As New ContainerUIElement3D
        Dim objekt3d As New ModelUIElement3D
        objekt1.Material = Endgültig_farbe.Material
        objekt1.Geometry = mesh_Builder.ToMesh()
        objekt3d.Model = objekt1
        Dim Name_dieses_Model As String = "Kabel"


        ' Storing name, endpoints and radius on the element lets Wire_ContainerElementMouseEnter
        ' rebuild endpoint markers later without any other lookup.
        objekt3d.SetValue(objekt_3d_Model_NamenProperty, Name_dieses_Model)
        objekt3d.SetValue(ModelKoordinaten_x_startProperty, x_start)
        objekt3d.SetValue(ModelKoordinaten_y_startProperty, y_start)
        objekt3d.SetValue(ModelKoordinaten_z_startProperty, z_start)
        objekt3d.SetValue(ModelKoordinaten_x_endeProperty, x_ende)
        objekt3d.SetValue(ModelKoordinaten_y_endeProperty, y_ende)
        objekt3d.SetValue(ModelKoordinaten_z_endeProperty, z_ende)
        objekt3d.SetValue(ModelKoordinaten_aussenradiusProperty, aussen_radius)
        ' MouseEnter and MouseLeave share one handler that toggles between final and hover
        ' material, so each entry and each exit flips the look once.
        AddHandler objekt3d.MouseEnter, AddressOf Wire_ContainerElementMouseEnter
        AddHandler objekt3d.MouseLeave, AddressOf Wire_ContainerElementMouseEnter
        AddHandler objekt3d.MouseLeftButtonDown, AddressOf ContainerElementMouseLeftButtonDowm
        module_3d.Children.Add(objekt3d)
        Me.my_view_3D_Objekte.Children.Add(module_3d)
        Return objekt3d.GetHashCode.ToString & "/" & module_3d.GetHashCode.ToString
    End Function
    ''' <summary>
    ''' Draws the same pipe as zeichne_ein_Wire, but in the preview material and with no handlers or
    ''' stored coordinates, so a preview cannot be hovered or selected. The container hash is built
    ''' as a string and converted to the Integer result.
    ''' </summary>
    Function zeichne_wire_Vorschau(x_start As Double, y_start As Double, z_start As Double, x_ende As Double, y_ende As Double, z_ende As Double, aussen_radius As Double) As Integer
        Dim mesh_Builder As New MeshBuilder(True, True)
        Dim Pipe_Start As New Point3D With {.X = x_start, .Y = y_start, .Z = z_start}
        Dim Pipe_Ende As New Point3D With {.X = x_ende, .Y = y_ende, .Z = z_ende}
        mesh_Builder.AddPipe(Pipe_Start, Pipe_Ende, 0, aussen_radius * 2, 36)
        Dim objekt1 As New GeometryModel3D
        Dim module_3d As New ContainerUIElement3D
        Dim objekt3d As New ModelUIElement3D
        objekt1.Material = vorschau_farbe.Material
        objekt1.Geometry = mesh_Builder.ToMesh()
        objekt3d.Model = objekt1
        module_3d.Children.Add(objekt3d)
        Me.my_view_3D_Objekte.Children.Add(module_3d)
        Return module_3d.GetHashCode.ToString
    End Function

    ''' <summary>
    ''' Toggles the selection of a final wire. A selected wire returns to the hover material,
    ''' because the pointer is on it, and is deselected in the tree by the element's hash. Any other
    ''' state becomes selected and is selected in the tree. Handled stops the click from bubbling
    ''' further.
    ''' </summary>
    Private Sub ContainerElementMouseLeftButtonDowm(sender As Object, e As MouseEventArgs)
        Dim module3D = TryCast(sender, ModelUIElement3D)
        Dim model = TryCast(module3D.Model, GeometryModel3D)

        If model.Material Is select_Model_Material.Material Then
            model.Material = Maus_Over_farbe.Material
            Container_3D.durchsuche_gesamtes_TreeView_nach_HashCode_und_de_selektiere_diesen_Hauptschleife(module3D.GetHashCode)
        Else
            model.Material = select_Model_Material.Material
            Container_3D.durchsuche_gesamtes_TreeView_nach_HashCode_und_selektiere_diesen_Hauptschleife(module3D.GetHashCode)
        End If
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Runs for both MouseEnter and MouseLeave. Final material becomes hover and hover becomes
    ''' final again, while a selected wire matches neither branch, so its selection colour survives
    ''' hovering. Entry also turns RotateAroundMouseDownPoint on and exit turns it off, so a
    ''' rotation begun with the pointer on a wire pivots around the pressed point.
    ''' </summary>
    Private Sub Wire_ContainerElementMouseEnter(sender As Object, e As MouseEventArgs)
        Dim module3D = TryCast(sender, ModelUIElement3D)
        Dim model = TryCast(module3D.Model, GeometryModel3D)

        If model.Material Is Endgültig_farbe.Material Then
            Me.my_view_3D_Objekte.RotateAroundMouseDownPoint = True

            model.Material = Maus_Over_farbe.Material
            ' While the input window is visible, the previous markers are removed and two new ones
            ' are placed at this wire's ends; their container hashes go into Punkte so Escape or
            ' the next hover can delete them.
            If Container_3D_Eingabefenster.Visible Then
                Loesche_erstellte_Ojekte(Punkte)
                ReDim Punkte(0)
                ' Punkte ends with two slots: 0 for the start marker and 1 for the end marker.
                ReDim Punkte(1)
                ' The wire's aussen_radius is passed as the marker radius, and zeichne_einen_Punkt
                ' halves it: for 0.01 the sphere radius is 0.005.
                Punkte(0) = (zeichne_einen_Punkt(module3D.GetValue(ModelKoordinaten_x_startProperty), module3D.GetValue(ModelKoordinaten_y_startProperty), module3D.GetValue(ModelKoordinaten_z_startProperty), module3D.GetValue(ModelKoordinaten_aussenradiusProperty)))
                Punkte(1) = (zeichne_einen_Punkt(module3D.GetValue(ModelKoordinaten_x_endeProperty), module3D.GetValue(ModelKoordinaten_y_endeProperty), module3D.GetValue(ModelKoordinaten_z_endeProperty), module3D.GetValue(ModelKoordinaten_aussenradiusProperty)))
            End If
        ElseIf model.Material Is Maus_Over_farbe.Material Then
            Me.my_view_3D_Objekte.RotateAroundMouseDownPoint = False
            model.Material = Endgültig_farbe.Material
        End If
        e.Handled = True
    End Sub
    ''' <summary>
    ''' Draws a clickable sphere marker of radius radius / 2 with 20 by 10 divisions in the inactive
    ''' material, stores only its centre in the start properties, and returns the container hash the
    ''' deletion routines match.
    ''' </summary>
    Function zeichne_einen_Punkt(x As Double, y As Double, z As Double, radius As Double) As Integer
        Dim mesh_Builder As New MeshBuilder(True, True)
        Dim Kugel_Punkt As New Point3D With {.X = x, .Y = y, .Z = z}
        mesh_Builder.AddSphere(Kugel_Punkt, radius / 2, 20, 10)
        Dim objekt1 As New GeometryModel3D
        Dim module_3d As New ContainerUIElement3D
        Dim objekt3d As New ModelUIElement3D

        objekt3d.SetValue(ModelKoordinaten_x_startProperty, x)
        objekt3d.SetValue(ModelKoordinaten_y_startProperty, y)
        objekt3d.SetValue(ModelKoordinaten_z_startProperty, z)
        objekt1.Material = Punkt_Deaktiv_farbe.Material
        objekt1.Geometry = mesh_Builder.ToMesh(True)
        objekt3d.Model = objekt1
        ' Hover alternates the marker between active and inactive material; a click copies its
        ' centre into the input window.
        AddHandler objekt3d.MouseEnter, AddressOf Punkt_ContainerElementMouseEnter
        AddHandler objekt3d.MouseLeave, AddressOf Punkt_ContainerElementMouseEnter
        AddHandler objekt3d.MouseLeftButtonDown, AddressOf Punkt_ContainerElementMouseLeftButtonDown
        module_3d.Children.Add(objekt3d)
        Me.my_view_3D_Objekte.Children.Add(module_3d)
        Return module_3d.GetHashCode
    End Function
    ''' <summary>
    ''' Shared by MouseEnter and MouseLeave. Any material other than the active one becomes active,
    ''' and the active one, which Loaded set to Materials.Red, turns inactive again, so entry and
    ''' exit alternate the marker's colour.
    ''' </summary>
    Private Sub Punkt_ContainerElementMouseEnter(sender As Object, e As MouseEventArgs)
        Dim module3D = TryCast(sender, ModelUIElement3D)
        Dim model = TryCast(module3D.Model, GeometryModel3D)

        If model.Material IsNot Punkt_Aktiv_farbe.Material Then
            model.Material = Punkt_Aktiv_farbe.Material
        ElseIf model.Material Is Materials.Red Then
            model.Material = Punkt_Deaktiv_farbe.Material
        End If
        e.Handled = True
    End Sub
    ''' <summary>
    ''' Fills the input window from two successive marker clicks. The first writes the marker centre
    ''' into the start boxes of the form named by the window title, the second into the end boxes,
    ''' and erster_klick flips after each. A title matching none of the four cases fills no boxes
    ''' but still flips erster_klick and moves the picture box.
    ''' </summary>
    Private Sub Punkt_ContainerElementMouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        Dim module3D = TryCast(sender, ModelUIElement3D)

        If erster_klick = False Then
            ' After a first click the picture box sits at left 210, top 138; after a second click
            ' it sits at left 210, top 50.
            Container_3D_Eingabefenster.Container_3D_Eingabefenster_PictureBox.Top = 138
            Container_3D_Eingabefenster.Container_3D_Eingabefenster_PictureBox.Left = 210
            Select Case Container_3D_Eingabefenster.Text
                Case "Erstelle Wire"
                    ' The Double values reach Text through Visual Basic's implicit conversion,
                    ' which formats them with the current culture.
                    Container_3D_Eingabefenster.wire_x_start_TextBox.Text = module3D.GetValue(ModelKoordinaten_x_startProperty)
                    Container_3D_Eingabefenster.wire_y_start_TextBox.Text = module3D.GetValue(ModelKoordinaten_y_startProperty)
                    Container_3D_Eingabefenster.wire_z_start_TextBox.Text = module3D.GetValue(ModelKoordinaten_z_startProperty)
                Case "Erstelle Spannungsquelle"
                    Container_3D_Eingabefenster.Spannungsquelle_x_start_TextBox.Text = module3D.GetValue(ModelKoordinaten_x_startProperty)
                    Container_3D_Eingabefenster.Spannungsquelle_y_start_TextBox.Text = module3D.GetValue(ModelKoordinaten_y_startProperty)
                    Container_3D_Eingabefenster.Spannungsquelle_z_start_TextBox.Text = module3D.GetValue(ModelKoordinaten_z_startProperty)
                Case "Erstelle RLC Seriel"
                    Container_3D_Eingabefenster.RLC_Ser_x_start_TextBox.Text = module3D.GetValue(ModelKoordinaten_x_startProperty)
                    Container_3D_Eingabefenster.RLC_Ser_y_start_TextBox.Text = module3D.GetValue(ModelKoordinaten_y_startProperty)
                    Container_3D_Eingabefenster.RLC_Ser_z_start_TextBox.Text = module3D.GetValue(ModelKoordinaten_z_startProperty)
                Case "Erstelle RLC Parallel"
                    Container_3D_Eingabefenster.RLC_Par_x_start_TextBox.Text = module3D.GetValue(ModelKoordinaten_x_startProperty)
                    Container_3D_Eingabefenster.RLC_Par_y_start_TextBox.Text = module3D.GetValue(ModelKoordinaten_y_startProperty)
                    Container_3D_Eingabefenster.RLC_Par_z_start_TextBox.Text = module3D.GetValue(ModelKoordinaten_z_startProperty)
            End Select
            erster_klick = True
        Else
            Container_3D_Eingabefenster.Container_3D_Eingabefenster_PictureBox.Top = 50
            Container_3D_Eingabefenster.Container_3D_Eingabefenster_PictureBox.Left = 210
            Select Case Container_3D_Eingabefenster.Text
                Case "Erstelle Wire"
                    Container_3D_Eingabefenster.wire_x_ende_TextBox.Text = module3D.GetValue(ModelKoordinaten_x_startProperty)
                    Container_3D_Eingabefenster.wire_y_ende_TextBox.Text = module3D.GetValue(ModelKoordinaten_y_startProperty)
                    Container_3D_Eingabefenster.wire_z_ende_TextBox.Text = module3D.GetValue(ModelKoordinaten_z_startProperty)
                Case "Erstelle Spannungsquelle"
                    Container_3D_Eingabefenster.Spannungsquelle_x_ende_TextBox.Text = module3D.GetValue(ModelKoordinaten_x_startProperty)
                    Container_3D_Eingabefenster.Spannungsquelle_y_ende_TextBox.Text = module3D.GetValue(ModelKoordinaten_y_startProperty)
                    Container_3D_Eingabefenster.Spannungsquelle_z_ende_TextBox.Text = module3D.GetValue(ModelKoordinaten_z_startProperty)
                Case "Erstelle RLC Seriel"
                    Container_3D_Eingabefenster.RLC_Ser_x_ende_TextBox.Text = module3D.GetValue(ModelKoordinaten_x_startProperty)
                    Container_3D_Eingabefenster.RLC_Ser_y_ende_TextBox.Text = module3D.GetValue(ModelKoordinaten_y_startProperty)
                    Container_3D_Eingabefenster.RLC_Ser_z_ende_TextBox.Text = module3D.GetValue(ModelKoordinaten_z_startProperty)
                Case "Erstelle RLC Parallel"
                    Container_3D_Eingabefenster.RLC_Par_x_ende_TextBox.Text = module3D.GetValue(ModelKoordinaten_x_startProperty)
                    Container_3D_Eingabefenster.RLC_Par_y_ende_TextBox.Text = module3D.GetValue(ModelKoordinaten_y_startProperty)
                    Container_3D_Eingabefenster.RLC_Par_z_ende_TextBox.Text = module3D.GetValue(ModelKoordinaten_z_startProperty)
            End Select
            erster_klick = False
        End If
    End Sub

    ''' <summary>
    ''' Draws an RLC element as a green body pipe around the middle of the segment plus a thin blue
    ''' pipe along the whole segment, both in one Model3DGroup inside one ModelVisual3D. Nothing is
    ''' clickable, and the "0/" prefix keeps the "first/containerHash" form of zeichne_ein_Wire, so
    ''' callers read the container hash from index 1 here too.
    ''' </summary>
    Function zeichne_ein_RLC(label As String, x_start As Double, y_start As Double, z_start As Double, x_ende As Double, y_ende As Double, z_ende As Double) As String
        Dim radius_pfeilspitze As Double = 0.05
        Dim radius_pfeilspitze_aenderung As Double
        ' The body diameter scales with the length of the camera's LookDirection and is clamped to
        ' 0.005 through 0.05. The default LookDirection (-4,7,-4) has length 9, giving 0.05 * 0.9
        ' = 0.045; length 2 gives 0.01, length 0.5 gives 0.0025 raised to 0.005, and length 20
        ' gives 0.1 cut to 0.05.
        radius_pfeilspitze_aenderung = radius_pfeilspitze * (Me.my_view_3D_Objekte.Camera.LookDirection.Length / 10)
        If radius_pfeilspitze_aenderung >= radius_pfeilspitze Then radius_pfeilspitze_aenderung = radius_pfeilspitze
        If radius_pfeilspitze_aenderung < radius_pfeilspitze / 10 Then radius_pfeilspitze_aenderung = radius_pfeilspitze / 10
        Dim mesh_Builder As New MeshBuilder(False, False)
        ' The body runs between the midpoint plus and minus a fifth of the span, that is from 0.3
        ' to 0.7 of the way: from (0,0,0) to (1,0,0) it covers x = 0.3 to 0.7.
        Dim Kugel_Punkt As New Point3D With {.X = x_start + ((x_ende - x_start) / 2) + ((x_ende - x_start) / 5), .Y = y_start + ((y_ende - y_start) / 2) + ((y_ende - y_start) / 5), .Z = z_start + ((z_ende - z_start) / 2) + ((z_ende - z_start) / 5)}
        Dim Kugel_Punkt2 As New Point3D With {.X = x_start + ((x_ende - x_start) / 2) - ((x_ende - x_start) / 5), .Y = y_start + ((y_ende - y_start) / 2) - ((y_ende - y_start) / 5), .Z = z_start + ((z_ende - z_start) / 2) - ((z_ende - z_start) / 5)}
        mesh_Builder.AddPipe(Kugel_Punkt, Kugel_Punkt2, 0, radius_pfeilspitze_aenderung, 36)
        Dim Model As New Model3DGroup
        Dim objekt1 As New GeometryModel3D
        objekt1.Material = Materials.Green
        objekt1.Geometry = mesh_Builder.ToMesh
        Model.Children.Add(objekt1)
        Dim module_3d As New ModelVisual3D
        module_3d.Content = Model

        Dim objekt2 As New GeometryModel3D
        Dim meshBuilder2 As New MeshBuilder(False, False)
        Dim Kugel2_Punkt As New Point3D With {.X = x_start, .Y = y_start, .Z = z_start}
        Dim Kugel2_Punkt2 As New Point3D With {.X = x_ende, .Y = y_ende, .Z = z_ende}
        ' The connecting pipe is a tenth of the body diameter: 0.0045 with the default camera.
        meshBuilder2.AddPipe(Kugel2_Punkt, Kugel2_Punkt2, 0, radius_pfeilspitze_aenderung / 10, 36)
        objekt2.Material = Materials.Blue
        objekt2.Geometry = meshBuilder2.ToMesh(False)
        Model.Children.Add(objekt2)
        module_3d.Content = Model

        Me.my_view_3D_Objekte.Children.Add(module_3d)
        Return "0/" & module_3d.GetHashCode

    End Function
    ''' <summary>
    ''' Same geometry as zeichne_ein_RLC in the preview material, returning the bare container hash.
    ''' Only the upper cap of 0.05 is applied here, so a LookDirection length of 0.5 gives a body of
    ''' 0.0025, where the final version uses 0.005.
    ''' </summary>
    Function zeichne_ein_RLC_Vorschau(x_start As Double, y_start As Double, z_start As Double, x_ende As Double, y_ende As Double, z_ende As Double) As Integer
        Dim radius_pfeilspitze As Double = 0.05
        Dim radius_pfeilspitze_aenderung As Double
        radius_pfeilspitze_aenderung = radius_pfeilspitze * (Me.my_view_3D_Objekte.Camera.LookDirection.Length / 10)
        If radius_pfeilspitze_aenderung >= 0.05 Then radius_pfeilspitze_aenderung = 0.05
        Dim mesh_Builder As New MeshBuilder(False, False)
        Dim Kugel_Punkt As New Point3D With {.X = x_start + ((x_ende - x_start) / 2) + ((x_ende - x_start) / 5), .Y = y_start + ((y_ende - y_start) / 2) + ((y_ende - y_start) / 5), .Z = z_start + ((z_ende - z_start) / 2) + ((z_ende - z_start) / 5)}
        Dim Kugel_Punkt2 As New Point3D With {.X = x_start + ((x_ende - x_start) / 2) - ((x_ende - x_start) / 5), .Y = y_start + ((y_ende - y_start) / 2) - ((y_ende - y_start) / 5), .Z = z_start + ((z_ende - z_start) / 2) - ((z_ende - z_start) / 5)}
        mesh_Builder.AddPipe(Kugel_Punkt, Kugel_Punkt2, 0, radius_pfeilspitze_aenderung, 36)
        Dim Model As New Model3DGroup
        Dim objekt1 As New GeometryModel3D
        objekt1.Material = vorschau_farbe.Material
        objekt1.Geometry = mesh_Builder.ToMesh
        Model.Children.Add(objekt1)
        Dim module_3d As New ModelVisual3D
        module_3d.Content = Model

        Dim objekt2 As New GeometryModel3D
        Dim meshBuilder2 As New MeshBuilder(False, False)
        Dim Kugel2_Punkt As New Point3D With {.X = x_start, .Y = y_start, .Z = z_start}
        Dim Kugel2_Punkt2 As New Point3D With {.X = x_ende, .Y = y_ende, .Z = z_ende}
        meshBuilder2.AddPipe(Kugel2_Punkt, Kugel2_Punkt2, 0, radius_pfeilspitze_aenderung / 10, 36)
        objekt2.Material = vorschau_farbe.Material
        objekt2.Geometry = meshBuilder2.ToMesh(False)
        Model.Children.Add(objekt2)
        module_3d.Content = Model

        Me.my_view_3D_Objekte.Children.Add(module_3d)
        Return module_3d.GetHashCode

    End Function

    ''' <summary>
    ''' Draws a current source as two red spheres straddling the midpoint plus a thin blue pipe
    ''' along the whole segment, and returns "0/" plus the container hash. The clamped size, between
    ''' 0.0025 and 0.025, serves both as the sphere radius and as the offset fraction along the
    ''' segment.
    ''' </summary>
    Function zeichne_eine_StromQuelle(label As String, x_start As Double, y_start As Double, z_start As Double, x_ende As Double, y_ende As Double, z_ende As Double) As String
        Dim radius_pfeilspitze As Double = 0.025
        Dim radius_pfeilspitze_aenderung As Double
        radius_pfeilspitze_aenderung = radius_pfeilspitze * (Me.my_view_3D_Objekte.Camera.LookDirection.Length / 10)
        If radius_pfeilspitze_aenderung >= radius_pfeilspitze Then radius_pfeilspitze_aenderung = radius_pfeilspitze
        If radius_pfeilspitze_aenderung < radius_pfeilspitze / 10 Then radius_pfeilspitze_aenderung = radius_pfeilspitze / 10
        Dim mesh_Builder As New MeshBuilder(False, False)
        ' The sphere centres sit at fractions 0.5 - r and 0.5 + r of the segment. With the default
        ' camera r = 0.025 * 0.9 = 0.0225, so on a segment from x = 0 to x = 2 the centres are at
        ' 0.955 and 1.045.
        Dim Kugel_Punkt As New Point3D With {.X = x_start + ((x_ende - x_start) * (0.5 - radius_pfeilspitze_aenderung)), .Y = y_start + ((y_ende - y_start) * (0.5 - radius_pfeilspitze_aenderung)), .Z = z_start + ((z_ende - z_start) * (0.5 - radius_pfeilspitze_aenderung))}
        mesh_Builder.AddSphere(Kugel_Punkt, radius_pfeilspitze_aenderung, 20, 20)
        Dim Model As New Model3DGroup
        Dim objekt1 As New GeometryModel3D
        objekt1.Material = Materials.Red
        objekt1.Geometry = mesh_Builder.ToMesh
        Model.Children.Add(objekt1)
        Dim Kugel_Punkt2 As New Point3D With {.X = x_start + ((x_ende - x_start) * (0.5 + radius_pfeilspitze_aenderung)), .Y = y_start + ((y_ende - y_start) * (0.5 + radius_pfeilspitze_aenderung)), .Z = z_start + ((z_ende - z_start) * (0.5 + radius_pfeilspitze_aenderung))}
        ' The builder still holds the first sphere, so the second ToMesh yields one mesh
        ' containing both spheres, which replaces objekt1's geometry.
        mesh_Builder.AddSphere(Kugel_Punkt2, radius_pfeilspitze_aenderung, 20, 20)
        objekt1.Geometry = mesh_Builder.ToMesh()
        Model.Children.Add(objekt1)
        Dim module_3d As New ModelVisual3D
        module_3d.Content = Model

        Dim objekt2 As New GeometryModel3D
        Dim meshBuilder2 As New MeshBuilder(False, False)
        Dim Kugel2_Punkt As New Point3D With {.X = x_start, .Y = y_start, .Z = z_start}
        Dim Kugel2_Punkt2 As New Point3D With {.X = x_ende, .Y = y_ende, .Z = z_ende}
        ' The connecting pipe is a tenth of r: 0.00225 with the default camera.
        meshBuilder2.AddPipe(Kugel2_Punkt, Kugel2_Punkt2, 0, radius_pfeilspitze_aenderung / 10, 36)
        objekt2.Material = Materials.Blue
        objekt2.Geometry = meshBuilder2.ToMesh(False)
        Model.Children.Add(objekt2)
        module_3d.Content = Model

        Me.my_view_3D_Objekte.Children.Add(module_3d)
        Return "0/" & module_3d.GetHashCode

    End Function
    ''' <summary>
    ''' Same construction as zeichne_eine_StromQuelle in the preview material, returning the bare
    ''' container hash; both clamps apply, as in the final version.
    ''' </summary>
    Function zeichne_eine_StromQuelle_Vorschau(x_start As Double, y_start As Double, z_start As Double, x_ende As Double, y_ende As Double, z_ende As Double) As Integer
        Dim radius_pfeilspitze As Double = 0.025
        Dim radius_pfeilspitze_aenderung As Double
        radius_pfeilspitze_aenderung = radius_pfeilspitze * (Me.my_view_3D_Objekte.Camera.LookDirection.Length / 10)
        If radius_pfeilspitze_aenderung >= radius_pfeilspitze Then radius_pfeilspitze_aenderung = radius_pfeilspitze
        If radius_pfeilspitze_aenderung < radius_pfeilspitze / 10 Then radius_pfeilspitze_aenderung = radius_pfeilspitze / 10
        Dim mesh_Builder As New MeshBuilder(False, False)
        Dim Kugel_Punkt As New Point3D With {.X = x_start + ((x_ende - x_start) * (0.5 - radius_pfeilspitze_aenderung)), .Y = y_start + ((y_ende - y_start) * (0.5 - radius_pfeilspitze_aenderung)), .Z = z_start + ((z_ende - z_start) * (0.5 - radius_pfeilspitze_aenderung))}
        mesh_Builder.AddSphere(Kugel_Punkt, radius_pfeilspitze_aenderung, 20, 20)
        Dim Model As New Model3DGroup
        Dim objekt1 As New GeometryModel3D
        objekt1.Material = vorschau_farbe.Material
        objekt1.Geometry = mesh_Builder.ToMesh
        Model.Children.Add(objekt1)
        Dim Kugel_Punkt2 As New Point3D With {.X = x_start + ((x_ende - x_start) * (0.5 + radius_pfeilspitze_aenderung)), .Y = y_start + ((y_ende - y_start) * (0.5 + radius_pfeilspitze_aenderung)), .Z = z_start + ((z_ende - z_start) * (0.5 + radius_pfeilspitze_aenderung))}
        mesh_Builder.AddSphere(Kugel_Punkt2, radius_pfeilspitze_aenderung, 20, 20)
        objekt1.Material = vorschau_farbe.Material
        objekt1.Geometry = mesh_Builder.ToMesh()
        Model.Children.Add(objekt1)
        Dim module_3d As New ModelVisual3D
        module_3d.Content = Model

        Dim objekt2 As New GeometryModel3D
        Dim meshBuilder2 As New MeshBuilder(False, False)
        Dim Kugel2_Punkt As New Point3D With {.X = x_start, .Y = y_start, .Z = z_start}
        Dim Kugel2_Punkt2 As New Point3D With {.X = x_ende, .Y = y_ende, .Z = z_ende}
        meshBuilder2.AddPipe(Kugel2_Punkt, Kugel2_Punkt2, 0, radius_pfeilspitze_aenderung / 10, 36)
        objekt2.Material = vorschau_farbe.Material
        objekt2.Geometry = meshBuilder2.ToMesh(False)
        Model.Children.Add(objekt2)
        module_3d.Content = Model

        Me.my_view_3D_Objekte.Children.Add(module_3d)
        Return module_3d.GetHashCode

    End Function
    ''' <summary>
    ''' Draws a voltage source as one red sphere at the exact midpoint plus the thin blue segment
    ''' pipe. The size starts from 0.035 and is clamped to 0.0035 through 0.035, giving 0.0315 with
    ''' the default camera, and the pipe diameter is a tenth of that.
    ''' </summary>
    Function zeichne_eine_SpannungsQuelle(label As String, x_start As Double, y_start As Double, z_start As Double, x_ende As Double, y_ende As Double, z_ende As Double) As String
        Dim radius_pfeilspitze As Double = 0.035
        Dim radius_pfeilspitze_aenderung As Double
        radius_pfeilspitze_aenderung = radius_pfeilspitze * (Me.my_view_3D_Objekte.Camera.LookDirection.Length / 10)
        If radius_pfeilspitze_aenderung >= radius_pfeilspitze Then radius_pfeilspitze_aenderung = radius_pfeilspitze
        If radius_pfeilspitze_aenderung < radius_pfeilspitze / 10 Then radius_pfeilspitze_aenderung = radius_pfeilspitze / 10
        Dim mesh_Builder As New MeshBuilder(False, False)
        Dim Kugel_Punkt As New Point3D With {.X = x_start + ((x_ende - x_start) / 2), .Y = y_start + ((y_ende - y_start) / 2), .Z = z_start + ((z_ende - z_start) / 2)}
        mesh_Builder.AddSphere(Kugel_Punkt, radius_pfeilspitze_aenderung, 20, 20)
        Dim Model As New Model3DGroup
        Dim objekt1 As New GeometryModel3D
        objekt1.Material = Materials.Red
        objekt1.Geometry = mesh_Builder.ToMesh
        Model.Children.Add(objekt1)
        Dim module_3d As New ModelVisual3D
        module_3d.Content = Model

        Dim objekt2 As New GeometryModel3D
        Dim meshBuilder2 As New MeshBuilder(False, False)
        Dim Kugel2_Punkt As New Point3D With {.X = x_start, .Y = y_start, .Z = z_start}
        Dim Kugel2_Punkt2 As New Point3D With {.X = x_ende, .Y = y_ende, .Z = z_ende}
        meshBuilder2.AddPipe(Kugel2_Punkt, Kugel2_Punkt2, 0, radius_pfeilspitze_aenderung / 10, 36)
        objekt2.Material = Materials.Blue
        objekt2.Geometry = meshBuilder2.ToMesh(False)
        Model.Children.Add(objekt2)
        module_3d.Content = Model

        Me.my_view_3D_Objekte.Children.Add(module_3d)
        Return "0/" & module_3d.GetHashCode

    End Function
    ''' <summary>
    ''' Same construction as zeichne_eine_SpannungsQuelle in the preview material, returning the
    ''' bare container hash.
    ''' </summary>
    Function zeichne_eine_SpannungsQuelle_Vorschau(x_start As Double, y_start As Double, z_start As Double, x_ende As Double, y_ende As Double, z_ende As Double) As Integer
        Dim radius_pfeilspitze As Double = 0.035
        Dim radius_pfeilspitze_aenderung As Double
        radius_pfeilspitze_aenderung = radius_pfeilspitze * (Me.my_view_3D_Objekte.Camera.LookDirection.Length / 10)
        If radius_pfeilspitze_aenderung >= radius_pfeilspitze Then radius_pfeilspitze_aenderung = radius_pfeilspitze
        If radius_pfeilspitze_aenderung < radius_pfeilspitze / 10 Then radius_pfeilspitze_aenderung = radius_pfeilspitze / 10
        Dim mesh_Builder As New MeshBuilder(False, False)
        Dim Kugel_Punkt As New Point3D With {.X = x_start + ((x_ende - x_start) / 2), .Y = y_start + ((y_ende - y_start) / 2), .Z = z_start + ((z_ende - z_start) / 2)}
        mesh_Builder.AddSphere(Kugel_Punkt, radius_pfeilspitze_aenderung, 20, 20)
        Dim Model As New Model3DGroup
        Dim objekt1 As New GeometryModel3D
        objekt1.Material = vorschau_farbe.Material
        objekt1.Geometry = mesh_Builder.ToMesh
        Model.Children.Add(objekt1)
        Dim module_3d As New ModelVisual3D
        module_3d.Content = Model

        Dim objekt2 As New GeometryModel3D
        Dim meshBuilder2 As New MeshBuilder(False, False)
        Dim Kugel2_Punkt As New Point3D With {.X = x_start, .Y = y_start, .Z = z_start}
        Dim Kugel2_Punkt2 As New Point3D With {.X = x_ende, .Y = y_ende, .Z = z_ende}
        meshBuilder2.AddPipe(Kugel2_Punkt, Kugel2_Punkt2, 0, radius_pfeilspitze_aenderung / 10, 36)
        objekt2.Material = vorschau_farbe.Material
        objekt2.Geometry = meshBuilder2.ToMesh(False)
        Model.Children.Add(objekt2)
        module_3d.Content = Model

        Me.my_view_3D_Objekte.Children.Add(module_3d)
        Return module_3d.GetHashCode

    End Function

    ''' <summary>
    ''' Removes every viewport child whose hash equals any element of Objekte. RemoveAt shifts later
    ''' children down and the For bound was fixed at the start, so each removal restarts the scan
    ''' from the top; the method ends after a full pass finds no match. Nothing exits at once, an
    ''' empty array removes nothing, and entries without a matching child are ignored.
    ''' </summary>
    Public Sub Loesche_erstellte_Ojekte(Objekte As Array)
        Dim new3dobject As New ModelVisual3D
        Dim i As Integer
        Dim i2 As Integer
        If IsNothing(Objekte) = True Then Exit Sub
LoopTop:

        For i = 0 To Me.my_view_3D_Objekte.Children.Count - 1
            For i2 = 0 To Objekte.Length - 1
                If Objekte(i2) = Me.my_view_3D_Objekte.Children(i).GetHashCode Then
                    Me.my_view_3D_Objekte.Children.RemoveAt(i)
                    GoTo LoopTop
                End If
            Next i2
        Next i

    End Sub
    ''' <summary>
    ''' Removes only the first viewport child whose hash equals Objekt and then stops; if nothing
    ''' matches, nothing happens.
    ''' </summary>
    Public Sub Loesche_ein_erstelltes_Ojekt(Objekt As Integer)
        Dim new3dobject As New ModelVisual3D
        Dim i As Integer
        If IsNothing(Objekt) = True Then Exit Sub

        For i = 0 To Me.my_view_3D_Objekte.Children.Count - 1
            If Objekt = Me.my_view_3D_Objekte.Children(i).GetHashCode Then
                Me.my_view_3D_Objekte.Children.RemoveAt(i)
                Exit Sub
            End If

        Next i
    End Sub
    ''' <summary>
    ''' Redraws every source and RLC glyph on each wheel turn, so their camera-dependent sizes
    ''' follow the zoom. Each tree node's tag holds the "first/containerHash" string from its
    ''' drawing function; index 1 picks the visual to delete, and the string returned by the redraw
    ''' replaces the tag, so the next wheel turn finds the new visual.
    ''' </summary>
    Private Sub my_view_3D_Objekte_PreviewMouseWheel(sender As Object, e As MouseWheelEventArgs) Handles my_view_3D_Objekte.PreviewMouseWheel
        Dim Trennzeichen() As String = {","}

        For Each myNode In Container_3D.TreeView_3D.Nodes(Treeview_3D_Quellen).Nodes
            Dim daten() As String = myNode.tag.split("/")

            Loesche_ein_erstelltes_Ojekt(CInt(daten(1)))
            ' Node names are comma-separated: field 1 is the source type, and fields 3 to 8 are
            ' start x, y, z and end x, y, z. RemoveEmptyEntries drops empty fields, so an empty
            ' field before them shifts these indices. The strings become Double through implicit
            ' conversion with the current culture.
            Dim neue_daten() As String = myNode.name.Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)
            Dim x_start As Double = neue_daten(3)
            Dim y_start As Double = neue_daten(4)
            Dim z_start As Double = neue_daten(5)
            Dim x_ende As Double = neue_daten(6)
            Dim y_ende As Double = neue_daten(7)
            Dim z_ende As Double = neue_daten(8)
            ' A source node whose type is neither "Spannung" nor "Strom" is deleted above but not
            ' redrawn, and its tag keeps the old hash.
            If neue_daten(1) = "Spannung" Then myNode.tag = zeichne_eine_SpannungsQuelle("", x_start, y_start, z_start, x_ende, y_ende, z_ende)
            If neue_daten(1) = "Strom" Then myNode.tag = zeichne_eine_StromQuelle("", x_start, y_start, z_start, x_ende, y_ende, z_ende)
        Next

        For Each myNode In Container_3D.TreeView_3D.Nodes(Treeview_3D_RLC).Nodes
            Dim daten() As String = myNode.tag.split("/")

            Loesche_ein_erstelltes_Ojekt(CInt(daten(1)))
            Dim neue_daten() As String = myNode.name.Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)
            Dim x_start As Double = neue_daten(3)
            Dim y_start As Double = neue_daten(4)
            Dim z_start As Double = neue_daten(5)
            Dim x_ende As Double = neue_daten(6)
            Dim y_ende As Double = neue_daten(7)
            Dim z_ende As Double = neue_daten(8)

            ' Every RLC node is redrawn with zeichne_ein_RLC, whatever its type field holds.
            myNode.tag = zeichne_ein_RLC("", x_start, y_start, z_start, x_ende, y_ende, z_ende)

        Next
    End Sub
    ''' <summary>
    ''' An empty string clears the subtitle, as the Space key does.
    ''' </summary>
    Sub SubTitel_an_aus(Angezeigter_String As String)
        Me.my_view_3D_Objekte.SubTitle = Angezeigter_String
    End Sub
    ''' <summary>
    ''' With True, the grid and axis lines are removed and rebuilt whatever their state. With False
    ''' the call toggles: when GRID_ID(0) is 0 a grid is built, otherwise the existing grid is
    ''' removed and slot 0 reset to 0.
    ''' </summary>
    Sub Grid_an_aus(immer_Einschalten As Boolean)
        If immer_Einschalten = True Then

            Loesche_erstellte_Ojekte(GRID_ID)
            GRID_ID(0) = 0
        End If

        If GRID_ID(0) = 0 Then

            Loesche_erstellte_Ojekte(GRID_ID)
            Dim Grid As New GridLinesVisual3D
            ' The grid is 5 by 5, with major lines every 0.25 and minor lines every 0.125. The
            ' axis lines use Thickness 0.005 as their diameter and run from the origin to 2.5,
            ' half the width, along +X in red and along +Y in green.
            Grid.Width = 5
            Grid.Length = 5
            Grid.MajorDistance = 0.25
            Grid.MinorDistance = 0.125
            Grid.Thickness = 0.005
            Me.my_view_3D_Objekte.Children.Add(Grid)
            GRID_ID(0) = Grid.GetHashCode
            GRID_ID(1) = XY_Striche(0, 0, 0, Grid.Width / 2, 0, 0, Grid.Thickness, "Rot")
            GRID_ID(2) = XY_Striche(0, 0, 0, 0, Grid.Length / 2, 0, Grid.Thickness, "gr")
        Else
            Loesche_erstellte_Ojekte(GRID_ID)
            GRID_ID(0) = 0
        End If
    End Sub

    ''' <summary>
    ''' Draws a solid pipe whose diameter is radius, with 20 segments around; "Rot" gives red and
    ''' any other string lawn green. The container hash is returned so Grid_an_aus can keep it in
    ''' GRID_ID.
    ''' </summary>
    Function XY_Striche(x_start As Double, y_start As Double, z_start As Double, x_ende As Double, y_ende As Double, z_ende As Double, radius As Double, farbe As String) As Integer
        Dim mesh_Builder As New MeshBuilder(True, True)
        Dim Pipe_Start As New Point3D With {.X = x_start, .Y = y_start, .Z = z_start}
        Dim Pipe_Ende As New Point3D With {.X = x_ende, .Y = y_ende, .Z = z_ende}
        mesh_Builder.AddPipe(Pipe_Start, Pipe_Ende, 0, radius, 20)
        Dim Model As New Model3DGroup
        Dim objekt As New GeometryModel3D
        If farbe = "Rot" Then
            objekt.Material = MaterialHelper.CreateMaterial(Colors.Red)
        Else
            objekt.Material = MaterialHelper.CreateMaterial(Colors.LawnGreen)
        End If
        objekt.Geometry = mesh_Builder.ToMesh
        Model.Children.Add(objekt)
        Dim module_3d As New ModelVisual3D
        module_3d.Content = Model
        Me.my_view_3D_Objekte.Children.Add(module_3d)
        Return module_3d.GetHashCode
    End Function
    ''' <summary>
    ''' Places the camera at (4,-7,4) looking along (-4,7,-4), straight at the origin, with up
    ''' mostly along +Z. That LookDirection has length 9, which is the value the glyph sizing reads
    ''' until the view changes.
    ''' </summary>
    Sub Setzte_Kamera()
        Me.my_view_3D_Objekte.Camera.Position = New Point3D(4, -7, 4)
        Me.my_view_3D_Objekte.Camera.LookDirection = New Vector3D(-4, 7, -4)
        Me.my_view_3D_Objekte.Camera.UpDirection = New Vector3D(0, 0.1, 1)
    End Sub

    ''' <summary>
    ''' Adds a light grey plate, 5 by 5 and 0.0001 thick, centred at z = -0.01 just below the grid
    ''' plane and matching the grid's extent. It has no handlers and returns "0/" plus the container
    ''' hash.
    ''' </summary>
    Function GND_als_3D_objekt_hinzufügen(welches_GND As String) As String
        Dim mesh_Builder As New MeshBuilder(True, True)
        Dim Box_Punkt As New Point3D With {.X = 0, .Y = 0, .Z = -0.01}
        mesh_Builder.AddBox(Box_Punkt, 5, 5, 0.0001)
        Dim objekt1 As New GeometryModel3D
        Dim module_3d As New ContainerUIElement3D
        Dim objekt3d As New ModelUIElement3D

        objekt1.Material = MaterialHelper.CreateMaterial(Color.FromRgb(200, 200, 200))
        objekt1.Geometry = mesh_Builder.ToMesh(False)
        objekt3d.Model = objekt1
        module_3d.Children.Add(objekt3d)

        Me.my_view_3D_Objekte.Children.Add(module_3d)
        Return "0/" & module_3d.GetHashCode.ToString
    End Function
    ''' <summary>
    ''' Loads the file through ModelImporter and wraps the result in a new ModelVisual3D; the "0/"
    ''' prefix matches the tag form the other final drawing functions use.
    ''' </summary>
    Function Importiere_3ds_Daten(pfad As String) As String ' gibt Hashcode von VISUAL3D.Container als string zurück
        Dim Model As New Model3DGroup
        Dim importer As New ModelImporter
        Model = importer.Load(pfad)
        Dim mesh_Builder As New MeshBuilder(False, False)
        Dim module_3d As New ModelVisual3D
        module_3d.Content = Model

        Me.my_view_3D_Objekte.Children.Add(module_3d)
        Return "0/" & module_3d.GetHashCode
    End Function
    ''' <summary>
    ''' Reads the file with StLReader and adds it to the viewport the same way as
    ''' Importiere_3ds_Daten.
    ''' </summary>
    Function Importiere_STL_Daten(pfad As String) As String ' gibt Hashcode von VISUAL3D.Container als string zurück
        Dim STL_File As New Model3DGroup
        Dim mesh_Builder As New MeshBuilder(False, False)

        Dim reader = New StLReader()
        STL_File = reader.Read(pfad)
        Dim module_3d As New ModelVisual3D
        module_3d.Content = STL_File

        Me.my_view_3D_Objekte.Children.Add(module_3d)
        Return "0/" & module_3d.GetHashCode
    End Function

    ''' <summary>
    ''' Overlays the mesh's triangle edges as black lines, one LinesVisual3D per triangle.
    ''' LinesVisual3D draws each consecutive pair of points as one segment, so the six points form
    ''' the edges 0-1, 1-2 and 2-0. TriangleIndices must hold a multiple of three entries, otherwise
    ''' Item(x + 1) or Item(x + 2) runs past the end.
    ''' </summary>
    Sub zeichne_Mesh(mg3 As MeshGeometry3D)
        For x = 0 To mg3.TriangleIndices.Count - 1 Step 3
            Dim linienmodell = New LinesVisual3D()
            linienmodell.Points.Add(mg3.Positions.Item(mg3.TriangleIndices.Item(x)))
            linienmodell.Points.Add(mg3.Positions.Item(mg3.TriangleIndices.Item(x + 1)))
            linienmodell.Points.Add(mg3.Positions.Item(mg3.TriangleIndices.Item(x + 1)))
            linienmodell.Points.Add(mg3.Positions.Item(mg3.TriangleIndices.Item(x + 2)))
            linienmodell.Points.Add(mg3.Positions.Item(mg3.TriangleIndices.Item(x + 2)))
            linienmodell.Points.Add(mg3.Positions.Item(mg3.TriangleIndices.Item(x)))
            linienmodell.Color = Color.FromRgb(0, 0, 0)
            linienmodell.Thickness = 2
            Me.my_view_3D_Objekte.Children.Add(linienmodell)
        Next
    End Sub

    Private Sub UserControl1_MouseDown(sender As Object, e As MouseButtonEventArgs) Handles Me.MouseDown

    End Sub
End Class
