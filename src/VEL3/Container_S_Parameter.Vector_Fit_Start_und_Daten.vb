' Builds child nodes in the S-parameter tree and prepares and runs the external vector-fitting
' programs. A new child node receives the given data arrays, the minimum and maximum of each
' series, and a line style taken from the shared style tables. It is then attached below a root
' node found by ID, at a chosen depth. For fitting, callers write f_data.ini (pole count,
' iteration limit) and f_data.in (frequency, real, imaginary per line) into a data folder and
' start S_Solver.exe from the Solver folder; the RLC synthesis program is then started on Vfit.coe
' in tmp_S_Par. Two helpers turn a node's children into a frequency array and a matrix of real and
' imaginary values per frequency and child.
Imports VEL3.S3D
Imports System.IO

Partial Public Class Container_S_Parameter
    Inherits System.Windows.Forms.Form

    ' Eine Methode zum Erzeugen eines Untersknotens mit Kopierten daten aus den Eltern knoten die aber nur die Hälfte der Daten enthalten
    Public Sub Erzeuge_nur_einen_beliebigen_Unterknoten(ByVal Haupt_Knoten As My_S_Parameter_Node, ByVal Neuer_Knoten_Text As String, ByVal Neuer_Knoten_Name As String, _
                                                            ByVal Neuer_Knoten_Tag As Object, ByVal x_Daten As System.Array, ByVal Data_y_MAG_LOG As System.Array, ByVal Data_y_Phase As System.Array, ByVal Data_y_MAG_lIN As System.Array, ByVal Data_y_RE As System.Array, ByVal Data_y_IM As System.Array, _
                                                            ByVal Knoten_ID_Nummer As Integer, ByVal Art_des_Knoten As String, ByVal Info As String, ByVal Daten_Knoten As My_S_Parameter_Node, ByVal Bildnummer As Integer, ByVal Knoten_Level As Integer, ByVal neue_KnotenID As Integer, ByVal Settings As String)

        ' The selection list is emptied before the tree is changed.
        Welche_Daten_wurden_Selektiert.Clear()


        ' The style index is the number of children under all root nodes plus one, so each new
        ' node takes the next entry in the line style tables; for example, roots with 3 and 2
        ' children give index 6.
        Dim Anzahl_der_Unterknoten As Integer = 0
        For Each Knoten_Item As My_S_Parameter_Node In Me.TreeView_S_parameter.Nodes
            Anzahl_der_Unterknoten = Anzahl_der_Unterknoten + Knoten_Item.GetNodeCount(False)
        Next

        Anzahl_der_Unterknoten = Anzahl_der_Unterknoten + 1


        ' Only the colour table's upper bound is checked. Past it the index wraps to 0, and the
        ' same index is used below for the width and dash tables.
        If Anzahl_der_Unterknoten > UBound(VEL3.Modul_S_parameter.Linien_Farben_S_Parameter) Then
            Anzahl_der_Unterknoten = 0
        End If


        'Werte sind neu eingeführt
        Dim Data_y_min_MAG_LOG As Decimal = 1000000000000000
        Dim Data_y_max_MAG_LOG As Decimal = -1000000000000000
        Dim Data_y_min_Phase As Decimal = 1000000000000000
        Dim Data_y_max_Phase As Decimal = -1000000000000000
        Dim Data_y_min_MAG_lIN As Decimal = 1000000000000000
        Dim Data_y_max_MAG_lIN As Decimal = -1000000000000000
        Dim Data_y_min_RE As Decimal = 1000000000000000
        Dim Data_y_max_RE As Decimal = -1000000000000000
        Dim Data_y_min_IM As Decimal = 1000000000000000
        Dim Data_y_max_IM As Decimal = -1000000000000000


        ' When x_Daten is Nothing the loop is skipped, and the min and max fields keep their ±1e15
        ' start values, so min stays above max.
        If Not IsNothing(x_Daten) Then
            Dim i As Integer
            ' The loop runs to x_Daten's upper bound, so every y array must have at least that
            ' many elements. Each series' min and max come from one pass; for example, MAG_LOG
            ' values {-3, -10, -1} give min -10 and max -1.
            For i = 0 To UBound(x_Daten)
                '########## Daten_y_min aktualisieren Anfang ##########
                If Data_y_MAG_LOG(i) < Data_y_min_MAG_LOG Then
                    Data_y_min_MAG_LOG = Data_y_MAG_LOG(i)
                End If

                If Data_y_MAG_LOG(i) > Data_y_max_MAG_LOG Then
                    Data_y_max_MAG_LOG = Data_y_MAG_LOG(i)
                End If

                If Data_y_Phase(i) < Data_y_min_Phase Then
                    Data_y_min_Phase = Data_y_Phase(i)
                End If

                If Data_y_Phase(i) > Data_y_max_Phase Then
                    Data_y_max_Phase = Data_y_Phase(i)
                End If

                If Data_y_MAG_lIN(i) < Data_y_min_MAG_lIN Then
                    Data_y_min_MAG_lIN = Data_y_MAG_lIN(i)
                End If

                If Data_y_MAG_lIN(i) > Data_y_max_MAG_lIN Then
                    Data_y_max_MAG_lIN = Data_y_MAG_lIN(i)
                End If


                If Data_y_RE(i) < Data_y_min_RE Then
                    Data_y_min_RE = Data_y_RE(i)
                End If

                If Data_y_RE(i) > Data_y_max_RE Then
                    Data_y_max_RE = Data_y_RE(i)
                End If

                If Data_y_IM(i) < Data_y_min_IM Then
                    Data_y_min_IM = Data_y_IM(i)
                End If

                If Data_y_IM(i) > Data_y_max_IM Then
                    Data_y_max_IM = Data_y_IM(i)
                End If

                '########## Daten_y_min aktualisieren Ende ##########
            Next

        End If


        Dim Unter_Knoten As New My_S_Parameter_Node          'Created a new Node

        Unter_Knoten.Text = Neuer_Knoten_Text   'Set the text on the node.
        Unter_Knoten.Name = Neuer_Knoten_Name          'Set name of the Node for future reference
        Unter_Knoten.Tag = Neuer_Knoten_Tag

        Unter_Knoten.Info_Text_Node = Daten_Knoten.Info_Text_Node
        Unter_Knoten.Simulation_Setting = Settings


        ' The InStr checks below cover these exact-name cases again. A name containing both
        ' markers ends as "error Fitting" because that check runs last; "RLC_calc_2" gives "RLC
        ' Fitting".
        If Neuer_Knoten_Name = "RLC_calc" Then
            Unter_Knoten.Knoten_Menue_Anzeige = "RLC Fitting"
        End If

        If Neuer_Knoten_Name = "error_calc" Then
            Unter_Knoten.Knoten_Menue_Anzeige = "error Fitting"
        End If


        If InStr(Neuer_Knoten_Name, "RLC_calc") <> 0 Then
            Unter_Knoten.Knoten_Menue_Anzeige = "RLC Fitting"
        End If

        If InStr(Neuer_Knoten_Name, "error_calc") <> 0 Then
            Unter_Knoten.Knoten_Menue_Anzeige = "error Fitting"
        End If

        ' The node holds the same array objects the caller passed, so later changes to those
        ' arrays show through this node.
        Unter_Knoten.x_data_Node = x_Daten

        Unter_Knoten.y_data_Node_MAG_LOG = Data_y_MAG_LOG
        Unter_Knoten.y_data_Node_Phase = Data_y_Phase
        Unter_Knoten.y_data_Node_MAG_Lin = Data_y_MAG_lIN
        Unter_Knoten.y_data_Node_RE = Data_y_RE
        Unter_Knoten.y_data_Node_IM = Data_y_IM


        Unter_Knoten.y_max_data_Node_MAG_LOG = Data_y_max_MAG_LOG
        Unter_Knoten.y_max_data_Node_Phase = Data_y_max_Phase
        Unter_Knoten.y_max_data_Node_MAG_LIN = Data_y_max_MAG_lIN
        Unter_Knoten.y_max_data_Node_RE = Data_y_max_RE
        Unter_Knoten.y_max_data_Node_IM = Data_y_max_IM


        Unter_Knoten.y_min_data_Node_MAG_LOG = Data_y_min_MAG_LOG
        Unter_Knoten.y_min_data_Node_Phase = Data_y_min_Phase
        Unter_Knoten.y_min_data_Node_MAG_LIN = Data_y_min_MAG_lIN
        Unter_Knoten.y_min_data_Node_RE = Data_y_min_RE
        Unter_Knoten.y_min_data_Node_IM = Data_y_min_IM

        ' Colour, width and dash all use one index, so a node's style entries belong together;
        ' Strich_Farbe_dicke_index keeps that index on the node.
        Unter_Knoten.S_param_data_Node_Strich_Farbe = VEL3.Modul_S_parameter.Linien_Farben_S_Parameter(Anzahl_der_Unterknoten)
        Unter_Knoten.S_param_data_Node_Strich_Dicke = VEL3.Modul_S_parameter.Linien_Dicke_S_Parameter(Anzahl_der_Unterknoten)
        Unter_Knoten.S_param_data_Node_Strich_Art = VEL3.Modul_S_parameter.Linien_Art_S_Parameter(Anzahl_der_Unterknoten)

        Unter_Knoten.Strich_Farbe_dicke_index = Anzahl_der_Unterknoten


        Unter_Knoten.SelectedImageIndex = Bildnummer
        Unter_Knoten.ImageIndex = Bildnummer
        Unter_Knoten.Knoten_ID_Nummer = neue_KnotenID

        'How to find selected node
        For Each Knoten_Item As My_S_Parameter_Node In TreeView_S_parameter.Nodes
            ' Only top-level nodes are searched. The matching root becomes the selected node that
            ' the Add calls below rely on; if none matches, whatever node was already selected is
            ' used.
            If Knoten_Item.Knoten_ID_Nummer = Knoten_ID_Nummer Then


                Me.TreeView_S_parameter.SelectedNode = Knoten_Item

                Exit For
            End If
        Next


        'Falls es ein Kopier- oder Import Knoten ist der nur einen Unterknoten hat

        If Knoten_Level = 0 Then
            ' Level 0 adds the node directly under the root. Levels 1 and 2 follow the first child
            ' at each step down, so that first child must exist. Any other level adds nothing,
            ' though the expand and deselect below still run.
            Me.TreeView_S_parameter.SelectedNode.Nodes.Add(Unter_Knoten)
        End If


        If Knoten_Level = 1 Then
            Me.TreeView_S_parameter.SelectedNode.Nodes(0).Nodes.Add(Unter_Knoten)
        End If

        If Knoten_Level = 2 Then
            Me.TreeView_S_parameter.SelectedNode.Nodes(0).Nodes(0).Nodes.Add(Unter_Knoten)
        End If

        ' The target root is expanded so the new node is visible, and the selection is then
        ' cleared.
        Me.TreeView_S_parameter.SelectedNode.Expand()
        Me.TreeView_S_parameter.SelectedNode = Nothing


    End Sub
    'For RLC_Model




    Public Sub Erzeuge_Vector_Fit_INI_Daten(ByVal Speicher_Ort_aller_Daten As String, ByVal Anzahl_der_Pole As Integer, ByVal Max_Iterationen As Integer)
        'Erstellen und schreiben der Datei "f_data.ini"
        Dim f_data_in As FileStream = New FileStream(Speicher_Ort_aller_Daten + "/f_data.ini", FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
        ' FileMode.Create replaces any earlier f_data.ini in the folder.
        Dim f_data_writer_in As New StreamWriter(f_data_in)



        ' The file gets exactly two lines in this order: the pole count, then the iteration limit.
        f_data_writer_in.WriteLine(Anzahl_der_Pole)
        f_data_writer_in.WriteLine(Max_Iterationen)

        ' Closing the writer flushes its buffered lines into the stream before the stream itself
        ' is closed.
        f_data_writer_in.Close()
        f_data_writer_in.Dispose()
        ' To close the file
        f_data_in.Close()
        f_data_in.Dispose()


    End Sub

    ''' <summary>
    ''' Starts S_Solver.exe with the Solver folder as its working directory and blocks until it
    ''' exits; its standard output is appended to TextBox_S_Parameter_TMP.
    ''' </summary>
    Public Sub Start_Vector_Fit_Fortran(ByVal sAppPath As String)
        Dim sModuleName As String
        Dim spath As String

        sModuleName = "S_Solver.exe"
        ' Backslashes are replaced by the platform separator so the path also works where the
        ' separator is '/'.
        spath = (sAppPath + "\Solver\").Replace("\", IO.Path.DirectorySeparatorChar)
        Dim VFit_prozess As New System.Diagnostics.Process()


        VFit_prozess.StartInfo.FileName = spath + sModuleName
        VFit_prozess.StartInfo.UseShellExecute = False
        VFit_prozess.StartInfo.RedirectStandardOutput = True
        VFit_prozess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        VFit_prozess.StartInfo.CreateNoWindow = True
        Application.DoEvents()

        VFit_prozess.StartInfo.WorkingDirectory = spath
        VFit_prozess.Start()

        ' All output is read before WaitForExit, because waiting first could stall once the child
        ' fills the redirected output pipe. The UI thread stays blocked until the process ends.
        Me.TextBox_S_Parameter_TMP.AppendText(VFit_prozess.StandardOutput.ReadToEnd + vbCrLf)


        VFit_prozess.WaitForExit()
        VFit_prozess.Close()

    End Sub

    ''' <summary>
    ''' Runs VEL3_RLCG_synt.exe from the Solver folder with tmp_S_Par as its working directory and
    ''' the path of tmp_S_Par\Vfit.coe as its one argument. Output handling matches
    ''' Start_Vector_Fit_Fortran.
    ''' </summary>
    Public Sub Start_Vector_Fit_RLC_erstelle_Im_Fortran(ByVal sAppPath As String)
        Dim sModuleName As String
        Dim spath As String

        sModuleName = "VEL3_RLCG_synt.exe"
        spath = sAppPath + "\Solver\"
        Dim VFit_prozess As New System.Diagnostics.Process()


        VFit_prozess.StartInfo.FileName = spath + sModuleName
        ' The quotes keep the path a single argument when sAppPath contains spaces.
        VFit_prozess.StartInfo.Arguments = """" + sAppPath + "\tmp_S_Par\Vfit.coe"""

        VFit_prozess.StartInfo.UseShellExecute = False
        VFit_prozess.StartInfo.RedirectStandardOutput = True
        VFit_prozess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        VFit_prozess.StartInfo.CreateNoWindow = True
        Application.DoEvents()

        VFit_prozess.StartInfo.WorkingDirectory = (sAppPath + "\tmp_S_Par\").Replace("\", IO.Path.DirectorySeparatorChar)
        VFit_prozess.Start()

        Me.TextBox_S_Parameter_TMP.AppendText(VFit_prozess.StandardOutput.ReadToEnd + vbCrLf)


        VFit_prozess.WaitForExit()
        VFit_prozess.Close()

    End Sub
    ''' <summary>
    ''' Writes f_data.in with one "frequency RE IM" line for each sample whose x lies in [f_start,
    ''' f_ende], inclusive at both ends.
    ''' </summary>
    Public Sub Erzeuge_Vector_Fit_RE_IM_Daten(ByVal Speicher_Ort_aller_Daten As String, ByVal Daten_Knoten As My_S_Parameter_Node, ByVal f_start As Double, ByVal f_ende As Double)
        Dim ii As Integer
        Dim frequenz_Wert As Double

        Dim f_data_weights As FileStream = New FileStream(Speicher_Ort_aller_Daten + "/f_data.in", FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
        Dim f_data_writer_weights As New StreamWriter(f_data_weights)

        'Frequenz|  R E (Wert)  | I M Wert
        For ii = 0 To UBound(Daten_Knoten.x_data_Node) Step 1
            ' This stops at the first x above f_ende, so x must be ascending. A point
            ' exactly equal to f_ende is still written.
            If Daten_Knoten.x_data_Node(ii) > f_ende Then Exit For
            If (Daten_Knoten.x_data_Node(ii) >= f_start) And (Daten_Knoten.x_data_Node(ii) <= f_ende) Then
                ' x is scaled by 1e6 when written, so f_start and f_ende are compared in the
                ' unscaled unit; for example, x = 2.5 is written as 2500000.
                frequenz_Wert = (Daten_Knoten.x_data_Node(ii) * 1000000.0)

                f_data_writer_weights.WriteLine(CStr(frequenz_Wert) + " " & Daten_Knoten.y_data_Node_RE(ii) & " " & Daten_Knoten.y_data_Node_IM(ii))
            End If
        Next
        ' Closing the writer first flushes its buffer into the file stream.
        f_data_writer_weights.Close()
        f_data_writer_weights.Dispose()
        f_data_weights.Close()
        f_data_weights.Dispose()
    End Sub


    ''' <summary>
    ''' Shows the RLC fitting settings panel filling its container.
    ''' </summary>
    Private Sub RLCModelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RLCModelToolStripMenuItem.Click
        RLC_VektorFit_Settings_Panel.Dock = DockStyle.Fill
        RLC_VektorFit_Settings_Panel.Visible = True

    End Sub
    ''' <summary>
    ''' Returns a Decimal array indexed by (frequency point, child, part), where part 0 is real and
    ''' part 1 is imaginary, with children in tree order.
    ''' </summary>
    Public Function Erstelle_S_Paramter_Array_aus_Knoten(Knoten_mit_orginal_Daten As My_S_Parameter_Node) As System.Array
        Dim Matrix_Anzeige_Daten As System.Array = Nothing

        Dim Anzahl_der_Unterknoten As Integer = Knoten_mit_orginal_Daten.GetNodeCount(False) - 1
        Dim Anzahl_Ports_held As Integer = Math.Sqrt(Knoten_mit_orginal_Daten.GetNodeCount(False))
        ' The point count comes from the first child, so every child needs at least that many
        ' samples. For example, 4 children of 101 points give bounds (100, 3, 1). The node must
        ' have at least one child, since FirstNode is otherwise Nothing.
        Dim Anzahl_der_Frequenz_Punkte As Integer = UBound(CType(Knoten_mit_orginal_Daten.FirstNode, My_S_Parameter_Node).x_data_Node)
        Dim z As Integer


        Dim Matrix_Daten(Anzahl_der_Frequenz_Punkte, Anzahl_der_Unterknoten, 1) As Decimal
        Dim Matrix_Anzeige_min_max_Daten(Anzahl_der_Frequenz_Punkte, Anzahl_der_Unterknoten, 4) As Decimal
        Dim x_data(Anzahl_der_Frequenz_Punkte) As Decimal

        ' The upper-bound variable is reused from here as the running child counter.
        Anzahl_der_Unterknoten = 0
        For Each obj_knoten In Knoten_mit_orginal_Daten.Nodes

            For z = 0 To Anzahl_der_Frequenz_Punkte Step 1

                x_data(z) = obj_knoten.x_data_Node(z)
                Matrix_Daten(z, Anzahl_der_Unterknoten, 0) = obj_knoten.y_data_Node_RE(z)
                Matrix_Daten(z, Anzahl_der_Unterknoten, 1) = obj_knoten.y_data_Node_IM(z)


            Next

            Anzahl_der_Unterknoten = Anzahl_der_Unterknoten + 1
        Next

        Return Matrix_Daten

    End Function

    ''' <summary>
    ''' Returns the first child's x values as a Decimal array; the loop exits after that child, so
    ''' other children's frequencies are never read.
    ''' </summary>
    Public Function Erstelle_Frequency_Paramter_Array_aus_Knoten(Knoten_mit_orginal_Daten As My_S_Parameter_Node) As System.Array
        Dim Frequency_Anzeige_Daten As System.Array = Nothing
        ' As in Erstelle_S_Paramter_Array_aus_Knoten, the node needs at least one child, and the
        ' array length comes from that first child.
        Dim Anzahl_der_Frequenz_Punkte As Integer = UBound(CType(Knoten_mit_orginal_Daten.FirstNode, My_S_Parameter_Node).x_data_Node)
        Dim z As Integer


        Dim Frequenz_data(Anzahl_der_Frequenz_Punkte) As Decimal


        For Each obj_knoten In Knoten_mit_orginal_Daten.Nodes

            For z = 0 To Anzahl_der_Frequenz_Punkte Step 1
                Frequenz_data(z) = obj_knoten.x_data_Node(z)

            Next

            Exit For

        Next

        Return Frequenz_data

    End Function




End Class
