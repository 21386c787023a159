' Jobs of Container_Modelle / Material_Data, run as the program runs them after the licence check:
' the forms are created (as Hauptfenster_Load does) and the container's own routines are called.
Public Class ModelleTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for every [Fact], so Vorbereiten runs before each
    ''' test. The forms and module variables it works on are shared by all tests in the process.
    ''' </summary>
    Public Sub New()
        Vorbereiten()
    End Sub

    ''' <summary>
    ''' One scratch folder per test process, for example vel3_modelle_1234 under the temp path for
    ''' process id 1234. All tests write into it by fixed file names, so a later test overwrites an
    ''' earlier test's file of the same name.
    ''' </summary>
    Private Shared ReadOnly Tmp As String = Path.Combine(Path.GetTempPath(), "vel3_modelle_" & Process.GetCurrentProcess().Id)

    ''' <summary>
    ''' Returns the container ready for a test. Both forms are My.Forms default instances, so every
    ''' test gets the same container unless an earlier test closed it; My.Forms then hands out a
    ''' fresh instance, and showing it runs its load again.
    ''' </summary>
    Friend Shared Function Modelle() As Container_Modelle
        ' CreateDirectory does nothing when the folder already exists, so each call can make sure
        ' Tmp is there.
        Directory.CreateDirectory(Tmp)
        ' The S-parameter form is shown before the container, so its load has already run when the
        ' container loads.
        Dim s = VEL3.My.MyProject.Forms.Container_S_Parameter ' loads the line styles the inductor nodes take
        ' Show is called only when the form is hidden, so later tests reuse the loaded form as it
        ' stands and do not trigger a second load.
        If Not s.Visible Then s.Show()
        Dim c = VEL3.My.MyProject.Forms.Container_Modelle
        If Not c.Visible Then c.Show()
        Return c
    End Function

    ' answers the next modal dialog: a file dialog gets the path, an input box the text, a folder dialog the text as folder, a message box OK
    Friend Shared Sub Antworte(Optional dlg As FileDialog = Nothing, Optional text As String = "")
        ' The timer has to be started before the call that opens the dialog, because that call
        ' blocks in the dialog's own message loop. Ticks still run there, on the UI thread, every
        ' 200 ms until one of them finds its dialog.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               ' The file dialog's inner form, name box and open/save button are
                               ' private, so they are reached through reflection on FileDialog's
                               ' non-public instance fields.
                               Dim fd = GetType(FileDialog)
                               Dim fl = BindingFlags.NonPublic Or BindingFlags.Instance
                               If dlg IsNot Nothing Then
                                   ' While the dialog's form is not yet on screen, the tick
                                   ' returns and the timer keeps running for the next tick.
                                   If Not CType(fd.GetField("form", fl).GetValue(dlg), Form).Visible Then Return
                                   t.Stop()
                                   ' The path goes into the name box and the button is clicked,
                                   ' which closes the dialog as if the user had typed the path and
                                   ' confirmed it.
                                   CType(fd.GetField("fileNameComboBox", fl).GetValue(dlg), Control).Text = text
                                   CType(fd.GetField("openSaveButton", fl).GetValue(dlg), Button).PerformClick()
                                   Return
                               End If
                               ' ToArray takes a snapshot because setting DialogResult closes the
                               ' form and changes OpenForms during the loop. When no modal form is
                               ' open yet, the loop body never runs and the timer stays on.
                               For Each frm As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToArray()
                                   t.Stop()
                                   ' Only the form's direct controls are searched, so a text box
                                   ' nested in a panel would not get the text.
                                   For Each ctl As Control In frm.Controls
                                       If TypeOf ctl Is TextBox Then ctl.Text = text
                                       ' The folder tree's private parentDialog field leads back
                                       ' to the FolderBrowserDialog, whose SelectedPath then
                                       ' receives the text as the chosen folder.
                                       If ctl.GetType.Name = "FolderBrowserTreeView" Then CType(ctl.GetType.GetField("parentDialog", fl).GetValue(ctl), FolderBrowserDialog).SelectedPath = text
                                   Next
                                   ' Setting DialogResult on a modal form ends its ShowDialog with
                                   ' OK; a message box is answered the same way.
                                   frm.DialogResult = DialogResult.OK
                               Next
                           End Sub
        t.Start()
    End Sub

    Private Shared Sub Rufe(c As Object, handler As String, Optional e As EventArgs = Nothing)
        ' Event handlers are private, so they are found by name among non-public instance methods
        ' and invoked with a Nothing sender. EventArgs.Empty stands in when the test passes no
        ' arguments. An exception inside the handler reaches the test wrapped in a
        ' TargetInvocationException.
        c.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {Nothing, If(e, EventArgs.Empty)})
    End Sub

    ' a left click on a tree node: the tree routing runs its licence check ("no license"), then the menu routine runs
    Private Shared Sub Klick(c As Container_Modelle, n As My_Modelle_Node)
        ' Arming the answer first lets the licence message box that the navigation opens close by
        ' itself.
        Antworte()
        c.Navigation_durch_den_Modell_Tree(n, MouseButtons.Left, 0, 0)
        ' The result of ermittle_Hauptknoten decides which menu routine runs. Any group other than
        ' "Capacitor" goes to the inductor routine.
        If c.ermittle_Hauptknoten(n) = "Capacitor" Then c.Kondensator_Menue_Aufbauen(n, MouseButtons.Left, 0, 0) Else c.induktor_Menue_Aufbauen(n, MouseButtons.Left, 0, 0)
    End Sub

    ' a click on a tree node with Funktion_Modelle1..8 set as a valid licence sets them, cleared again after
    ' (the other tests answer the "no license" message)
    Private Shared Sub Klick_mit_Lizenz(c As Container_Modelle, n As My_Modelle_Node, Optional taste As MouseButtons = MouseButtons.Left)
        ' The Funktion_Modelle fields are shared module fields, so SetValue gets Nothing as its
        ' target. No dialog answer is armed, because with the licence set no message box is
        ' expected.
        Dim Lizenz = Sub(an As Boolean)
                         For i = 1 To 8
                             GetType(Lizenz_Variablen_Module).GetField("Funktion_Modelle" & i).SetValue(Nothing, an)
                         Next
                     End Sub
        Lizenz(True)
        Try
            c.Navigation_durch_den_Modell_Tree(n, taste, 0, 0)
        Finally
            ' The licence is turned off in Finally even when the navigation throws, so later tests
            ' still meet the "no license" path.
            Lizenz(False)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the data as a text file, answers the open dialog with its path and runs the capacitor
    ''' import. It returns the first child of the last group under root 0, which is where the new
    ''' import is expected to land.
    ''' </summary>
    Private Shared Function Kondensator_Import(c As Container_Modelle, name As String, daten As String) As My_Modelle_Node
        Dim datei = Path.Combine(Tmp, name & ".txt")
        File.WriteAllText(datei, daten)
        Antworte(c.OpenFileDialog1, datei)
        c.open_Daten_File_Kondensator_Modell()
        Return c.TreeView_Modelle_parameter.Nodes(0).LastNode.FirstNode
    End Function

    ''' <summary>
    ''' The click selects the data node and builds its menu; the fit kind is then chosen by index.
    ''' The tests use 0 for PEDA, 1 for polynomial, 2 for look-up table and 3 for the
    ''' current-controlled table. The result is taken as the last sibling of the data node.
    ''' </summary>
    Private Shared Function Fit(c As Container_Modelle, n As My_Modelle_Node, art As Integer) As My_Modelle_Node
        Klick(c, n)
        c.Modelle_Kondensator_welche_Art_neu.SelectedIndex = art
        Rufe(c, "Kondensator_Spice_Model_Erstellen_Click_1")
        Return n.Parent.LastNode
    End Function

    <Fact>
    Public Sub Kondensator_Import_aus_Datei_und_Clipboard()
        Dim c = Modelle()
        ' Three points, one per line and separated by a space. The x values come back as Decimals,
        ' and the y value of the second point is 8.5e-7.
        Dim n = Kondensator_Import(c, "C_Datei", "0 1e-6" & vbLf & "10 8.5e-7" & vbLf & "20 6e-7" & vbLf)
        Assert.Equal("C_Datei", n.Parent.Text)
        Assert.Equal({0D, 10D, 20D}, n.Modelle_x_data_Node)
        Assert.Equal(0.00000085D, n.Modelle_y1_data_Node(1))

        ' Five valid lines from the clipboard; the next test shows that four are rejected.
        Clipboard.SetText("0 1e-6" & vbLf & "1 2e-6" & vbLf & "2 3e-6" & vbLf & "3 4e-6" & vbLf & "4 5e-6")
        ' This answers the input box that asks for the group name, so the new group is called
        ' C_Clip.
        Antworte(text:="C_Clip")
        c.open_Daten_clipboard_Kondensator_Modell()
        Dim clip As My_Modelle_Node = c.TreeView_Modelle_parameter.Nodes(0).LastNode.FirstNode
        Assert.Equal("C_Clip", clip.Parent.Text)
        Assert.Equal(5, clip.Modelle_x_data_Node.Length)
    End Sub

    <Fact>
    Public Sub Kondensator_Clipboard_mit_weniger_als_fuenf_Zeilen_wird_abgewiesen()
        Dim c = Modelle()
        ' The root's child count is taken first, so the assertion can check that the rejected
        ' clipboard data adds no group.
        Dim vorher = c.TreeView_Modelle_parameter.Nodes(0).Nodes.Count
        Clipboard.SetText("0 1e-6" & vbLf & "1 2e-6" & vbLf & "Text" & vbLf & "3 4e-6")
        c.open_Daten_clipboard_Kondensator_Modell()
        Assert.Equal(vorher, c.TreeView_Modelle_parameter.Nodes(0).Nodes.Count)
        ' The newest entry of the message list carries the reason in its second column.
        Assert.Equal("data from clipboard not valid", c.Nachrichten_ListView_Modelle.Items(c.Nachrichten_ListView_Modelle.Items.Count - 1).SubItems(1).Text)
    End Sub

    <Fact>
    Public Sub Kondensator_Kontextmenue_und_Loeschen()
        Dim c = Modelle()
        Dim wurzel As My_Modelle_Node = c.TreeView_Modelle_parameter.Nodes(0)
        Dim n = Kondensator_Import(c, "C_weg", "0 1e-6" & vbLf & "10 8.5e-7" & vbLf & "20 6e-7" & vbLf).Parent
        ' The same context menu is reused for the capacitor root and for each capacitor group,
        ' with items switched on or off per click.
        Dim menue = c.Kondensator_Modelle_ContextMenuStrip1
        ' after a capacitor's menu ("delete data"), the root offers only paste and open
        Klick_mit_Lizenz(c, n, MouseButtons.Right)
        Klick_mit_Lizenz(c, wurzel, MouseButtons.Right)
        ' Available reports the item's own state even while the menu is not on screen, unlike
        ' Visible. Only the first two items are left on for the root.
        Assert.Equal({0, 1}, Enumerable.Range(0, menue.Items.Count).Where(Function(i) menue.Items(i).Available))
        Dim vorher = wurzel.Nodes.Count
        ' Right-clicking the group again rebuilds the menu for it before item 8 is clicked.
        Klick_mit_Lizenz(c, n, MouseButtons.Right)
        menue.Items(8).PerformClick()
        ' The menu opened by the right click is closed, so it does not stay open into later tests.
        menue.Close()
        Assert.Equal(vorher - 1, wurzel.Nodes.Count)
        ' The deleted group is detached from the tree, so its Parent is Nothing.
        Assert.Null(n.Parent)
    End Sub

    <Fact>
    Public Sub Kondensator_PEDA_Fit_ueber_Fit_Solver()
        Dim c = Modelle()
        ' C(V) built from the PEDA model y = A + 2*l/pi*Q1/(4x^2+Q1^2) - Q2*|x| with A=1e-6, l=2e-4, Q1=20, Q2=1e-8
        Dim kurve As New Text.StringBuilder
        ' 21 points from x = 0 to 50 in steps of 2.5. At x = 0 the value is 1e-6 +
        ' 2*2e-4/pi*20/400 ≈ 7.366e-6; the peak then falls off with x² and the -1e-8*x slope takes
        ' over.
        For x As Double = 0 To 50 Step 2.5
            kurve.AppendLine(String.Format(Globalization.CultureInfo.InvariantCulture, "{0} {1}", x, 0.000001 + 2 * 0.0002 / Math.PI * 20 / (4 * x * x + 400) - 0.00000001 * x))
        Next
        Dim ergebnis = Fit(c, Kondensator_Import(c, "C_Peda", kurve.ToString()), 0)
        Assert.Equal("PEDA Fit 4 koeffizienten", ergebnis.Text)
        Dim k = CType(ergebnis.Modelle_Fitting_Koeffizienten, Double())
        ' Each coefficient is checked as a ratio to its true value, to four decimals. l and Q1 are
        ' compared by magnitude because flipping the sign of both gives the same curve:
        ' Q1/(4x²+Q1²) and l change sign together. A and Q2 keep their signs.
        Assert.Equal(1, k(0) / 0.000001, 4)
        Assert.Equal(1, Math.Abs(k(1)) / 0.0002, 4)
        Assert.Equal(1, Math.Abs(k(2)) / 20, 4)
        Assert.Equal(1, k(3) / 0.00000001, 4)
        ' The fit string expresses charge as voltage times the fitted C(V), which is why it starts
        ' with Q=x*.
        Assert.StartsWith("Q=x*(2*", ergebnis.Modelle_Fitting_String_Kondensator)
    End Sub

    <Fact>
    Public Sub Kondensator_Polynom_Look_up_und_LTspice_Modell()
        Dim c = Modelle()
        ' y = 1e-6 + 2e-8*x - 3e-10*x^2
        Dim n = Kondensator_Import(c, "Cap1", "0 1e-6" & vbLf & "1 1.0197e-6" & vbLf & "2 1.0388e-6" & vbLf & "3 1.0573e-6" & vbLf & "4 1.0752e-6" & vbLf)
        ' Degree 2 yields three coefficients from the constant term up, even though the node title
        ' says 2.
        c.Modelle_Kondensator_TextBox2.Text = "2"
        Dim poly = Fit(c, n, 1)
        Assert.Equal("Poly Fit 2 koeffizienten", poly.Text)
        Dim a = CType(poly.Modelle_Fitting_Koeffizienten, Double())
        ' Rounding to 13 decimals removes the least-squares noise, so the coefficients come out as
        ' exactly 1e-6, 2e-8 and -3e-10.
        Assert.Equal({0.000001, 0.00000002, -0.0000000003}, a.Select(Function(v) Math.Round(v, 13)))

        ' The look-up table repeats each inner point, so 1, 2 and 3 appear twice and the end
        ' points 0 and 4 once.
        Assert.Equal("Q=x*table(x,0,1E-06,1,1.0197E-06,1,1.0197E-06,2,1.0388E-06,2,1.0388E-06,3,1.0573E-06,3,1.0573E-06,4,1.0752E-06)", Fit(c, n, 2).Modelle_Fitting_String_Kondensator)
        Dim strom = Fit(c, n, 3)
        ' The current-controlled form lists the raw points as "x y" pairs joined by commas.
        Assert.Equal("0 1E-06,1 1.0197E-06,2 1.0388E-06,3 1.0573E-06,4 1.0752E-06", strom.Modelle_Fitting_String_Kondensator)

        ' save the current-controlled model: .lib, .asy, test bench .asc and .plt
        Klick(c, strom)
        ' The one answer to the save dialog names the .asc. The .lib, the .asy and the Test_Bench_
        ' files are written next to it under the same base name.
        Antworte(c.SaveFileDialog1, Path.Combine(Tmp, "Cap1.asc"))
        Rufe(c, "ToolStripMenuItem8_Click")
        Dim lib_Text = File.ReadAllText(Path.Combine(Tmp, "Cap1.lib"))
        Assert.Contains(".SUBCKT Kondensator_Cap1 1 2", lib_Text)
        Assert.Contains("TABLE {V(i_xy)} 0 1E-06,1 1.0197E-06", lib_Text)
        Assert.Contains("SYMATTR Value Kondensator_Cap1", File.ReadAllText(Path.Combine(Tmp, "Cap1.asy")))
        ' The test bench sweeps a DC voltage from -4 to 4 through a step parameter.
        Assert.Contains(".step param U_DC -4 4 ", File.ReadAllText(Path.Combine(Tmp, "Test_Bench_Cap1.asc")))
        Assert.Contains("V(U_MESS,U_C)", File.ReadAllText(Path.Combine(Tmp, "Test_Bench_Cap1.plt")))
    End Sub

    <Fact>
    Public Sub Kondensator_Grafik_mit_Legende_an_der_Stelle_aus_der_Vorschau_kopieren()
        Dim c = Modelle()
        Klick(c, Kondensator_Import(c, "C_Kopie", "0 1e-6" & vbLf & "10 8.5e-7" & vbLf & "20 6e-7" & vbLf))
        Dim m = VEL3.My.MyProject.Forms.Modelle_Melde_Fenster
        ' The two radio button states are saved so Finally can put the user's legend placement
        ' back.
        Dim alt = {m.Modell_clipboard_benutzer_RadioButton.Checked, m.Modell_clipboard_immer_unten_RadioButton.Checked}
        ' the user places the legend at the top left corner of the preview
        m.Modell_clipboard_benutzer_RadioButton.Checked = True
        m.Modell_clipboard_dummy_PictureBox.Location = New Point(0, 0)
        ' The settings are written to file, so the copy routine reads the legend placement from
        ' there and not only from the controls.
        Module_Modelle.Speicher_Settings_Modelle()
        Try
            Rufe(c, "CopyToClipboardToolStripMenuItem_Click")
            ' Both images are taken as Bitmaps so pixels can be compared one by one.
            Dim bild = CType(c.Modelle_Kondensator_copy_to_clipborad_PictureBox1.Image, Bitmap), legende = CType(c.PictureBox_Modelle_Legende_Kondensator.Image, Bitmap)
            ' Every pixel position of the legend, column by column.
            Dim punkte = From x In Enumerable.Range(0, legende.Width) From y In Enumerable.Range(0, legende.Height) Select New Point(x, y)
            ' With the legend at the top left of the preview, the copied picture must hold the
            ' legend pixel for pixel from its own top-left corner.
            Assert.Equal(punkte.Select(Function(p) legende.GetPixel(p.X, p.Y)), punkte.Select(Function(p) bild.GetPixel(p.X, p.Y)))
        Finally
            m.Modell_clipboard_benutzer_RadioButton.Checked = alt(0) : m.Modell_clipboard_immer_unten_RadioButton.Checked = alt(1)
            ' The dummy box is returned to a fixed spot and the settings are written again, so
            ' later tests see the file as before.
            m.Modell_clipboard_dummy_PictureBox.Location = New Point(87, 67)
            Module_Modelle.Speicher_Settings_Modelle()
        End Try
    End Sub

    <Fact>
    Public Sub Kondensator_Import_mit_Leerzeichenzeile_zwischen_den_Daten()
        Dim c = Modelle()
        ' A line holding only a space between the points is skipped: three points remain, and the
        ' third has y = 6e-7.
        Dim n = Kondensator_Import(c, "C_Luecke", "0 1e-6" & vbLf & " " & vbLf & "10 8.5e-7" & vbLf & "20 6e-7" & vbLf)
        Assert.Equal({0D, 10D, 20D}, n.Modelle_x_data_Node)
        Assert.Equal(0.0000006D, n.Modelle_y1_data_Node(2))
    End Sub

    <Fact>
    Public Sub Kondensator_PEDA_Fit_mit_auf_8_Stellen_begrenzten_Koeffizienten()
        Dim c = Modelle()
        Dim kurve As New Text.StringBuilder
        For x As Double = 0 To 50 Step 2.5
            kurve.AppendLine(String.Format(Globalization.CultureInfo.InvariantCulture, "{0} {1}", x, 0.000001 + 2 * 0.0002 / Math.PI * 20 / (4 * x * x + 400) - 0.00000001 * x))
        Next
        Dim n = Kondensator_Import(c, "C_Peda_8", kurve.ToString())
        ' This turns on the digit limit with 8 digits. Finally turns it off again because later
        ' tests share the container.
        c.Modelle_Kondensator_CheckBox1.Checked = True
        c.Modelle_Kondensator_TextBox7.Text = "8"
        Try
            ' ToString("E") gives six digits after the point: fewer than 8, so all four stay whole
            Assert.Equal(4, Text.RegularExpressions.Regex.Matches(Fit(c, n, 0).Modelle_Fitting_String_Kondensator, "\d\.\d{6}E[-+]\d{3}[*)]").Count)
        Finally
            c.Modelle_Kondensator_CheckBox1.Checked = False
        End Try
    End Sub

    <Fact>
    Public Sub Kondensator_Solver_Einstellungen()
        Dim c = Modelle()
        ' The solver settings button shows the message window and records which dialog it is for.
        Rufe(c, "Button7_Click_1")
        Dim m = VEL3.My.MyProject.Forms.Modelle_Melde_Fenster
        Assert.True(m.Visible)
        Assert.Equal("Kondensator_Solver_Settings", Module_Vars.Welche_Meldung_fuer_Modelle)
        m.Kondensator_Fit_Iteration_TextBox1.Text = "2000"
        ' 2000 is saved, then overwritten in the box with 1 and reloaded. The ini written
        ' afterwards proves that the load brought back the saved 2000.
        Module_Modelle.Speicher_Settings_Modelle()
        m.Kondensator_Fit_Iteration_TextBox1.Text = "1"
        Module_Modelle.Lade_Settings_File_Modelle()
        Dim ini = Path.Combine(Tmp, "C_Fit_Settings.ini")
        c.erzeuge_Fit_Settings(ini)
        ' Only the first two lines are checked: the iteration count and the value next to it.
        Assert.Equal({"2000", "0.01"}, File.ReadAllLines(ini).Take(2))
    End Sub

    Private Shared Function Induktor_Import(c As Container_Modelle, name As String) As My_Modelle_Node
        Dim datei = Path.Combine(Tmp, name & ".txt")
        ' The option line gives the frequency unit MHz and the ring's outer diameter, inner
        ' diameter and height in mm.
        Dim zeilen As New Text.StringBuilder("# MHz DA=25 DI=15 H=10" & vbLf)
        For k = 0 To 39 ' ferrite with a relaxation at 3 MHz, 0.1..100 MHz
            ' f runs from 0.1 (k = 0) to 0.1*10^(39/13) = 100 MHz. At f = 3 MHz, u = 1 and both μ'
            ' and μ'' are 1000.
            Dim f = 0.1 * 10 ^ (k / 13), u = f / 3
            zeilen.AppendLine(String.Format(Globalization.CultureInfo.InvariantCulture, "{0:G6} {1:G6} {2:G6}", f, 2000 / (1 + u * u), 2000 * u / (1 + u * u)))
        Next
        File.WriteAllText(datei, zeilen.ToString())
        Antworte(c.OpenFileDialog1, datei)
        ' The inductor import runs through its toolbar handler, and the new group becomes the last
        ' node under root 1.
        Rufe(c, "ToolStripButton_open_XY_Data_File_Induktivitaet_Click")
        Return c.TreeView_Modelle_parameter.Nodes(1).LastNode
    End Function

    Private Shared Function Kind(n As My_Modelle_Node, text As String) As My_Modelle_Node
        ' Single fails when no child or more than one child has the text, so each lookup also
        ' checks that the name is unique.
        Return n.Nodes.Cast(Of My_Modelle_Node).Single(Function(k) k.Text = text)
    End Function

    <Fact>
    Public Sub Induktor_Datei_mit_falscher_Zeile_und_z1p_ohne_Optionszeile()
        Dim c = Modelle()
        Dim vorher = c.TreeView_Modelle_parameter.Nodes(1).Nodes.Count
        Dim datei = Path.Combine(Tmp, "Schlecht.txt")
        File.WriteAllText(datei, "# MHz DA=25 DI=15 H=10" & vbLf & "1 2000 10" & vbLf & "2 1900 x" & vbLf)
        Antworte(c.OpenFileDialog1, datei)
        Assert.Equal({"Schlecht : no number in line: 1 for imaginary value"}, Angezeigte_Meldungen(Sub() Rufe(c, "ToolStripButton_open_XY_Data_File_Induktivitaet_Click")))
        Dim fehler = "no"
        ' A z1p list with a "!" comment and no "#" option line. The error goes to the message list
        ' and not to a box.
        c.Lese_Daten_Z1P_in_den_Tree({"! no option line", "1e6 10 20", "2e6 11 21"}, "ohne", fehler)
        Assert.Equal("error, to many control lines..", c.Nachrichten_ListView_Modelle.Items(c.Nachrichten_ListView_Modelle.Items.Count - 1).SubItems(1).Text)
        ' neither file leaves a node
        Assert.Equal(vorher, c.TreeView_Modelle_parameter.Nodes(1).Nodes.Count)
    End Sub

    <Fact>
    Public Sub Induktor_Mue_Datei_mit_Leerzeile_vor_den_Daten()
        Dim c = Modelle()
        Dim fehler = "no"
        ' An empty line between the option line and the data leaves the error flag at "no" and
        ' gives no point.
        c.Lese_Daten_Mu_RE_Mu_IM_in_den_Tree({"# MHz DA=25 DI=15 H=10", "", "1 2000 50", "10 1500 900"}, "Leerzeile", fehler)
        Assert.Equal("no", fehler)
        Assert.Equal({1D, 10D}, Kind(c.TreeView_Modelle_parameter.Nodes(1).LastNode, "complex mue").x_data_Node)
    End Sub

    <Fact>
    Public Sub Induktor_Z1P_Knoten_mit_Frequenz_in_kHz()
        Dim c = Modelle()
        Dim fehler = "no"
        ' Only the third line holds data, so the node gets a single point.
        c.erstelle_Knoten_for_Induktor_Impedace_aus_Z1P_Daten("Z_kHz", {"! comment", "# kHz Z RI R 50", "1500 10 20"}, 2, "kHz", "RI", Nothing, fehler)
        ' the models' frequency axis is in MHz, as the z1p reader stores it: 1500 kHz is 1.5;
        ' the comment and option lines give no points
        Dim z As My_Modelle_Node = c.TreeView_Modelle_parameter.Nodes(1).LastNode
        ' 1500 kHz is stored as 1.5 MHz.
        Assert.Equal({1.5}, z.x_data_Node)
        Assert.Equal({10.0}, z.y_data_Node_RE)
    End Sub

    <Fact>
    Public Sub Induktor_Craik_und_Velritec_Impedanz_mit_j()
        Dim c = Modelle()
        c.Lese_Daten_Mu_RE_Mu_IM_in_den_Tree({"# MHz", "1 1000 200"}, "Craik", "no")
        Dim mue = Kind(c.TreeView_Modelle_parameter.Nodes(1).LastNode, "complex mue")
        ' Z = j*omega*k*(mu' - j*mu'') = omega*k*(mu'' + j*mu'): the loss is the real part, the reactance the imaginary part
        Dim f(), m(), db(), ph(), re(), im() As Decimal, g(9) As Decimal
        ' Craik data gives μ' = 1000 and μ'' = 200, so the real over the imaginary part is
        ' 200/1000 = 0.2 for both routines.
        c.Berechne_Impedanz_eines_Ferrit_Ringes_nach_Stadler_algo(mue, f, m, db, ph, re, im, g(0), g(1), g(2), g(3), g(4), g(5), g(6), g(7), g(8), g(9), 10, 5, 10, 1, "Craik")
        Assert.Equal(0.2, CDbl(re(0) / im(0)), 9)
        c.Berechne_Impedanz_eines_Ferrit_Ringes_nach_Tellelia_algo(mue, f, m, db, ph, re, im, g(0), g(1), g(2), g(3), g(4), g(5), g(6), g(7), g(8), g(9), 10, 5, 10, 1, "Velritec")
        Assert.Equal(0.2, CDbl(re(0) / im(0)), 9)
    End Sub

    <Fact>
    Public Sub Induktor_komplexes_Mue_Stadler_Olbrich_und_Kerngeometrie()
        Dim c = Modelle()
        Dim ring = Induktor_Import(c, "Ring")
        ' The three child nodes an inductor import creates, in their order.
        Assert.Equal({"complex mue", "analytical impedance Stadler", "analytical impedance Olbrich"}, ring.Nodes.Cast(Of TreeNode).Select(Function(k) k.Text))
        ' Radii are half the diameters: 25/2 = 12.5 and 15/2 = 7.5. The length is H = 10.
        Assert.Equal({12.5, 7.5, 10.0}, {ring.Modell_Kern_Radius_aussen, ring.Modell_Kern_Radius_innen, ring.Modell_Kern_Laenge})
        ' Olbrich: the same Z = omega*(mu''+j*mu')*p as the core search computes for DA=25, DI=15, H=10
        Dim mue = Kind(ring, "complex mue")
        ' The node keeps Decimals, while the core search routine takes Doubles.
        Dim f() As Double = mue.x_data_Node.Cast(Of Decimal).Select(Function(v) CDbl(v)).ToArray()
        Dim R(), L() As Double
        VEL3.My.MyProject.Forms.Suche_Induktor_Kern.Berechne_R_L_Werte_aus_Daten_nach_Olbrich(25, 15, 10, f, mue.y_data_Node_RE.Cast(Of Decimal).Select(Function(v) CDbl(v)).ToArray(), mue.y_data_Node_IM.Cast(Of Decimal).Select(Function(v) CDbl(v)).ToArray(), R, L, 100)
        Dim olbrich = Kind(ring, "analytical impedance Olbrich")
        Assert.Equal(R(20), CDbl(olbrich.y_data_Node_RE(20)), 9)
        ' L times ω with f in MHz turned into Hz gives the node's imaginary part.
        Assert.Equal(L(20) * 2 * Math.PI * f(20) * 1000000.0, CDbl(olbrich.y_data_Node_IM(20)), 9)
        ' Stadler's reactance at the first point is ω·μ0·h/(2π)·ln(ra/ri)·μ', with h = 0.01 m and
        ' ln(12.5/7.5) ≈ 0.511.
        Assert.Equal(2 * Math.PI * f(0) * 1000000.0 * 0.0000004 * Math.PI * 0.01 / (2 * Math.PI) * Math.Log(12.5 / 7.5) * CDbl(mue.y_data_Node_RE(0)), CDbl(Kind(ring, "analytical impedance Stadler").y_data_Node_IM(0)), 6)

        ' new geometry (radii 20/12.5 mm, 15 mm long) and "preview for impedance": Olbrich scales with (ra-ri)*h/(ra+ri)
        Klick(c, ring)
        c.Induktor_Outer_radius_TextBox_1.Text = "20"
        c.Induktor_Inner_radius_TextBox_1.Text = "12.5"
        c.Induktor_Core_Lenght_TextBox_1.Text = "15"
        Rufe(c, "inductor_preview_impedanz_Button7_Click")
        ' Old factor (12.5-7.5)*10/20 = 2.5, new factor (20-12.5)*15/32.5 ≈ 3.46, so the real part
        ' grows by about 1.385.
        Assert.Equal(R(20) * (7.5 * 15 / 32.5) / (5 * 10 / 20), CDbl(olbrich.y_data_Node_RE(20)), 9)
    End Sub

    <Fact>
    Public Sub Induktor_aus_Materialdatenbank_und_Kernsuche()
        Dim c = Modelle()
        Dim md = VEL3.My.MyProject.Forms.Material_Data
        md.Show()
        ' The list is read before filtering so the filter has entries to search.
        md.Lese_Material_Daten()
        ' This tells the OK button which caller to feed, here the inductor tree.
        Module_Vars.Material_Datenbank_Aufruf = "Container_Modelle_Induktivität"
        md.Material_Filter_TextBox1.Text = "ferr"
        ' The filter runs in the KeyUp handler, so setting the text alone would not filter. The
        ' key passed is arbitrary.
        Rufe(md, "Material_Filter_TextBox1_KeyUp", New KeyEventArgs(Keys.R))
        Rufe(md, "Material_Selected_ok_Button1_Click")
        Dim ferrit = c.TreeView_Modelle_parameter.Nodes(1).LastNode
        Assert.Equal("Ferrit_Beispiel", ferrit.Text)
        Assert.Equal(3, ferrit.Nodes.Count)

        ' Diameter 40, inner 25 and height 15 mm go in as strings. The new node gets radii of 20
        ' and 12.5 and length 15.
        c.Nehme_Daten_aus_der_Suche_und_schreibe_in_tree({Path.Combine(Application.StartupPath, "data", "Ferrit_Beispiel.dat"), Nothing}, "40", "25", "15")
        Dim kern As My_Modelle_Node = c.TreeView_Modelle_parameter.Nodes(1).LastNode
        ' A second node from the same data file is named with the suffix _1.
        Assert.Equal("Ferrit_Beispiel_1", kern.Text)
        Assert.Equal({20.0, 12.5, 15.0}, {kern.Modell_Kern_Radius_aussen, kern.Modell_Kern_Radius_innen, kern.Modell_Kern_Laenge})
    End Sub

    ' the core search window, as ToolStripButton7 opens it, with the given boxes filled and the others empty
    Private Shared Function Kernsuche(DA As String, R_min As String, L_min As String, Tol As String) As Suche_Induktor_Kern
        ' Makes sure the container and the forms it depends on are loaded before the search window
        ' opens.
        Modelle()
        Dim k = VEL3.My.MyProject.Forms.Suche_Induktor_Kern
        If Not k.Visible Then k.Show()
        For Each t In {k.DA_TextBox, k.DI_TextBox, k.H_TextBox, k.R_TextBox_min, k.R_TextBox_max, k.L_TextBox_min, k.L_TextBox_max}
            t.Text = ""
        Next
        k.DA_TextBox.Text = DA : k.R_TextBox_min.Text = R_min : k.L_TextBox_min.Text = L_min : k.Tol_Dimension_TextBox.Text = Tol
        ' The old rows are cleared so that row 0 of the results comes from this search.
        k.Ring_Kerne_Results.Rows.Clear()
        Return k
    End Function

    <Fact>
    Public Sub Kernsuche_nach_Abmessung()
        Dim leer = Path.Combine(Application.StartupPath, "data", "leer.dat")
        Dim kern = Path.Combine(Application.StartupPath, "data", "Kern_DA40.dat")
        ' Both files go into the program's data folder, which the search scans, and Finally
        ' deletes them again.
        File.WriteAllText(leer, "")
        File.WriteAllText(kern, "# MHz DA=40 DI=20 H=10" & vbLf & "1 1000 10" & vbLf)
        Try
            ' an empty file in the data folder, tolerance left empty (10 %)
            Dim k = Kernsuche("40", "", "", "")
            Rufe(k, "Button1_Click")
            ' The DataGridView indexer takes column first: column 1 of row 0 holds the file name.
            Assert.Equal("Kern_DA40", k.Ring_Kerne_Results(1, 0).Value)
            ' tolerance with a percent sign
            k = Kernsuche("44", "", "", "10%")
            Rufe(k, "Button1_Click")
            Assert.Equal("Kern_DA40", k.Ring_Kerne_Results(1, 0).Value)
            ' the second search lists the files once
            Assert.Equal(k.ListBox1.Items.Count, k.ListBox2.Items.Count)
            ' only R min filled, no dimension: no search
            k = Kernsuche("", "50", "", "10")
            ' Nothing is asserted here; the search only has to return without failing.
            Rufe(k, "Button1_Click")
        Finally
            File.Delete(leer)
            File.Delete(kern)
        End Try
    End Sub

    <Fact>
    Public Sub Kernsuche_nach_R_und_L_ohne_Obergrenzen()
        Dim k = Kernsuche("40", "0", "0", "10")
        k.DI_TextBox.Text = "25" : k.H_TextBox.Text = "15" : k.freq_TextBox.Text = "1"
        Rufe(k, "Button1_Click")
        ' Row 0 must hold the example ferrite, with "0.1" in column 7.
        Assert.Equal({"Ferrit_Beispiel", "0.1"}, {CStr(k.Ring_Kerne_Results(1, 0).Value), CStr(k.Ring_Kerne_Results(7, 0).Value)})
    End Sub

    <Fact>
    Public Sub Materialwahl_fuer_Induktor_gibt_die_Fenster_wieder_frei()
        Dim c = Modelle()
        Dim vorher = c.TreeView_Modelle_parameter.Nodes(1).Nodes.Count
        ' in the modal material dialog the user reads the list, filters for the ferrite and takes it with OK
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim md = VEL3.My.MyProject.Forms.Material_Data
                               If Not md.Visible Then Return
                               t.Stop()
                               Rufe(md, "Material_Daten_lesen_Button3_Click")
                               md.Material_Filter_TextBox1.Text = "ferr"
                               Rufe(md, "Material_Filter_TextBox1_KeyUp", New KeyEventArgs(Keys.R))
                               Rufe(md, "Material_Selected_ok_Button1_Click")
                           End Sub
        t.Start()
        ' The inductor clipboard handler opens the material window and builds the group from the
        ' chosen material.
        Rufe(c, "ToolStripButton_open_XY_Data_clipboard_Induktivitaet_Click")
        Assert.Equal(vorher + 1, c.TreeView_Modelle_parameter.Nodes(1).Nodes.Count)
        ' After the modal window closes, the container must be enabled again.
        Assert.True(c.Enabled)
    End Sub

    <Fact>
    Public Sub Materialwahl_mit_Leerzeichen_im_Namen()
        Dim c = Modelle()
        For Each Aufruf In {"Container_Modelle_Kondensator", "Container_Modelle_Induktivität"}
            Dim md = VEL3.My.MyProject.Forms.Material_Data
            md.Show()
            md.Lese_Material_Daten()
            md.Material_Filter_TextBox1.Text = "ferr"
            Rufe(md, "Material_Filter_TextBox1_KeyUp", New KeyEventArgs(Keys.R))
            ' A space is put into the selected material's name to test the OK path with such a
            ' name.
            md.MaterialList.SelectedItems(0).SubItems(1).Text = "Ferrit N30"
            Module_Vars.Material_Datenbank_Aufruf = Aufruf
            ' For both callers, OK must show no message.
            Assert.Empty(Angezeigte_Meldungen(Sub() Rufe(md, "Material_Selected_ok_Button1_Click")))
        Next
        ' The capacitor call sets the box to "12" from the chosen material.
        Assert.Equal("12", VEL3.My.MyProject.Forms.Modelle_Melde_Fenster.Kondensator_Fit_Er_TextBox3.Text)
        Assert.StartsWith("Ferrit_Beispiel", c.TreeView_Modelle_parameter.Nodes(1).LastNode.Text)
    End Sub

    <Fact>
    Public Sub Induktor_z1p_speichern_lesen_und_RL_Spice_Modell()
        Dim c = Modelle()
        Dim ring = Induktor_Import(c, "Ring_z")
        Dim olbrich = Kind(ring, "analytical impedance Olbrich")
        Klick(c, olbrich)
        Dim z1p = Path.Combine(Tmp, "Ring_z.z1p")
        Antworte(c.SaveFileDialog1, z1p)
        Rufe(c, "Induktor_save_analytical_impedance_to_z1p_ToolStripMenuItem_Click")
        ' The z1p file is written in Hz with real/imaginary pairs.
        Assert.Contains("# Hz Z RI R 1", File.ReadAllText(z1p))

        Dim fehler = "no"
        ' Reading the file back converts it to the MHz axis, so x values equal the Olbrich node's
        ' values.
        c.Lese_Daten_Z1P_in_den_Tree(File.ReadAllLines(z1p), "Ring_z_mess", fehler)
        Dim mess = Kind(c.TreeView_Modelle_parameter.Nodes(1).LastNode, "impedance from Z1P file")
        Assert.Equal(olbrich.x_data_Node, mess.x_data_Node)
        Assert.Equal(CDbl(olbrich.y_data_Node_RE(20)), CDbl(mess.y_data_Node_RE(20)), 9)
        Assert.Equal(CDbl(olbrich.y_data_Node_IM(20)), CDbl(mess.y_data_Node_IM(20)), 9)

        ' RL ladder spice model of the Olbrich impedance
        Klick(c, olbrich)
        Antworte(c.SaveFileDialog_induktor, Path.Combine(Tmp, "Ring_z.lib"))
        Rufe(c, "create_Spice_Modell_Button_Click")
        ' The RL model is written through the inductor save dialog as a .lib with a .asy beside
        ' it.
        Assert.Contains(".SUBCKT", File.ReadAllText(Path.Combine(Tmp, "Ring_z.lib")))
        Assert.True(File.Exists(Path.Combine(Tmp, "Ring_z.asy")))
    End Sub

    <Fact>
    Public Sub Induktor_z1p_Grenzen_von_Betrag_und_Phase()
        Dim c = Modelle()
        Dim fehler = "no"
        c.Lese_Daten_Z1P_in_den_Tree({"# MHz Z RI R 1", "1 10.5 20.25", "2 11.5 21.75"}, "Z_grenzen", fehler)
        ' the magnitude and phase bounds of the node come from its data, not the +-1e15 start values
        Dim z = Kind(c.TreeView_Modelle_parameter.Nodes(1).LastNode, "impedance from Z1P file")
        Assert.Equal({10.5D, 11.5D}, z.y_data_Node_RE)
        ' |Z| at the second point is √(11.5²+21.75²) ≈ 24.60, and at the first √(10.5²+20.25²) ≈
        ' 22.81.
        Assert.Equal(Math.Sqrt(11.5 ^ 2 + 21.75 ^ 2), CDbl(z.y_max_data_Node_MAG_LIN), 6)
        Assert.Equal(Math.Sqrt(10.5 ^ 2 + 20.25 ^ 2), CDbl(z.y_min_data_Node_MAG_LIN), 6)
        ' 20·log10(24.60) ≈ 27.82 dB.
        Assert.Equal(20 * Math.Log10(Math.Sqrt(11.5 ^ 2 + 21.75 ^ 2)), CDbl(z.y_max_data_Node_MAG_LOG), 4)
        ' Both real and imaginary parts are positive, so each phase lies between 0 and 90 degrees.
        Assert.InRange(CDbl(z.y_min_data_Node_Phase), 0, 90)
        Assert.InRange(CDbl(z.y_max_data_Node_Phase), 0, 90)
    End Sub

    <Fact>
    Public Sub Induktor_RL_Spice_Modell_letztes_Segment_und_Kopplung_mit_Verlustleistung()
        Dim c = Modelle()
        Dim ring = Induktor_Import(c, "Ring_rl")
        Klick(c, Kind(ring, "analytical impedance Olbrich"))
        c.Induktor_number_of_Wire_TextBox_1.Text = "2"
        c.power_loss_CheckBox.Checked = True
        c.RadioButton_Syntax_LTSpice.Checked = True
        Antworte(c.SaveFileDialog_induktor, Path.Combine(Tmp, "Ring_rl.lib"))
        Try
            ' Finally puts the wire count and the power loss box back so later tests start from
            ' one wire.
            Rufe(c, "create_Spice_Modell_Button_Click")
        Finally
            c.power_loss_CheckBox.Checked = False
            c.Induktor_number_of_Wire_TextBox_1.Text = "1"
        End Try
        ' the log frequency points (default) end on a real point, not on an unused slot at 0 Hz
        Dim vorschau = ring.Nodes.Cast(Of My_Modelle_Node).Single(Function(k) InStr(k.Tag, "PreView_FrequencyPoints") >= 1)
        Dim n = UBound(vorschau.x_data_Node)
        Assert.NotEqual(0D, vorschau.x_data_Node(n))
        ' Each line of the .lib is split at spaces into fields, with empty ones dropped.
        Dim zeilen = File.ReadAllLines(Path.Combine(Tmp, "Ring_rl.lib")).Select(Function(z) z.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)).ToArray()
        ' last segment of wire 1: R = rise of the real part between the last two points times 2 wires
        Dim r_letzt = zeilen.Single(Function(t) t.Length > 0 AndAlso t(0) = "R" & n & "1")
        Assert.Equal(Math.Abs(CDbl(vorschau.y_data_Node_RE(n)) - CDbl(vorschau.y_data_Node_RE(n - 1))) * 2, CDbl(r_letzt(3)), 9)
        ' with power loss the ladder names its inductors segment & wire, and K1 couples segment 1 of both wires
        Assert.Equal({"K1", "L11", "L12", "{K_Fac}"}, zeilen.Single(Function(t) t.Length > 0 AndAlso t(0) = "K1"))
    End Sub

    <Fact>
    Public Sub Induktor_Vorschau_mit_gleichen_Kernradien()
        Dim c = Modelle()
        Dim ring = Induktor_Import(c, "Ring_gleich")
        Klick(c, ring)
        c.Induktor_Outer_radius_TextBox_1.Text = "7.5"
        c.Induktor_Inner_radius_TextBox_1.Text = "7.5"
        Rufe(c, "inductor_preview_impedanz_Button7_Click")
        ' ln(ra/ri) = 0 gives |Z| = 0: the dB value is held at the -1e15 floor
        Assert.Equal(-1.0E+15, CDbl(Kind(ring, "analytical impedance Stadler").y_data_Node_MAG_LOG(0)))
    End Sub

    <Fact>
    Public Sub Induktor_alle_Daten_loeschen_und_Gruppe_anklicken()
        Dim c = Modelle()
        Dim ring = Induktor_Import(c, "Ring_leer")
        ' Each pass selects the last child and deletes it, until the group is empty.
        Do While ring.Nodes.Count > 0
            Klick(c, ring.LastNode)
            Rufe(c, "Induktor_Delete_Data_ToolStripMenuItem_Click")
        Loop
        ' the emptied group can still be clicked
        Klick(c, ring)
        Assert.Equal(0, ring.Nodes.Count)
    End Sub

    <Fact>
    Public Sub IGBT_Bruecke_und_E_Motor_speichern()
        Dim c = Modelle()
        c.TextBox_IGBT_name.Text = "IGBT_T"
        Antworte(c.SaveFileDialog_Diode, Path.Combine(Tmp, "IGBT_T.cir"))
        ' The bridge save writes the single IGBT subcircuit and the six-switch bridge that uses
        ' it.
        Rufe(c, "IGBT_save_6x_Bruecke_IGBT_Model_Click")
        Dim cir = File.ReadAllLines(Path.Combine(Tmp, "IGBT_T.cir"))
        Assert.Equal({".SUBCKT IGBT_T 101 102 103", ".SUBCKT IGBT_T_6x P N U V W G1 G2 G3 G4 G5 G6"}, cir.Where(Function(z) z.StartsWith(".SUBCKT")))
        ' Upper switches go from P to a phase and lower ones from the phase to N; gates G1 to G6
        ' follow U, V, W in order.
        Assert.Equal({"X1 P G1 U IGBT_T", "X2 U G2 N IGBT_T", "X3 P G3 V IGBT_T", "X4 V G4 N IGBT_T", "X5 P G5 W IGBT_T", "X6 W G6 N IGBT_T"}, cir.Where(Function(z) z.StartsWith("X")))

        Antworte(c.SaveFileDialog1, Path.Combine(Tmp, "Motor.asc"))
        ' The motor save writes an .asc beginning with "Version 4" and its .asy.
        Rufe(c, "ToolStripButton3_Click")
        Assert.StartsWith("Version 4", File.ReadAllText(Path.Combine(Tmp, "Motor.asc")))
        Assert.Contains("SYMATTR", File.ReadAllText(Path.Combine(Tmp, "Motor.asy")))
    End Sub

    <Fact>
    Public Sub Schliessen_schreibt_die_Linienarten_der_Modelle()
        Dim c = Modelle()
        Kondensator_Import(c, "C_Linie", "0 1e-6" & vbLf & "10 8.5e-7" & vbLf & "20 6e-7" & vbLf)
        ' The first curve node found over all roots, groups and their children.
        Dim erster = c.TreeView_Modelle_parameter.Nodes.Cast(Of TreeNode).SelectMany(Function(w) w.Nodes.Cast(Of TreeNode)).SelectMany(Function(k) k.Nodes.Cast(Of My_Modelle_Node)).First()
        Dim alt = {Linien_Dicke_S_Parameter(0), Linien_Art_S_Parameter(0)}
        ' The S-parameter style entry 0 is changed to check that closing the container leaves it
        ' alone.
        Linien_Dicke_S_Parameter(0) = 7 : Linien_Art_S_Parameter(0) = 3
        Try
            c.Close()
            Assert.Equal({7, 3}, {Linien_Dicke_S_Parameter(0), Linien_Art_S_Parameter(0)})
            ' The first line of the ini must hold that curve's colour, width (at least 1) and
            ' style, separated by spaces.
            Assert.Equal(erster.Modelle_data_Node_Strich_Farbe & " " & Math.Max(1, erster.Modelle_data_Node_Strich_Dicke) & " " & erster.Modelle_data_Node_Strich_Art,
                         File.ReadLines(Path.Combine(Application.StartupPath, "ini", "Modelle_Color.ini")).First())
        Finally
            Linien_Dicke_S_Parameter(0) = alt(0) : Linien_Art_S_Parameter(0) = alt(1)
        End Try
    End Sub

    <Fact>
    Public Sub Schliessen_mit_mehr_Kurven_als_Linienarten()
        Dim c = Modelle()
        Dim ini = Path.Combine(Application.StartupPath, "ini", "Modelle_Color.ini")
        Dim original = File.ReadAllBytes(ini)
        Dim alt = {Linien_Farben_Modelle, Linien_Dicke_Modelle, Linien_Art_Modelle}
        Try
            ' a palette of two line styles, read as the container's start reads it, and three curves
            File.WriteAllLines(ini, {"255 2 0", "65280 2 0"})
            ' The arrays are emptied to one slot so the loader fills them from the two-line file.
            Linien_Farben_Modelle = New Integer(0) {} : Linien_Dicke_Modelle = New Integer(0) {} : Linien_Art_Modelle = New Integer(0) {}
            Module_Modelle.Lade_ini_File_Modelle()
            ' This group brings three curves, one more than the palette has entries.
            c.Lese_Daten_Mu_RE_Mu_IM_in_den_Tree({"# MHz", "1 2000 50", "10 1500 900"}, "Drei_Kurven", "no")
            c.Close()
            ' After closing, the file still has two lines.
            Assert.Equal(2, File.ReadAllLines(ini).Length)
        Finally
            ' Finally restores the file bytes and the arrays, so later tests see the real palette.
            File.WriteAllBytes(ini, original)
            Linien_Farben_Modelle = alt(0) : Linien_Dicke_Modelle = alt(1) : Linien_Art_Modelle = alt(2)
        End Try
    End Sub

    <Fact>
    Public Sub Materialdatenbank_lesen_filtern_bearbeiten_speichern_und_Er_waehlen()
        Modelle()
        Dim datei = Path.Combine(Application.StartupPath, "data", "VEL3_Material.dat")
        Dim original = File.ReadAllBytes(datei)
        Try
            Dim md = VEL3.My.MyProject.Forms.Material_Data
            md.Show()
            md.Lese_Material_Daten()
            ' The shipped database holds four materials.
            Assert.Equal(4, md.MaterialList.Items.Count)
            md.Material_Filter_TextBox1.Text = "fr"
            Rufe(md, "Material_Filter_TextBox1_KeyUp", New KeyEventArgs(Keys.R))
            Dim fr4 = md.MaterialList.SelectedItems(0)
            Assert.Equal("FR4", fr4.SubItems(1).Text)
            ' Column 6 of FR4 is changed to 4.4, then saved and read back.
            fr4.SubItems(6).Text = "4.4"
            Rufe(md, "Material_Daten_speichern_Button3_Click")
            md.Lese_Material_Daten()
            ' The saved row is tab-separated, so the whole row is matched.
            Assert.Contains(vbTab & "FR4" & vbTab & "0" & vbTab & "--" & vbTab & "1" & vbTab & "--" & vbTab & "4.4" & vbTab, File.ReadAllText(datei))

            Module_Vars.Material_Datenbank_Aufruf = "Container_Modelle_Kondensator"
            ' Filtering again after the reload selects FR4 for OK.
            Rufe(md, "Material_Filter_TextBox1_KeyUp", New KeyEventArgs(Keys.R))
            Rufe(md, "Material_Selected_ok_Button1_Click")
            Assert.Equal("4.4", VEL3.My.MyProject.Forms.Modelle_Melde_Fenster.Kondensator_Fit_Er_TextBox3.Text)
        Finally
            File.WriteAllBytes(datei, original)
        End Try
    End Sub

    <Fact>
    Public Sub Materialdatenbank_import_aus_gewaehltem_Ordner()
        Modelle()
        Dim ordner = Path.Combine(Tmp, "Materials")
        Directory.CreateDirectory(ordner)
        ' One material file with a conductivity and a permittivity line.
        File.WriteAllLines(Path.Combine(ordner, "Messing.mtd"), {".Kappa ""1.5e7""", ".Epsilon ""1"""})
        For Each md As Form In {VEL3.My.MyProject.Forms.Material_Data, VEL3.My.MyProject.Forms.Container_Material}
            md.Show()
            ' This answers the folder dialog with the folder that holds the file.
            Antworte(text:=ordner)
            Rufe(md, "Material_Daten_import_Button3_Click")
            ' Find searches child controls too, since the form is typed only as Form here.
            Dim zeile = CType(md.Controls.Find("MaterialList", True)(0), ListView).Items(0)
            ' The name comes from the file name, and column 2 holds the conductivity text.
            Assert.Equal({"Messing", "1.5e7"}, {zeile.SubItems(1).Text, zeile.SubItems(2).Text})
            md.Close()
        Next
    End Sub

    <Fact>
    Public Sub IBIS_oeffnen_und_speichern()
        Dim c = Modelle()
        Dim ibs = Path.Combine(Tmp, "t.ibs")
        File.WriteAllText(ibs, String.Join(vbLf, "[IBIS Ver] 3.2", "[File Name] t.ibs", "[Component] TEST", "[Manufacturer] none", "[Package]",
            "| variable typ min max", "R_pkg 0.1 0.05 0.2", "L_pkg 2nH 1nH 3nH", "C_pkg 1pF 0.5pF 2pF",
            "[Pin] signal_name model_name R_pin L_pin C_pin", "1 OUT buf", "2 GND GND",
            "[Model] buf", "Model_type Output", "C_comp 2pF 1pF 3pF", "[Voltage Range] 3.3 3.0 3.6",
            "[Pulldown]", "-3.3 -0.1 -0.1 -0.1", "0 0 0 0", "3.3 0.1 0.1 0.1",
            "[Pullup]", "-3.3 0.1 0.1 0.1", "0 0 0 0", "3.3 -0.1 -0.1 -0.1",
            "[Ramp]", "dV/dt_r 1.0/0.5n 0.9/0.6n 1.1/0.4n", "dV/dt_f 1.0/0.5n 0.9/0.6n 1.1/0.4n", "[End]", ""))
        c.Lese_IBIS_Daten(ibs)
        ' Root 7 holds the IBIS files, and the new file is its first child.
        Dim datei As My_Modelle_Node = c.TreeView_Modelle_parameter.Nodes(7).Nodes(0)
        Assert.Equal({"Main", "Component", "Model"}, datei.Nodes.Cast(Of TreeNode).Select(Function(k) k.Text))
        ' Both pins of the [Pin] block become children of the Component node.
        Assert.Equal(2, datei.Nodes(1).Nodes.Count)
        Dim kopie = Path.Combine(Tmp, "t_kopie.ibs")
        c.Speicher_IBIS_Daten(kopie)
        Dim text = File.ReadAllText(kopie)
        Assert.Contains("[Model] buf", text)
        Assert.Contains("3.3 0.1 0.1 0.1", text)
        ' the header and [Component] as read, [Pin], [Model] and [End] once each; the copy reads back the same
        Dim zeilen = File.ReadAllLines(kopie)
        Assert.Equal({"[IBIS Ver] 3.2", "[File Name] t.ibs", "[Component] TEST", "[Manufacturer] none", "[Package]", "R_pkg 0.1 0.05 0.2"}, zeilen.Where(Function(z) z <> "").Take(6))
        ' Each section header appears once in the saved copy.
        Assert.Equal({1, 1, 1}, {"[Pin]", "[Model]", "[End]"}.Select(Function(k) zeilen.Count(Function(z) z.StartsWith(k))))
        ' Lists the name and non-empty original lines of every pin and model node, so two reads
        ' can be compared.
        Dim Inhalt = Function(d As My_Modelle_Node) String.Join(vbLf, d.Nodes(1).Nodes.Cast(Of TreeNode).Concat(d.Nodes(2).Nodes.Cast(Of TreeNode)).Select(Function(k) k.Text & vbLf &
            String.Join(vbLf, CType(CType(k, My_Modelle_Node).Modelle_Orginal_Daten, IEnumerable).Cast(Of Object).Where(Function(z) Not String.IsNullOrEmpty(z)))))
        Dim vorher = Inhalt(datei)
        c.Lese_IBIS_Daten(kopie)
        Assert.Equal(vorher, Inhalt(c.TreeView_Modelle_parameter.Nodes(7).Nodes(0)))
    End Sub

    <Fact>
    Public Sub IBIS_Pin_Block_mit_Leerzeile_und_ohne_Pin()
        Dim c = Modelle()
        Dim zeilen = File.ReadAllLines(IBIS_Datei(Tmp)).ToList()
        ' An empty line is inserted right after the first pin.
        zeilen.Insert(zeilen.IndexOf("1 OUT buf") + 1, "")
        File.WriteAllLines(Path.Combine(Tmp, "leerzeile.ibs"), zeilen)
        c.Lese_IBIS_Daten(Path.Combine(Tmp, "leerzeile.ibs"))
        ' Both pins still come in, shown as number and signal name.
        Assert.Equal({"1   OUT", "2   GND"}, c.TreeView_Modelle_parameter.Nodes(7).Nodes(0).Nodes(1).Nodes.Cast(Of TreeNode).Select(Function(k) k.Text))
        ' Dropping the [Pin] header and both pin lines leaves a file with no pins.
        File.WriteAllLines(Path.Combine(Tmp, "ohne_pin.ibs"), zeilen.Where(Function(z) Not (z.StartsWith("[Pin]") OrElse z = "1 OUT buf" OrElse z = "2 GND GND")))
        Assert.Equal({"Es wurden keine Pin's gefunden"}, Angezeigte_Meldungen(Sub() c.Lese_IBIS_Daten(Path.Combine(Tmp, "ohne_pin.ibs"))))
    End Sub

    <Fact>
    Public Sub IBIS_Pin_mit_eigenem_RLC_und_Spannungsbereich()
        Dim c = Modelle()
        Dim ibs = IBIS_Datei(Tmp)
        ' before buf a model buf_fast, whose name holds the pin's model name
        File.WriteAllText(ibs, File.ReadAllText(ibs).Replace("1 OUT buf", "1 OUT buf 0.3 2.2nH 0.8pF").Replace("[Model] buf", String.Join(vbLf, "[Model] buf_fast", "C_comp 5pF 4pF 6pF", "[Voltage Range] 5.0 4.5 5.5", "[Model] buf")))
        c.Lese_IBIS_Daten(ibs)
        Klick_mit_Lizenz(c, c.TreeView_Modelle_parameter.Nodes(7).Nodes(0).Nodes(1).Nodes(0))
        ' The pin's own values win over the package values, shown without the H and F units.
        Assert.Equal({"0.3", "2.2n", "0.8p"}, {c.Pin_Info_R_Typ_TXB.Text, c.Pin_Info_L_Typ_TXB.Text, c.Pin_Info_C_Typ_TXB.Text})
        ' The pin's model must resolve to buf exactly, not to buf_fast. Its voltage range "3.3 3.0
        ' 3.6" is typ, min, max and is shown as min 3.0, typ 3.3, max 3.6.
        Assert.Equal({"[Model] buf", "3.0", "3.3", "3.6"}, {c.ComboBox_IBIS_Model.Text, c.Model_Info_V_Min_TXB.Text, c.Model_Info_V_Typ_TXB.Text, c.Model_Info_V_Max_TXB.Text})
        ' the user picks buf_fast and then buf again in the model box
        c.ComboBox_IBIS_Model.SelectedItem = "[Model] buf_fast"
        Assert.Equal("5pF", c.Model_Info_C_Typ_TXB.Text)
        c.ComboBox_IBIS_Model.SelectedItem = "[Model] buf"
        Assert.Equal({"2pF", "3.3"}, {c.Model_Info_C_Typ_TXB.Text, c.Model_Info_V_Typ_TXB.Text})
    End Sub

    ' a small IBIS file: one 3.3 V output buffer with I/V tables and two rising/falling waveforms (fixture to GND and to VCC)
    Friend Shared Function IBIS_Datei(ordner As String) As String
        ' Builds one waveform block: header, 50 Ω fixture, fixture voltage, a column note and four
        ' time points with typ, min and max voltages.
        Dim w = Function(kopf As String, v_fixture As String, v() As String) String.Join(vbLf, {kopf, "R_fixture = 50", "V_fixture = " & v_fixture,
            "| time V(typ) V(min) V(max)", "0.0ns " & v(0), "0.5ns " & v(1), "1.0ns " & v(2), "2.0ns " & v(3)})
        Dim datei = Path.Combine(ordner, "treiber.ibs")
        ' Fixed name in the given folder, so repeated calls overwrite the file.
        File.WriteAllText(datei, String.Join(vbLf, "[IBIS Ver] 3.2", "[File Name] treiber.ibs", "[Component] TREIBER", "[Manufacturer] none", "[Package]",
            "| variable typ min max", "R_pkg 0.2 0.1 0.3", "L_pkg 2nH 1nH 3nH", "C_pkg 1pF 0.5pF 2pF",
            "[Pin] signal_name model_name R_pin L_pin C_pin", "1 OUT buf", "2 GND GND",
            "[Model] buf", "Model_type Output", "C_comp 2pF 1pF 3pF", "[Voltage Range] 3.3 3.0 3.6",
            "[Pulldown]", "-3.3 -0.13 -0.13 -0.13", "0 0 0 0", "1.65 0.066 0.066 0.066", "3.3 0.1 0.1 0.1", "6.6 0.12 0.12 0.12",
            "[Pullup]", "-3.3 0.11 0.11 0.11", "0 0 0 0", "1.65 -0.055 -0.055 -0.055", "3.3 -0.09 -0.09 -0.09", "6.6 -0.1 -0.1 -0.1",
            "[GND Clamp]", "-3.3 -0.5 -0.5 -0.5", "-1.0 -0.05 -0.05 -0.05", "-0.5 0 0 0", "0 0 0 0", "3.3 0 0 0",
            "[POWER Clamp]", "-3.3 0.5 0.5 0.5", "-1.0 0.05 0.05 0.05", "-0.5 0 0 0", "0 0 0 0", "3.3 0 0 0",
            "[Ramp]", "dV/dt_r 1.24/0.6n 1.1/0.7n 1.4/0.5n", "dV/dt_f 1.24/0.6n 1.1/0.7n 1.4/0.5n", "R_load = 50",
            w("[Rising Waveform]", "0", {"0 0 0", "1.0 1.0 1.0", "1.9 1.9 1.9", "2.06 2.06 2.06"}),
            w("[Rising Waveform]", "3.3", {"1.1 1.1 1.1", "2.2 2.2 2.2", "3.2 3.2 3.2", "3.3 3.3 3.3"}),
            w("[Falling Waveform]", "0", {"2.06 2.06 2.06", "1.0 1.0 1.0", "0.1 0.1 0.1", "0 0 0"}),
            w("[Falling Waveform]", "3.3", {"3.3 3.3 3.3", "2.2 2.2 2.2", "1.2 1.2 1.2", "1.1 1.1 1.1"}),
            "[End]", ""))
        Return datei
    End Function

    ' a left click on a pin or model node of the IBIS tree, after the tree routing's licence check
    Friend Shared Sub IBIS_Klick(c As Container_Modelle, n As My_Modelle_Node)
        Antworte()
        c.Navigation_durch_den_Modell_Tree(n, MouseButtons.Left, 0, 0)
        ' The same as Klick, with the IBIS menu routine.
        c.IBIS_Menue_Aufbauen(n, MouseButtons.Left, 0, 0)
    End Sub

    <Fact>
    Public Sub IBIS_Kurven_und_Spice_Modelle()
        Dim c = Modelle()
        c.Lese_IBIS_Daten(IBIS_Datei(Tmp))
        Dim datei As My_Modelle_Node = c.TreeView_Modelle_parameter.Nodes(7).Nodes(0)
        IBIS_Klick(c, datei.Nodes(1).Nodes(0))
        ' The pin has no own R, L and C, so the package values 0.2, 2n and 1p are shown.
        Assert.Equal({"0.2", "2n", "1p"}, {c.Pin_Info_R_Typ_TXB.Text, c.Pin_Info_L_Typ_TXB.Text, c.Pin_Info_C_Typ_TXB.Text})
        ' the model: both waveform headers with their fixtures, the supply from V_fixture, the curves on the node
        Dim modell As My_Modelle_Node = datei.Nodes(2).Nodes(0)
        IBIS_Klick(c, modell)
        ' One entry per rising waveform, named from its fixture values.
        Assert.Equal({"R_fixture=50_V_fixture=0_", "R_fixture=50_V_fixture=3.3_"}, c.ComboBox_Rising.Items.Cast(Of String))
        Assert.Equal(2, c.ComboBox_Faling.Items.Count)
        Assert.Equal({"3.3", "50"}, {c.TextBox_IBIS_Modell_PWR_Supply.Text, c.TextBox_IBIS_Modell_R_load.Text})
        ' 2.06 is the last voltage of the rising waveform with V_fixture = 0; 1.1 is the last of
        ' the falling one with V_fixture = 3.3.
        Assert.Equal(2.06, modell.Modelle_IBIS_Rising_Waveform_down(1, 3))
        Assert.Equal(1.1, modell.Modelle_IBIS_Faling_Waveform_up(1, 3))

        ' simple model and pull-up/down model saved from the Spice model tab
        c.TabControl_IBIS_Kurven.SelectedIndex = 8
        c.ComboBox_IBIS_2_spice_ModelArt.SelectedIndex = 0
        Antworte(c.SaveFileDialog1, Path.Combine(Tmp, "treiber_einfach.lib"))
        Rufe(c, "ToolStripButton_save_IBIS_or_SpiceModel_Click")
        Dim einfach = File.ReadAllLines(Path.Combine(Tmp, "treiber_einfach.lib"))
        ' The simple model uses R_pkg 0.2 and C_comp 2 pF written as 2e-12.
        Assert.Equal({".SUBCKT treiber_einfach PWR_Plus PWR_GND Pin_out", "R_pkg N001 Pin_out 0.2", "C_comp out PWR_GND 2e-12", "E_drv out PWR_GND POLY(2) (PWR_Plus,PWR_GND) (in_H,0) 0 0 0 0 1", ".ENDS"},
                     einfach.Where(Function(z) z.StartsWith(".") OrElse z.StartsWith("R_") OrElse z.StartsWith("C_c") OrElse z.StartsWith("E_")))
        Assert.Contains("SYMATTR ModelFile treiber_einfach.lib", File.ReadAllText(Path.Combine(Tmp, "treiber_einfach.asy")))
        c.ComboBox_IBIS_2_spice_ModelArt.SelectedIndex = 1
        Antworte(c.SaveFileDialog1, Path.Combine(Tmp, "treiber_pud.lib"))
        Rufe(c, "ToolStripButton_save_IBIS_or_SpiceModel_Click")
        Dim lib_Text = File.ReadAllText(Path.Combine(Tmp, "treiber_pud.lib"))
        Assert.Contains(".SUBCKT treiber_pud PWR_Plus PWR_GND Pin_out", lib_Text)
        Assert.Contains("L_pkg N001 out 2e-9 Rser=1e-9", lib_Text)
        Assert.Contains("C_pkg Pin_out PWR_GND 1e-12", lib_Text)
        ' The first pull-down row, -3.3 V and -0.13 A, is written in E format.
        Assert.Contains("+ -3.300000E+000 -1.300000E-001,", lib_Text)
        Assert.Contains("SYMATTR ModelFile treiber_pud.lib", File.ReadAllText(Path.Combine(Tmp, "treiber_pud.asy")))
    End Sub

    <Fact>
    Public Sub IBIS_Tabelle_mit_Leerzeile()
        Dim c = Modelle()
        Dim zeilen = File.ReadAllLines(IBIS_Datei(Tmp)).ToList()
        ' The empty line goes right after the first [Pulldown] row.
        zeilen.Insert(zeilen.IndexOf("[Pulldown]") + 2, "")
        File.WriteAllLines(Path.Combine(Tmp, "leer_tabelle.ibs"), zeilen)
        c.Lese_IBIS_Daten(Path.Combine(Tmp, "leer_tabelle.ibs"))
        Dim modell As My_Modelle_Node = c.TreeView_Modelle_parameter.Nodes(7).Nodes(0).Nodes(2).Nodes(0)
        IBIS_Klick(c, modell)
        ' all five rows of [Pulldown], the blank line after the first one skipped
        Assert.Equal({-3.3, 0, 1.65, 3.3, 6.6}, Enumerable.Range(0, 5).Select(Function(k) CDbl(modell.Modelle_IBIS_PullDown(0, k))))
        ' The second dimension ends at index 4, so the empty line left no extra row.
        Assert.Equal(4, UBound(modell.Modelle_IBIS_PullDown, 2))
    End Sub

    ' pull-up/down model in PSpice format: each TABLE statement ends its own line
    <Fact>
    Public Sub IBIS_Pull_up_down_Modell_im_PSpice_Format()
        Dim c = Modelle()
        c.Lese_IBIS_Daten(IBIS_Datei(Tmp))
        Dim datei As My_Modelle_Node = c.TreeView_Modelle_parameter.Nodes(7).Nodes(0)
        IBIS_Klick(c, datei.Nodes(1).Nodes(0))
        IBIS_Klick(c, datei.Nodes(2).Nodes(0))
        c.TabControl_IBIS_Kurven.SelectedIndex = 8
        c.ComboBox_IBIS_2_spice_ModelArt.SelectedIndex = 1
        c.IBIS_Modell_PSpiceformatCheckBox1.Checked = True
        Try
            Antworte(c.SaveFileDialog1, Path.Combine(Tmp, "treiber_pspice.lib"))
            Rufe(c, "ToolStripButton_save_IBIS_or_SpiceModel_Click")
            Dim zeilen = File.ReadAllLines(Path.Combine(Tmp, "treiber_pspice.lib"))
            ' The TABLE lines come in this order: both clamps, then pull-up and pull-down.
            Assert.Equal({"G1_clp", "G2_clp", "Gipu", "Gipd"}, zeilen.Where(Function(z) z.Contains(" TABLE ")).Select(Function(z) z.Split(" "c)(0)))
            Assert.Contains("* Clamp GND", zeilen)
            Assert.Contains("* Pullup", zeilen)
        Finally
            c.IBIS_Modell_PSpiceformatCheckBox1.Checked = False
        End Try
    End Sub

    <Fact>
    Public Sub IBIS_K_Faktor_Ansicht_beim_Wechsel_des_Modells()
        Dim c = Modelle()
        Dim ibs = IBIS_Datei(Tmp)
        ' A second model, an input buffer, is added before [End].
        File.WriteAllText(ibs, File.ReadAllText(ibs).Replace("[End]", String.Join(vbLf, "[Model] inp", "Model_type Input", "C_comp 1.5pF 1pF 2pF", "[Voltage Range] 5.0 4.5 5.5", "[End]")))
        c.Lese_IBIS_Daten(ibs)
        Dim modellknoten As TreeNodeCollection = c.TreeView_Modelle_parameter.Nodes(7).Nodes(0).Nodes(2).Nodes
        Dim buf As My_Modelle_Node = modellknoten(0)
        Klick_mit_Lizenz(c, c.TreeView_Modelle_parameter.Nodes(7).Nodes(0).Nodes(1).Nodes(0))
        Klick_mit_Lizenz(c, buf)
        ' K factor view open: going to the other model and back works out buf's K factors again
        c.TabControl_IBIS_Kurven.SelectedIndex = 7
        c.ComboBox_IBIS_mixed_waveform.SelectedIndex = 1
        Try
            Klick_mit_Lizenz(c, modellknoten(1))
            ' Clearing the K factors shows that the next click on buf works them out again.
            buf.Modelle_IBIS_KPU = Nothing
            Klick_mit_Lizenz(c, buf)
            Assert.NotNull(buf.Modelle_IBIS_KPU)
        Finally
            ' Finally restores the view so later tests start on tab 0.
            c.ComboBox_IBIS_mixed_waveform.SelectedIndex = 0
            c.TabControl_IBIS_Kurven.SelectedIndex = 0
        End Try
    End Sub

End Class
