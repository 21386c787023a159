' Draws the current/voltage and waveform curves of the selected IBIS node (aktueller_Node_IBIS)
' into the picture boxes of a tabbed view. It also holds the handlers that save or convert the
' model and that remove pin and model nodes from the tree. A tab change goes through
' Zeichne_IBIS_Kurven_Selected_Index, which sizes that tab's picture box and calls
' zeichne_IBIS_Kurven. That method picks a data array by the picture box name, derives the axis
' ranges and passes the typ, min and max columns to the shared chart and legend routines. Each
' delete handler works on the siblings of aktueller_Node_IBIS and restarts its scan after every
' removal, because the node collection changes under the For Each.
Imports System.Windows.Forms
Imports System.Math


Imports System.Drawing.Drawing2D
Imports System.IO
Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form




    ''' <summary>
    ''' Chooses the data by My_pic_box.Name rather than by a parameter, so a picture box with any
    ''' other name gets only the empty 0..1 frame drawn at the start. The data is a 2D array with
    ''' row 0 as x, row 1 as typ, row 2 as min and row 3 as max, and one column per point.
    ''' </summary>
    Public Sub zeichne_IBIS_Kurven(ByVal My_pic_box As System.Windows.Forms.PictureBox, ByVal String_X_Achse As String, ByVal String_Y_Achse As String)




        ' Both flags are handed unchanged to every chart call below, so all three curves and the
        ' frame share the same linear, unlabelled mode.
        Dim print_Val As Boolean = False  '  dies wichtig, damit die werete gezeichnet werden
        Dim log_Skal As Boolean = False
        Dim min_akt As Double = 10
        Dim max_akt As Double = 0
        Dim log_min As Double = 10
        Dim log_max As Double = 0

        ' Stays Nothing when no model array matches the picture box, and then only the empty frame
        ' from the first chart call remains.
        Dim Adapter_Array As Array = Nothing


        ' Each branch copies the model array with Clone, so the drawing code never works on the
        ' node's own array.
        If Not IsNothing(aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp) AndAlso My_pic_box.Name = "PictureBox_Power_Clamp" Then
            Adapter_Array = aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp.Clone
        End If

        If Not IsNothing(aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp) AndAlso My_pic_box.Name = "PictureBox_GND_Clamp" Then
            Adapter_Array = aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp.Clone
        End If


        If Not IsNothing(aktueller_Node_IBIS.Modelle_IBIS_PullUp) AndAlso My_pic_box.Name = "PictureBox_Pullup" Then
            Adapter_Array = aktueller_Node_IBIS.Modelle_IBIS_PullUp.Clone
        End If

        If Not IsNothing(aktueller_Node_IBIS.Modelle_IBIS_PullDown) AndAlso My_pic_box.Name = "PictureBox_Pulldown" Then
            Adapter_Array = aktueller_Node_IBIS.Modelle_IBIS_PullDown.Clone
        End If

        ' Only the down array is checked for Nothing, but ComboBox_Rising chooses between it
        ' (index 0) and the up array (any higher index); with no selection (-1) nothing is drawn.
        If Not IsNothing(aktueller_Node_IBIS.Modelle_IBIS_Rising_Waveform_down) AndAlso My_pic_box.Name = "PictureBox_Rising" Then
            If ComboBox_Rising.SelectedIndex >= 0 Then
                If ComboBox_Rising.SelectedIndex = 0 Then
                    Adapter_Array = aktueller_Node_IBIS.Modelle_IBIS_Rising_Waveform_down.Clone
                Else
                    Adapter_Array = aktueller_Node_IBIS.Modelle_IBIS_Rising_Waveform_up.Clone

                End If
            End If
        End If

        ' Same choice as for the rising waveform, driven by ComboBox_Faling.
        If Not IsNothing(aktueller_Node_IBIS.Modelle_IBIS_Faling_Waveform_down) AndAlso My_pic_box.Name = "PictureBox_Falling" Then
            If ComboBox_Faling.SelectedIndex >= 0 Then
                If ComboBox_Faling.SelectedIndex = 0 Then
                    Adapter_Array = aktueller_Node_IBIS.Modelle_IBIS_Faling_Waveform_down.Clone
                Else
                    Adapter_Array = aktueller_Node_IBIS.Modelle_IBIS_Faling_Waveform_up.Clone

                End If
            End If
        End If

        Dim yw_1_d_array(0) As Decimal
        Dim yw_2_d_array(0) As Decimal
        Dim yw_3_d_array(0) As Decimal
        Dim yw_4_d_array(0) As Decimal
        Dim Z_t_Felder() As String = {" ", vbTab}
        Dim Zeichen_Stift As New Pen(Color.Black, 4)
        ' Passed as False to every data call below.
        Dim Time_Knoten As Boolean = False ' falls die sweep time kein Parameter, sondern eine Variable in der Liste ist.


        Dim Beschriftung As New Font("Arial", 8)

        ' Draws an empty frame scaled 0..1 first, so the box shows axes even when no data is
        ' found; it is drawn again with real ranges once they are known.
        zeichne_Chart_mit_Koordinaten(My_pic_box, 50, 50, 50, 50, log_Skal, print_Val, 0, 1, 0, 1, String_X_Achse, String_Y_Achse, Beschriftung)

        '----------------------------------------------------------------------
        'definiere die Größe des Spannungs- und Stromfenster




        If Not IsNothing(Adapter_Array) Then
            Dim max_x_adapter As Double = 10
            Dim min_x_adapter As Double = 0
            Dim min_y_adapter As Double = 10
            Dim max_y_adapter As Double = 0

            ' Length counts all elements of the 2D array, so this is false only for an array with
            ' no columns.
            If Adapter_Array.Length > 0 Then
                ' The x range comes from the first and last column of row 0, so it relies on the x
                ' values being stored in ascending order.
                max_x_adapter = Adapter_Array(0, UBound(Adapter_Array, 2))
                min_x_adapter = Adapter_Array(0, LBound(Adapter_Array, 2))

                ' Starting from ±1e21 lets the first value compared replace both bounds, so the y
                ' range ends up as the actual extremes of all drawn columns.
                max_y_adapter = -1e21  ' wird nach unten korrigiert
                min_y_adapter = 1e21 ' wird nach oben korrigiert

                ' The typ column is present only if its first cell is set; only then are the x and
                ' typ values copied into the Decimal arrays used for plotting.
                If Not IsNothing(Adapter_Array(1, 0)) Then ' typ
                    For i = 0 To UBound(Adapter_Array, 2)
                        ' Writes into the last slot and then grows the array by one, so after the
                        ' loop each array has one extra trailing element after the copied points.
                        yw_1_d_array(UBound(yw_1_d_array)) = Adapter_Array(0, i)
                        yw_2_d_array(UBound(yw_1_d_array)) = Adapter_Array(1, i)
                        ' The min and max arrays are filled with zeros here and overwritten below
                        ' when those columns exist.
                        yw_3_d_array(UBound(yw_1_d_array)) = 0 ' kein min = 0 nicht benötigt
                        yw_4_d_array(UBound(yw_1_d_array)) = 0 ' kein max = 0 nicht benötigt

                        ReDim Preserve yw_1_d_array(UBound(yw_1_d_array) + 1)
                        ReDim Preserve yw_2_d_array(UBound(yw_1_d_array) + 1)
                        ReDim Preserve yw_3_d_array(UBound(yw_1_d_array) + 1)
                        ReDim Preserve yw_4_d_array(UBound(yw_1_d_array) + 1)



                        If Adapter_Array(1, i) < min_y_adapter Then
                            min_y_adapter = Adapter_Array(1, i)

                        End If

                        If Adapter_Array(1, i) > max_y_adapter Then
                            max_y_adapter = Adapter_Array(1, i)

                        End If
                    Next
                End If
            End If
            If Not Adapter_Array.Length = 0 Then


                ' An existing min column widens the y range as well, so the frame contains all
                ' three curves and not only typ.
                If Not IsNothing(Adapter_Array(2, 0)) Then 'min

                    For i = 0 To UBound(Adapter_Array, 2)
                        yw_3_d_array(i) = Adapter_Array(2, i)

                        If Adapter_Array(2, i) < min_y_adapter Then
                            min_y_adapter = Adapter_Array(2, i)

                        End If

                        If Adapter_Array(2, i) > max_y_adapter Then
                            max_y_adapter = Adapter_Array(2, i)

                        End If
                    Next
                End If

                If Not IsNothing(Adapter_Array(3, 0)) Then 'max
                    For i = 0 To UBound(Adapter_Array, 2)
                        yw_4_d_array(i) = Adapter_Array(3, i)

                        If Adapter_Array(3, i) < min_y_adapter Then
                            min_y_adapter = Adapter_Array(3, i)

                        End If

                        If Adapter_Array(3, i) > max_y_adapter Then
                            max_y_adapter = Adapter_Array(3, i)

                        End If
                    Next
                End If


                ' The extremes are rounded outward through my_round ("auf" up, "ab" down, with
                ' argument 1) to give tidier axis ends.
                max_y_adapter = CDbl(my_round(max_y_adapter, "auf", 1))
                min_y_adapter = CDbl(my_round(min_y_adapter, "ab", 1))

                ' Guards against a zero-height range. Example: all values 2 gives max 2 and min 2
                ' − 0.9·2 = 0.2; all values 0 leaves min 0, and the next line makes max 1.
                If min_y_adapter >= max_y_adapter Then min_y_adapter = max_y_adapter - Abs(max_y_adapter) * 0.9
                If min_y_adapter >= max_y_adapter Then max_y_adapter = min_y_adapter + 1

                ' Legend texts and colours grow in step, one entry per curve, each followed by an
                ' empty trailing slot that is trimmed before the legend is drawn.
                Dim Legende_array(0) As String
                Dim Color_array(0) As Color

                ' Redraws the frame with the real ranges, over the empty 0..1 frame drawn at the
                ' start.
                zeichne_Chart_mit_Koordinaten(My_pic_box, 50, 50, 50, 50, log_Skal, print_Val, min_x_adapter, max_x_adapter, min_y_adapter, max_y_adapter, String_X_Achse, String_Y_Achse, Beschriftung)


                Zeichen_Stift.Color = Color.GreenYellow
                ' The pen is shared by all three curves, so the dash style and width set here stay
                ' in effect for the min and max curves too; only the colour changes.
                Zeichen_Stift.DashStyle = Drawing2D.DashStyle.Dash
                Zeichen_Stift.Width = 2

                Legende_array(UBound(Legende_array)) = "typ"
                ReDim Preserve Legende_array(UBound(Legende_array) + 1)

                Color_array(UBound(Color_array)) = Zeichen_Stift.Color
                ReDim Preserve Color_array(UBound(Color_array) + 1)

                ' All three curves use yw_1_d_array as x, so every y array must line up with it
                ' index by index.
                zeichne_Chart_mit_Daten_X_Y(My_pic_box, 50, 50, 50, 50, log_Skal, print_Val, min_x_adapter, max_x_adapter, min_y_adapter, max_y_adapter, 1, yw_1_d_array, yw_2_d_array, Zeichen_Stift, Time_Knoten, False, 1, False, False)


                ' min
                Zeichen_Stift.Color = Color.Blue
                Legende_array(UBound(Legende_array)) = "min"
                ReDim Preserve Legende_array(UBound(Legende_array) + 1)
                Color_array(UBound(Color_array)) = Zeichen_Stift.Color
                ReDim Preserve Color_array(UBound(Color_array) + 1)

                zeichne_Chart_mit_Daten_X_Y(My_pic_box, 50, 50, 50, 50, log_Skal, print_Val, min_x_adapter, max_x_adapter, min_y_adapter, max_y_adapter, 1, yw_1_d_array, yw_3_d_array, Zeichen_Stift, Time_Knoten, False, 1, False, False)

                ' max
                Zeichen_Stift.Color = Color.Red
                Legende_array(UBound(Legende_array)) = "max"
                ReDim Preserve Legende_array(UBound(Legende_array) + 1)
                Color_array(UBound(Color_array)) = Zeichen_Stift.Color
                ReDim Preserve Color_array(UBound(Color_array) + 1)

                zeichne_Chart_mit_Daten_X_Y(My_pic_box, 50, 50, 50, 50, log_Skal, print_Val, min_x_adapter, max_x_adapter, min_y_adapter, max_y_adapter, 1, yw_1_d_array, yw_4_d_array, Zeichen_Stift, Time_Knoten, False, 1, False, False)


                ' Removes the empty trailing slot left by the last ReDim, leaving exactly the
                ' three entries typ, min and max.
                ReDim Preserve Legende_array(UBound(Legende_array) - 1)
                ReDim Preserve Color_array(UBound(Color_array) - 1)
                ' The same three-entry legend is drawn into all six legend boxes and all are made
                ' visible, whichever curve was just plotted.
                zeichne_2D_legende(PictureBox_Power_Clamp_Legende, Legende_array, Color_array)
                PictureBox_Power_Clamp_Legende.Visible = True

                zeichne_2D_legende(PictureBox_GND_Clamp_Legende, Legende_array, Color_array)
                PictureBox_GND_Clamp_Legende.Visible = True

                zeichne_2D_legende(PictureBox_Pullup_Legende, Legende_array, Color_array)
                PictureBox_Pullup_Legende.Visible = True

                zeichne_2D_legende(PictureBox_Pulldown_Legende, Legende_array, Color_array)
                PictureBox_Pulldown_Legende.Visible = True

                zeichne_2D_legende(PictureBox_Rising_Legende, Legende_array, Color_array)
                PictureBox_Rising_Legende.Visible = True

                zeichne_2D_legende(PictureBox_Falling_Legende, Legende_array, Color_array)
                PictureBox_Falling_Legende.Visible = True


            End If
        End If

        ' The pen and font are created anew on each call and released here; the chart routines
        ' only use them during the calls above.
        Zeichen_Stift.Dispose()
        Beschriftung.Dispose()

    End Sub

    ''' <summary>
    ''' Tab index 0 and any index above 7 draw nothing. Each of tabs 1 to 6 sizes its picture box to
    ''' its tab page minus 10 pixels in width and 40 in height, refreshes it to clear the old
    ''' drawing, and then plots with axis labels that match the curve type: U/I for the clamps and
    ''' pull-ups or pull-downs, t/U for the waveforms.
    ''' </summary>
    Public Sub Zeichne_IBIS_Kurven_Selected_Index()

            Select Case TabControl_IBIS_Kurven.SelectedIndex

                Case 1
                    PictureBox_Power_Clamp.Width = TabPage_Power_Clamp.Width - 10
                    PictureBox_Power_Clamp.Height = TabPage_Power_Clamp.Height - 40
                    ' Refresh repaints the box before drawing, so the new curves do not land on
                    ' top of the previous picture.
                    PictureBox_Power_Clamp.Refresh()
                    zeichne_IBIS_Kurven(PictureBox_Power_Clamp, "U[V]", "I[A]")

                Case 2
                    PictureBox_GND_Clamp.Width = TabPage_GND_Clamp.Width - 10
                    PictureBox_GND_Clamp.Height = TabPage_GND_Clamp.Height - 40
                    PictureBox_GND_Clamp.Refresh()
                    zeichne_IBIS_Kurven(PictureBox_GND_Clamp, "U[V]", "I[A]")

                Case 3
                    PictureBox_Pullup.Width = TabPage_Pullup.Width - 10
                    PictureBox_Pullup.Height = TabPage_Pullup.Height - 40
                    PictureBox_Pullup.Refresh()
                    zeichne_IBIS_Kurven(PictureBox_Pullup, "U[V]", "I[A]")

                Case 4
                    PictureBox_Pulldown.Width = TabPage_Pulldown.Width - 10
                    PictureBox_Pulldown.Height = TabPage_Pulldown.Height - 40
                    PictureBox_Pulldown.Refresh()
                    zeichne_IBIS_Kurven(PictureBox_Pulldown, "U[V]", "I[A]")

                Case 5
                    PictureBox_Rising.Width = TabPage_Rising_Waveform.Width - 10
                    PictureBox_Rising.Height = TabPage_Rising_Waveform.Height - 40
                    PictureBox_Rising.Refresh()
                    zeichne_IBIS_Kurven(PictureBox_Rising, "t[s]", "U[V]")

                Case 6
                    PictureBox_Falling.Width = TabPage_Falling_Waveform.Width - 10
                    PictureBox_Falling.Height = TabPage_Falling_Waveform.Height - 40
                    PictureBox_Falling.Refresh()
                    zeichne_IBIS_Kurven(PictureBox_Falling, "t[s]", "U[V]")
                ' The mixed view is only resized here; its drawing comes from show_mixed_signal.
                Case 7
                    PictureBox_Mixed.Width = TabPage_Mixed_Waveform.Width - 10
                    PictureBox_Mixed.Height = TabPage_Mixed_Waveform.Height - 40
                    ' "---" marks a model Zeige_IBIS_Kurven is still reading; it draws this view
                    ' itself once C_comp and both waveforms are read.
                    If Model_Info_C_comp_Typ_TXB.Text <> "---" Then show_mixed_signal()
            End Select
    End Sub

    ''' <summary>
    ''' Tab 8 is the one on which the save button writes a Spice model instead of an IBIS file; the
    ''' tooltip follows the same index that ToolStripButton_save_IBIS_or_SpiceModel_Click checks.
    ''' </summary>
    Private Sub TabControl_IBIS_Kurven_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl_IBIS_Kurven.SelectedIndexChanged

        If TabControl_IBIS_Kurven.SelectedIndex = 8 Then
            ToolStripButton_save_IBIS_or_SpiceModel.ToolTipText = "save Spice model"
        Else
            ToolStripButton_save_IBIS_or_SpiceModel.ToolTipText = "save IBIS file"
        End If

        ' Redraws on every tab switch, so the shown tab always matches the current node's data and
        ' the tab's current size.
        Zeichne_IBIS_Kurven_Selected_Index()


    End Sub

    ''' <summary>
    ''' Takes ramp data as "a/b", converts each part with wandle_text_mit_n_p_f_in_ENG, divides both
    ''' by 0.6, and formats them back with wandle_Zahl_in_m_u_n_p_neu joined by "/". Example:
    ''' "1e-9/2e-9" gives about 1.667e-9 and 3.333e-9 before formatting. With fewer than two parts
    ''' the result is "--", and any parts after the second are ignored.
    ''' </summary>
    Public Function Berechne_Ramp_Daten_100(ByVal Ramp_Data As String) As String
        Dim ReturnString As String = "--"
        Dim error_occured As Boolean = False
        Dim Ramp_Data_List() As String = Ramp_Data.Split("/") '  1e-9/2e-9

        If Ramp_Data_List.Length > 1 Then
            Dim New_Ramp_1 As Double
            Dim New_Ramp_2 As Double

            ' Each part is converted twice, once to test it and once to use it.
            If IsNumeric(wandle_text_mit_n_p_f_in_ENG(Ramp_Data_List(0))) Then
                New_Ramp_1 = wandle_text_mit_n_p_f_in_ENG(Ramp_Data_List(0)) / 0.6
            Else
                error_occured = True
            End If


            If IsNumeric(wandle_text_mit_n_p_f_in_ENG(Ramp_Data_List(1))) Then
                New_Ramp_2 = wandle_text_mit_n_p_f_in_ENG(Ramp_Data_List(1)) / 0.6
            Else
                error_occured = True
            End If
            ' Runs even after a failed conversion, but the error check below then replaces the
            ' result with "--".
            ReturnString = wandle_Zahl_in_m_u_n_p_neu(New_Ramp_1) & "/" & wandle_Zahl_in_m_u_n_p_neu(New_Ramp_2)

        Else
            ReturnString = "--"

        End If

        ' A non-numeric part shows a message box and the caller gets "--", the same value as for
        ' input without a "/".
        If error_occured = True Then
            MessageBox.Show("error in claculate ramp data", "infor", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ReturnString = "--"
        End If

        Return ReturnString
    End Function


    ''' <summary>
    ''' Dispatches on the model type chosen in the combo box to one of the three Spice generators,
    ''' passing True; with no selection nothing happens.
    ''' </summary>
    Private Sub Modell_IBIS2Spice_Start_Btn_Click(sender As Object, e As EventArgs) Handles Modell_IBIS2Spice_Start_Btn.Click

        Select Case ComboBox_IBIS_2_spice_ModelArt.SelectedIndex

            Case 0

                create_Spice_simple(True)

            Case 1

                create_LTSpice_pull_up_down(True)

            Case 2

                create_LTSpice_2_wave_form(True)

        End Select
    End Sub

    ''' <summary>
    ''' On tab 8 this calls the same generators as the start button, but with False; on every other
    ''' tab it saves the IBIS file instead.
    ''' </summary>
    Private Sub ToolStripButton_save_IBIS_or_SpiceModel_Click(sender As Object, e As EventArgs) Handles ToolStripButton_save_IBIS_or_SpiceModel.Click

        If TabControl_IBIS_Kurven.SelectedIndex = 8 Then
            Select Case ComboBox_IBIS_2_spice_ModelArt.SelectedIndex

                Case 0

                    create_Spice_simple(False)

                Case 1

                    create_LTSpice_pull_up_down(False)

                Case 2

                    create_LTSpice_2_wave_form(False)

            End Select
        Else
            save_IBIS_File_Dialog()
        End If

    End Sub

    ''' <summary>
    ''' Only shows a preview picture of the chosen Spice model type; the index mapping matches the
    ''' generator dispatch above.
    ''' </summary>
    Private Sub ComboBox_IBIS_2_spice_ModelArt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_IBIS_2_spice_ModelArt.SelectedIndexChanged
        If ComboBox_IBIS_2_spice_ModelArt.SelectedIndex = 0 Then PictureBox_IBIS_2_Spice.BackgroundImage = My.Resources.spice_Simple
        If ComboBox_IBIS_2_spice_ModelArt.SelectedIndex = 1 Then PictureBox_IBIS_2_Spice.BackgroundImage = My.Resources.spice_Pull_up_down
        If ComboBox_IBIS_2_spice_ModelArt.SelectedIndex = 2 Then PictureBox_IBIS_2_Spice.BackgroundImage = My.Resources.spice_full_2_waveform
    End Sub

    ''' <summary>
    ''' Removes every sibling of the current node, the current node included, whose back colour
    ''' marks it as selected.
    ''' </summary>
    Private Sub DeleteSelectedPinToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteSelectedPinToolStripMenuItem.Click
        ' Any answer other than No, not only Yes, counts as confirmation.
        If MessageBox.Show("delete selected pin ?", "?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then
            Dim aktueller_Parent As My_Modelle_Node = aktueller_Node_IBIS.Parent
            ' Removing a node inside For Each invalidates the enumeration, so after each removal
            ' Continue Do starts a new pass from the first child. Exit Do is reached only after a
            ' full pass that finds no match.
            Do
                For Each uebergeordneter_Knoten As My_Modelle_Node In aktueller_Parent.Nodes
                    If uebergeordneter_Knoten.BackColor = Knoten_Selektiert_Back_Farbe Then
                        uebergeordneter_Knoten.Remove()
                        Continue Do

                    End If
                Next
                Exit Do
            Loop
        End If

    End Sub

    ''' <summary>
    ''' The inverse of the selected case: removes siblings whose back colour is white. Nodes with
    ''' any other colour are kept by both handlers.
    ''' </summary>
    Private Sub DeleteUnSelectedPinToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteUnSelectedPinToolStripMenuItem.Click
        If MessageBox.Show("delete un- selected pin ?", "?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then
            Dim aktueller_Parent As My_Modelle_Node = aktueller_Node_IBIS.Parent
            Do
                For Each uebergeordneter_Knoten As My_Modelle_Node In aktueller_Parent.Nodes
                    If uebergeordneter_Knoten.BackColor = Color.White Then
                        uebergeordneter_Knoten.Remove()
                        Continue Do

                    End If
                Next
                Exit Do
            Loop
        End If


    End Sub

    ''' <summary>
    ''' Same scan and removal as for selected pins, applied to the node level where the current node
    ''' is a model.
    ''' </summary>
    Private Sub DeleteSelectedModelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteSelectedModelToolStripMenuItem.Click
        If MessageBox.Show("delete selected model ?", "?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then

            Dim aktueller_Parent As My_Modelle_Node = aktueller_Node_IBIS.Parent
            Do
                For Each uebergeordneter_Knoten As My_Modelle_Node In aktueller_Parent.Nodes
                    If uebergeordneter_Knoten.BackColor = Knoten_Selektiert_Back_Farbe Then
                        uebergeordneter_Knoten.Remove()
                        Continue Do

                    End If
                Next
                Exit Do
            Loop

        End If
    End Sub

    ''' <summary>
    ''' Removes every white, that is unselected, sibling model, restarting the scan after each
    ''' removal.
    ''' </summary>
    Private Sub DeleteUnSelectedModelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteUnSelectedModelToolStripMenuItem.Click
        If MessageBox.Show("delete un- selected model ?", "?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then

            Dim aktueller_Parent As My_Modelle_Node = aktueller_Node_IBIS.Parent
            Do
                For Each uebergeordneter_Knoten As My_Modelle_Node In aktueller_Parent.Nodes
                    If uebergeordneter_Knoten.BackColor = Color.White Then
                        uebergeordneter_Knoten.Remove()
                        Continue Do

                    End If
                Next
                Exit Do
            Loop

        End If
    End Sub

    ''' <summary>
    ''' Starts at the parent of Eltern_Knoten and scans the children of its second child (Nodes(1)),
    ''' so callers must pass a node whose parent has at least two children. A child is removed when
    ''' one of entries 1 to 10 of its Modelle_Orginal_Daten occurs in Knoten_Text. Entry 0 is
    ''' skipped and later entries are never looked at.
    ''' </summary>
    Public Sub Lösche_Pins_über_den_Model_Name(ByVal Knoten_Text As String, ByVal Eltern_Knoten As My_Modelle_Node)
        Dim aktueller_Parent As My_Modelle_Node = Eltern_Knoten.Parent
        Do
            For Each uebergeordneter_Knoten As My_Modelle_Node In aktueller_Parent.Nodes(1).Nodes
                Dim i As Integer = 0
                For Each Eintrag_in_Liste In uebergeordneter_Knoten.Modelle_Orginal_Daten

                    If i >= 1 Then
                        ' InStr tests for a substring, so an entry that is only part of
                        ' Knoten_Text also matches and removes that node.
                        If InStr(Knoten_Text, Eintrag_in_Liste.ToString) Then
                            uebergeordneter_Knoten.Remove()
                            ' Leaves both For Each loops and rescans from the start, since the
                            ' removal changed the collection being enumerated.
                            Continue Do
                        End If

                    End If
                    i = i + 1
                    ' After entry 10 has been tested i becomes 11, so the scan of this node's
                    ' entries stops.
                    If i > 10 Then
                        Exit For
                    End If
                Next
            Next
            Exit Do
        Loop
    End Sub

    ''' <summary>
    ''' For each selected model, its assigned nodes are removed first through
    ''' Lösche_Pins_über_den_Model_Name, using the model's text, and then the model itself is
    ''' removed.
    ''' </summary>
    Private Sub DeleteSelectedModelAndAssiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteSelectedModelAndAssiToolStripMenuItem.Click
        If MessageBox.Show("delete selected model and assigned pins ?", "?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then

            Dim aktueller_Parent As My_Modelle_Node = aktueller_Node_IBIS.Parent
            Do
                For Each uebergeordneter_Knoten As My_Modelle_Node In aktueller_Parent.Nodes
                    If uebergeordneter_Knoten.BackColor = Knoten_Selektiert_Back_Farbe Then
                        ' aktueller_Parent is passed as the parent node, so the pin search starts
                        ' from its parent, one level above the models.
                        Lösche_Pins_über_den_Model_Name(uebergeordneter_Knoten.Text, aktueller_Parent)
                        uebergeordneter_Knoten.Remove()
                        Continue Do

                    End If
                Next
                Exit Do
            Loop

        End If

    End Sub

    ''' <summary>
    ''' Same as the selected variant, but for white (unselected) models; every matching model takes
    ''' its assigned nodes with it before it is removed.
    ''' </summary>
    Private Sub DeleteUnSelectedModelAndAssignedPinsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteUnSelectedModelAndAssignedPinsToolStripMenuItem.Click
        If MessageBox.Show("delete un- selected model and assigned pins ?", "?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then
            Dim aktueller_Parent As My_Modelle_Node = aktueller_Node_IBIS.Parent
            Do
                For Each uebergeordneter_Knoten As My_Modelle_Node In aktueller_Parent.Nodes
                    If uebergeordneter_Knoten.BackColor = Color.White Then
                        Lösche_Pins_über_den_Model_Name(uebergeordneter_Knoten.Text, aktueller_Parent)
                        uebergeordneter_Knoten.Remove()
                        Continue Do

                    End If
                Next
                Exit Do
            Loop

        End If
    End Sub
End Class
