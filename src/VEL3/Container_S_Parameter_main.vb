' Provides the S-parameter window's model actions: exporting an AC source model for the current
' node over a frequency range held inside the node's data, and running a vector fit that turns a
' node's data into an RLC model. Frequency limits come from the first child node's x_data_Node
' array, whose first entry is treated as the lowest frequency and whose last entry is treated as
' the highest. The automatic fit converts the node to Z data under a new main tree node and writes
' input files into a tmp_S_Par folder beside the executable. It then runs two fitting steps per
' pole count, raising the count until a run lacks the success marker or the user's maximum is
' passed. Progress goes to the message list through Meine_Nachricht_S_Par, and the shared
' Vector_Fitting_Stop flag lets the Stop button end the loop between steps.
Imports System.Threading


Partial Public Class Container_S_Parameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the AC start and stop boxes with the frequency range of the node's first child, so the
    ''' export dialog opens with the full data range. The node must have at least one child whose
    ''' x_data_Node array holds at least one element.
    ''' </summary>
    Public Sub suche_aus_Daten_fstart_fstop_für_Quellen_Model_generierung(Knoten_zum_Speichern As My_S_Parameter_Node)
        Dim UBound_x_achse As Integer
        Dim fmax As Double
        Dim fmin As Double

        ' UBound of dimension 1 is the last valid index, so with 201 samples it is 200 and the
        ' stop value is the 201st frequency.
        UBound_x_achse = UBound(CType(Knoten_zum_Speichern.Nodes(0), My_S_Parameter_Node).x_data_Node, 1)
        fmax = CType(Knoten_zum_Speichern.Nodes(0), My_S_Parameter_Node).x_data_Node(UBound_x_achse)
        fmin = CType(Knoten_zum_Speichern.Nodes(0), My_S_Parameter_Node).x_data_Node(0)

        ' The Double is turned into text by implicit conversion, which follows the current culture
        ' and can produce a decimal comma; the export handler replaces commas with dots before it
        ' parses the boxes.
        AC_fStart_TextBox.Text = fmin
        AC_fStart_TextBox.Refresh()
        AC_fStop_TextBox.Text = fmax
        AC_fStop_TextBox.Refresh()

    End Sub


    ''' <summary>
    ''' Exports the AC model of the node held in the form's tmp_Knoten field. It does nothing when
    ''' that field is Nothing. Otherwise it asks for a file, checks and clamps the range, and then
    ''' calls erstelle_Lib_und_Asy_neu.
    ''' </summary>
    Private Sub Speicher_AC_Model_E_Quellen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Speicher_AC_Model_E_Quellen.Click

        ' Clearing the list and hiding the three property panels happens before any check, so
        ' these panels are hidden even when the user cancels or an input is rejected.
        Nachrichten_ListView_S_Par.Items.Clear()

        TxT_RLC_Status.Dock = DockStyle.None
        TxT_RLC_Status.Visible = False
        RLC_Model_Eigenschaften_Panel.Dock = DockStyle.None
        RLC_Model_Eigenschaften_Panel.Visible = False
        Knoten_Eigenschaften_Panel.Dock = DockStyle.None
        Knoten_Eigenschaften_Panel.Visible = False
        Dim aktueller_Knoten As My_S_Parameter_Node = Nothing
        If Not (IsNothing(tmp_Knoten)) Then
            aktueller_Knoten = tmp_Knoten

            ' The suggested name is "AC_" followed by the node text with spaces replaced by
            ' underscores, for example "AC_input_filter" for "input filter".
            SaveFileDialog1.FileName = "AC_" & Replace(aktueller_Knoten.Text, " ", "_")
            SaveFileDialog1.Filter = "AC model (*.lib)|*.lib"

            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

                ' Commas are turned into dots and written back into the boxes, so the user sees
                ' the form that is parsed.
                AC_fStart_TextBox.Text = Replace(AC_fStart_TextBox.Text, ",", ".")
                AC_fStop_TextBox.Text = Replace(AC_fStop_TextBox.Text, ",", ".")
                ' "Hz" is stripped first, so "10kHz" reaches the converter as "10k". The
                ' converter's result must pass IsNumeric; otherwise the export stops before any
                ' file is written.
                If Not (IsNumeric(wandle_text_mit_n_p_f_in_ENG(Replace(AC_fStart_TextBox.Text, "Hz", "")))) Then
                    MessageBox.Show("fstart is not valid", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                If Not (IsNumeric(wandle_text_mit_n_p_f_in_ENG(Replace(AC_fStop_TextBox.Text, "Hz", "")))) Then
                    MessageBox.Show("fstop is not valid", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                Dim fstart As Double = wandle_text_mit_n_p_f_in_ENG(Replace(AC_fStart_TextBox.Text, "Hz", ""))
                Dim fstop As Double = wandle_text_mit_n_p_f_in_ENG(Replace(AC_fStop_TextBox.Text, "Hz", ""))

                ' This first check compares the values as typed, before they are limited to the
                ' data range.
                If fstart >= fstop Then
                    MessageBox.Show("fstart >= fstop", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                Nachrichten_ListView_S_Par.Items.Clear()
                Nachricht_short_text_dBuv = "create voltage dependent model : " & aktueller_Knoten.Text

                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                Nachricht_symbol_dBuv = 2
                Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

                Dim UBound_x_achse As Integer
                Dim fmax As Double
                Dim fmin As Double

                UBound_x_achse = UBound(CType(aktueller_Knoten.Nodes(0), My_S_Parameter_Node).x_data_Node, 1)
                fmax = CType(aktueller_Knoten.Nodes(0), My_S_Parameter_Node).x_data_Node(UBound_x_achse)
                fmin = CType(aktueller_Knoten.Nodes(0), My_S_Parameter_Node).x_data_Node(0)

                ' Requests outside the data range are clamped to its edge. For example, with data
                ' from 1000 to 1e9 Hz, a request of 10 to 5e9 becomes 1000 to 1e9, and both boxes
                ' show the new values.
                If fstart <= fmin Then
                    fstart = fmin
                    AC_fStart_TextBox.Text = fmin.ToString
                End If

                If fstop >= fmax Then
                    fstop = fmax
                    AC_fStop_TextBox.Text = fmax.ToString
                End If

                ' Both requests above (or both below) the data leave fstart above the clamped fstop.
                If fstart > fstop Then
                    MessageBox.Show("fstart >= fstop", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                ' The clamped fstart and fstop are passed here, not the box text, together with
                ' the chosen file name and the ASY template box.
                erstelle_Lib_und_Asy_neu(aktueller_Knoten, SaveFileDialog1.FileName, TBox_RLC_ASY_File, fstart, fstop)

                Nachrichten_ListView_S_Par.Items.Clear()

                Nachricht_short_text_dBuv = "save model as : " & SaveFileDialog1.FileName & "    .....finished"
                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                Nachricht_symbol_dBuv = 2
                Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

            End If

            ' This pause blocks the UI thread for 200 ms before the AC panel is hidden; the panel
            ' is hidden after a cancelled dialog as well. An early Exit Sub on invalid input skips
            ' this step and leaves the panel open.
            Thread.Sleep(200)
            AC_Model_Eigenschaften_Panel.Visible = False

        End If

    End Sub

    ''' <summary>
    ''' Starts the fit in the mode chosen by the radio buttons of the S_Parameter_Solver_Settings
    ''' dialog, then hides the fit settings panel.
    ''' </summary>
    Private Sub Start_RLC_VektorFit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Start_RLC_VektorFit.Click

        If LTSpice_Path <> "" And IsNothing(LTSpice_Path) Then
            Nachricht_short_text_dBuv = "nix LT defunden"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 2
            Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Exit Sub
        End If


        Nachricht_short_text_dBuv = "start vector modul.. please wait.."
        Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
        Nachricht_symbol_dBuv = 2
        Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
        ' The one-second sleep runs on the UI thread, so the window does not respond during that
        ' time.
        Thread.Sleep(1000)

        ' The two mode checks are independent Ifs. If neither radio button is checked, no fit
        ' runs, but the settings panel is still hidden.
        If S_Parameter_Solver_Settings.RadioButton_calculate_with_max_number_for_pole_from_user.Checked = True Then
            Start_RLC_VektorFit_max_pole_berechnen()
        End If


        If S_Parameter_Solver_Settings.RadioButton_calculate_automatic_finish_when_first_solution_found.Checked = True Then
            Start_RLC_VektorFit_Automatisch()
        End If


        RLC_VektorFit_Settings_Panel.Visible = False

    End Sub
    Private Sub Stop_RLC_VektorFit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Stop_RLC_VektorFit.Click
        ' Sets only the flag. The automatic fit calls DoEvents in its loop, which lets this click
        ' be handled during a fit, and it checks the flag at three points in each pass.
        Vector_Fitting_Stop = True
    End Sub
    Private Sub Button_Solver_Fit_Settings_Click(sender As Object, e As EventArgs) Handles Button_Solver_Fit_Settings.Click
        S_Parameter_Solver_Settings.ShowDialog()
    End Sub

    Private Sub Start_Fit_Manuel_Button4_Click(sender As Object, e As EventArgs) Handles Start_Fit_Manuel_Button4.Click

    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

    End Sub

    ''' <summary>
    ''' Checks the frequency boxes against the data of the current node's first child, corrects them
    ''' in place, and picks the routine by port count.
    ''' </summary>
    Public Sub Start_RLC_VektorFit_max_pole_berechnen()

        ' Both locals refer to the form's aktueller_Node. The local tmp_Knoten hides the form
        ' field of the same name that the AC export uses.
        Dim aktueller_Node As My_S_Parameter_Node = Me.aktueller_Node
        Dim tmp_Knoten As My_S_Parameter_Node = Me.aktueller_Node

        Nachrichten_ListView_S_Par.Items.Clear()
        TextBox_S_Parameter_TMP.Clear()

        Dim child_Node_Sub As My_S_Parameter_Node = CType(aktueller_Node.FirstNode, My_S_Parameter_Node)
        ' GetNodeCount(True) counts every descendant. An N-port node has N×N parameter children,
        ' so 4 children give 2 ports and 1 child gives 1 port. A count that is not a perfect
        ' square is rounded by CInt.
        Dim Anzahl_ports As Integer = CInt(Math.Sqrt(aktueller_Node.GetNodeCount(True)))


        ' A box that holds no number is replaced by a data edge frequency. Because of this, the
        ' CDbl calls below always receive numeric text.
        If Not (IsNumeric(TextBox_F_Start.Text)) Then
            Nachricht_short_text_dBuv = "start frequency is not valid, correct to min frequency from data"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 4
            Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Label_F_min.Text = child_Node_Sub.x_data_Node(0)
            TextBox_F_Start.Text = child_Node_Sub.x_data_Node(0).ToString
        End If
        If Not (IsNumeric(TextBox_F_Ende.Text)) Then
            Nachricht_short_text_dBuv = "end frequency is not valid, correct to min frequency from data"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 4
            Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Label_F_max.Text = child_Node_Sub.x_data_Node(UBound(child_Node_Sub.x_data_Node, 1))
            TextBox_F_Ende.Text = child_Node_Sub.x_data_Node(UBound(child_Node_Sub.x_data_Node, 1)).ToString
        End If

        ' Only a start below the data minimum and an end above the data maximum are corrected
        ' here. The corrected values live only in the boxes and labels, since the port routine
        ' receives just the node.
        If CDbl(TextBox_F_Start.Text) < child_Node_Sub.x_data_Node(0) Then
            Nachricht_short_text_dBuv = "start frequency is out of range, correct to min frequency from data"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 4
            Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Label_F_min.Text = child_Node_Sub.x_data_Node(0)
            TextBox_F_Start.Text = child_Node_Sub.x_data_Node(0).ToString
        End If

        If CDbl(TextBox_F_Ende.Text) > child_Node_Sub.x_data_Node(UBound(child_Node_Sub.x_data_Node, 1)) Then
            Nachricht_short_text_dBuv = "end frequency is out of range, correct to max frequency from data"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 4
            Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Label_F_max.Text = child_Node_Sub.x_data_Node(UBound(child_Node_Sub.x_data_Node, 1))
            TextBox_F_Ende.Text = child_Node_Sub.x_data_Node(UBound(child_Node_Sub.x_data_Node, 1)).ToString
        End If

        Select Case Anzahl_ports
            Case 1
                ' The one-port routine gets the node only, not the frequency values checked above.
                Start_RLC_VektorFit_max_pole_berechnen_1_port(tmp_Knoten)
            Case 2

            Case 4

            Case 8

        End Select
    End Sub

    ''' <summary>
    ''' Raises the pole count from 1 upward, running the fit at each count until a run lacks the
    ''' success marker or the count passes the maximum. It then repeats the last successful count,
    ''' stores the results in the tree and offers to save a lib and asy file.
    ''' </summary>
    Public Sub Start_RLC_VektorFit_Automatisch()

        Dim aktueller_Node As My_S_Parameter_Node = Me.aktueller_Node
        Dim tmp_Knoten As My_S_Parameter_Node = Me.aktueller_Node

        Nachrichten_ListView_S_Par.Items.Clear()
        TextBox_S_Parameter_TMP.Clear()

        Dim child_Node_Sub As My_S_Parameter_Node = CType(aktueller_Node.FirstNode, My_S_Parameter_Node)
        Dim Anzahl_ports As Integer = CInt(Math.Sqrt(aktueller_Node.GetNodeCount(True)))

        Dim path_daten As String = Application.StartupPath

        ' The temporary folder is deleted and made again, so files from an earlier fit cannot be
        ' read as results of this one. The short sleep separates the delete from the create.
        If ist_Folder_vorhanden(path_daten & "\tmp_S_Par") = False Then
            erstelle_dir(path_daten & "\tmp_S_Par")
        Else
            delete_folder(path_daten & "\tmp_S_Par")
            Thread.Sleep(50)
            erstelle_dir(path_daten & "\tmp_S_Par")
        End If

        Dim Anzahl_aktueller_Modelle As Integer = 0
        Dim Child_Pfad_zum_Speichern_S_Par As String = path_daten & "\tmp_S_Par"

        Lösche_im_Treeview_S_Parameter_alle_Selekted_Nodes()
        ' The raised ID tags the new main node and its Z data. The loop further down uses this ID
        ' to find that node in the tree again.
        Knoten_ID_Nummer += 10

        Dim Haupt_MY_TreeNode_S_Par_Node_Name As String = "RLC_" & tmp_Knoten.Text
        Dim Haupt_MY_TreeNode_S_Par_Daten_Typ As String = "Z"

        Erzeuge_einen_Hauptknoten_fuer_informationen_zum_Vektor_Fit_und_RLC_Modell(Haupt_MY_TreeNode_S_Par_Node_Name, CStr(Anzahl_aktueller_Modelle), Knoten_ID_Nummer, Haupt_MY_TreeNode_S_Par_Daten_Typ)
        ' The Z data created here under the new main node becomes the source of the fit, not the
        ' original S-parameter node.
        S_Parameter_in_Z_Parameter(False, aktueller_Node, Knoten_ID_Nummer, 50)

        ' Non-numeric text counts as 0. Values of zero or below are reset to 1 in the box and
        ' in the variable.
        Dim Max_Iteration As Integer = If(IsNumeric(RLC_VektorFit_Max_Iteration_TextBox.Text), CInt(RLC_VektorFit_Max_Iteration_TextBox.Text), 0)
        Anzahl_aktueller_Modelle = If(IsNumeric(Anzahl_der_Pole_TextBox.Text), CInt(Anzahl_der_Pole_TextBox.Text), 0)

        If Max_Iteration <= 0 Then
            RLC_VektorFit_Max_Iteration_TextBox.Text = "1"
            RLC_VektorFit_Max_Iteration_TextBox.Refresh()
            Max_Iteration = CInt(RLC_VektorFit_Max_Iteration_TextBox.Text)
            MessageBox.Show("min iteration = 1 !, start with 1 ", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        If Anzahl_aktueller_Modelle <= 0 Then
            Anzahl_der_Pole_TextBox.Text = "1"
            Anzahl_der_Pole_TextBox.Refresh()
            Anzahl_aktueller_Modelle = CInt(Anzahl_der_Pole_TextBox.Text)
            MessageBox.Show("min pole = 1 !, start with 1 ", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        ' The loop reuses aktueller_Node as its variable and stops at the top-level node whose ID
        ' equals the one just given out. Its first child supplies the data for the fit files.
        For Each aktueller_Node In TreeView_S_parameter.Nodes
            If aktueller_Node.Knoten_ID_Nummer = Knoten_ID_Nummer Then Exit For
        Next

        Dim child_Node As My_S_Parameter_Node = CType(aktueller_Node.FirstNode, My_S_Parameter_Node)

        ' A box that holds no number stands for the first or last data frequency.
        Dim fmin As Double = If(IsNumeric(TextBox_F_Start.Text), CDbl(TextBox_F_Start.Text), child_Node_Sub.x_data_Node(0))
        Dim fmax As Double = If(IsNumeric(TextBox_F_Ende.Text), CDbl(TextBox_F_Ende.Text), child_Node_Sub.x_data_Node(UBound(child_Node_Sub.x_data_Node, 1)))

        ' Writes the real and imaginary fit input for the fmin to fmax range into the temporary
        ' folder. Every pass of the loop below reads this file again.
        Erzeuge_Vector_Fit_RE_IM_Daten(Child_Pfad_zum_Speichern_S_Par, child_Node, fmin, fmax)

        Nachricht_short_text_dBuv = "start vector fitting"
        Nachricht_full_text_dBuv = "start vector fitting"
        Nachricht_symbol_dBuv = 2
        Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

        Vector_Fitting_Stop = False
        ' At this point the pole count still holds the value from the pole box, so the note
        ' records the user's maximum. It is rebuilt before saving with the count actually used.
        Dim Kommentar_für_Bibo_lib As String = "fstart: " & TextBox_F_Start.Text & " " & "fmax: " & TextBox_F_Ende.Text & " " & "pole no.: " & CStr(Anzahl_aktueller_Modelle) & " " & "iter no.: " & CStr(Max_Iteration)

        Dim Anzahl_der_Max_Modelle As Integer = CInt(Anzahl_der_Pole_TextBox.Text)
        ' The pole box sets the upper limit, and the search always starts at one pole.
        Anzahl_aktueller_Modelle = 1

        Do While Anzahl_aktueller_Modelle <= Anzahl_der_Max_Modelle

            ' DoEvents lets the Stop button and other UI input be handled between passes, which
            ' the stop checks in this loop depend on.
            My.Application.DoEvents()

            If Vector_Fitting_Stop = True Then Exit Do

            ' Writes the settings file for the current pole count and iteration limit before each
            ' fit run.
            Erzeuge_Vector_Fit_INI_Daten(Child_Pfad_zum_Speichern_S_Par, Anzahl_aktueller_Modelle, Max_Iteration)

            Button2.Visible = False
            TextBox_S_Parameter_TMP.Visible = False
            TextBox_S_Parameter_TMP.Width = 750
            TextBox_S_Parameter_TMP.Height = 100
            ' The log box is cleared before each pass, so the marker check below sees only the
            ' output of this pass.
            TextBox_S_Parameter_TMP.Clear()

            If Vector_Fitting_Stop = True Then Exit Do

            Start_Vector_Fit_Fortran(path_daten)
            Thread.Sleep(50)
            TextBox_S_Parameter_TMP.AppendText(vbNewLine)
            TextBox_S_Parameter_TMP.AppendText("start...  RLC...." & vbNewLine)
            TextBox_S_Parameter_TMP.AppendText(vbNewLine)
            Thread.Sleep(500)

            If Vector_Fitting_Stop = True Then Exit Do

            Start_Vector_Fit_RLC_erstelle_Im_Fortran(path_daten)

            Thread.Sleep(20)

            ' A pass without "network_synthesis:Finished_Correctly" in the log box ends the
            ' search, leaving the count one above the last passing value.
            If InStr(TextBox_S_Parameter_TMP.Text, "network_synthesis:Finished_Correctly") = 0 Then
                Exit Do
            End If

            ' The pole box is read again here, so a smaller value typed in during DoEvents can end
            ' the search early.
            If Anzahl_aktueller_Modelle > CInt(Anzahl_der_Pole_TextBox.Text) Then
                Exit Do
            End If

            Anzahl_aktueller_Modelle += 1

        Loop


        If Vector_Fitting_Stop = False Then

            ' Steps back to the last count that passed. For example, with a maximum of 3 where
            ' every pass succeeds, the loop leaves at 4 and 3 is used. If 2 fails, the loop leaves
            ' at 2 and 1 is used.
            Anzahl_aktueller_Modelle -= 1

            ' The chosen count is run once more, because the temporary folder holds the files of
            ' the last pass, which may be a failed or higher count.
            Erzeuge_Vector_Fit_INI_Daten(Child_Pfad_zum_Speichern_S_Par, Anzahl_aktueller_Modelle, Max_Iteration)

            Button2.Visible = False
            TextBox_S_Parameter_TMP.Visible = False
            TextBox_S_Parameter_TMP.Width = 750
            TextBox_S_Parameter_TMP.Height = 100
            TextBox_S_Parameter_TMP.Clear()
            Start_Vector_Fit_Fortran(path_daten)
            Thread.Sleep(50)
            TextBox_S_Parameter_TMP.AppendText(vbNewLine)
            TextBox_S_Parameter_TMP.AppendText("start...  RLC...." & vbNewLine)
            TextBox_S_Parameter_TMP.AppendText(vbNewLine)
            Thread.Sleep(50)

            Start_Vector_Fit_RLC_erstelle_Im_Fortran(path_daten)

            Thread.Sleep(20)

            If InStr(TextBox_S_Parameter_TMP.Text, "network_synthesis:Finished_Correctly") = 0 Then
                Nachricht_short_text_dBuv = "no RLC model create"
                Nachricht_full_text_dBuv = "no RLC model create"
                Nachricht_symbol_dBuv = 5
                Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Else

                Nachricht_short_text_dBuv = "RLC model create pole number : " & CStr(Anzahl_aktueller_Modelle)
                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                Nachricht_symbol_dBuv = 3
                Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

                Dim Fitting() As String

                ' If impedance.lib cannot be read, Nothing is stored in Info_Text_Node and the
                ' steps below still run.
                Try
                    Fitting = System.IO.File.ReadAllLines(path_daten & "\tmp_S_Par\impedance.lib")
                Catch ex As Exception
                    Fitting = Nothing
                End Try

                child_Node.Info_Text_Node = Fitting

                Dim p_data_Node() As Decimal = Nothing
                Dim d_data_Node() As Decimal = Nothing
                Dim Pn_data_Node() As Decimal = Nothing
                Dim x_real_data_Node() As Decimal = Nothing
                Dim y_real_data_Node() As Decimal = Nothing
                Dim y_real_data_Node_MY_Array() As Decimal = Nothing
                Dim y_imag_data_Node() As Decimal = Nothing
                Dim gefundene_RLC_Anzahl() As Decimal = Nothing
                Dim Model_Fit_Error() As Decimal = Nothing
                Dim weitere_data_Node_1() As Decimal = Nothing
                Dim weitere_data_Node_2() As Decimal = Nothing
                Dim Char_Meldung_RLC As String = ""

                Nachricht_short_text_dBuv = "calc error start"
                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                Nachricht_symbol_dBuv = 2

                Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                ' The result arrays start as Nothing and are passed straight on to the two node
                ' builders below. They therefore hold whatever this error calculation leaves in
                ' them.
                Berechne_den_Fehler_nach_Fortran_Fit(tmp_Knoten, child_Node, path_daten & "\tmp_S_Par", Anzahl_aktueller_Modelle, p_data_Node,
                                                 d_data_Node, Pn_data_Node, x_real_data_Node, y_real_data_Node, y_real_data_Node_MY_Array, y_imag_data_Node, gefundene_RLC_Anzahl, Model_Fit_Error,
                                                 weitere_data_Node_1, weitere_data_Node_2, Char_Meldung_RLC, fmin, fmax)

                ' Adds an "RLC_calc" node with the fitted curve, then an "error_calc" node that
                ' reuses the error and RLC-count arrays in several data slots. Both nodes go under
                ' the same main node as the fit source.
                Erzeuge_nur_einen_beliebigen_Unterknoten(CType(child_Node.Parent, My_S_Parameter_Node), "RLC_calc", "RLC_calc", "Z", p_data_Node, d_data_Node, Pn_data_Node, x_real_data_Node, y_real_data_Node, y_real_data_Node_MY_Array, Knoten_ID_Nummer,
                                                          "Z", "Test", child_Node, 1, 0, 0,
                                                          Kommentar_für_Bibo_lib)
                Erzeuge_nur_einen_beliebigen_Unterknoten(CType(child_Node.Parent, My_S_Parameter_Node), "error_calc", "error_calc", "Z", p_data_Node, Model_Fit_Error, gefundene_RLC_Anzahl, Model_Fit_Error, gefundene_RLC_Anzahl, Model_Fit_Error, Knoten_ID_Nummer,
                                                          "Z", "Test", child_Node, 99, 0, 0,
                                                          Kommentar_für_Bibo_lib)

                Dim node_name As String = tmp_Knoten.Text
                Dim S_Modell_Name As String = ""
                Dim path_file_S As String = path_daten & "\tmp_S_Par\impedance.lib"

                ' Suggests "RLC_" followed by the node text with underscores for spaces. Nothing
                ' is saved if the dialog is cancelled, but the tree nodes above remain.
                SaveFileDialog1.FileName = "RLC_" & Replace(node_name, " ", "_")
                SaveFileDialog1.Filter = "RLC model (*.lib)|*.lib"

                If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Dim MY_full_speicher_Name As String = SaveFileDialog1.FileName

                    ' InStr looks for ".lib" anywhere in the path, so ".lib" is added only when it
                    ' occurs nowhere. For example, D:\m\RLC_a becomes D:\m\RLC_a.lib.
                    If InStr(MY_full_speicher_Name, ".lib") = 0 Then MY_full_speicher_Name = MY_full_speicher_Name & ".lib"

                    ' Every "lib" in the file name is replaced, not only the extension, and the
                    ' folder is kept. For example, D:\m\RLC_a.lib becomes D:\m\RLC_a.asy.
                    S_Modell_Name = IO.Path.Combine(IO.Path.GetDirectoryName(MY_full_speicher_Name), Replace(IO.Path.GetFileName(MY_full_speicher_Name), "lib", "asy"))
                    Dim pathLibFileName As String = nur_FileName(MY_full_speicher_Name)
                    Dim Node_Name_S_Par_Node As String = child_Node.Parent.Text

                    ' Rebuilt so that the library note records the pole count that produced the
                    ' model, not the maximum from the box.
                    Kommentar_für_Bibo_lib = "fstart: " & TextBox_F_Start.Text & " " & "fmax: " & TextBox_F_Ende.Text & " " & "pole no.: " & CStr(Anzahl_aktueller_Modelle) & " " & "iter no.: " & CStr(Max_Iteration)
                    erzeuge_Lib_File_nach_RLC_fit_in_Fortran(MY_full_speicher_Name, pathLibFileName, Node_Name_S_Par_Node, child_Node, Anzahl_aktueller_Modelle, Kommentar_für_Bibo_lib)
                    erzeuge_Asy_File_nach_RLC_Fit_in_Fortran(S_Modell_Name, pathLibFileName, Node_Name_S_Par_Node)

                    Nachricht_short_text_dBuv = "RLC model save to :" & Modul_S_parameter.nur_FileName_ohne_Extension(pathLibFileName)
                    Nachricht_full_text_dBuv = "RLC model save to :" & Modul_S_parameter.nur_FileName_ohne_Extension(pathLibFileName)
                    Nachricht_symbol_dBuv = 3
                    Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

                End If

            End If

            ' The log of the final pass is kept as run.txt in the temporary folder whenever the
            ' fit was not stopped, whether or not a model was made.
            speicher_TxTBox_in_Datei(path_daten & "\tmp_S_Par\run.txt", TextBox_S_Parameter_TMP)

        Else
            ' On a stop, the main node created for this fit is removed from the tree, which also
            ' removes its Z data.
            child_Node.Parent.Remove()

            Nachricht_short_text_dBuv = "abort by user"
            Nachricht_full_text_dBuv = "abort by user"
            Nachricht_symbol_dBuv = 2
            Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
        End If

        ' Selections are cleared and the settings panel is undocked and hidden whether the fit
        ' ended normally or was stopped.
        Lösche_im_Treeview_S_Parameter_alle_Selekted_Nodes()

        RLC_VektorFit_Settings_Panel.Dock = DockStyle.None
        RLC_VektorFit_Settings_Panel.Visible = False

    End Sub

End Class
