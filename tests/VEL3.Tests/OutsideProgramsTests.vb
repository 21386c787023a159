' Jobs that run the outside programs (stand-ins in stubs/): vector fit + RLC synthesis + LTspice error check
' and saved RLC model of the S-parameter container, and IBIS K factors of the models container. Each begins behind the licence check: the forms are created and their routines called as the
' program does.
Public Class OutsideProgramsTests

    Public Sub New()
        Vorbereiten()
    End Sub

    Private Shared Sub Rufe(c As Object, handler As String)
        c.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {Nothing, EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub RLC_Modell_eines_Eintors_durch_Vektor_Fit()
        ' series R-L-C (2 Ohm, 100 nH, 1 nF) as S11 at 50 Ohm, 1..100 MHz
        Dim sb As New Text.StringBuilder("# MHz S RI R 50" & vbLf)
        For i = 0 To 40
            Dim f = 10 ^ (i / 20.0), w = 2 * Math.PI * f * 1000000.0
            Dim z As New Numerics.Complex(2, w * 0.0000001 - 1 / (w * 0.000000001))
            Dim s = (z - 50) / (z + 50)
            sb.AppendLine(String.Format(Globalization.CultureInfo.InvariantCulture, "{0:R} {1:R} {2:R}", f, s.Real, s.Imaginary))
        Next
        Dim datei = Path.Combine(Path.GetTempPath(), "rlc_serie.s1p")
        File.WriteAllText(datei, sb.ToString())

        Directory.CreateDirectory(Path.Combine(Application.StartupPath, "ini"))
        VEL3.My.MyProject.Forms.Container_S_Parameter = Nothing
        Dim c = VEL3.My.MyProject.Forms.Container_S_Parameter
        c.Show()
        Dim fehler As String = ""
        c.lese_sNp_file_neu(datei, fehler)
        Dim knoten = c.TreeView_S_parameter.Nodes(c.TreeView_S_parameter.Nodes.Count - 1)
        Dim tv = c.TreeView_S_parameter
        Dim Rechts = Sub(n As TreeNode)
                         n.EnsureVisible()
                         GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tv, {New MouseEventArgs(MouseButtons.Right, 1, n.Bounds.X + 3, n.Bounds.Y + 3, 0)})
                     End Sub
        ' right click on the data node, "RLC Model", 2 poles, 5 iterations, keep the vector-fit data, Start
        Rechts(knoten)
        Rufe(c, "RLCModelToolStripMenuItem_Click")
        c.TextBox_F_Start.Text = "1"
        c.TextBox_F_Ende.Text = "100"
        c.Anzahl_der_Pole_TextBox.Text = "2"
        c.RLC_VektorFit_Max_Iteration_TextBox.Text = "5"
        Dim einstellung = VEL3.My.MyProject.Forms.S_Parameter_Solver_Settings
        einstellung.show_all_VectorFit_data_CheckBox.Checked = True
        Rufe(c, "Start_RLC_VektorFit_Click")

        ' fit, synthesis and LTspice error check (S model against the RLC network) per pole count
        Dim meldungen = String.Join("", c.Nachrichten_ListView_S_Par.Items.Cast(Of ListViewItem).Select(Function(x) x.SubItems(1).Text))
        Assert.Contains("RLC model create pole number : 2", meldungen)
        Dim rlc = c.TreeView_S_parameter.Nodes(c.TreeView_S_parameter.Nodes.Count - 1)
        Assert.Equal("RLC_rlc_serie", rlc.Text)
        Dim z_orginal = rlc.Nodes(0).Nodes(0)
        Assert.Equal({"Z_orginal", "FitData_pole_1", "RLC_calc_1", "error_calc_1", "FitData_pole_2", "RLC_calc_2", "error_calc_2", "error_calc"}, rlc.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(x) x.Text).ToArray())
        ' the simulated network at 1 MHz: 2 Ohm, 2 pi f 100 nH - 1/(2 pi f 1 nF); error against the S model in percent
        Dim rlc_calc As My_S_Parameter_Node = rlc.Nodes(0).Nodes(5)
        Assert.Equal(2.0, CDbl(rlc_calc.y_data_Node_RE(0)), 2)
        Assert.Equal(2 * Math.PI * 0.1 - 1000 / (2 * Math.PI), CDbl(rlc_calc.y_data_Node_IM(0)), 1)
        Assert.InRange(CDbl(CType(rlc.Nodes(0).Nodes(6), My_S_Parameter_Node).y_data_Node_MAG_Lin(0)), 0, 0.01)

        ' "show VecFit data" on the Z node: the synthesized network, R0 = 2 Ohm, L1 = 100 nH in series
        Rechts(z_orginal)
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               t.Stop()
                               VEL3.My.MyProject.Forms.S_parameter_Zeige_Information.Close()
                           End Sub
        t.Start()
        Rufe(c, "ShowVecFitDataToolStripMenuItem_Click")
        Dim netz = VEL3.My.MyProject.Forms.S_parameter_Zeige_Information.S_parameter_Zeige_Information_TextBox.Lines
        Assert.Contains(".subckt impedance_model 1 2", netz)
        Dim Wert = Function(name As String) Double.Parse(netz.First(Function(z) z.StartsWith(name & " ")).Split(" "c)(3), Globalization.CultureInfo.InvariantCulture)
        Assert.Equal(2.0, Wert("R0"), 2)
        Assert.Equal(0.0000001, Wert("L1"), 9)

        ' "save RLC" on the RLC_calc node of each mode: LTspice .lib and .asy; the automatic mode first asks for its own .lib
        Dim Speichern = Sub(n As TreeNode, lib_Datei As String)
                            Rechts(n)
                            Assert.True(c.SpeicherRLCToolStripMenuItem.Visible)
                            File.Delete(lib_Datei)
                            ModelleTests.Antworte(c.SaveFileDialog1, lib_Datei)
                            Rufe(c, "SpeicherRLCToolStripMenuItem_Click")
                            Dim name = Path.GetFileNameWithoutExtension(lib_Datei)
                            Assert.Contains(".subckt " & name & " 1 2", File.ReadAllLines(lib_Datei))
                            Assert.Contains("PIN -160 0 LEFT 8", File.ReadAllLines(Path.ChangeExtension(lib_Datei, ".asy")))
                        End Sub
        Speichern(rlc_calc, Path.Combine(Path.GetTempPath(), "rlc_hand.lib"))
        ' into a folder named lib (as LTspice's lib\sub): the .asy goes next to the .lib
        Dim lib_ordner = Path.Combine(Path.GetTempPath(), "vel3_lib")
        Directory.CreateDirectory(lib_ordner)
        Speichern(rlc_calc, Path.Combine(lib_ordner, "rlc_hand.lib"))
        Rechts(knoten)
        Rufe(c, "RLCModelToolStripMenuItem_Click")
        einstellung.RadioButton_calculate_automatic_finish_when_first_solution_found.Checked = True
        Dim auto_lib = Path.Combine(Path.GetTempPath(), "rlc_auto.lib")
        File.Delete(auto_lib)
        ModelleTests.Antworte(c.SaveFileDialog1, auto_lib)
        Rufe(c, "Start_RLC_VektorFit_Click")
        einstellung.RadioButton_calculate_with_max_number_for_pole_from_user.Checked = True
        Assert.Contains("SYMATTR ModelFile rlc_auto.lib", File.ReadAllLines(Path.ChangeExtension(auto_lib, ".asy")))
        Speichern(c.TreeView_S_parameter.Nodes(c.TreeView_S_parameter.Nodes.Count - 1).Nodes(1), Path.Combine(Path.GetTempPath(), "rlc_auto_knoten.lib"))
    End Sub

    <Fact>
    Public Sub IBIS_K_Faktoren_durch_LTspice()
        Dim ordner = Path.Combine(Path.GetTempPath(), "vel3_k_" & Process.GetCurrentProcess().Id)
        Directory.CreateDirectory(ordner)
        Dim c = ModelleTests.Modelle()
        c.Lese_IBIS_Daten(ModelleTests.IBIS_Datei(ordner))
        Dim datei As My_Modelle_Node = c.TreeView_Modelle_parameter.Nodes(7).Nodes(0)
        ModelleTests.IBIS_Klick(c, datei.Nodes(1).Nodes(0))
        ModelleTests.IBIS_Klick(c, datei.Nodes(2).Nodes(0))
        ' full 2-waveform model from the Spice model tab: LT_K.in through LTspice, K factors into the .lib
        c.TabControl_IBIS_Kurven.SelectedIndex = 8
        c.ComboBox_IBIS_2_spice_ModelArt.SelectedIndex = 2
        Dim lib_Datei = Path.Combine(ordner, "treiber_k.lib")
        File.Delete(lib_Datei) ' an old file would make the save dialog ask "replace ?"
        ModelleTests.Antworte(c.SaveFileDialog1, lib_Datei)
        ' any modal left standing (a message box of an error path) is closed and named, so the test can't hang
        Dim offen As New List(Of String)
        Dim w As New Timer With {.Interval = 3000}
        AddHandler w.Tick, Sub()
                               For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToArray()
                                   offen.Add(f.Text)
                                   f.DialogResult = DialogResult.Cancel
                               Next
                           End Sub
        w.Start()
        Rufe(c, "ToolStripButton_save_IBIS_or_SpiceModel_Click")
        w.Stop()
        Assert.Empty(offen)
        Assert.DoesNotContain("error", c.Modelle__TextBox_Status.Text)
        Dim zeilen = File.ReadAllLines(lib_Datei).Select(Function(z) z.Trim()).ToList()
        Assert.Contains("V_pu in_H 0 PWL(repeat forever", zeilen)
        Assert.Contains("V_pd in_L 0 PWL(repeat forever", zeilen)
        ' K factor of a PWL source at the first point at or after t: low at t = 0 (pull-down on), high after the 2 ns rise
        Dim inv = Globalization.CultureInfo.InvariantCulture
        Dim K = Function(quelle As String, t As Double) Double.Parse(zeilen.Skip(zeilen.IndexOf(quelle & " PWL(repeat forever") + 1) _
            .Select(Function(z) z.Trim("+"c, ","c, " "c).Split(" "c)).First(Function(p) Double.Parse(p(0), inv) >= t)(1), inv)
        Assert.InRange(K("V_pu in_H 0", 0), -0.1, 0.1)
        Assert.InRange(K("V_pd in_L 0", 0), 0.9, 1.1)
        Assert.InRange(K("V_pu in_H 0", 0.000000005), 0.9, 1.1)
        Assert.InRange(K("V_pd in_L 0", 0.000000005), -0.1, 0.1)
    End Sub

End Class
