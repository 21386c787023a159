' Fits a three-coefficient capacitor offset model to the data pasted into a text box, using an
' external solver program that reads and writes files in a temporary folder. The fitted curve is
' then added to the parameter tree as a new node. Kondensator_Fit_offset rebuilds the folder and
' writes the data file and the settings file (through erzeuge_Fit_Settings). It then runs the
' solver with quoted file paths, waits for it and reads the solver's output file. From that output
' it either sets the shared flag Kondensator_Fit_Solver_Fehler_wurde_ausgelöst or evaluates the
' model and attaches the result. Kondensator_Autoscale derives the axis limits from the selected
' capacitor sub-nodes and redraws the plot. The remaining handlers resize the IBIS panel and pass
' on menu, key, help and combo box events.
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.Threading
Imports System.Management
Imports System.Globalization
Imports System.IO
Imports System.Drawing.Color
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports VEL_3M

Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form


#Region "Fitting Kondensator offset"

    ''' <summary>
    ''' Adds a node only on success. On a timeout, an unreadable output file or an "Error" line, it
    ''' sets Kondensator_Fit_Solver_Fehler_wurde_ausgelöst and returns. It never resets that flag to
    ''' False itself.
    ''' </summary>
    Sub Kondensator_Fit_offset()

        Dim s_data() As String
        Dim iii As Int32
        ' Holds the String array returned by Split and is indexed late-bound, which Option Strict
        ' Off permits.
        Dim n_data As Object
        Dim Start_Pfad As String
        Dim tmp_path As String
        Dim input_data_Pfad As String
        Dim output_data_Pfad As String
        Dim array_separator(2) As String
        Dim source_data_filestream As FileStream
        Dim source_data_streamwriter As StreamWriter
        Dim Ursprungs_Array() As Double
        Dim output_data() As String
        Dim anz_out_data As Int32
        Dim Fehler_aufgetreten As Boolean
        Dim k0_solver As Double
        Dim r0_solver As Double
        Dim c0_solver As Double
        Dim ii As Int32
        Dim x_data_Vergleichs_Daten() As Double
        Dim y_data_Vergleichs_Daten() As Double
        Dim iiiii As Integer
        Dim x_data_Start As Double
        Dim x_data_Ende As Double
        Dim x_data_Schritt As Double
        Dim Anz As Integer
        Dim d_x_data As Double

        Start_Pfad = Application.StartupPath
        ' The solver reads C_tmp.in and writes C_tmp.out in this folder under the application's
        ' startup path.
        tmp_path = Start_Pfad & "\tmp_Fit_Calc"
        input_data_Pfad = tmp_path & "\C_tmp.in"
        output_data_Pfad = tmp_path & "\C_tmp.out"

        ' Deleting and recreating the folder leaves it empty, so the output read later can only
        ' come from this run's solver. The 500 ms pause gives the deletion time to finish before
        ' the folder is created again.
        If Not ist_Folder_vorhanden(tmp_path) Then
            erstelle_dir(tmp_path)
        Else
            delete_folder(tmp_path)
            Thread.Sleep(500)
            erstelle_dir(tmp_path)
        End If

        ' Fields may be separated by commas, spaces or tabs, and RemoveEmptyEntries collapses runs
        ' of them. For example, "0.5,  1.2E-9" becomes {"0.5", "1.2E-9"}.
        s_data = Split(Kondensator_Fit__TextBox_Daten_out.Text, vbNewLine)
        array_separator(0) = ","
        array_separator(1) = " "
        array_separator(2) = vbTab

        Thread.Sleep(100)

        Dim Settings_Pfad As String = tmp_path & "\C_Fit_Settings.ini"
        ' The settings file must exist before the solver starts, because its path is the fourth
        ' argument passed to the solver.
        erzeuge_Fit_Settings(Settings_Pfad)

        source_data_filestream = New FileStream(input_data_Pfad, FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
        source_data_streamwriter = New StreamWriter(source_data_filestream)

        ' The array grows by one slot for each accepted line, so it always keeps one spare slot at
        ' the end. That slot is trimmed after the loop.
        ReDim Ursprungs_Array(0)

        Modelle__TextBox_Status.AppendText("Erzeuge Daten Array..." & vbNewLine)
        Nachricht_short_text_Modelle = "create data array...."
        Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
        Nachricht_symbol_Modelle = 2
        Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

        For iii = 0 To UBound(s_data)
            If s_data(iii).Length >= 1 Then
                n_data = s_data(iii).Split(array_separator, StringSplitOptions.RemoveEmptyEntries)

                ' Reading stops at the first line whose first field is not numeric or that has only
                ' one field. Later numeric lines are ignored, so a header line before the data
                ' yields no points.
                If Not IsNumeric(n_data(0)) OrElse UBound(n_data) < 1 Then
                    Exit For
                Else

                    ' Only the first two fields are written, separated by a tab, so any further
                    ' columns are dropped. Only the x value is kept in memory, converted to Double
                    ' through late binding.
                    source_data_streamwriter.WriteLine(n_data(0).ToString & vbTab & n_data(1).ToString)
                    Ursprungs_Array(UBound(Ursprungs_Array)) = n_data(0)

                    ReDim Preserve Ursprungs_Array(UBound(Ursprungs_Array) + 1)

                End If
            End If
        Next

        source_data_streamwriter.Close()
        source_data_filestream.Close()
        source_data_streamwriter.Dispose()
        source_data_filestream.Dispose()

        ' Drops the spare trailing slot, leaving exactly one x value per accepted data line.
        ReDim Preserve Ursprungs_Array(UBound(Ursprungs_Array) - 1)
        Thread.Sleep(200)

        Modelle__TextBox_Status.AppendText("Start, Pre Fit mit TANH- Funktion.." & vbNewLine)
        Nachricht_short_text_Modelle = "start Pre- Fit with TANH- function.."
        Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
        Nachricht_symbol_Modelle = 2
        Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)


        Start_Pfad = Application.StartupPath
        ' The loop stops at the first empty entry, so only the four filled arguments are passed.
        ' Each argument is quoted and followed by a space, so paths containing spaces arrive as
        ' single arguments, for example "Fit_Kondensator_offset" "…\C_tmp.in" "…\C_tmp.out"
        ' "…\C_Fit_Settings.ini".
        Dim strFileName As String = Start_Pfad & "\Solver\Fit_Solver.exe"
        Dim Kondensator_Fit_Prozess = New Process()
        Dim CommandLine As String = ""
        Dim Argument(0 To 99) As String
        Argument(0) = "Fit_Kondensator_offset"
        Argument(1) = input_data_Pfad
        Argument(2) = output_data_Pfad
        Argument(3) = Settings_Pfad

        For zaehler = 0 To UBound(Argument)
            If Argument(zaehler) = "" Then
                Exit For
            End If
            CommandLine = CommandLine & """" & Argument(zaehler) & """ "
        Next

        Kondensator_Fit_Prozess.StartInfo.FileName = strFileName
        Kondensator_Fit_Prozess.StartInfo.Arguments = CommandLine

        Kondensator_Fit_Prozess.StartInfo.WindowStyle = System.Diagnostics.ProcessWindowStyle.Normal
        Kondensator_Fit_Prozess.StartInfo.UseShellExecute = False
        Kondensator_Fit_Prozess.StartInfo.CreateNoWindow = True


        Modelle__TextBox_Status.Refresh()
        Kondensator_Fit_Prozess.StartInfo.Verb = "RUNASADMIN"
        Kondensator_Fit_Prozess.Start()

        'solver muss innerhalb von 5 s fertig sein, sonst killen
        If Not Kondensator_Fit_Prozess.WaitForExit(5000) Then
            ' After the kill, the output file is never read and no node is added.
            Kondensator_Fit_Prozess.Kill()
            Modelle__TextBox_Status.AppendText("time out, es wurde keine Lösung gefunden .." & vbNewLine)
            Nachricht_short_text_Modelle = "time out, no solution found..."
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5
            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
            Kondensator_Fit_Solver_Fehler_wurde_ausgelöst = True
            Kondensator_Fit_Prozess.Close()
            Exit Sub
        End If
        Kondensator_Fit_Prozess.WaitForExit(50)

        Kondensator_Fit_Prozess.Close()

        Modelle__TextBox_Status.AppendText("Ende, Pre Fit mit TANH- Funktion.." & vbNewLine)
        Nachricht_short_text_Modelle = "end pre- fit with TANH- function..."
        Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
        Nachricht_symbol_Modelle = 2
        Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

        ' Short pause before the output file is read.
        Thread.Sleep(200)

        ' A missing or unreadable output file becomes Nothing, which leads to the error message
        ' box and the failure flag.
        output_data = Nothing
        Try
            output_data = System.IO.File.ReadAllLines(output_data_Pfad)
        Catch ex As Exception
            output_data = Nothing
        End Try

        If IsNothing(output_data) Then
            MessageBox.Show("Datei konnte nicht gelesen werden ! ", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Kondensator_Fit_Solver_Fehler_wurde_ausgelöst = True
            Exit Sub
        End If

        anz_out_data = UBound(output_data)
        Fehler_aufgetreten = False

        For ii = 0 To anz_out_data - 1
            Modelle__TextBox_Status.AppendText(output_data(ii) & vbNewLine)
            ' The match on "Error" is case-sensitive. Such a line stops the echo and skips
            ' coefficient parsing, and the sub then returns with the error flag set.
            If InStr(output_data(ii), "Error") > 0 Then
                Fehler_aufgetreten = True
                Exit For
            End If
        Next

        'es gibt keine Fehler
        If Not Fehler_aufgetreten Then

            For ii = 0 To anz_out_data - 1

                ' Stripping the prefix leaves the number, which is converted to Double by implicit
                ' conversion in the current culture. Coefficient 0 goes to k0, 1 to r0 and 2 to
                ' c0. If a prefix repeats, the last line wins; if it is missing, that coefficient
                ' stays 0.
                If InStr(output_data(ii), "Koeffizient[0] = ") > 0 Then
                    k0_solver = Replace(output_data(ii), "Koeffizient[0] = ", "")
                End If

                If InStr(output_data(ii), "Koeffizient[1] = ") > 0 Then
                    r0_solver = Replace(output_data(ii), "Koeffizient[1] = ", "")
                End If

                If InStr(output_data(ii), "Koeffizient[2] = ") > 0 Then
                    c0_solver = Replace(output_data(ii), "Koeffizient[2] = ", "")
                End If

            Next

            If Modelle_Kondensator_CheckBox1.Checked Then
                Zahl_NachkommaStellen_Begrenzen(k0_solver.ToString("E", CultureInfo.InvariantCulture), CInt(Modelle_Kondensator_TextBox7.Text))
                Zahl_NachkommaStellen_Begrenzen(r0_solver.ToString("E", CultureInfo.InvariantCulture), CInt(Modelle_Kondensator_TextBox7.Text))
                Zahl_NachkommaStellen_Begrenzen(c0_solver.ToString("E", CultureInfo.InvariantCulture), CInt(Modelle_Kondensator_TextBox7.Text))
            Else
                k0_solver.ToString("E", CultureInfo.InvariantCulture)
                r0_solver.ToString("E", CultureInfo.InvariantCulture)
                c0_solver.ToString("E", CultureInfo.InvariantCulture)
            End If

            Modelle_Kondensator_TextBox8.Text = Nothing
            ' When unchecked, the curve is evaluated at the original input x values. When checked,
            ' it is evaluated on an even grid. For example, start -1, end 1 and step 0.5 give Anz
            ' = 4 and five points: -1, -0.5, 0, 0.5 and 1. CInt rounds a non-integer ratio to the
            ' nearest whole number. A step of zero makes the ratio non-finite, and CInt then
            ' throws.
            If Modelle_Melde_Fenster.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich_CheckBox1.Checked = False Then

                x_data_Vergleichs_Daten = Ursprungs_Array.Clone
                y_data_Vergleichs_Daten = Ursprungs_Array.Clone

            Else

                x_data_Start = CDbl(Modelle_Melde_Fenster.Modelle_Kondensator_X_Start_TextBox1.Text)
                x_data_Ende = CDbl(Modelle_Melde_Fenster.Modelle_Kondensator_X_Ende_TextBox1.Text)
                x_data_Schritt = CDbl(Modelle_Melde_Fenster.Modelle_Kondensator_X_Step_TextBox1.Text)
                Anz = CInt((x_data_Ende - x_data_Start) / x_data_Schritt)
                d_x_data = x_data_Start
                ReDim x_data_Vergleichs_Daten(Anz)
                ReDim y_data_Vergleichs_Daten(Anz)
                For iiiii = 0 To Anz
                    x_data_Vergleichs_Daten(iiiii) = d_x_data
                    y_data_Vergleichs_Daten(iiiii) = Nothing
                    d_x_data = d_x_data + x_data_Schritt
                Next
            End If


            ' The model is y = r0 * (C0 + c/al * tanh(al*u)/u) with u = (x + c0)/k0 and c = C0*(εr
            ' - 1). The fixed defaults for εr and al are replaced at once by the text box values.
            ' As u approaches 0, the tanh term tends to c, so y tends to r0*C0*εr. At exactly x =
            ' -c0 the expression becomes 0/0 and gives NaN.
            Dim C0_fit As Double: C0_fit = 8.85E-12
            Dim epsilon_r As Double: epsilon_r = 3500
            epsilon_r = CDbl(Modelle_Melde_Fenster.Kondensator_Fit_Er_TextBox3.Text)
            Dim c_fit As Double: c_fit = C0_fit * (epsilon_r - 1)
            Dim al As Double: al = 0.0000005
            al = CDbl(Modelle_Melde_Fenster.Kondensator_Fit_a3_TextBox4.Text)
            For iii = 0 To UBound(x_data_Vergleichs_Daten)
                y_data_Vergleichs_Daten(iii) = (C0_fit + c_fit / al * Tanh(al * (x_data_Vergleichs_Daten(iii) + c0_solver) / k0_solver) / ((x_data_Vergleichs_Daten(iii) + c0_solver) / k0_solver)) * r0_solver
            Next

            ' Clears every existing selection highlight, so that the new node is the only one
            ' drawn in the selected colours.
            For Each nodeO In Me.TreeView_Modelle_parameter.Nodes
                TreeView_Modelle_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(nodeO)
                nodeO.BackColor = Color.White
                nodeO.ForeColor = Color.Black
            Next
            TreeView_Modelle_parameter.SelectedNode = Nothing

            ' GetNodeCount(True) counts all descendants of each child of the first root, not the
            ' children themselves. For example, two children with three sub-nodes each give 6.
            Dim Anzahl_der_Unterknoten As Integer: Anzahl_der_Unterknoten = 0
            For Each noteO In Me.TreeView_Modelle_parameter.Nodes(0).Nodes
                Anzahl_der_Unterknoten = Anzahl_der_Unterknoten + noteO.GetNodeCount(True)
            Next
            Dim Kondensator_anz_childe_nodes As Integer = Anzahl_der_Unterknoten

            ' The type "Capacitor_UnterKnoten_Daten" set below is the one Kondensator_Autoscale
            ' requires. The node is added under the parent of aktueller_Node_Kondensator, so that
            ' node must exist and have a parent.
            Dim neuer_Fit_Knoten As New My_Modelle_Node
            neuer_Fit_Knoten.Text = "Kondensator Fit 3 koeffizienten"
            neuer_Fit_Knoten.Name = "Unterknoten_0_x"
            neuer_Fit_Knoten.Tag = "Kondensator Fit aus " & aktueller_Node_Kondensator.Text
            neuer_Fit_Knoten.Modelle_Fitting_Typ = "Kondensator Fit offset"

            Dim Kondensator_Fitting_Koeffizienten(2) As Double
            Kondensator_Fitting_Koeffizienten(0) = k0_solver
            Kondensator_Fitting_Koeffizienten(1) = r0_solver
            Kondensator_Fitting_Koeffizienten(2) = c0_solver
            ' Stores the coefficients in the order k0, r0, c0, together with εr and a3 read again
            ' from the text boxes. These are all the inputs the model needs to recompute the
            ' curve.
            neuer_Fit_Knoten.Modelle_Fitting_Koeffizienten = Kondensator_Fitting_Koeffizienten
            neuer_Fit_Knoten.Modelle_Fitting_String_Kondensator = Modelle_Kondensator_TextBox8.Text
            neuer_Fit_Knoten.Modelle_Fitting_Kondensator_Er = CDbl(Modelle_Melde_Fenster.Kondensator_Fit_Er_TextBox3.Text)
            neuer_Fit_Knoten.Modelle_Fitting_Kondensator_a3 = CDbl(Modelle_Melde_Fenster.Kondensator_Fit_a3_TextBox4.Text)
            neuer_Fit_Knoten.Modelle_x_data_Node = x_data_Vergleichs_Daten
            neuer_Fit_Knoten.Modelle_y1_data_Node = y_data_Vergleichs_Daten

            ' The line style index wraps to 0 once the descendant count exceeds the colour table.
            ' The width and style tables are indexed with the same value, so they need at least as
            ' many entries as the colour table.
            If Kondensator_anz_childe_nodes > UBound(Linien_Farben_Modelle) Then
                Kondensator_anz_childe_nodes = 0
            End If
            neuer_Fit_Knoten.Modelle_data_Node_Strich_Farbe = Linien_Farben_Modelle(Kondensator_anz_childe_nodes)
            neuer_Fit_Knoten.Modelle_data_Node_Strich_Dicke = Linien_Dicke_Modelle(Kondensator_anz_childe_nodes)
            neuer_Fit_Knoten.Modelle_data_Node_Strich_Art = Linien_Art_Modelle(Kondensator_anz_childe_nodes)
            neuer_Fit_Knoten.BackColor = Knoten_Selektiert_Back_Farbe
            neuer_Fit_Knoten.ForeColor = Knoten_Selektiert_Fore_Farbe
            neuer_Fit_Knoten.Modelle_Daten_Typ = "Capacitor_UnterKnoten_Daten"
            aktueller_Node_Kondensator.Parent.Nodes.Add(neuer_Fit_Knoten)

        Else
            Kondensator_Fit_Solver_Fehler_wurde_ausgelöst = True
            Exit Sub
        End If


    End Sub

    ''' <summary>
    ''' Writes one raw text box value per line, with no validation, in this order: iterations,
    ''' tolerance, εr, a3. FileMode.Create overwrites any existing file.
    ''' </summary>
    Sub erzeuge_Fit_Settings(ByVal ini_Name_Pfad As String)

        Dim source_data_filestream As FileStream
        Dim source_data_streamwriter As StreamWriter

        source_data_filestream = New FileStream(ini_Name_Pfad, FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
        source_data_streamwriter = New StreamWriter(source_data_filestream)

        source_data_streamwriter.WriteLine(Modelle_Melde_Fenster.Kondensator_Fit_Iteration_TextBox1.Text)
        source_data_streamwriter.WriteLine(Modelle_Melde_Fenster.Kondensator_Fit_Toleranz_TextBox2.Text)
        source_data_streamwriter.WriteLine(Modelle_Melde_Fenster.Kondensator_Fit_Er_TextBox3.Text)
        source_data_streamwriter.WriteLine(Modelle_Melde_Fenster.Kondensator_Fit_a3_TextBox4.Text)

        source_data_streamwriter.Close()
        source_data_filestream.Close()
        source_data_streamwriter.Dispose()
        source_data_filestream.Dispose()

    End Sub

#End Region


    ''' <summary>
    ''' The three menu items differ only in the mode string passed: "xy", "x" or "y".
    ''' </summary>
    Private Sub autoscale_x_y_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles autoscale_x_y_ToolStripMenuItem.Click

        Kondensator_Autoscale("xy")

    End Sub

    Private Sub autoscale_x_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles autoscale_x_ToolStripMenuItem.Click

        Kondensator_Autoscale("x")

    End Sub

    Private Sub autoscale_y_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles autoscale_y_ToolStripMenuItem.Click

        Kondensator_Autoscale("y")

    End Sub

    'autoscale für die y achse. Dabei wird die y Achse so eingestellt, dass die maximalen y werte der verwendeten punkte vollständig zu sehen sind.
    Public Sub Kondensator_Autoscale(ByVal was_zoom As String)

        Dim i As Int32
        Dim x_data As Array
        Dim y1_data As Array
        Dim neuer_ymin As Double
        Dim neuer_ymax As Double
        ' The search below fills xyz with the selected nodes. The loop over xyz stops one short of
        ' its upper bound, treating the last slot as unused.
        Dim xyz() As My_Modelle_Node
        ReDim xyz(0)
        xyz(0) = Nothing
        Dim max_x As Double
        Dim jj As Int32

        ' Exits without any change or redraw when the tree is empty, nothing is selected, or the
        ' first selected node is the "Capacitor" node or not a capacitor sub-node. Only the first
        ' selected node is checked this way.
        If TreeView_Modelle_parameter.Nodes.Count < 1 Then Exit Sub

        For Each nodeO As My_Modelle_Node In TreeView_Modelle_parameter.Nodes
            Suche_alle_Selektierten_Knoten_Modelle(nodeO, xyz)
        Next

        If xyz(0) Is Nothing Then Exit Sub

        If xyz(0).Text = "Capacitor" Then Exit Sub

        If xyz(0).Modelle_Daten_Typ <> "Capacitor_UnterKnoten_Daten" Then Exit Sub

        ' Despite the names, neuer_ymin collects the largest y and neuer_ymax the smallest. For
        ' example, y values from 2E-9 to 5E-9 give neuer_ymin = 5E-9 and neuer_ymax = 2E-9. The
        ' seed values mean that if every y is at or below 1E-21, the upper value stays at 1E-21.
        neuer_ymin = 0.000000000000000000001
        neuer_ymax = 1000000000000000000000.0
        max_x = 0.000000000000000000001

        For i = 0 To UBound(xyz) - 1

            x_data = xyz(i).Modelle_x_data_Node
            y1_data = xyz(i).Modelle_y1_data_Node

            ' A selected node without x data aborts the whole autoscale, leaving the text boxes
            ' unchanged and the plot not redrawn.
            If IsNothing(x_data) Then Exit Sub

            'MIN MAX
            For jj = 0 To UBound(y1_data)
                If y1_data(jj) > neuer_ymin Then neuer_ymin = y1_data(jj)
                If y1_data(jj) < neuer_ymax Then neuer_ymax = y1_data(jj)
            Next
            ' Takes the last x value of each node rather than searching for the largest one, so
            ' the result is the maximum only when x is ascending.
            If x_data(UBound(x_data)) > max_x Then max_x = x_data(UBound(x_data))

        Next

        ' The lower C limit is rounded down ("ab") from the smallest y, and the upper limit
        ' rounded up ("auf") from the largest. Text of 10 or more characters is reformatted
        ' through Single to shorten it. The voltage axis is made symmetric, so a U max of 5 gives
        ' a U min of -5.
        If was_zoom = "xy" Then
            Modelle_Kondensator_C_min_TextBox10.Text = my_round(neuer_ymax, "ab", 1).ToString
            If Modelle_Kondensator_C_min_TextBox10.Text.Length >= 10 Then Modelle_Kondensator_C_min_TextBox10.Text = Convert.ToSingle(my_round(neuer_ymax, "ab", 1)).ToString
            Modelle_Kondensator_C_max_TextBox9.Text = my_round(neuer_ymin, "auf", 1).ToString
            If Modelle_Kondensator_C_max_TextBox9.Text.Length >= 10 Then Modelle_Kondensator_C_max_TextBox9.Text = Convert.ToSingle(my_round(neuer_ymin, "auf", 1)).ToString
            Modelle_Kondensator_U_max_TextBox4.Text = my_round(max_x, "auf", 1).ToString
            If Modelle_Kondensator_U_max_TextBox4.Text.Length >= 10 Then Modelle_Kondensator_U_max_TextBox4.Text = Convert.ToSingle(my_round(max_x, "auf", 1)).ToString
            Modelle_Kondensator_U_min_TextBox5.Text = CStr(CDbl(Modelle_Kondensator_U_max_TextBox4.Text) * (-1))
        End If

        If was_zoom = "x" Then
            Modelle_Kondensator_U_max_TextBox4.Text = my_round(max_x, "auf", 1).ToString
            If Modelle_Kondensator_U_max_TextBox4.Text.Length >= 10 Then Modelle_Kondensator_U_max_TextBox4.Text = Convert.ToSingle(my_round(max_x, "auf", 1)).ToString
            Modelle_Kondensator_U_min_TextBox5.Text = CStr(CDbl(Modelle_Kondensator_U_max_TextBox4.Text) * (-1))
        End If

        If was_zoom = "y" Then
            Modelle_Kondensator_C_min_TextBox10.Text = my_round(neuer_ymax, "ab", 1).ToString
            If Modelle_Kondensator_C_min_TextBox10.Text.Length >= 10 Then Modelle_Kondensator_C_min_TextBox10.Text = Convert.ToSingle(my_round(neuer_ymax, "ab", 1)).ToString
            Modelle_Kondensator_C_max_TextBox9.Text = my_round(neuer_ymin, "auf", 1).ToString
            If Modelle_Kondensator_C_max_TextBox9.Text.Length >= 10 Then Modelle_Kondensator_C_max_TextBox9.Text = Convert.ToSingle(my_round(neuer_ymin, "auf", 1)).ToString
        End If

        ' Redraws with the updated limits, including all sub-nodes according to
        ' zeichne_alle_Unterknoten_bei_einem_Kondensator.
        Darstellung_der_kondensatordaten(Modelle_Kondensator_PictureBox1, zeichne_alle_Unterknoten_bei_einem_Kondensator)

    End Sub

    ''' <summary>
    ''' Opens the capacitor section of the Modelle help page.
    ''' </summary>
    Private Sub Modelle_Kondensator_Help_ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Modelle_Kondensator_Help_ToolStripButton3.Click

        Call HTMLHelp.ZeigeHelpTopic(1, "Modelle_Seite/Modelle_Start.html#Kondensator")

    End Sub

    ''' <summary>
    ''' If the window is already visible, it is brought to the front and kept on top. Otherwise it
    ''' is shown with the comparison range panel filling it. That panel holds the start, end and
    ''' step values used to build the comparison grid.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'coding to open or just show if the form is already open.
        If Modelle_Melde_Fenster.Visible Then
            Modelle_Melde_Fenster.BringToFront()
            Modelle_Melde_Fenster.TopMost = True
            Modelle_Melde_Fenster.TopLevel = True
        Else
            Modelle_Melde_Fenster.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich.Visible = True
            Modelle_Melde_Fenster.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich.Dock = DockStyle.Fill
            Modelle_Melde_Fenster.Text = " voltage range for re- calculation"
            Modelle_Melde_Fenster.Visible = True
            Modelle_Melde_Fenster.Activate()
        End If
    End Sub

    Private Sub Modelle_Kondensator_PictureBox1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Space Then
            If Modelle_Kondensator_Panel.Visible = True Then
                Kondensator_Autoscale("xy")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Space triggers an "xy" autoscale, but only while the capacitor panel is visible.
    ''' </summary>
    Private Sub Modelle_Kondensator_Panel_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Modelle_Kondensator_Panel.KeyUp
        If e.KeyCode = Keys.Space Then
            If Modelle_Kondensator_Panel.Visible = True Then
                Kondensator_Autoscale("xy")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both controls fill the panel, keeping equal margins on opposite sides. For example, a width
    ''' of 800 and a Left of 10 give a width of 780. The curves are redrawn only when their panel is
    ''' visible.
    ''' </summary>
    Private Sub Modelle_IBIS_Panel_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Modelle_IBIS_Panel.Resize

        TextBox_IBIS_Daten.Width = Modelle_IBIS_Panel.Width - (2 * TextBox_IBIS_Daten.Left)
        TextBox_IBIS_Daten.Height = Modelle_IBIS_Panel.Height - (2 * TextBox_IBIS_Daten.Top)

        Panel_IBIS_Pin_Info.Width = Modelle_IBIS_Panel.Width - (2 * Panel_IBIS_Pin_Info.Left)
        Panel_IBIS_Pin_Info.Height = Modelle_IBIS_Panel.Height - (2 * Panel_IBIS_Pin_Info.Top)

        If Panel_IBIS_Kurven.Visible Then Zeige_IBIS_Kurven()

    End Sub

    ''' <summary>
    ''' Only combo index 1 acts, showing the factors with "LT_Spice". Every other index does
    ''' nothing.
    ''' </summary>
    Public Sub show_mixed_signal()

        If ComboBox_IBIS_mixed_waveform.SelectedIndex = 1 Then

            show_K_Faktoren("LT_Spice")

        End If
    End Sub

    Private Sub ComboBox_IBIS_mixed_waveform_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_IBIS_mixed_waveform.SelectedIndexChanged

        show_mixed_signal()

    End Sub

End Class
