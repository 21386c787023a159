' dBuV receiver (Container_dBuV): each test starts behind the licence check, creates the container
' as Hauptfenster does and runs its own menus, buttons and routines; file dialogs and message
' boxes are answered by a timer, as a user would.
Public Class DbuvTests
    Implements IDisposable

    ' the dialog-answering timers of a test end with it, so later tests answer their own dialogs
    Private Shared ReadOnly Zeitgeber As New List(Of Timer)

    Public Sub New()
        Vorbereiten()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each t In Zeitgeber
            t.Dispose()
        Next
        Zeitgeber.Clear()
    End Sub

    Private Shared Ordner As String = Path.Combine(Path.GetTempPath(), "vel3_dbuv")
    Private Shared Sel As Color = Color.FromArgb(51, 153, 255)

    Private Shared Function Fenster() As Container_dBuV
        Directory.CreateDirectory(Ordner)
        VEL3.My.MyProject.Forms.Container_dBuV = Nothing
        Dim c = VEL3.My.MyProject.Forms.Container_dBuV
        c.Show()
        Return c
    End Function

    Private Shared Function Datei(name As String, inhalt As String) As String
        Dim p = Path.Combine(Ordner, name)
        File.WriteAllText(p, inhalt)
        Return p
    End Function

    ' answers the next file dialogs with the given names and confirms every message box
    Private Shared Sub Antworte(ParamArray namen() As String)
        Dim offen As New Queue(Of String)(namen)
        Dim t As New Timer With {.Interval = 100}
        Zeitgeber.Add(t)
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   Dim n = f.GetType().Name
                                   If n = "DialogForm" AndAlso offen.Count > 0 Then
                                       For Each k As Control In f.Controls
                                           If TypeOf k Is ComboBox AndAlso CType(k, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then k.Text = offen.Dequeue()
                                       Next
                                       For Each k As Control In f.Controls
                                           If TypeOf k Is Button AndAlso (k.Text = "Open" OrElse k.Text = "Save") Then CType(k, Button).PerformClick()
                                       Next
                                       Return
                                   ElseIf n = "MessageBoxForm" Then
                                       f.Close()
                                       Return
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

    ' runs the action on the modal dialog of type T once it is shown
    Private Shared Sub Im_Dialog(Of T As Form)(aktion As Action(Of T))
        Dim z As New Timer With {.Interval = 100}
        Zeitgeber.Add(z)
        AddHandler z.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If TypeOf f Is T AndAlso f.Visible Then
                                       z.Stop()
                                       aktion(CType(f, T))
                                       Return
                                   End If
                               Next
                           End Sub
        z.Start()
    End Sub

    Private Shared Sub Ereignis(ctl As Control, name As String, e As EventArgs)
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {e})
    End Sub

    ' mouse click (with Ctrl) on a tree node
    Private Shared Sub Klick(c As Container_dBuV, n As TreeNode, Optional strg As Boolean = False, Optional taste As MouseButtons = MouseButtons.Left)
        Ereignis(c.TreeView_dBuV, "OnKeyDown", New KeyEventArgs(If(strg, Keys.ControlKey Or Keys.Control, Keys.None)))
        n.EnsureVisible()
        Assert.Same(n, c.TreeView_dBuV.GetNodeAt(n.Bounds.X + 3, n.Bounds.Y + 3))
        Ereignis(c.TreeView_dBuV, "OnMouseDown", New MouseEventArgs(taste, 1, n.Bounds.X + 3, n.Bounds.Y + 3, 0))
        Ereignis(c.TreeView_dBuV, "OnKeyUp", New KeyEventArgs(Keys.None))
    End Sub

    Private Shared Function Meldungen(c As Container_dBuV) As IEnumerable(Of String)
        Return c.Nachrichten_ListView_dBuV.Items.Cast(Of ListViewItem).Select(Function(m) m.SubItems(1).Text)
    End Function

    Private Shared Function Knoten(c As Container_dBuV, root As Integer, text As String) As Object
        For Each k As TreeNode In c.TreeView_dBuV.Nodes(root).Nodes
            If k.Text = text Then Return k
        Next
        Throw New Exception("no node " & text & " in " & String.Join(",", c.TreeView_dBuV.Nodes(root).Nodes.Cast(Of TreeNode).Select(Function(x) x.Text)))
    End Function

    Private Shared Function Sinus(name As String, f As Double, amp As Double, dt As Double, n As Integer) As String
        Dim sb As New System.Text.StringBuilder
        For i = 0 To n - 1
            sb.AppendLine((i * dt).ToString("R", Globalization.CultureInfo.InvariantCulture) & " " & (amp * Math.Sin(2 * Math.PI * f * i * dt)).ToString("R", Globalization.CultureInfo.InvariantCulture))
        Next
        Return Datei(name, sb.ToString())
    End Function

    Private Shared Function Lade(c As Container_dBuV, pfad As String) As Integer
        Antworte(pfad)
        c.öffne_Zeit_Daten_File_ToolStripMenuItem.PerformClick()
        Return c.TreeView_dBuV.Nodes(0).Nodes.Count
    End Function

    <Fact>
    Public Sub Zeitsignale_laden_und_zeichnen()
        Dim c = Fenster()
        Assert.Equal(2, Lade(c, Datei("sig.csv", "t;ch1;ch2" & vbLf & "0;0.1;1" & vbLf & "1e-9;0.2;2" & vbLf & "2e-9;0.3;3" & vbLf)))
        Assert.Equal(2D, CDec(Knoten(c, 0, "sig_ch2").y1_data_Node(1)))
        Assert.Equal(3, Lade(c, Datei("lt.txt", "time" & vbTab & "V(out)" & vbLf & "0.000000000000000e+000" & vbTab & "1.000000e-003" & vbLf & "1.000000000000000e-009" & vbTab & "2.000000e-003" & vbLf)))
        Assert.Equal(4, Lade(c, Datei("plain.txt", "0 0.1" & vbLf & "1e-9 0.2" & vbLf)))
        ' an empty file is refused with a message
        Assert.Equal(4, Lade(c, Datei("leer.txt", "")))
        Assert.Contains(Meldungen(c), Function(m) m.Contains("can´t read"))
        Dim lt = Knoten(c, 0, "lt_V_out")
        Assert.Equal(0.002D, CDec(lt.y1_data_Node(1)))
        Assert.Equal(0.000000001D, CDec(lt.x_data_Node(1)))
        ' right click on a signal opens its menu; left click selects it alone and shows its properties
        Klick(c, lt, taste:=MouseButtons.Right)
        Assert.True(c.lösche_Zeit_Daten_ToolStripMenuItem.Available Or c.lösche_Zeit_Daten_ToolStripMenuItem.Visible)
        c.Zeitsignale_dBuV_ContextMenuStrip.Close()
        Klick(c, lt)
        Assert.Equal({lt}, c.TreeView_dBuV.Nodes(0).Nodes.Cast(Of TreeNode).Where(Function(x) x.BackColor = Sel))
        Assert.Equal("Curve Style : lt_V_out", c.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit.Text)
    End Sub

    ' cut and repeat each add a new node per selected signal (two here); resample, noise and
    ' filter one for the one selected signal; the noise takes the smallest step of s (its written
    ' times carry rounding, 9.9999999999997 ns), so 100 noise points fit before 1 us
    <Fact>
    Public Sub Zeitsignal_bearbeiten()
        Dim c = Fenster()
        Lade(c, Sinus("s.txt", 1000000.0, 1, 0.00000001, 200))
        Lade(c, Sinus("d.txt", 2000000.0, 1, 0.00000001, 101))
        Dim s = Knoten(c, 0, "s"), d = Knoten(c, 0, "d")
        Klick(c, s)
        Klick(c, d, True)
        c.schneide_Zeit_Daten_ToolStripMenuItem.PerformClick()
        c.schneide_Zeit_Signal_inside_RadioButton1.Checked = True
        c.schneide_Zeit_Signal_start_Zeit_TextBox3.Text = "0.5u"
        c.schneide_Zeit_Signal_ende_Zeit_TextBox3.Text = "1u"
        c.Beschneide_Zeit_Signal_Button1.PerformClick()
        Dim cut = Knoten(c, 0, "s_cut_in")
        Assert.Equal(0.0000005D, CDec(cut.x_data_Node(UBound(cut.x_data_Node))))
        Klick(c, s)
        Klick(c, d, True)
        c.erstelle_Zeit_Daten_ToolStripMenuItem.PerformClick()
        ' an empty repeat count makes no node and no error
        c.repeat_Zeitsignal_TextBox.Text = ""
        c.Repeat_Zeit_Signal_Button1.PerformClick()
        c.repeat_Zeitsignal_TextBox.Text = "2"
        c.Repeat_Zeit_Signal_Button1.PerformClick()
        Klick(c, s)
        c.re_Sample_Zeit_Daten_ToolStripMenuItem.PerformClick()
        c.re_sample_RadioButton2.Checked = True
        c.re_sample_TextBox_eingabe_in_punkte.Text = "100"
        c.re_sample_start_Button4.PerformClick()
        Klick(c, s)
        c.rauschen_hinzufügen_Zeit_Daten_ToolStripMenuItem.PerformClick()
        c.add_noise_erstelle_Button1.PerformClick()
        Klick(c, s)
        c.filter_Zeit_Daten_ToolStripMenuItem.PerformClick()
        c.filter_Signal_RadioButton2.Checked = True
        c.filter_Signal_TextBox2.Text = "100k"
        c.filter_Signal_Button1.PerformClick()
        Dim namen = String.Join(" ", c.TreeView_dBuV.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(x) x.Text & ":" & CType(x, My_dBuV_Node).x_data_Node.Length))
        Assert.Equal("s:200 d:101 s_cut_in:51 d_cut_in:51 s_repeat_2:598 d_repeat_2:301 s_resample:101 s_offset_noise:301 s_low_pass_filter_1st_with_f_100k:199", namen)
    End Sub

    ' noise on a signal with uneven steps (1, 1, 2 ns) is sampled with the smallest step; the
    ' amplitude filter leaves its source signal as it was
    <Fact>
    Public Sub Rauschen_und_Amplitudenfilter()
        Dim c = Fenster()
        Lade(c, Datei("u.txt", "0 1" & vbLf & "1e-9 1.05" & vbLf & "2e-9 3" & vbLf & "4e-9 3.02" & vbLf))
        Dim u = Knoten(c, 0, "u")
        Klick(c, u)
        c.rauschen_hinzufügen_Zeit_Daten_ToolStripMenuItem.PerformClick()
        c.add_noise_Tend_TextBox4.Text = "10n"
        c.add_noise_erstelle_Button1.PerformClick()
        Dim r = Knoten(c, 0, "u_offset_noise")
        Assert.Equal(0.000000001D, CDec(r.x_data_Node(1)) - CDec(r.x_data_Node(0)))
        Klick(c, u)
        c.filter_Zeit_Daten_ToolStripMenuItem.PerformClick()
        c.filter_Signal_RadioButton1.Checked = True
        c.filter_Signal_TextBox1.Text = "0.2"
        c.filter_Signal_Button1.PerformClick()
        Assert.Equal({1D, 1.05D, 3D, 3.02D}, CType(u.y1_data_Node, Decimal()))
    End Sub

    ' math on one time signal (factor) and on two (A op B); no operation gives a message
    <Fact>
    Public Sub Zeitsignal_Mathe()
        Dim c = Fenster()
        Lade(c, Datei("a.txt", "0 1" & vbLf & "1e-9 2" & vbLf & "2e-9 3" & vbLf))
        Lade(c, Datei("b.txt", "0 0.5" & vbLf & "1e-9 4" & vbLf & "2e-9 1" & vbLf))
        Dim a = Knoten(c, 0, "a"), b = Knoten(c, 0, "b")
        Klick(c, a)
        Im_Dialog(Of dbuV_Mathe_Zeitsignale_Form)(Sub(f) f.calculate_ein_Signal_Button.PerformClick())
        c.Math_ToolStripMenuItem31.PerformClick()
        Assert.Equal("no operation select !", c.Nachrichten_ListView_dBuV.Items(0).SubItems(1).Text)
        Klick(c, a)
        Im_Dialog(Of dbuV_Mathe_Zeitsignale_Form)(Sub(f)
                                                       f.ComboBox2.SelectedItem = "*"
                                                       f.TextBox1.Text = "2,5"
                                                       f.calculate_ein_Signal_Button.PerformClick()
                                                   End Sub)
        c.MathOneTimeSignalToolStripMenuItem.PerformClick()
        Assert.Equal({2.5D, 5D, 7.5D}, CType(Knoten(c, 0, "a_multiplication_2_5").y1_data_Node, Decimal()))
        ' the new signal's amplitude range is that of its values, all negative here
        Klick(c, a)
        Im_Dialog(Of dbuV_Mathe_Zeitsignale_Form)(Sub(f)
                                                       f.ComboBox2.SelectedItem = "-"
                                                       f.TextBox1.Text = "10"
                                                       f.calculate_ein_Signal_Button.PerformClick()
                                                   End Sub)
        c.MathOneTimeSignalToolStripMenuItem.PerformClick()
        Dim s = Knoten(c, 0, "a_subtraction_10")
        Assert.Equal({-9.0, -7.0}, {CDbl(s.y1_min_data_Node), CDbl(s.y1_max_data_Node)})
        Klick(c, a)
        Klick(c, b, True)
        Im_Dialog(Of dbuV_Mathe_Zeitsignale_Form)(Sub(f)
                                                       Assert.True(f.Zwei_ZeitSigne_Panel.Visible)
                                                       f.ComboBox1.SelectedItem = "maxhold(A,B)"
                                                       f.calculate_zwei_Signale_Button.PerformClick()
                                                   End Sub)
        c.Math_ToolStripMenuItem31.PerformClick()
        Assert.Equal({1D, 4D, 3D}, CType(Knoten(c, 0, "a_maxhold_b").y1_data_Node, Decimal()))
    End Sub

    ' scan table file with one row: fstart, fstop [MHz], BW, step [kHz], window
    Private Shared Function Scan(c As Container_dBuV, zeile As String) As String
        Dim p = Datei("t.sca", "&H04AA &H04FF &HH000 &H04FF &02A1" & vbLf & "chksum = &H0001" & vbLf & "scan settings for RE v3.0" & vbLf & "VEL 3.0" & vbLf & zeile & vbLf & String.Concat(Enumerable.Repeat("||||||||||" & vbLf, 7)))
        Antworte(p)
        c.öffne_scan_Tabelle_ToolStripMenuItem1.PerformClick()
        Return p
    End Function

    ' spectrum of the signal file with one scan table row, by the given algorithm
    Private Shared Sub Spektrum(c As Container_dBuV, signal As String, zeile As String, algo As RadioButton)
        Lade(c, signal)
        Scan(c, zeile)
        Klick(c, Knoten(c, 0, Path.GetFileNameWithoutExtension(signal)))
        Klick(c, Knoten(c, 1, "Scan Tabelle"))
        algo.Checked = True
        c.Start_FFT_Button.PerformClick()
    End Sub

    Private Shared Function Spitze(n As My_dBuV_Node) As Tuple(Of Double, Double)
        Dim i = Array.IndexOf(n.y1_data_Node, CType(n.y1_data_Node, Decimal()).Max())
        Return Tuple.Create(CDbl(n.x_data_Node(i)), CDbl(n.y1_data_Node(i)))
    End Function

    ' 1 MHz, 1 V sine (117 dBuV rms), fast algorithm with scan table and a constant transducer
    ' of 10 dB: result node with its peak at 1 MHz and about 107 dBuV; avg and rms of the steady
    ' sine read as its peak
    <Fact>
    Public Sub Spektrum_berechnen()
        Dim c = Fenster()
        c.Transducer_const_RadioButton.Checked = True
        c.Transduce_const_Wert_TextBox.Text = "10"
        Spektrum(c, Sinus("sin.txt", 1000000.0, 1, 0.00000001, 4000), "0.5|2|200|100|Kaiser a = 6|0|0|res|res|res|", c.use_fast_algo_RadioButton)
        Dim r = Knoten(c, 3, "sinconst_10"), f = Spitze(r)
        Assert.InRange(f.Item1, 0.99, 1.01)
        Assert.InRange(f.Item2, 104.0, 108.0)
        Dim i = Array.IndexOf(r.x_data_Node, CDec(f.Item1))
        Assert.Equal(f.Item2, CDbl(r.y2_data_Node(i)), 1)
        Assert.Equal(f.Item2, CDbl(r.y4_data_Node(i)), 1)
        ' the Blackman window (the auto choice for most bandwidths) reads the same sine, without transducer, at 117 dBuV
        c = Fenster()
        Spektrum(c, Sinus("bl.txt", 1000000.0, 1, 0.00000001, 4000), "0.5|2|200|100|Blackman|0|0|res|res|res|", c.use_fast_algo_RadioButton)
        Assert.InRange(Spitze(Knoten(c, 3, "bl")).Item2, 116.0, 118.5)
    End Sub

    ' slow algorithm on a short signal (4 us of the 1 MHz, 1 V sine): two windows of 2 us, whose
    ' bins lie 500 kHz apart, as the scan step (BW/2)
    <Fact>
    Public Sub Spektrum_langsamer_Algorithmus()
        Dim c = Fenster()
        Spektrum(c, Sinus("sl.txt", 1000000.0, 1, 0.00000001, 401), "0.5|10|1000|500|Kaiser a = 6|0|0|res|res|res|", c.use_slow_algo_RadioButton)
        Dim f = Spitze(Knoten(c, 3, "sl"))
        Assert.Equal(1.0, f.Item1)
        Assert.InRange(f.Item2, 114.0, 116.0)
    End Sub

    ' fdd3 result file: 26 header lines, then f [MHz] and peak/avg/qp/rms [dBuV]
    Private Shared Function Fdd(name As String, ParamArray peak() As Integer) As String
        Dim l As New List(Of String) From {"&H04AA &H04FF &HH000 &H04FF &02A1", "chksum = &HH00", "scan settings for RE v3.0", "1.1.2024", CStr(peak.Length + 25), "test"}
        For i = 6 To 13 : l.Add("|||||||res|res|res|") : Next
        l.AddRange({"results for RE v3.0", "time signal : x", "---"})
        For i = 0 To 7 : l.Add(i & "&H000") : Next
        l.Add("f[MHz]" & vbTab & vbTab & vbTab & vbTab & vbTab & "peak        avg     qp      xxx")
        For i = 0 To peak.Length - 1
            l.Add(String.Join(vbTab & vbTab & vbTab & vbTab, {CStr(i + 1), CStr(peak(i)), CStr(peak(i) - 10), "0", CStr(peak(i) - 5)}))
        Next
        Return Datei(name, String.Join(vbCrLf, l) & vbCrLf)
    End Function

    ' results: open fdd3, save and reopen (.fdd round trip), A-B, max hold, delete
    <Fact>
    Public Sub Ergebnisse_oeffnen_speichern_rechnen()
        Dim c = Fenster()
        Antworte(Fdd("ra.fdd", 50, 60, 40), Fdd("rb.fdd", 45, 65, 30))
        c.öffner_Ergebniss_Daten_ToolStripMenuItem.PerformClick()
        c.öffner_Ergebniss_Daten_ToolStripMenuItem.PerformClick()
        Dim a = Knoten(c, 3, "ra"), b = Knoten(c, 3, "rb")
        Assert.Equal({1D, 2D, 3D}, CType(a.x_data_Node, Decimal()))
        Assert.Equal({50D, 60D, 40D}, CType(a.y1_data_Node, Decimal()))
        Klick(c, a)
        Dim neu = Path.Combine(Ordner, "ra_neu.fdd")
        If File.Exists(neu) Then File.Delete(neu)
        Antworte(neu, neu)
        c.speicher_Ergebniss_Daten_ToolStripMenuItem.PerformClick()
        c.öffner_Ergebniss_Daten_ToolStripMenuItem.PerformClick()
        ' saving renames the node after its file; the reopened copy gets a suffix
        Assert.Equal({40D, 50D, 30D}, CType(Knoten(c, 3, "ra_neu_1").y2_data_Node, Decimal()))
        Klick(c, a)
        Klick(c, b, True)
        Im_Dialog(Of dbuV_Mathe_Frequenzsignale_Form)(Sub(f)
                                                           f.ComboBox1.SelectedItem = "A-B"
                                                           f.calculate_Button.PerformClick()
                                                       End Sub)
        c.MathToolStripMenuItem.PerformClick()
        Assert.Equal({5D, -5D, 10D}, CType(Knoten(c, 3, "ra_neu_minus_rb").y1_data_Node, Decimal()))
        Klick(c, a)
        Klick(c, b, True)
        c.calculate_max_hold_from_selected_results.PerformClick()
        Dim mh As My_dBuV_Node = c.TreeView_dBuV.Nodes(3).Nodes(4)
        Assert.StartsWith("my_max", mh.Text)
        Assert.Equal({50D, 65D, 40D}, CType(mh.y1_data_Node, Decimal()))
        Klick(c, mh)
        c.lösche_Ergebniss_Daten_ToolStripMenuItem.PerformClick()
        Assert.Equal(4, c.TreeView_dBuV.Nodes(3).Nodes.Count)
    End Sub

    ' CSV results: frequencies in MHz, kHz or Hz, levels in dBuV or in V (as the Pk[V] export writes them);
    ' a file without "#" header line is read whole as Hz and dBuV
    <Fact>
    Public Sub Ergebnisse_CSV_importieren()
        Dim c = Fenster()
        Antworte(Datei("mhz.csv", "# MHz Pk[dBuV]" & vbLf & "0.15,60" & vbLf & "30,40" & vbLf),
                 Datei("khz.csv", "# kHz Pk[dBuV]" & vbLf & "150,60" & vbLf & "30000,40" & vbLf),
                 Datei("v.csv", "! warnings : 0" & vbLf & "#    Hz  Pk[V]  Phase[deg]" & vbLf & "150000,0.001,0" & vbLf & "30000000,0.0001,0" & vbLf),
                 Datei("ohne.csv", "150000,60" & vbLf & "30000000,40" & vbLf),
                 Datei("rad.csv", "# MHz Pk[dBuV] Phase[rad]" & vbLf & "0.15,60,3.14159265358979" & vbLf & "30,40,0" & vbLf))
        c.FromCSVDataFreqMAGPeakToolStripMenuItem.PerformClick()
        c.FromCSVDataFreqMAGPeakToolStripMenuItem.PerformClick()
        c.import_Freq_MAG_Phase_DataToolStripMenuItem.PerformClick()
        c.FromCSVDataFreqMAGPeakToolStripMenuItem.PerformClick()
        c.import_Freq_MAG_Phase_DataToolStripMenuItem.PerformClick()
        For Each n In {"mhz", "khz", "v", "ohne", "rad"}
            Assert.Equal({0.15D, 30D}, CType(Knoten(c, 3, n).x_data_Node, Decimal()))
            Assert.Equal({60D, 40D}, CType(Knoten(c, 3, n).y1_data_Node, Decimal()))
        Next
        ' a phase given in radians is stored in degrees
        Assert.Equal(180.0, CDbl(Knoten(c, 3, "rad").y2_data_Node(0)), 6)
    End Sub

    ' CST XY data (f [MHz], re, im) from the clipboard: 12 points from line
    ' 21, a seven-word curve label, 34 lines in all; each point once, 1 mV = 60 dBuV
    <Fact>
    Public Sub Ergebnisse_CST_aus_Zwischenablage()
        Dim c = Fenster()
        Dim kopf = {"CST XY Data Exchange Format V2", "", "Title = S", "Xlabel = Frequency / MHz", "Ylabel = S", "",
                    "Curvelabel = S1 1 in dB x", "Npoints = 12", "Type = 8", "Subtype = 7", "Result type = complex",
                    "View type = Cartesian", "Plot type = Complex", "Data/Title = S", "X/Label = Frequency", "Y/Label = S",
                    "Y/Unit = V", "Plot/wrapHeuristics = 0", "", "", ""}
        Dim daten = Enumerable.Range(1, 12).Select(Function(i) (i / 2).ToString(Globalization.CultureInfo.InvariantCulture) & vbTab & "0.001" & vbTab & "0")
        Clipboard.SetText(String.Join(vbLf, kopf.Concat(daten)) & vbLf)
        c.CSTData_dBuV_FromClipboardToolStripMenuItem.PerformClick()
        Dim n As My_dBuV_Node = c.TreeView_dBuV.Nodes(3).LastNode
        Assert.Equal(Enumerable.Range(1, 12).Select(Function(i) CDec(i / 2)), CType(n.x_data_Node, Decimal()))
        Assert.All(CType(n.y1_data_Node, Decimal()), Sub(y) Assert.Equal(60.0, CDbl(y), 6))
    End Sub

    ' CST XY data whose X/Unit line says MHz: the frequencies are kept in MHz; a GHz header
    ' or X/Unit line gives a factor 1000, in the dBuV and in the dB import
    <Fact>
    Public Sub Ergebnisse_CST_X_Unit_MHz_und_GHz()
        Dim c = Fenster()
        For Each fall In {({"X/Unit = MHz"}, 1, c.CSTData_dBuV_FromClipboardToolStripMenuItem),
                          ({"Xlabel = Frequency / GHz"}, 1000, c.CSTData_dBuV_FromClipboardToolStripMenuItem),
                          ({"Xlabel = Frequency / GHz", "X/Unit = GHz"}, 1000, c.CSTData_dBuV_FromClipboardToolStripMenuItem),
                          ({"Xlabel = Frequency / GHz"}, 1000, c.CSTData_dB_FromClipboardToolStripMenuItem)}
            Dim kopf = {"CST XY Data Exchange Format V2", "Curvelabel = S", "Plot type = Complex"}.Concat(fall.Item1).Concat(Enumerable.Repeat("", 17 - fall.Item1.Length))
            Clipboard.SetText(String.Join(vbLf, kopf.Concat(Enumerable.Range(1, 12).Select(Function(i) i & vbTab & "0.001" & vbTab & "0"))) & vbLf)
            fall.Item3.PerformClick()
            Assert.Equal(Enumerable.Range(1, 12).Select(Function(i) CDec(i * fall.Item2)), CType(CType(c.TreeView_dBuV.Nodes(3).LastNode, My_dBuV_Node).x_data_Node, Decimal()))
        Next
    End Sub

    ' limit lines: open two .lim files, min of both, save one and read it back, delete
    <Fact>
    Public Sub Grenzwerte()
        Dim c = Fenster()
        Dim kopf = "Limit Line for VEL3" & vbLf & "save date: x" & vbLf & "comment...." & vbLf
        Antworte(Datei("l1.lim", kopf & "0.15" & vbTab & "66" & vbLf & "30" & vbTab & "66" & vbLf & "-" & vbLf & "#end" & vbLf),
                 Datei("l2.lim", kopf & "0.15" & vbTab & "70" & vbLf & "30" & vbTab & "50" & vbLf & "-" & vbLf & "#end" & vbLf))
        c.öffner_Grenzwert_Daten_ToolStripMenuItem.PerformClick()
        c.öffner_Grenzwert_Daten_ToolStripMenuItem.PerformClick()
        Dim l1 = Knoten(c, 2, "l1.lim"), l2 = Knoten(c, 2, "l2.lim")
        Assert.Equal(50.0, CDbl(l2.y1_data_Node(1)))
        Klick(c, l1)
        Klick(c, l2, True)
        c.berechne_min_Grenzwert_Linie_ToolStripMenuItem.PerformClick()
        Assert.Equal(3, c.TreeView_dBuV.Nodes(2).Nodes.Count)
        Klick(c, l2)
        Dim neu = Path.Combine(Ordner, "l2neu.lim")
        File.Delete(neu)
        Antworte(neu)
        c.speicher_Grenzwert_linie_ToolStripMenuItem6.PerformClick()
        Assert.Equal(File.ReadAllLines(Path.Combine(Ordner, "l2.lim")).Skip(3), File.ReadAllLines(neu).Skip(3))
        Assert.Equal("l2neu.lim", l2.Text)
        c.Lösche_Grenzwert_Linie_ToolStripMenuItem.PerformClick()
        Assert.Equal(2, c.TreeView_dBuV.Nodes(2).Nodes.Count)
    End Sub

    ' project: save time signal, result and transducer file as .3dm (its file check passes), clear
    ' all, open it again
    <Fact>
    Public Sub Projekt_speichern_oeffnen()
        Dim c = Fenster()
        Lade(c, Datei("p.txt", "0 1" & vbLf & "1e-9 2" & vbLf & "2e-9 3" & vbLf))
        Antworte(Fdd("pr.fdd", 50, 60, 40), Datei("tr.cfd", "#f[MHz]" & vbTab & "corr[dB]" & vbLf & "0.1" & vbTab & "10" & vbLf & "100" & vbTab & "12" & vbLf))
        c.öffner_Ergebniss_Daten_ToolStripMenuItem.PerformClick()
        Ereignis(c.open_Transducer_file_PictureBox, "OnClick", EventArgs.Empty)
        Dim pj = Path.Combine(Ordner, "proj.3dm")
        If Directory.Exists(Path.Combine(Ordner, "proj_VEL3DData")) Then Directory.Delete(Path.Combine(Ordner, "proj_VEL3DData"), True)
        File.Delete(pj)
        Antworte(pj)
        c.speicher_File_ToolStripButton1.PerformClick()
        Assert.Contains("number of settings expected : 5 number in project folder is : 5", Meldungen(c))
        c.new_ToolStripButton1.PerformClick()
        Assert.Equal(0, c.TreeView_dBuV.Nodes(0).Nodes.Count + c.TreeView_dBuV.Nodes(3).Nodes.Count)
        Antworte(pj)
        c.open_File_ToolStripButton1.PerformClick()
        Assert.Equal({1D, 2D, 3D}, CType(Knoten(c, 0, "p").y1_data_Node, Decimal()).Select(Function(x) Math.Round(x, 6)).ToArray())
        Assert.Equal({50D, 60D, 40D}, CType(Knoten(c, 3, "pr").y1_data_Node, Decimal()))
        Assert.Equal({10D, 12D}, CType(CType(c.TreeView_dBuV.Nodes(1).Nodes(1).Nodes(0), My_dBuV_Node).y1_data_Node, Decimal()))
    End Sub

    ' project saved into a folder whose name holds the project file name is written there and
    ' opens again
    <Fact>
    Public Sub Projekt_in_Ordner_mit_dem_Dateinamen()
        Dim c = Fenster()
        Lade(c, Datei("q.txt", "0 1" & vbLf & "1e-9 2" & vbLf & "2e-9 3" & vbLf))
        Dim od = Path.Combine(Ordner, "qj.3dm_alt")
        For Each d In {od, Path.Combine(Ordner, "_alt")}
            If Directory.Exists(d) Then Directory.Delete(d, True)
        Next
        Directory.CreateDirectory(od)
        Dim pj = Path.Combine(od, "qj.3dm")
        Antworte(pj)
        c.speicher_File_ToolStripButton1.PerformClick()
        Assert.True(File.Exists(pj))
        c.new_ToolStripButton1.PerformClick()
        Antworte(pj)
        c.open_File_ToolStripButton1.PerformClick()
        Assert.Equal({1D, 2D, 3D}, CType(Knoten(c, 0, "q").y1_data_Node, Decimal()).Select(Function(x) Math.Round(x, 6)).ToArray())
    End Sub

    ' transducer file (f [MHz], dB) with a blank line between its values
    <Fact>
    Public Sub Transducer_mit_Leerzeile()
        Dim c = Fenster()
        Antworte(Datei("tl.cfd", "#f[MHz]" & vbTab & "corr[dB]" & vbLf & "0.1" & vbTab & "10" & vbLf & vbLf & "100" & vbTab & "12" & vbLf))
        Ereignis(c.open_Transducer_file_PictureBox, "OnClick", EventArgs.Empty)
        Assert.Equal({10D, 12D}, CType(CType(c.TreeView_dBuV.Nodes(1).Nodes(1).Nodes(0), My_dBuV_Node).y1_data_Node, Decimal()))
    End Sub

    ' correcting a phase result (f from 0.15 MHz) by a transducer file leaves the transducer's data as loaded
    <Fact>
    Public Sub Transducer_auf_Phasen_Ergebnis()
        Dim c = Fenster()
        Antworte(Datei("tp.cfd", "#f[MHz]" & vbTab & "corr[dB]" & vbLf & "0.1" & vbTab & "10" & vbLf & "100" & vbTab & "12" & vbLf),
                 Datei("tp.csv", "#    Hz  Pk[V]  Phase[deg]" & vbLf & "150000,0.001,0" & vbLf & "30000000,0.0001,0" & vbLf))
        Ereignis(c.open_Transducer_file_PictureBox, "OnClick", EventArgs.Empty)
        c.import_Freq_MAG_Phase_DataToolStripMenuItem.PerformClick()
        Klick(c, Knoten(c, 3, "tp"))
        c.Transducer_file_RadioButton.Checked = True
        c.BerechneMitTransducerToolStripMenuItem.PerformClick()
        c.Transducer_Panel_Start_Button.PerformClick()
        Assert.Equal({0.1D, 100D}, CType(CType(c.TreeView_dBuV.Nodes(1).Nodes(1).Nodes(0), My_dBuV_Node).x_data_Node, Decimal()))
    End Sub

    ' compact time file: a run of equal levels keeps its first and last sample, also at the start, and nothing follows
    <Fact>
    Public Sub Zeitsignal_kompakt_speichern()
        Dim c = Fenster()
        Lade(c, Datei("k.txt", "0 1" & vbLf & "1e-9 1" & vbLf & "2e-9 1" & vbLf & "3e-9 2" & vbLf))
        Klick(c, Knoten(c, 0, "k"))
        Dim p = Path.Combine(Ordner, "k_klein.txt")
        File.Delete(p)
        Antworte(p)
        c.Speicher_Zeit_Daten_small_Format.PerformClick()
        Assert.Equal({"0E+0 1E+0", "2E-9 1E+0", "3E-9 2E+0"}, File.ReadAllLines(p))
    End Sub

    ' single shot of a sine on an FFT bin (2.34 MHz, 1 V = 117 dBuV rms), then the inverse FFT of
    ' that result gives the 1 V sine back over the same time span
    <Fact>
    Public Sub Single_Shot_und_inverse_FFT()
        Dim c = Fenster()
        ' the ini files beside the exe were read: no "ini file for bandwidth not available"
        Assert.Equal({"0.2", "9", "120"}, c.ComboBox_für_Bandbreite.Items.Cast(Of String).ToArray())
        Lade(c, Sinus("ss.txt", 3 / 0.00000128, 1, 0.00000001, 129))
        Klick(c, Knoten(c, 0, "ss"))
        Klick(c, Knoten(c, 1, "Single Shot"))
        c.Single_Shot_RadioButton3.Checked = True
        c.Single_Shot_ComboBox1.Text = "128"
        c.single_shot_start_Button4.PerformClick()
        Dim r As My_dBuV_Node = c.TreeView_dBuV.Nodes(3).Nodes(0)
        Dim f = Spitze(r)
        Assert.Equal(2.34375, f.Item1, 5)
        Assert.InRange(f.Item2, 116.5, 117.5)
        Klick(c, r)
        c.Invers_FFT_ToolStripMenuItem.PerformClick()
        Dim t As My_dBuV_Node = c.TreeView_dBuV.Nodes(0).Nodes(1)
        Assert.Equal("iFFT_from_Sinalss_iFFT_Points_128", t.Text)
        Assert.Equal(1.0, CDbl(CType(t.y1_data_Node, Decimal()).Max()), 3)
        Assert.Equal(0.00000127, CDbl(t.x_data_Node(UBound(t.x_data_Node))), 9)
        ' the single-shot and inverse-FFT test buttons write their debug dumps and add their result and time nodes
        Ereignis(c.Button1, "OnClick", EventArgs.Empty)
        Ereignis(c.Button2, "OnClick", EventArgs.Empty)
        Ereignis(c.Button4, "OnClick", EventArgs.Empty)
        Assert.Equal(2, c.TreeView_dBuV.Nodes(3).Nodes.Count)
        Assert.Equal(3, c.TreeView_dBuV.Nodes(0).Nodes.Count)
    End Sub

    ' exports of a result (60, 80, 40 dBuV at 1, 2, 3 MHz): CSV (mag/phase), RE/IM, LTspice .lib AC and TD, .plt
    <Fact>
    Public Sub Ergebnisse_exportieren()
        Dim c = Fenster()
        Antworte(Fdd("ex.fdd", 60, 80, 40))
        c.öffner_Ergebniss_Daten_ToolStripMenuItem.PerformClick()
        Klick(c, Knoten(c, 3, "ex"))
        Dim csv = Path.Combine(Ordner, "ex_mp.csv"), ri = Path.Combine(Ordner, "ex_ri.csv")
        Dim lib_ac = Path.Combine(Ordner, "ex_ac.lib"), lib_td = Path.Combine(Ordner, "ex_td.lib")
        For Each f In {csv, ri, lib_ac, lib_td} : File.Delete(f) : Next
        Antworte(csv)
        c.Export_Freq_MAG_Phase_DataToolStripMenuItem.PerformClick()
        Assert.Equal({"#    Hz  Pk[V]  Phase[deg]", "1000000,0.001,0", "2000000,0.01,0", "3000000,0.0001,0"}, File.ReadAllLines(csv).Skip(5))
        Antworte(ri)
        c.Export_Freq_RE_IM_DataToolStripMenuItem.PerformClick()
        Assert.Equal({"#    Hz  RE[V]  IM[V]", "1000000,0.001,0", "2000000,0.01,0", "3000000,0.0001,0"}, File.ReadAllLines(ri).Skip(5))
        c.ToLTSpiceBToolStripMenuItem.PerformClick()
        c.RadioButton_peak_AC_Sim.Checked = True
        Antworte(lib_ac)
        c.f_Source_for_AC_simulation_export_Start_Button6.PerformClick()
        Assert.Equal({".subckt ex_ac 1 2", "B1 1 2 V=V(11,0) DB FREQ=", "+(1000000,-60,0)", "+(2000000,-40,0)", "+(3000000,-80,0)", "V1 11 0 AC 1", ".ends"}, File.ReadAllLines(lib_ac).Skip(5))
        c.diskrete_Quellen_paralell_ToolStripMenuItem1.PerformClick()
        c.RadioButton_peak_TD_Sim.Checked = True
        Antworte(lib_td)
        c.f_Source_for_TD_simulation_export_Start_Button6.PerformClick()
        Assert.Equal("V2 10 11 SINE(0 0.014142135623731 2000000 0 0 90)", File.ReadAllLines(lib_td)(8))
        ' LTspice plot settings (.plt): a loaded FFT plot file gets the selected result's peak curve (full range),
        ' linear, as Line: "dB" colour style (f1,V1) (f2,V2), indented by the file's widest spacing + 4;
        ' a file without the FFT marker and an empty file, loaded after it, are refused and it stays loaded
        Dim kopf = {"[FFT of time domain data]", "{", "   Npanes: 1", "   {", "      traces: 1 {524290,0,""V(out)""}"}
        Dim plt = Datei("fft.plt", String.Join(vbLf, kopf) & vbLf & "   }" & vbLf & "}" & vbLf)
        Dim plt_tran = Datei("tran.plt", "[Transient Analysis]" & vbLf & "{" & vbLf & "}" & vbLf), plt_leer = Datei("leer.plt", "")
        Dim plt_neu = Path.Combine(Ordner, "ex_neu.plt")
        File.Delete(plt_neu)
        Im_Dialog(Of LT_Spice_Plot_Data)(Sub(f)
                                             Antworte(plt, plt_tran, plt_leer, plt_neu)
                                             f.ToolStripButton16.PerformClick()
                                             f.ToolStripButton16.PerformClick()
                                             f.ToolStripButton16.PerformClick()
                                             f.Update_Start_ToolStripButton.PerformClick()
                                             f.Save_LT_Spice_Plot_Data.PerformClick()
                                             f.Close()
                                         End Sub)
        c.ToLTSpiceDataForPlotSettingsToolStripMenuItem.PerformClick()
        Dim ein = Space(12) & "Line: ""dB"" 4 0 "
        Assert.Equal(kopf.Concat({ein & "(1000000,1000) (2000000,10000) ", ein & "(2000000,10000) (3000000,100) ", "   }", "}"}), File.ReadAllLines(plt_neu))
    End Sub

    ' avg LTspice .lib of a single shot (60 dBuV, phase 50 deg), with and without phase: the level is the magnitude
    <Fact>
    Public Sub Single_Shot_avg_Lib()
        Dim c = Fenster()
        Dim s = Fdd("ssl.fdd", 60)
        File.WriteAllText(s, File.ReadAllText(s).Replace("scan settings", "single shot settings"))
        Antworte(s)
        c.öffner_Ergebniss_Daten_ToolStripMenuItem.PerformClick()
        Dim n As My_dBuV_Node = Knoten(c, 3, "ssl")
        c.UQ_Lib_file_erstellen_for_avg_werte(Ordner & Path.DirectorySeparatorChar, "ssl_p", n)
        Assert.Equal("+(1000000,-60,50)", File.ReadAllLines(Path.Combine(Ordner, "ssl_p.lib"))(7))
        Klick(c, n)
        c.ToLTSpiceBToolStripMenuItem.PerformClick()
        c.RadioButton_avg_AC_Sim.Checked = True
        File.Delete(Path.Combine(Ordner, "ssl_a.lib"))
        Antworte(Path.Combine(Ordner, "ssl_a.lib"))
        c.f_Source_for_AC_simulation_export_Start_Button6.PerformClick()
        Assert.Equal("+(1000000,-60,0)", File.ReadAllLines(Path.Combine(Ordner, "ssl_a.lib"))(7))
    End Sub

    ' copy of the LTspice plot text while none is loaded: the clipboard is left empty
    <Fact>
    Public Sub LTspice_Plot_leer_kopieren()
        Fenster()
        Using f As New LT_Spice_Plot_Data
            f.Show()
            f.ToolStripButton21.PerformClick()
            Assert.False(Clipboard.ContainsText())
        End Using
    End Sub

    ' LTspice TD export (peak): a DC first point of 60 dBuV (linear f axis) is 1 mV; a one-point result closes on pin 2
    <Fact>
    Public Sub Ergebnisse_TD_Export_DC_und_ein_Punkt()
        Dim c = Fenster()
        c.RadioButton_dBuV_Ergebniss_lin.Checked = True
        Dim dc = Fdd("td_dc.fdd", 60, 80)
        File.WriteAllText(dc, File.ReadAllText(dc).Replace(vbCrLf & "1" & vbTab, vbCrLf & "0" & vbTab))
        Antworte(dc, Fdd("td_eins.fdd", 60))
        c.öffner_Ergebniss_Daten_ToolStripMenuItem.PerformClick()
        c.öffner_Ergebniss_Daten_ToolStripMenuItem.PerformClick()
        For Each n In {"td_dc", "td_eins"}
            File.Delete(Path.Combine(Ordner, n & ".lib"))
            Klick(c, Knoten(c, 3, n))
            c.diskrete_Quellen_paralell_ToolStripMenuItem1.PerformClick()
            c.RadioButton_peak_TD_Sim.Checked = True
            Antworte(Path.Combine(Ordner, n & ".lib"))
            c.f_Source_for_TD_simulation_export_Start_Button6.PerformClick()
        Next
        Assert.Equal("V1 1 10 0.001", File.ReadAllLines(Path.Combine(Ordner, "td_dc.lib"))(7))
        Assert.StartsWith("V1 1 2 SINE(0 0.00141421356", File.ReadAllLines(Path.Combine(Ordner, "td_eins.lib"))(7))
    End Sub

    ' damping against a 55 dBuV limit line (1..5 MHz), and reducing the result to 10 points
    <Fact>
    Public Sub Daempfung_und_Punkte_reduzieren()
        Dim c = Fenster()
        Antworte(Fdd("dm.fdd", 50, 60, 40, 70, 45),
                 Datei("dl.lim", "Limit Line for VEL3" & vbLf & "x" & vbLf & "c" & vbLf & "1" & vbTab & "55" & vbLf & "5" & vbTab & "55" & vbLf & "-" & vbLf & "#end" & vbLf))
        c.öffner_Ergebniss_Daten_ToolStripMenuItem.PerformClick()
        c.öffner_Grenzwert_Daten_ToolStripMenuItem.PerformClick()
        Dim r = Knoten(c, 3, "dm")
        Klick(c, r)
        c.CalculateDToolStripMenuItem.PerformClick()
        c.calculate_damping_from_Limitline_for_peak_results_RadioButton.Checked = True
        c.Berechne_Damping_Button.PerformClick()
        Dim d = Knoten(c, 3, "dm_damp_dl.lim")
        Assert.Equal({-5D, 15D, -15D}, {2D, 3D, 4D}.Select(Function(x) CDec(d.y1_data_Node(Array.IndexOf(d.x_data_Node, x)))))
        ' the limit edges on the measured 1 and 5 MHz add no points: each frequency once, ascending
        Assert.Equal({1D, 2D, 3D, 4D, 5D}, CType(d.x_data_Node, Decimal()))
        ' a limit of one sloped segment (50 to 60 dBuV, log f): 56.83 - 40 at 3 MHz
        Antworte(Datei("ds.lim", "Limit Line for VEL3" & vbLf & "x" & vbLf & "c" & vbLf & "1" & vbTab & "50" & vbLf & "5" & vbTab & "60" & vbLf & "-" & vbLf & "#end" & vbLf))
        c.öffner_Grenzwert_Daten_ToolStripMenuItem.PerformClick()
        Klick(c, r)
        c.CalculateDToolStripMenuItem.PerformClick()
        c.Berechne_Damping_Button.PerformClick()
        Assert.Equal(16.83, CDbl(Knoten(c, 3, "dm_damp_ds.lim").y1_data_Node(2)), 2)
        Klick(c, r)
        c.ReduziereDatenpunkteToolStripMenuItem.PerformClick()
        c.reduziere_Span_in_Punkten_TextBox.Text = "0"
        c.Reduziere_Daren_Ergebniss_Start_Button.PerformClick()
        Dim n = Knoten(c, 3, "dm_reduce_data_to_10pts")
        Assert.Equal({50D, 60D, 60D, 40D, 40D, 70D, 70D, 45D, 45D, 45D}, CType(n.y1_data_Node, Decimal()))
    End Sub

    ' max hold in 4 ranges over 12 points: the range after the 90 dBuV of 2 MHz keeps its own
    ' maximum (70 dBuV at 4 MHz)
    <Fact>
    Public Sub Punkte_reduzieren_in_Bereichen()
        Dim c = Fenster()
        Antworte(Fdd("rb4.fdd", 50, 90, 40, 70, 45, 60, 30, 35, 55, 65, 25, 20))
        c.öffner_Ergebniss_Daten_ToolStripMenuItem.PerformClick()
        Klick(c, Knoten(c, 3, "rb4"))
        c.ReduziereDatenpunkteToolStripMenuItem.PerformClick()
        c.reduziere_Span_in_Punkten_TextBox.Text = "0"
        c.Lin_reduziere_in_Punkten_TextBox.Text = "2"
        c.Lin_reduziere_in_Bereiche_TextBox.Text = "4"
        c.Reduziere_Daren_Ergebniss_Start_Button.PerformClick()
        Dim n As My_dBuV_Node = c.TreeView_dBuV.Nodes(3).LastNode
        Assert.Equal({1D, 2D, 4D, 10D, 12D}, CType(n.x_data_Node, Decimal()))
        Assert.Equal({50D, 90D, 70D, 65D, 20D}, CType(n.y1_data_Node, Decimal()))
    End Sub

    ' reduce a result to the frequencies of a user file given in kHz
    <Fact>
    Public Sub Punkte_reduzieren_auf_Frequenzen_aus_Datei()
        Dim c = Fenster()
        Antworte(Fdd("uf.fdd", 50, 60, 40, 70, 45), Datei("uf.txt", "# kHz" & vbLf & "1500" & vbLf & "2000" & vbLf & "2500" & vbLf & "3000" & vbLf & "4500" & vbLf))
        c.öffner_Ergebniss_Daten_ToolStripMenuItem.PerformClick()
        Klick(c, Knoten(c, 3, "uf"))
        c.ReduziereDatenpunkteToolStripMenuItem.PerformClick()
        c.user_file_with_frequency_points_RadioButton.PerformClick()
        c.reduziere_Span_in_Punkten_TextBox.Text = "0"
        c.Reduziere_Daren_Ergebniss_Start_Button.PerformClick()
        Assert.Equal({1.5D, 2D, 2.5D, 3D, 4.5D}, CType(CType(c.TreeView_dBuV.Nodes(3).LastNode, My_dBuV_Node).x_data_Node, Decimal()))
    End Sub

    ' A-B of results of different length: A (1..4 MHz) is interpolated onto B's 2.5 MHz between
    ' its 60 dBuV at 2 MHz and 40 dBuV at 3 MHz (log f)
    <Fact>
    Public Sub Ergebnisse_verschiedener_Laenge_abziehen()
        Dim c = Fenster()
        Dim b = Fdd("lb.fdd", 0, 0, 0)
        File.WriteAllText(b, File.ReadAllText(b).Replace(vbCrLf & "2" & vbTab, vbCrLf & "2.5" & vbTab))
        Antworte(Fdd("la.fdd", 40, 60, 40, 60), b)
        c.öffner_Ergebniss_Daten_ToolStripMenuItem.PerformClick()
        c.öffner_Ergebniss_Daten_ToolStripMenuItem.PerformClick()
        Klick(c, Knoten(c, 3, "la"))
        Klick(c, Knoten(c, 3, "lb"), True)
        Im_Dialog(Of dbuV_Mathe_Frequenzsignale_Form)(Sub(f)
                                                           f.ComboBox1.SelectedItem = "A-B"
                                                           f.calculate_Button.PerformClick()
                                                       End Sub)
        c.MathToolStripMenuItem.PerformClick()
        Assert.Equal(48.99, CDbl(Knoten(c, 3, "la_minus_lb").y1_data_Node(1)), 2)
    End Sub

    ' inverse FFT of stored 8-point single shots: bin 2 is mirrored as bin 1 is, so a line in
    ' bin 2 gives the same peak in time as the same line in bin 1
    <Fact>
    Public Sub Inverse_FFT_einer_Single_Shot_Datei()
        Dim c = Fenster()
        Dim s = {Fdd("s1.fdd", -200, 120, -200, -200, -200, -200, -200, -200), Fdd("s2.fdd", -200, -200, 120, -200, -200, -200, -200, -200)}
        For Each p In s
            File.WriteAllText(p, File.ReadAllText(p).Replace("scan settings", "single shot settings"))
        Next
        Antworte(s)
        For Each n In {"s1", "s2"}
            c.öffner_Ergebniss_Daten_ToolStripMenuItem.PerformClick()
            Klick(c, Knoten(c, 3, n))
            c.Invers_FFT_ToolStripMenuItem.PerformClick()
        Next
        Dim t = c.TreeView_dBuV.Nodes(0).Nodes.Cast(Of My_dBuV_Node).Select(Function(k) CDbl(CType(k.y1_data_Node, Decimal()).Max())).ToArray()
        Assert.Equal(t(0), t(1), 6)
    End Sub

    ' time plot: CST clipboard text, marker by double click, zoom by dragging with the left button, SVG file
    <Fact>
    Public Sub Zeitplot_CST_Marker_Zoom_SVG()
        Dim c = Fenster()
        Lade(c, Datei("z.txt", "0 1" & vbLf & "1e-9 2" & vbLf & "2e-9 3" & vbLf))
        Klick(c, Knoten(c, 0, "z"))
        c.CopyDataToClipboardForCSTToolStripMenuItem.PerformClick()
        Assert.StartsWith("CST XY Data Exchange Format V2", c.Text_Box_tmp.Text)
        Assert.EndsWith("Npoints             = 3", c.Text_Box_tmp.Lines(8))
        Assert.Equal("0.000000002" & vbTab & "3", c.Text_Box_tmp.Lines(23))
        Dim pb = c.PictureBox_dBuV_Zeitdaten
        c.marker_ToolStripMenuItem_dBuV_Zeitsignal.PerformClick()
        Ereignis(pb, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, pb.Width \ 2, pb.Height \ 2, 0))
        Assert.True(c.PictureBox_dBuV_Zeitdaten_Marker.Visible)
        ' zoom: the left button is held (Mono's X11 mouse state) from MouseDown to MouseUp
        Dim taste = Type.GetType("System.Windows.Forms.XplatUIX11, System.Windows.Forms").GetField("MouseState", BindingFlags.NonPublic Or BindingFlags.Static)
        c.marker_ToolStripMenuItem_dBuV_Zeitsignal.PerformClick()
        taste.SetValue(Nothing, MouseButtons.Left)
        Ereignis(pb, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, pb.Width \ 4, pb.Height \ 4, 0))
        Ereignis(pb, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, pb.Width * 3 \ 4, pb.Height * 3 \ 4, 0))
        taste.SetValue(Nothing, MouseButtons.None)
        Ereignis(pb, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, pb.Width * 3 \ 4, pb.Height * 3 \ 4, 0))
        Assert.InRange(CDbl(c.TextBox_dBuV_Zeit_min.Text), 0.01, 0.99)
        Assert.InRange(CDbl(c.TextBox_dBuV_Zeit_max.Text), CDbl(c.TextBox_dBuV_Zeit_min.Text), 1.99)
        Dim svg = Path.Combine(Ordner, "z.svg")
        File.Delete(svg)
        Antworte(svg)
        c.SaveToFileToolStripMenuItem_ZeitSignal.PerformClick()
        Assert.Contains("<svg", File.ReadAllText(svg))
    End Sub

    ' project whose time descriptor and result descriptor were removed: each is reported, the
    ' rest of the project loads and the program keeps running
    <Fact>
    Public Sub Projekt_mit_fehlenden_Dateien()
        Dim c = Fenster()
        Lade(c, Datei("m.txt", "0 1" & vbLf & "1e-9 2" & vbLf))
        Antworte(Fdd("mr.fdd", 50, 60))
        c.öffner_Ergebniss_Daten_ToolStripMenuItem.PerformClick()
        Dim pj = Path.Combine(Ordner, "mproj.3dm"), od = Path.Combine(Ordner, "mproj_VEL3DData")
        If Directory.Exists(od) Then Directory.Delete(od, True)
        File.Delete(pj)
        Antworte(pj)
        c.speicher_File_ToolStripButton1.PerformClick()
        File.Delete(Path.Combine(od, "Data", "Time", "0.tin"))
        File.Delete(Path.Combine(od, "Data", "Frequency", "0.ein"))
        Antworte(pj)
        c.open_File_ToolStripButton1.PerformClick()
        Assert.Contains(Meldungen(c), Function(m) m.StartsWith("can't open file") AndAlso m.EndsWith("0.tin"))
        Assert.Contains("no file found : Frequency", Meldungen(c))
        Assert.Equal(0, c.TreeView_dBuV.Nodes(3).Nodes.Count)
    End Sub

    ' autoscale of a flat signal at -3 V gives an axis from below -3 up to -3
    <Fact>
    Public Sub Zeitplot_Autoscale_flach_negativ()
        Dim c = Fenster()
        Lade(c, Datei("fl.txt", "0 -3" & vbLf & "1e-9 -3" & vbLf & "2e-9 -3" & vbLf))
        Klick(c, Knoten(c, 0, "fl"))
        c.autoscale_y_ToolStripMenuItem_dBuV_Zeitsignal.PerformClick()
        Assert.InRange(CDbl(c.TextBox_dBuV_Zeit_Amplitue_min.Text), -10.0, -3.5)
        Assert.Equal(-3.0, CDbl(c.TextBox_dBuV_Zeit_Amplitue_max.Text))
    End Sub

    ' FFTEMI file (kHz) with a blank line after its data block
    <Fact>
    Public Sub FFTEMI_mit_Leerzeile()
        Dim c = Fenster()
        Antworte(Datei("fe.txt", "FFTEMI" & vbLf & "[Data]" & vbLf & "x" & vbLf & "y" & vbLf & "150 50 40 45 42" & vbLf & "300 60 50 55 52" & vbLf & vbLf))
        c.öffner_Ergebniss_Daten_ToolStripMenuItem.PerformClick()
        Assert.Equal({0.15D, 0.3D}, CType(Knoten(c, 3, "fe").x_data_Node, Decimal()))
    End Sub

    ' EMC32 import of two files, the second without the EMC32 header: it is reported by name and
    ' the first one is imported
    <Fact>
    Public Sub EMC32_Import_mit_ungueltiger_Datei()
        Dim c = Fenster()
        Dim kopf = String.Join(vbTab, {"Name", "Frequenz", "PK+_CLRWR", "PK+_MAXH", "AVG_CLRWR", "AVG_MAXH"})
        Dim gut = Datei("e1.txt", kopf & vbLf & "-" & vbLf & "-" & vbLf & "-" & vbLf & String.Join(vbTab, {"a", "1", "50", "51", "40", "41"}) & vbLf)
        Dim schlecht = Datei("e2.txt", "no header" & vbLf)
        Im_Dialog(Of dBuV_Melde_Fenster)(Sub(f)
                                              Antworte("""" & gut & """ """ & schlecht & """")
                                              f.open_Daten_ToolStripButton2.PerformClick()
                                              f.Start_import_EMC32_Files.PerformClick()
                                              f.Close()
                                          End Sub)
        c.import_measurement_receiver_software_EMC32.PerformClick()
        Assert.Contains("error, read : e2 format not valid !", Meldungen(c))
        Assert.Equal({50D}, CType(Knoten(c, 3, "e1_ClearWrite_EMC32").y1_data_Node, Decimal()))
    End Sub

    ' log frequency axis typed from 0: grid and curves both start at 1e-6 MHz, so the 1 MHz point lies
    ' 6 of 9 decades into the plot area
    <Fact>
    Public Sub Ergebnisse_log_Achse_ab_null()
        Dim c = Fenster()
        Antworte(Fdd("lg.fdd", 50, 60, 40))
        c.öffner_Ergebniss_Daten_ToolStripMenuItem.PerformClick()
        Dim r As My_dBuV_Node = Knoten(c, 3, "lg")
        c.TextBox_dBuV_Ergebnisse_Frequenz_min.Text = "0"
        c.TextBox_dBuV_Ergebnisse_Frequenz_max.Text = "1000"
        c.RadioButton_dBuV_Ergebniss_log.Checked = True
        Klick(c, r)
        Dim bild As Bitmap = c.PictureBox_dBuV_Ergebnisse.Image
        Dim farbe = ColorTranslator.FromWin32(r.Farbe_data_Node_y1).ToArgb
        Dim breite = bild.Width - Zeichenbereich_offset_links - Zeichenbereich_offset_rechts
        Dim spalten = Enumerable.Range(0, bild.Width).Where(Function(x) Enumerable.Range(0, bild.Height).Any(Function(y) bild.GetPixel(x, y).ToArgb = farbe))
        Assert.InRange(spalten.Min, Zeichenbereich_offset_links + breite * 6 \ 9 - 3, Zeichenbereich_offset_links + breite * 6 \ 9 + 3)
    End Sub

    ' autoscale of a result from 0 Hz whose tail is zero-padded: the axis ends at the last frequency
    ' before the padding
    <Fact>
    Public Sub Ergebnisse_Autoscale_ab_0_Hz_mit_Nullen_am_Ende()
        Dim c = Fenster()
        Dim az = Fdd("az.fdd", 50, 60, 0)
        File.WriteAllText(az, File.ReadAllText(az).Replace(vbCrLf & "1" & vbTab, vbCrLf & "0" & vbTab).Replace(vbCrLf & "3" & vbTab, vbCrLf & "0" & vbTab))
        Antworte(az)
        c.öffner_Ergebniss_Daten_ToolStripMenuItem.PerformClick()
        c.RadioButton_dBuV_Ergebniss_lin.Checked = True
        Klick(c, Knoten(c, 3, "az"))
        c.autoscale_x_y_ToolStripMenuItem_dBuV_Ergebnisse.PerformClick()
        Assert.Equal(2.0, CDbl(c.TextBox_dBuV_Ergebnisse_Frequenz_max.Text))
    End Sub

    ' results marker: a cursor double-clicked left of the first sample (1 MHz) still gives the marker table
    <Fact>
    Public Sub Ergebnisse_Marker_vor_dem_ersten_Punkt()
        Dim c = Fenster()
        Antworte(Fdd("mk.fdd", 50, 60, 40))
        c.öffner_Ergebniss_Daten_ToolStripMenuItem.PerformClick()
        c.TextBox_dBuV_Ergebnisse_Frequenz_min.Text = "0.1"
        c.TextBox_dBuV_Ergebnisse_Frequenz_max.Text = "10"
        Klick(c, Knoten(c, 3, "mk"))
        c.marker_ToolStripMenuItem_dBuV_Ergebnisse.PerformClick()
        Dim pb = c.PictureBox_dBuV_Ergebnisse
        Ereignis(pb, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, Zeichenbereich_offset_links + 5, pb.Height \ 2, 0))
        Assert.True(c.PictureBox_dBuV_Ergebnisse_Marker.Visible)
    End Sub

    ' results zoom on a linear frequency axis 1..10 MHz: dragging over the middle half of the plot
    ' area gives 3.25..7.75 MHz, as the curves are drawn
    <Fact>
    Public Sub Ergebnisse_Zoom_lineare_Achse()
        Dim c = Fenster()
        Antworte(Fdd("zl.fdd", 50, 60, 40))
        c.öffner_Ergebniss_Daten_ToolStripMenuItem.PerformClick()
        c.TextBox_dBuV_Ergebnisse_Frequenz_min.Text = "1"
        c.TextBox_dBuV_Ergebnisse_Frequenz_max.Text = "10"
        c.RadioButton_dBuV_Ergebniss_lin.Checked = True
        Klick(c, Knoten(c, 3, "zl"))
        Dim pb = c.PictureBox_dBuV_Ergebnisse
        Dim breite = pb.Width - Zeichenbereich_offset_links - Zeichenbereich_offset_rechts
        Dim taste = Type.GetType("System.Windows.Forms.XplatUIX11, System.Windows.Forms").GetField("MouseState", BindingFlags.NonPublic Or BindingFlags.Static)
        taste.SetValue(Nothing, MouseButtons.Left)
        Ereignis(pb, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, Zeichenbereich_offset_links + breite \ 4, pb.Height \ 4, 0))
        Ereignis(pb, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, Zeichenbereich_offset_links + breite * 3 \ 4, pb.Height * 3 \ 4, 0))
        taste.SetValue(Nothing, MouseButtons.None)
        Ereignis(pb, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, Zeichenbereich_offset_links + breite * 3 \ 4, pb.Height * 3 \ 4, 0))
        Assert.InRange(CDbl(c.TextBox_dBuV_Ergebnisse_Frequenz_min.Text), 3.2, 3.3)
        Assert.InRange(CDbl(c.TextBox_dBuV_Ergebnisse_Frequenz_max.Text), 7.7, 7.8)
    End Sub

    ' results as SVG file: on a 0..100 dBuV grid every 10 with room for its text each line is labelled;
    ' the font is written as font-family
    <Fact>
    Public Sub Ergebnisse_SVG()
        Dim c = Fenster()
        Antworte(Fdd("sv.fdd", 50, 60, 40))
        c.öffner_Ergebniss_Daten_ToolStripMenuItem.PerformClick()
        Klick(c, Knoten(c, 3, "sv"))
        c.TextBox_dBuV_Ergebnisse_Amplitue_min.Text = "0"
        c.TextBox_dBuV_Ergebnisse_Amplitue_max.Text = "100"
        Dim svg = Path.Combine(Ordner, "e.svg")
        File.Delete(svg)
        Antworte(svg)
        c.SaveToFileToolStripMenuItem_Ergebnis.PerformClick()
        Dim inhalt = File.ReadAllText(svg)
        Dim texte = Text.RegularExpressions.Regex.Matches(inhalt, ">([^<>]*)</text>").Cast(Of Text.RegularExpressions.Match).Select(Function(m) m.Groups(1).Value)
        Assert.Subset(texte.ToHashSet, Enumerable.Range(0, 11).Select(Function(i) CStr(i * 10)).ToHashSet)
        Assert.Contains("font-family=", inhalt)
    End Sub

End Class
