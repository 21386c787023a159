' Draws the frequency grid for the S-parameter magnitude and phase charts, handles the axis-limit
' inputs and autoscales the axes, and saves line styles to a settings file. The limit text boxes
' hold the axis state: zeichne_das_Raster checks them, repairs invalid ranges, copies them into
' the axis fields and draws both picture boxes with the same x range. The key, radio-button and
' menu handlers rewrite those text boxes and then call alle_zeichnen_S_Parameter_Daten.
' S_Par_Autoscale gathers the selected tree nodes and fills the boxes from their stored extremes.
' Speicher_S_Parameter_InI_File writes the three line-style arrays, one line per index.
Imports System.IO

Partial Public Class Container_S_Parameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each magnitude and phase limit box is passed through wandle_text_mit_n_p_f_in_ENG and tested
    ''' with IsNumeric, in order. The first non-numeric box ends the method without drawing and
    ''' leaves the later boxes unconverted. The frequency boxes are only tested, not converted.
    ''' Invalid ranges are rewritten into the text boxes, so the repaired values are shown to the
    ''' user as well as drawn.
    ''' </summary>
    Sub zeichne_das_Raster()
        TextBox_Mag_Min_S_Parameter.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_Mag_Min_S_Parameter.Text)
        If IsNumeric(TextBox_Mag_Min_S_Parameter.Text) = True Then
            TextBox_Mag_Max_S_Parameter.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_Mag_Max_S_Parameter.Text)
            If IsNumeric(TextBox_Mag_Max_S_Parameter.Text) = True Then
                TextBox_Phase_Max_S_Parameter.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_Phase_Max_S_Parameter.Text)
                If IsNumeric(TextBox_Phase_Max_S_Parameter.Text) = True Then
                    TextBox_Phase_Min_S_Parameter.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_Phase_Min_S_Parameter.Text)
                    If IsNumeric(TextBox_Phase_Min_S_Parameter.Text) = True Then
                        If IsNumeric(TextBox_Frequenz_Max_S_Parameter.Text) = True Then
                            If IsNumeric(TextBox_Frequenz_Min_S_Parameter.Text) = True Then
                                ' The scale modes are read from the radio buttons on every redraw,
                                ' so the flags always follow the current UI selection.
                                x_Achse_Log_S_Parameter = RadioButton_X_Achse_Log_S_Parameter.Checked
                                y_Achse_Mag_Log_S_Parameter = RadioButton_log_Mag_S_Parameter.Checked
                                y_Achse_Phase_Log_S_Parameter = RadioButton_Log_Phase_S_Parameter.Checked
                                If TextBox_Frequenz_Min_S_Parameter.Text = "" And TextBox_Frequenz_Max_S_Parameter.Text = "" Then
                                Else
                                    If y_Achse_Mag_Log_S_Parameter = True And CDbl(TextBox_Mag_Min_S_Parameter.Text) <= 0 Then
                                    End If
                                    ' A phase minimum at or below zero cannot appear on a log
                                    ' axis, so it becomes 0.1 before the range check below. For
                                    ' example, a minimum of -5 with a maximum of 0.05 becomes 0.1,
                                    ' and then the check at the phase range resets the pair to
                                    ' 0.1..1.
                                    If y_Achse_Phase_Log_S_Parameter = True And CDbl(TextBox_Phase_Min_S_Parameter.Text) <= 0 Then
                                        TextBox_Phase_Min_S_Parameter.Text = "0.1"
                                    End If
                                    ' This runs before the min/max comparison. A log x axis with a
                                    ' minimum of 0 and a maximum of 0.5 first gets a minimum of 1,
                                    ' which then fails the next test and resets the range to
                                    ' 0.1..1000.
                                    If x_Achse_Log_S_Parameter = True And CDbl(TextBox_Frequenz_Min_S_Parameter.Text) <= 0 Then TextBox_Frequenz_Min_S_Parameter.Text = "1"
                                    If CDbl(TextBox_Frequenz_Min_S_Parameter.Text) >= CDbl(TextBox_Frequenz_Max_S_Parameter.Text) Then
                                        TextBox_Frequenz_Min_S_Parameter.Text = "0.1"
                                        TextBox_Frequenz_Max_S_Parameter.Text = "1000"
                                    End If
                                    x_Achse_Start_Wert_S_Parameter = CDbl(TextBox_Frequenz_Min_S_Parameter.Text)
                                    x_Achse_Ende_Wert_S_Parameter = CDbl(TextBox_Frequenz_Max_S_Parameter.Text)
                                    ' The fallback range depends on the scale: on a log scale the
                                    ' limits must stay positive (1e-6..1), while on a linear scale
                                    ' they are taken as dB (-100..1).
                                    If y_Achse_Mag_Log_S_Parameter = True Then
                                        If CDbl(TextBox_Mag_Min_S_Parameter.Text) >= CDbl(TextBox_Mag_Max_S_Parameter.Text) Then
                                            TextBox_Mag_Min_S_Parameter.Text = "1e-6"
                                            TextBox_Mag_Max_S_Parameter.Text = "1"
                                        End If
                                    Else
                                        If CDbl(TextBox_Mag_Min_S_Parameter.Text) >= CDbl(TextBox_Mag_Max_S_Parameter.Text) Then
                                            TextBox_Mag_Min_S_Parameter.Text = "-100"
                                            TextBox_Mag_Max_S_Parameter.Text = "1"
                                        End If
                                    End If
                                    y_Achse_Start_Wert_Mag_S_Parameter = CDbl(TextBox_Mag_Min_S_Parameter.Text)
                                    y_Achse_Ende_Wert_Mag_S_Parameter = CDbl(TextBox_Mag_Max_S_Parameter.Text)
                                    ' The log phase fallback of 0.1..1 stays positive. The linear
                                    ' fallback is -180..180.
                                    If y_Achse_Phase_Log_S_Parameter = True Then
                                        If CDbl(TextBox_Phase_Min_S_Parameter.Text) >= CDbl(TextBox_Phase_Max_S_Parameter.Text) Then
                                            TextBox_Phase_Min_S_Parameter.Text = "0.1"
                                            TextBox_Phase_Max_S_Parameter.Text = "1"
                                        End If
                                    Else
                                        If CDbl(TextBox_Phase_Min_S_Parameter.Text) >= CDbl(TextBox_Phase_Max_S_Parameter.Text) Then
                                            TextBox_Phase_Min_S_Parameter.Text = "-180"
                                            TextBox_Phase_Max_S_Parameter.Text = "180"
                                        End If
                                    End If
                                    y_Achse_Start_Wert_Phase_S_Parameter = CDbl(TextBox_Phase_Min_S_Parameter.Text)
                                    y_Achse_Ende_Wert_Phase_S_Parameter = CDbl(TextBox_Phase_Max_S_Parameter.Text)
                                    ' One font is shared by both charts. Both charts get the same
                                    ' offsets and the same x start and end values, so their
                                    ' frequency axes line up.
                                    Dim sF As New Font("Arial", 8)
                                    zeichne_Chart_mit_Koordinaten(PictureBox_Mag_S_Parameter, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, _
                                                 Zeichenbereich_offset_unten, x_Achse_Log_S_Parameter, y_Achse_Mag_Log_S_Parameter, _
                                                 x_Achse_Start_Wert_S_Parameter, x_Achse_Ende_Wert_S_Parameter, _
                                                 y_Achse_Start_Wert_Mag_S_Parameter, y_Achse_Ende_Wert_Mag_S_Parameter, "MHz", "dB", _
                                                 sF)

                                    zeichne_Chart_mit_Koordinaten(PictureBox_Phase_S_Parameter, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, _
                                                  Zeichenbereich_offset_unten, x_Achse_Log_S_Parameter, y_Achse_Phase_Log_S_Parameter, _
                                                  x_Achse_Start_Wert_S_Parameter, x_Achse_Ende_Wert_S_Parameter, _
                                                  y_Achse_Start_Wert_Phase_S_Parameter, y_Achse_Ende_Wert_Phase_S_Parameter, "MHz", "Phase", _
                                                  sF)
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub TextBox_Mag_Min_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_Mag_Min_S_Parameter.KeyPress
    End Sub

    ''' <summary>
    ''' Acts only on Enter. The text is converted first and written back, and the charts are redrawn
    ''' only if the result is numeric. Other keys leave the text as typed. Every redraw call in this
    ''' file passes the magnitude picture box and False.
    ''' </summary>
    Private Sub TextBox_Mag_Min_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_Mag_Min_S_Parameter.KeyUp
        If e.KeyCode = Keys.Enter Then
            TextBox_Mag_Min_S_Parameter.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_Mag_Min_S_Parameter.Text)
            If IsNumeric(TextBox_Mag_Min_S_Parameter.Text) = True Then
                alle_zeichnen_S_Parameter_Daten(PictureBox_Mag_S_Parameter, False)
            End If
        End If
    End Sub
    Private Sub TextBox_Mag_Max_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_Mag_Max_S_Parameter.KeyPress
    End Sub

    Private Sub TextBox_Mag_Max_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_Mag_Max_S_Parameter.KeyUp
        If e.KeyCode = Keys.Enter Then
            TextBox_Mag_Max_S_Parameter.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_Mag_Max_S_Parameter.Text)
            If IsNumeric(TextBox_Mag_Max_S_Parameter.Text) = True Then
                alle_zeichnen_S_Parameter_Daten(PictureBox_Mag_S_Parameter, False)
            End If
        End If
    End Sub

    Private Sub TextBox_Phase_Max_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_Phase_Max_S_Parameter.KeyPress
    End Sub

    Private Sub TextBox_Phase_Max_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_Phase_Max_S_Parameter.KeyUp
        If e.KeyCode = Keys.Enter Then
            TextBox_Phase_Max_S_Parameter.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_Phase_Max_S_Parameter.Text)
            If IsNumeric(TextBox_Phase_Max_S_Parameter.Text) = True Then
                alle_zeichnen_S_Parameter_Daten(PictureBox_Mag_S_Parameter, False)
            End If
        End If
    End Sub

    Private Sub TextBox_Phase_Min_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_Phase_Min_S_Parameter.KeyPress
    End Sub

    Private Sub TextBox_Phase_Min_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_Phase_Min_S_Parameter.KeyUp
        If e.KeyCode = Keys.Enter Then
            TextBox_Phase_Min_S_Parameter.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_Phase_Min_S_Parameter.Text)
            If IsNumeric(TextBox_Phase_Min_S_Parameter.Text) = True Then
                alle_zeichnen_S_Parameter_Daten(PictureBox_Mag_S_Parameter, False)
            End If
        End If
    End Sub

    Private Sub TextBox_Frequenz_Max_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_Frequenz_Max_S_Parameter.KeyPress
        ' Each key press in the frequency boxes goes through Eingabe_in_Text_Box_nur_Zahlen with
        ' the target box.
        Eingabe_in_Text_Box_nur_Zahlen(sender, e, TextBox_Frequenz_Max_S_Parameter)
    End Sub
    Private Sub TextBox_Frequenz_Max_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_Frequenz_Max_S_Parameter.KeyUp
        ' Unlike the magnitude and phase handlers, the frequency text is not converted before the
        ' IsNumeric test.
        If IsNumeric(TextBox_Frequenz_Max_S_Parameter.Text) = True Then
            If e.KeyCode = Keys.Enter Then
                alle_zeichnen_S_Parameter_Daten(PictureBox_Mag_S_Parameter, False)
            End If
        End If
    End Sub
    Private Sub TextBox_Frequenz_Min_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_Frequenz_Min_S_Parameter.KeyPress
        Eingabe_in_Text_Box_nur_Zahlen(sender, e, TextBox_Frequenz_Min_S_Parameter)
    End Sub
    Private Sub TextBox_Frequenz_Min_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_Frequenz_Min_S_Parameter.KeyUp
        If IsNumeric(TextBox_Frequenz_Min_S_Parameter.Text) = True Then
            If e.KeyCode = Keys.Enter Then
                alle_zeichnen_S_Parameter_Daten(PictureBox_Mag_S_Parameter, False)
            End If
        End If
    End Sub

    Private Sub RadioButton_X_Achse_Log_S_Parameter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton_X_Achse_Log_S_Parameter.CheckedChanged
    End Sub

    Private Sub RadioButton_lin_Mag_S_Parameter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton_lin_Mag_S_Parameter.CheckedChanged
    End Sub

    ''' <summary>
    ''' A limit at or below zero cannot be shown on a logarithmic axis, so both limits reset to 1e-6
    ''' and 1e6. This happens only when the display mode is not already "LOG". Text that is not
    ''' numeric stays as typed, as in the KeyUp handlers.
    ''' </summary>
    Private Sub RadioButton_log_Mag_S_Parameter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton_log_Mag_S_Parameter.CheckedChanged
        If RadioButton_log_Mag_S_Parameter.Checked = True Then
            If Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM <> "LOG" Then
                If IsNumeric(TextBox_Mag_Min_S_Parameter.Text) AndAlso CDbl(TextBox_Mag_Min_S_Parameter.Text) <= 0 Then
                    TextBox_Mag_Min_S_Parameter.Text = "1e-6"
                    TextBox_Mag_Max_S_Parameter.Text = "1e6"
                End If
                If IsNumeric(TextBox_Mag_Max_S_Parameter.Text) AndAlso CDbl(TextBox_Mag_Max_S_Parameter.Text) <= 0 Then
                    TextBox_Mag_Min_S_Parameter.Text = "1e-6"
                    TextBox_Mag_Max_S_Parameter.Text = "1e6"
                End If
            End If
        End If
        ' Runs on every change of Checked, including when the button is cleared, so the maximum
        ' text is converted whichever way the selection moved.
        TextBox_Mag_Max_S_Parameter.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_Mag_Max_S_Parameter.Text)
        If IsNumeric(TextBox_Mag_Max_S_Parameter.Text) = True Then
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged is raised when the button is cleared as well as when it is selected, so this
    ''' overwrites the phase limits in both cases.
    ''' </summary>
    Private Sub RadioButton_Lin_Phase_S_Parameter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton_Lin_Phase_S_Parameter.CheckedChanged
        TextBox_Phase_Min_S_Parameter.Text = "-200"
        TextBox_Phase_Max_S_Parameter.Text = "200"
    End Sub

    ''' <summary>
    ''' Like the linear handler, it fires on both selection and deselection and writes the log phase
    ''' defaults of 1e-12..1e-3 each time.
    ''' </summary>
    Private Sub RadioButton_Log_Phase_S_Parameter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton_Log_Phase_S_Parameter.CheckedChanged
        TextBox_Phase_Min_S_Parameter.Text = "1e-12"
        TextBox_Phase_Max_S_Parameter.Text = "1e-3"
        TextBox_Mag_Max_S_Parameter.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_Mag_Max_S_Parameter.Text)
        If IsNumeric(TextBox_Mag_Max_S_Parameter.Text) = True Then
        End If
    End Sub

    ''' <summary>
    ''' The click redraws the charts after the button's CheckedChanged handlers have already
    ''' rewritten the limit text.
    ''' </summary>
    Private Sub RadioButton_lin_Mag_S_Parameter_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RadioButton_lin_Mag_S_Parameter.MouseClick
        alle_zeichnen_S_Parameter_Daten(PictureBox_Mag_S_Parameter, False)
    End Sub

    Private Sub RadioButton_log_Mag_S_Parameter_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RadioButton_log_Mag_S_Parameter.MouseClick
        alle_zeichnen_S_Parameter_Daten(PictureBox_Mag_S_Parameter, False)
    End Sub

    Private Sub RadioButton_Lin_Phase_S_Parameter_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RadioButton_Lin_Phase_S_Parameter.MouseClick
        alle_zeichnen_S_Parameter_Daten(PictureBox_Mag_S_Parameter, False)
    End Sub

    Private Sub RadioButton_Log_Phase_S_Parameter_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RadioButton_Log_Phase_S_Parameter.MouseClick
        alle_zeichnen_S_Parameter_Daten(PictureBox_Mag_S_Parameter, False)
    End Sub

    ''' <summary>
    ''' Each autoscale menu entry passes a mode string: "xy" rewrites all limits, "x" only
    ''' frequency, "y" only magnitude and phase.
    ''' </summary>
    Private Sub autoscale_x_y_ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles autoscale_x_y_ToolStripMenuItem.Click
        S_Par_Autoscale("xy")
    End Sub

    Private Sub autoscale_x_ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles autoscale_x_ToolStripMenuItem.Click
        S_Par_Autoscale("x")
    End Sub

    Private Sub autoscale_y_ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles autoscale_y_ToolStripMenuItem.Click
        S_Par_Autoscale("y")
    End Sub

    ''' <summary>
    ''' With no current node the method does nothing. Otherwise it collects nodes, takes the
    ''' extremes over them and writes rounded limits into the text boxes. A mode string other than
    ''' "xy", "x" or "y" writes no limits but still redraws.
    ''' </summary>
    Sub S_Par_Autoscale(ByVal was_zoom As String)
        ' Grows by one slot after each entry is stored, so the last slot stays Nothing. The scan
        ' below relies on this by stopping at UBound - 1, and index 0 being Nothing means no node
        ' was collected.
        Dim selektierte_nodes(0) As My_S_Parameter_Node
        If IsNothing(aktueller_Node) = False Then

            ' When the current node is a top-level node, the children of every top-level node
            ' whose back color marks it as selected are collected. For example, two marked top
            ' nodes with 3 and 2 children give 5 entries plus the empty slot.
            If IsNothing(aktueller_Node.Parent) Then


                For ip = 0 To TreeView_S_parameter.Nodes.Count - 1
                    If TreeView_S_parameter.Nodes(ip).BackColor = Knoten_Selektiert_Back_Farbe Then
                        For Each n2 As My_S_Parameter_Node In TreeView_S_parameter.Nodes(ip).Nodes
                            selektierte_nodes(UBound(selektierte_nodes)) = n2
                            ReDim Preserve selektierte_nodes(UBound(selektierte_nodes) + 1)
                        Next
                    End If
                Next
            Else
                ' For a child node, the search helper is called on each top-level node and fills
                ' the same array.
                For Each n As My_S_Parameter_Node In TreeView_S_parameter.Nodes
                    Suche_alle_Selektierten_Knoten_S_Parameter(n, selektierte_nodes)
                Next
            End If
            If Not selektierte_nodes(0) Is Nothing Then
                ' A first entry titled "no data" ends autoscaling with the limits unchanged and no
                ' redraw.
                If selektierte_nodes(0).Text = "no data" Then Exit Sub

                ' The extremes start from sentinels that any real value replaces on first
                ' comparison. The frequency maximum starts at -1, so it assumes frequencies are
                ' not negative.
                Dim frequenz_max As Double = -1
                Dim frequenz_min As Double = 1.0E+21
                Dim magnitude_max As Double = -1.0E+21
                Dim magnitude_min As Double = 1.0E+21
                Dim phase_max As Double = -1.0E+21
                Dim phase_min As Double = 1.0E+21
                Dim ist_ein_S_Parameter As String = ""


                For ip = 0 To UBound(selektierte_nodes) - 1
                    ' The first node tagged "S" marks the selection as S-parameters. This later
                    ' forces linear magnitude and fixes the phase range.
                    If ist_ein_S_Parameter = "" Then
                        If selektierte_nodes(ip).Tag = "S" Then
                            ist_ein_S_Parameter = "S"
                        End If
                    End If

                    ' A node without x data stops the whole autoscale, keeping earlier limits and
                    ' skipping the redraw.
                    If IsNothing(selektierte_nodes(ip).x_data_Node) = True Then Exit Sub
                    ' The last x value is taken as the node's highest frequency and the first as
                    ' its lowest, so x_data_Node must be in ascending order. For example, nodes
                    ' spanning 1..500 and 0.3..200 give a range of 0.3..500.
                    If frequenz_max < selektierte_nodes(ip).x_data_Node(UBound(selektierte_nodes(ip).x_data_Node)) Then frequenz_max = selektierte_nodes(ip).x_data_Node(UBound(selektierte_nodes(ip).x_data_Node))
                    If frequenz_min > selektierte_nodes(ip).x_data_Node(LBound(selektierte_nodes(ip).x_data_Node)) Then frequenz_min = selektierte_nodes(ip).x_data_Node(LBound(selektierte_nodes(ip).x_data_Node))
                    ' The stored per-node extremes are chosen by display mode. In LOG and LIN the
                    ' second chart uses phase, and in RE_IM it uses the imaginary part. Any other
                    ' mode string leaves magnitude and phase at their sentinels.
                    If Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "LOG" Then
                        If magnitude_max < selektierte_nodes(ip).y_max_data_Node_MAG_LOG Then magnitude_max = selektierte_nodes(ip).y_max_data_Node_MAG_LOG
                        If magnitude_min > selektierte_nodes(ip).y_min_data_Node_MAG_LOG Then magnitude_min = selektierte_nodes(ip).y_min_data_Node_MAG_LOG
                        If phase_max < selektierte_nodes(ip).y_max_data_Node_Phase Then phase_max = selektierte_nodes(ip).y_max_data_Node_Phase
                        If phase_min > selektierte_nodes(ip).y_min_data_Node_Phase Then phase_min = selektierte_nodes(ip).y_min_data_Node_Phase
                    End If
                    If Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "LIN" Then
                        If magnitude_max < selektierte_nodes(ip).y_max_data_Node_MAG_LIN Then magnitude_max = selektierte_nodes(ip).y_max_data_Node_MAG_LIN
                        If magnitude_min > selektierte_nodes(ip).y_min_data_Node_MAG_LIN Then magnitude_min = selektierte_nodes(ip).y_min_data_Node_MAG_LIN
                        If phase_max < selektierte_nodes(ip).y_max_data_Node_Phase Then phase_max = selektierte_nodes(ip).y_max_data_Node_Phase
                        If phase_min > selektierte_nodes(ip).y_min_data_Node_Phase Then phase_min = selektierte_nodes(ip).y_min_data_Node_Phase
                    End If
                    If Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "RE_IM" Then
                        If magnitude_max < selektierte_nodes(ip).y_max_data_Node_RE Then magnitude_max = selektierte_nodes(ip).y_max_data_Node_RE
                        If magnitude_min > selektierte_nodes(ip).y_min_data_Node_RE Then magnitude_min = selektierte_nodes(ip).y_min_data_Node_RE
                        If phase_max < selektierte_nodes(ip).y_max_data_Node_IM Then phase_max = selektierte_nodes(ip).y_max_data_Node_IM
                        If phase_min > selektierte_nodes(ip).y_min_data_Node_IM Then phase_min = selektierte_nodes(ip).y_min_data_Node_IM
                    End If

                Next

                ' A zero lower frequency becomes 1e-6 so the range stays usable on a log x axis.
                If frequenz_min = 0 Then frequenz_min = 0.000001

                ' If the rounded limits would collapse or cross, the minimum becomes a tenth of
                ' the maximum. For example, a maximum of 5 gives a minimum of 0.5.
                If my_round(magnitude_min, "ab", 1) >= my_round(magnitude_max, "auf", 1) Then
                    magnitude_min = magnitude_max / 10
                End If

                If my_round(phase_min, "ab", 1) >= my_round(phase_max, "auf", 1) Then
                    phase_min = phase_max / 10
                End If
                ' Setting Checked raises the CheckedChanged handlers of both magnitude buttons
                ' before any limits are written below.
                If ist_ein_S_Parameter = "S" And RadioButton_log_Mag_S_Parameter.Checked = True Then
                    RadioButton_lin_Mag_S_Parameter.Checked = True
                    RadioButton_log_Mag_S_Parameter.Checked = False
                End If
                If was_zoom = "xy" Then
                    TextBox_Mag_Min_S_Parameter.Text = my_round(magnitude_min, "ab", 1).ToString
                    ' When the rounded Double formats to 10 or more characters, it is written
                    ' again via Single, which formats with fewer significant digits. The same rule
                    ' is applied to every limit below.
                    If TextBox_Mag_Min_S_Parameter.Text.Length >= 10 Then TextBox_Mag_Min_S_Parameter.Text = CSng(my_round(magnitude_min, "ab", 1)).ToString
                    TextBox_Mag_Max_S_Parameter.Text = my_round(magnitude_max, "auf", 1).ToString
                    If TextBox_Mag_Max_S_Parameter.Text.Length >= 10 Then TextBox_Mag_Max_S_Parameter.Text = CSng(my_round(magnitude_max, "auf", 1)).ToString
                    TextBox_Phase_Min_S_Parameter.Text = my_round(phase_min, "ab", 1).ToString
                    If TextBox_Phase_Min_S_Parameter.Text.Length >= 10 Then TextBox_Phase_Min_S_Parameter.Text = CSng(my_round(phase_min, "ab", 1)).ToString
                    TextBox_Phase_Max_S_Parameter.Text = my_round(phase_max, "auf", 1).ToString
                    If TextBox_Phase_Max_S_Parameter.Text.Length >= 10 Then TextBox_Phase_Max_S_Parameter.Text = CSng(my_round(phase_max, "auf", 1)).ToString
                    ' S-parameter phase in LOG or LIN mode always gets the fixed -180..180 range,
                    ' replacing the autoscaled phase values just written.
                    If ist_ein_S_Parameter = "S" And Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "LOG" Then
                        TextBox_Phase_Min_S_Parameter.Text = "-180"
                        TextBox_Phase_Max_S_Parameter.Text = "180"
                    End If
                    If ist_ein_S_Parameter = "S" And Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "LIN" Then
                        TextBox_Phase_Min_S_Parameter.Text = "-180"
                        TextBox_Phase_Max_S_Parameter.Text = "180"
                    End If

                    TextBox_Frequenz_Min_S_Parameter.Text = my_round(frequenz_min, "ab", 1).ToString
                    If TextBox_Frequenz_Min_S_Parameter.Text.Length >= 10 Then TextBox_Frequenz_Min_S_Parameter.Text = CSng(my_round(frequenz_min, "ab", 1)).ToString

                    TextBox_Frequenz_Max_S_Parameter.Text = my_round(frequenz_max, "auf", 1).ToString
                    If TextBox_Frequenz_Max_S_Parameter.Text.Length >= 10 Then TextBox_Frequenz_Max_S_Parameter.Text = CSng(my_round(frequenz_max, "auf", 1)).ToString

                End If
                ' Frequency-only autoscale leaves the magnitude and phase boxes as they are.
                If was_zoom = "x" Then
                    TextBox_Frequenz_Min_S_Parameter.Text = my_round(frequenz_min, "ab", 1).ToString
                    If TextBox_Frequenz_Min_S_Parameter.Text.Length >= 10 Then TextBox_Frequenz_Min_S_Parameter.Text = CSng(my_round(frequenz_min, "ab", 1)).ToString
                    TextBox_Frequenz_Max_S_Parameter.Text = my_round(frequenz_max, "auf", 1).ToString
                    If TextBox_Frequenz_Max_S_Parameter.Text.Length >= 10 Then TextBox_Frequenz_Max_S_Parameter.Text = CSng(my_round(frequenz_max, "auf", 1)).ToString
                End If
                ' Vertical-only autoscale keeps the frequency boxes and applies the same rounding,
                ' shortening and S-parameter phase rule as the "xy" branch.
                If was_zoom = "y" Then
                    TextBox_Mag_Min_S_Parameter.Text = my_round(magnitude_min, "ab", 1).ToString
                    If TextBox_Mag_Min_S_Parameter.Text.Length >= 10 Then TextBox_Mag_Min_S_Parameter.Text = CSng(my_round(magnitude_min, "ab", 1)).ToString
                    TextBox_Mag_Max_S_Parameter.Text = my_round(magnitude_max, "auf", 1).ToString
                    If TextBox_Mag_Max_S_Parameter.Text.Length >= 10 Then TextBox_Mag_Max_S_Parameter.Text = CSng(my_round(magnitude_max, "auf", 1)).ToString
                    TextBox_Phase_Min_S_Parameter.Text = my_round(phase_min, "ab", 1).ToString
                    If TextBox_Phase_Min_S_Parameter.Text.Length >= 10 Then TextBox_Phase_Min_S_Parameter.Text = CSng(my_round(phase_min, "ab", 1)).ToString
                    TextBox_Phase_Max_S_Parameter.Text = my_round(phase_max, "auf", 1).ToString
                    If TextBox_Phase_Max_S_Parameter.Text.Length >= 10 Then TextBox_Phase_Max_S_Parameter.Text = CSng(my_round(phase_max, "auf", 1)).ToString
                    If ist_ein_S_Parameter = "S" And Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "LOG" Then
                        TextBox_Phase_Min_S_Parameter.Text = "-180"
                        TextBox_Phase_Max_S_Parameter.Text = "180"
                    End If
                    If ist_ein_S_Parameter = "S" And Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "LIN" Then
                        TextBox_Phase_Min_S_Parameter.Text = "-180"
                        TextBox_Phase_Max_S_Parameter.Text = "180"
                    End If
                End If


                ' The redraw runs for any mode string once limits are computed, because it sits
                ' outside the mode branches.
                alle_zeichnen_S_Parameter_Daten(PictureBox_Mag_S_Parameter, False)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Each index of the colour, thickness and style arrays is saved as one space-separated line,
    ''' in that order.
    ''' </summary>
    Sub Speicher_S_Parameter_InI_File()
        Dim FilePathAndName As String
        ' The ini folder under the startup path must already exist, otherwise the FileStream
        ' constructor throws.
        FilePathAndName = Application.StartupPath + "\ini\S_Parameter_Color.ini"

        ' FileMode.Create truncates an existing file, so each save fully replaces the previous
        ' settings. FileShare.Read lets other readers open the file while it is being written.
        Dim fs As New FileStream(FilePathAndName, FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
        Dim sw As New StreamWriter(fs)
        ' The loop is bounded by the colour array, so the thickness and style arrays must have at
        ' least as many elements.
        For i = 0 To UBound(Linien_Farben_S_Parameter)
            sw.WriteLine(Linien_Farben_S_Parameter(i) & " " & Linien_Dicke_S_Parameter(i) & " " & Linien_Art_S_Parameter(i))
        Next

        ' Closing the writer flushes the buffered lines to the stream before the file is released.
        sw.Close()
        sw.Dispose()
        fs.Close()
        fs.Dispose()


    End Sub

End Class
