' Turns parsed network-parameter file data into tree nodes for the form's TreeView, and handles a
' few menu commands. Analysiere_S_Parameter_File_neu reads the first header line that begins with
' "#" and returns a frequency scale factor, a parameter letter, a data format and an impedance.
' Erstelle_S_Parameter_TreeviewNode_neu then uses those values to convert every data line into one
' child node per matrix entry, under a new node for the file. The child nodes take colors, widths
' and line styles from form-wide tables through a rotating index, so each new file continues the
' cycle. The other methods post wrapped messages to a ListView, split coordinate text into
' integers, and pass menu clicks on to the math dialog, the Z/Y-to-S conversion and the file-open
' routine.
Partial Public Class Container_S_Parameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Scans the header lines in order and stops at the first one whose first character is "#".
    ''' Values are returned only through the ByRef arguments. If no "#" line exists, or the first
    ''' one does not split into exactly six tokens, the arguments keep whatever the caller passed
    ''' in.
    ''' </summary>
    Public Sub Analysiere_S_Parameter_File_neu(ByVal Kopfzeilen As ArrayList, _
                                               ByRef SI_Frequenz As Double, _
                                               ByRef SI_Parameter As String, _
                                               ByRef SI_Format As String, _
                                               ByRef SI_Impedanz As String)

        Dim Einzel_Daten_Kopfzeile
        For Each Einzel_Daten_Kopfzeile In Kopfzeilen
            ' Lets the form keep handling its message queue while the header lines are scanned.
            Application.DoEvents()

            If InStr(Einzel_Daten_Kopfzeile, "#") = 1 Then

                ' Commas, spaces and tabs all count as separators, and empty entries are dropped.
                ' Runs of spaces therefore yield no blank tokens.
                Dim delimeters() As String = {",", " ", vbTab}
                Dim parts
                parts = Einzel_Daten_Kopfzeile.Split(delimeters, StringSplitOptions.RemoveEmptyEntries)

                ' The line must have exactly six tokens (UBound 5): "#", unit, parameter, format,
                ' one token that is skipped, and the impedance. Any other count leaves the outputs
                ' untouched but still ends the scan.
                If UBound(parts) = 5 Then

                    ' The unit token is upper-cased before it is compared. The factor scales
                    ' frequencies to MHz: "GHZ" gives 1000, so a data value of 2.4 becomes 2400.
                    ' An unknown unit gives -1.
                    Select Case parts(1).ToUpper
                        Case "Hz"
                            SI_Frequenz = 0.000001
                        Case "kHz"
                            SI_Frequenz = 0.001
                        Case "MHz"
                            SI_Frequenz = 1
                        Case "GHz"
                            SI_Frequenz = 1000

                        Case "HZ"
                            SI_Frequenz = 0.000001
                        Case "KHZ"
                            SI_Frequenz = 0.001
                        Case "MHZ"
                            SI_Frequenz = 1
                        Case "GHZ"
                            SI_Frequenz = 1000

                        Case Else
                            SI_Frequenz = -1
                    End Select

                    ' Stored upper-case, so later comparisons against "S", "Z", "Y", "DB", "MA"
                    ' and "RI" ignore the case used in the file.
                    SI_Parameter = parts(2).ToUpper

                    SI_Format = parts(3).ToUpper

                    ' The impedance is kept as the raw token text, with no numeric conversion.
                    SI_Impedanz = parts(5)

                End If

                Exit Sub

            End If
        Next

    End Sub

    ''' <summary>
    ''' Builds one top-level node for the file and one child per matrix entry (k,i), looping k outer
    ''' and i inner. Each child gets the frequency axis plus log magnitude, phase, linear magnitude,
    ''' real and imaginary arrays, and the min/max of each. SI_Frequenz, SI_Parameter and SI_Format
    ''' must already hold the values from Analysiere_S_Parameter_File_neu.
    ''' </summary>
    Public Sub Erstelle_S_Parameter_TreeviewNode_neu(ByVal Port_Anzahl As Integer, _
                                                     ByVal Datenzeilen As ArrayList, _
                                                     ByRef SI_Frequenz As Double, _
                                                     ByRef SI_Parameter As String, _
                                                     ByRef SI_Format As String, _
                                                     ByRef SI_Impedanz As String, _
                                                     ByVal pfad_der_Datei As String)
        ' Removes the first top-level node tagged "no data" before the real file node is added.
        ' Exit For is needed because removing an item while a For Each is still enumerating the
        ' collection is not allowed.
        Dim eine_Zeile As TreeNode
        For Each eine_Zeile In TreeView_S_parameter.Nodes
            If eine_Zeile.Tag = "no data" Then

                eine_Zeile.Remove()
                Exit For
            End If
        Next

        'bereche wieviele Knoten wurden insgesamt generiert
        Dim my_number As Integer = 0
        ' Counts the direct children of every loaded file. The count is used as the start of the
        ' color cycle, so a new file does not reuse the colors of the previous one.
        For Each eine_Zeile In TreeView_S_parameter.Nodes
            my_number += eine_Zeile.GetNodeCount(False)
        Next

        ' The file node keeps the full path as its Name and the raw data lines. Its own text is
        ' the file name without extension.
        Dim tmp_Treenode As New My_S_Parameter_Node
        tmp_Treenode.Text = System.IO.Path.GetFileNameWithoutExtension(pfad_der_Datei)
        tmp_Treenode.Name = pfad_der_Datei
        tmp_Treenode.S_param_Daten_Typ = SI_Parameter
        tmp_Treenode.Tag = SI_Parameter
        tmp_Treenode.S_param_data_Node_Kopfzeilen = Nothing
        tmp_Treenode.S_param_data_Node_Datenzeilen = Datenzeilen
        tmp_Treenode.Daten_SI_Einheit_Impedanz = SI_Impedanz
        tmp_Treenode.SelectedImageIndex = 0
        tmp_Treenode.ImageIndex = 0

        TreeView_S_parameter.Nodes.Add(tmp_Treenode)
        TreeView_S_parameter.SelectedNode = Nothing


        'Lese die einzelnen Daten und Zerlege sie
        Dim delimeters() As String = {",", " ", vbTab}
        Dim parts
        Dim x_data_Node_loop_dummy As Integer
        Dim Strich_Farbe_dicke_index As Integer
        Dim FormattedNumber As Double

        Dim Daten_position_der_Spalte As Integer

        Daten_position_der_Spalte = 1
        ' Example: with 4 existing children and a color table of 10 entries (UBound 9), the first
        ' new curve gets index 4 Mod 10 = 4.
        Strich_Farbe_dicke_index = my_number Mod (UBound(Linien_Farben_S_Parameter) + 1)

        Dim Zeile As Integer = 1


        ' The progress bar gets one step per matrix entry. Zeile runs from 1 to Port_Anzahl², so
        ' Value never exceeds Maximum.
        ProgressBar_S_Parameter.Maximum = Port_Anzahl * Port_Anzahl

        For k = 1 To Port_Anzahl
            For i = 1 To Port_Anzahl
                ' The arrays are allocated anew on every pass. Each child node stores its own
                ' array references, so reusing one array would make all the children share the
                ' same data.
                Dim x_data_Node(Datenzeilen.Count - 1) As Double
                Dim y1_d0_MAG_oder_dB(Datenzeilen.Count - 1) As Double
                Dim y1_d0_Phase(Datenzeilen.Count - 1) As Double
                Dim y_data_Node_MAG_LOG(Datenzeilen.Count - 1) As Double
                Dim y_data_Node_Phase(Datenzeilen.Count - 1) As Double
                Dim y_data_Node_MAG_Lin(Datenzeilen.Count - 1) As Double
                Dim y_data_Node_RE(Datenzeilen.Count - 1) As Double
                Dim y_data_Node_IM(Datenzeilen.Count - 1) As Double

                ' The min/max start at ±1e15, the same bound the values are clamped to later. With
                ' no data lines they stay reversed: the min is 1e15 and the max is -1e15.
                Dim y_min_data_Node_MAG_LOG As Decimal = 1000000000000000
                Dim y_max_data_Node_MAG_LOG As Decimal = -1000000000000000
                Dim y_min_data_Node_Phase As Decimal = 1000000000000000
                Dim y_max_data_Node_Phase As Decimal = -1000000000000000
                Dim y_min_data_Node_MAG_LIN As Decimal = 1000000000000000
                Dim y_max_data_Node_MAG_LIN As Decimal = -1000000000000000
                Dim y_min_data_Node_RE As Decimal = 1000000000000000
                Dim y_max_data_Node_RE As Decimal = -1000000000000000
                Dim y_min_data_Node_IM As Decimal = 1000000000000000
                Dim y_max_data_Node_IM As Decimal = -1000000000000000

                For x_data_Node_loop_dummy = 0 To Datenzeilen.Count - 1
                    ' Each data string must hold the frequency followed by 2·Port_Anzahl² values.
                    ' Too few tokens raises an index error at the column reads below.
                    parts = Datenzeilen(x_data_Node_loop_dummy).Split(delimeters, StringSplitOptions.RemoveEmptyEntries)
                    FormattedNumber = CDbl(parts(0)) * SI_Frequenz
                    x_data_Node(x_data_Node_loop_dummy) = FormattedNumber

                    ' Matrix entry n (counted in loop order from 1) reads columns 2n-1 and 2n. The
                    ' strings are converted implicitly to Double on assignment.
                    y1_d0_MAG_oder_dB(x_data_Node_loop_dummy) = parts(Daten_position_der_Spalte)
                    y1_d0_Phase(x_data_Node_loop_dummy) = parts(Daten_position_der_Spalte + 1)

                    '** berechne dB und Phase
                    If SI_Format = "DB" Then
                        y_data_Node_MAG_LOG(x_data_Node_loop_dummy) = y1_d0_MAG_oder_dB(x_data_Node_loop_dummy)
                        y_data_Node_Phase(x_data_Node_loop_dummy) = y1_d0_Phase(x_data_Node_loop_dummy)

                        ' dB is converted to linear magnitude with 10^(dB/20). For example, -6 dB
                        ' gives about 0.501. Real and imaginary parts come from helpers that take
                        ' the pair as text joined by "i".
                        y_data_Node_MAG_Lin(x_data_Node_loop_dummy) = 10 ^ (y1_d0_MAG_oder_dB(x_data_Node_loop_dummy) / 20)
                        y_data_Node_RE(x_data_Node_loop_dummy) = Mag_lin_Phase_in_re_complex(y_data_Node_MAG_Lin(x_data_Node_loop_dummy).ToString & "i" & y_data_Node_Phase(x_data_Node_loop_dummy).ToString)
                        y_data_Node_IM(x_data_Node_loop_dummy) = Mag_lin_Phase_in_im_complex(y_data_Node_MAG_Lin(x_data_Node_loop_dummy).ToString & "i" & y_data_Node_Phase(x_data_Node_loop_dummy).ToString)
                    End If
                    If SI_Format = "MA" Then
                        ' A zero magnitude is replaced by 1e-18, so Log10 returns -360 dB instead
                        ' of negative infinity.
                        If y1_d0_MAG_oder_dB(x_data_Node_loop_dummy) = 0 Then
                            y1_d0_MAG_oder_dB(x_data_Node_loop_dummy) = 0.000000000000000001
                        End If
                        y_data_Node_MAG_LOG(x_data_Node_loop_dummy) = 20 * Math.Log10(y1_d0_MAG_oder_dB(x_data_Node_loop_dummy))
                        y_data_Node_Phase(x_data_Node_loop_dummy) = y1_d0_Phase(x_data_Node_loop_dummy)

                        y_data_Node_MAG_Lin(x_data_Node_loop_dummy) = y1_d0_MAG_oder_dB(x_data_Node_loop_dummy)
                        y_data_Node_RE(x_data_Node_loop_dummy) = Mag_lin_Phase_in_re_complex(y_data_Node_MAG_Lin(x_data_Node_loop_dummy).ToString & "i" & y_data_Node_Phase(x_data_Node_loop_dummy).ToString)
                        y_data_Node_IM(x_data_Node_loop_dummy) = Mag_lin_Phase_in_im_complex(y_data_Node_MAG_Lin(x_data_Node_loop_dummy).ToString & "i" & y_data_Node_Phase(x_data_Node_loop_dummy).ToString)

                    End If
                    ' For real/imaginary data only the S, Z and Y letters are handled. Any other
                    ' letter, or any format other than DB, MA or RI, leaves all five arrays at
                    ' their initial zeros.
                    If SI_Format = "RI" Then

                        If SI_Parameter = "S" Then
                            '** extrahiere RE und IM
                            y_data_Node_RE(x_data_Node_loop_dummy) = y1_d0_MAG_oder_dB(x_data_Node_loop_dummy)
                            y_data_Node_IM(x_data_Node_loop_dummy) = y1_d0_Phase(x_data_Node_loop_dummy)
                            '** ich brauche nur Phasenwinkel
                            y_data_Node_Phase(x_data_Node_loop_dummy) = re_im_nach_Phase_Complex(y_data_Node_RE(x_data_Node_loop_dummy).ToString & "i" & y_data_Node_IM(x_data_Node_loop_dummy))
                            y_data_Node_MAG_Lin(x_data_Node_loop_dummy) = re_im_nach_Mag_Lin_Complex(y_data_Node_RE(x_data_Node_loop_dummy).ToString & "i" & y_data_Node_IM(x_data_Node_loop_dummy))
                            ' A zero magnitude gives Log10 = negative infinity here. The clamp
                            ' that follows replaces it with -1e15.
                            y_data_Node_MAG_LOG(x_data_Node_loop_dummy) = 20 * Math.Log10(y_data_Node_MAG_Lin(x_data_Node_loop_dummy))
                        End If

                        If SI_Parameter = "Z" Then
                            '** extrahiere RE und IM
                            y_data_Node_MAG_Lin(x_data_Node_loop_dummy) = nur_Mag(re_im_nach_Mag_Lin_Phase_Complex(y1_d0_MAG_oder_dB(x_data_Node_loop_dummy) & "i" & y1_d0_Phase(x_data_Node_loop_dummy)))
                            y_data_Node_Phase(x_data_Node_loop_dummy) = re_im_nach_Phase_Complex(y1_d0_MAG_oder_dB(x_data_Node_loop_dummy) & "i" & y1_d0_Phase(x_data_Node_loop_dummy))

                            y_data_Node_RE(x_data_Node_loop_dummy) = y1_d0_MAG_oder_dB(x_data_Node_loop_dummy)
                            y_data_Node_IM(x_data_Node_loop_dummy) = y1_d0_Phase(x_data_Node_loop_dummy)
                            y_data_Node_MAG_LOG(x_data_Node_loop_dummy) = 20 * Math.Log10(y_data_Node_MAG_Lin(x_data_Node_loop_dummy))

                        End If
                        If SI_Parameter = "Y" Then
                            '** extrahiere RE und IM
                            y_data_Node_MAG_Lin(x_data_Node_loop_dummy) = nur_Mag(re_im_nach_Mag_Lin_Phase_Complex(y1_d0_MAG_oder_dB(x_data_Node_loop_dummy) & "i" & y1_d0_Phase(x_data_Node_loop_dummy)))
                            y_data_Node_Phase(x_data_Node_loop_dummy) = re_im_nach_Phase_Complex(y1_d0_MAG_oder_dB(x_data_Node_loop_dummy) & "i" & y1_d0_Phase(x_data_Node_loop_dummy))

                            y_data_Node_RE(x_data_Node_loop_dummy) = y1_d0_MAG_oder_dB(x_data_Node_loop_dummy)
                            y_data_Node_IM(x_data_Node_loop_dummy) = y1_d0_Phase(x_data_Node_loop_dummy)
                            y_data_Node_MAG_LOG(x_data_Node_loop_dummy) = 20 * Math.Log10(y_data_Node_MAG_Lin(x_data_Node_loop_dummy))

                        End If
                    End If

                    ' Clamps every value to ±1e15 before it is compared with, and stored into, the
                    ' Decimal min/max. Converting an infinite Double to Decimal would overflow.
                    If y_data_Node_MAG_LOG(x_data_Node_loop_dummy) < -1000000000000000.0 Then
                        y_data_Node_MAG_LOG(x_data_Node_loop_dummy) = -1000000000000000.0
                    End If
                    If y_data_Node_MAG_LOG(x_data_Node_loop_dummy) > 1000000000000000.0 Then
                        y_data_Node_MAG_LOG(x_data_Node_loop_dummy) = 1000000000000000.0
                    End If

                    If y_data_Node_Phase(x_data_Node_loop_dummy) < -1000000000000000.0 Then
                        y_data_Node_Phase(x_data_Node_loop_dummy) = -1000000000000000.0
                    End If
                    If y_data_Node_Phase(x_data_Node_loop_dummy) > 1000000000000000.0 Then
                        y_data_Node_Phase(x_data_Node_loop_dummy) = 1000000000000000.0
                    End If

                    If y_data_Node_MAG_Lin(x_data_Node_loop_dummy) < -1000000000000000.0 Then
                        y_data_Node_MAG_Lin(x_data_Node_loop_dummy) = -1000000000000000.0
                    End If
                    If y_data_Node_MAG_Lin(x_data_Node_loop_dummy) > 1000000000000000.0 Then
                        y_data_Node_MAG_Lin(x_data_Node_loop_dummy) = 1000000000000000.0
                    End If

                    If y_data_Node_RE(x_data_Node_loop_dummy) < -1000000000000000.0 Then
                        y_data_Node_RE(x_data_Node_loop_dummy) = -1000000000000000.0
                    End If
                    If y_data_Node_RE(x_data_Node_loop_dummy) > 1000000000000000.0 Then
                        y_data_Node_RE(x_data_Node_loop_dummy) = 1000000000000000.0
                    End If

                    If y_data_Node_IM(x_data_Node_loop_dummy) < -1000000000000000.0 Then
                        y_data_Node_IM(x_data_Node_loop_dummy) = -1000000000000000.0
                    End If
                    If y_data_Node_IM(x_data_Node_loop_dummy) > 1000000000000000.0 Then
                        y_data_Node_IM(x_data_Node_loop_dummy) = 1000000000000000.0
                    End If


                    ' The running min/max for each of the five series are updated in a single pass
                    ' over the same data line.
                    If y_data_Node_MAG_LOG(x_data_Node_loop_dummy) < y_min_data_Node_MAG_LOG Then
                        y_min_data_Node_MAG_LOG = y_data_Node_MAG_LOG(x_data_Node_loop_dummy)
                    End If
                    If y_data_Node_MAG_LOG(x_data_Node_loop_dummy) > y_max_data_Node_MAG_LOG Then
                        y_max_data_Node_MAG_LOG = y_data_Node_MAG_LOG(x_data_Node_loop_dummy)
                    End If


                    If y_data_Node_Phase(x_data_Node_loop_dummy) < y_min_data_Node_Phase Then
                        y_min_data_Node_Phase = y_data_Node_Phase(x_data_Node_loop_dummy)
                    End If
                    If y_data_Node_Phase(x_data_Node_loop_dummy) > y_max_data_Node_Phase Then
                        y_max_data_Node_Phase = y_data_Node_Phase(x_data_Node_loop_dummy)
                    End If


                    If y_data_Node_MAG_Lin(x_data_Node_loop_dummy) < y_min_data_Node_MAG_LIN Then
                        y_min_data_Node_MAG_LIN = y_data_Node_MAG_Lin(x_data_Node_loop_dummy)
                    End If
                    If y_data_Node_MAG_Lin(x_data_Node_loop_dummy) > y_max_data_Node_MAG_LIN Then
                        y_max_data_Node_MAG_LIN = y_data_Node_MAG_Lin(x_data_Node_loop_dummy)
                    End If

                    If y_data_Node_RE(x_data_Node_loop_dummy) < y_min_data_Node_RE Then
                        y_min_data_Node_RE = y_data_Node_RE(x_data_Node_loop_dummy)
                    End If
                    If y_data_Node_RE(x_data_Node_loop_dummy) > y_max_data_Node_RE Then
                        y_max_data_Node_RE = y_data_Node_RE(x_data_Node_loop_dummy)
                    End If

                    If y_data_Node_IM(x_data_Node_loop_dummy) < y_min_data_Node_IM Then
                        y_min_data_Node_IM = y_data_Node_IM(x_data_Node_loop_dummy)
                    End If
                    If y_data_Node_IM(x_data_Node_loop_dummy) > y_max_data_Node_IM Then
                        y_max_data_Node_IM = y_data_Node_IM(x_data_Node_loop_dummy)
                    End If

                Next

                ' Updates the label and bar after each matrix entry. Refresh repaints the label
                ' immediately, because the loop does not yield to the message queue.
                lbl_Fortschritt_S_Parameter.Text = "erzeuge Knoten : " & Zeile & " / " & ProgressBar_S_Parameter.Maximum
                ProgressBar_S_Parameter.Value = Zeile
                lbl_Fortschritt_S_Parameter.Refresh()
                Zeile += 1
                ' Moves the read position on to the next column pair for the next matrix entry.
                Daten_position_der_Spalte += 2

                Dim tmp_treenode_S11 As New My_S_Parameter_Node

                ' The text has the form "S1,2", with a comma. The two-port exchange below searches
                ' for that exact text. Name drops the comma, as in "S12".
                tmp_treenode_S11.Text = SI_Parameter & k.ToString & "," & i.ToString

                tmp_treenode_S11.Name = SI_Parameter & k.ToString & i.ToString
                tmp_treenode_S11.Tag = SI_Parameter

                tmp_treenode_S11.Daten_SI_Einheit_Impedanz = SI_Impedanz
                tmp_treenode_S11.x_data_Node = x_data_Node

                tmp_treenode_S11.y_data_Node_MAG_LOG = y_data_Node_MAG_LOG
                tmp_treenode_S11.y_data_Node_Phase = y_data_Node_Phase

                tmp_treenode_S11.y_data_Node_MAG_Lin = y_data_Node_MAG_Lin
                tmp_treenode_S11.y_data_Node_RE = y_data_Node_RE
                tmp_treenode_S11.y_data_Node_IM = y_data_Node_IM

                tmp_treenode_S11.y_max_data_Node_MAG_LOG = y_max_data_Node_MAG_LOG
                tmp_treenode_S11.y_max_data_Node_Phase = y_max_data_Node_Phase

                tmp_treenode_S11.y_max_data_Node_MAG_LIN = y_max_data_Node_MAG_LIN
                tmp_treenode_S11.y_max_data_Node_RE = y_max_data_Node_RE
                tmp_treenode_S11.y_max_data_Node_IM = y_max_data_Node_IM

                tmp_treenode_S11.y_min_data_Node_MAG_LOG = y_min_data_Node_MAG_LOG
                tmp_treenode_S11.y_min_data_Node_Phase = y_min_data_Node_Phase

                tmp_treenode_S11.y_min_data_Node_MAG_LIN = y_min_data_Node_MAG_LIN
                tmp_treenode_S11.y_min_data_Node_RE = y_min_data_Node_RE
                tmp_treenode_S11.y_min_data_Node_IM = y_min_data_Node_IM

                ' The width and line-style tables are indexed with the same value as the color
                ' table. They need at least as many entries as Linien_Farben_S_Parameter.
                tmp_treenode_S11.S_param_data_Node_Strich_Farbe = Linien_Farben_S_Parameter(Strich_Farbe_dicke_index)
                tmp_treenode_S11.S_param_data_Node_Strich_Dicke = Linien_Dicke_S_Parameter(Strich_Farbe_dicke_index)
                tmp_treenode_S11.S_param_data_Node_Strich_Art = Linien_Art_S_Parameter(Strich_Farbe_dicke_index)
                tmp_treenode_S11.Strich_Farbe_dicke_index = Strich_Farbe_dicke_index
                tmp_treenode_S11.SelectedImageIndex = 0
                tmp_treenode_S11.ImageIndex = 0

                ' Adds the child to the last top-level node, which is taken to be the file node
                ' added above.
                TreeView_S_parameter.Nodes(TreeView_S_parameter.Nodes.Count - 1).Nodes.Add(tmp_treenode_S11)

                'Einträge markieren
                TreeView_S_parameter.Nodes(TreeView_S_parameter.Nodes.Count - 1).Expand()
                TreeView_S_parameter.SelectedNode = Nothing

                Strich_Farbe_dicke_index += 1

                ' Wraps the color index back to 0 after the last table entry, continuing the
                ' cycle.
                If Strich_Farbe_dicke_index > UBound(Linien_Farben_S_Parameter) Then
                    Strich_Farbe_dicke_index = 0
                End If

            Next
        Next


        ' For two ports the children are created in the order 1,1 / 1,2 / 2,1 / 2,2, taking
        ' columns 1-2, 3-4, 5-6 and 7-8. This block exchanges all the data between the "1,2" and
        ' "2,1" nodes. Afterwards "1,2" holds columns 5-6 and "2,1" holds columns 3-4.
        If Port_Anzahl = 2 Then
            Dim tmp_treenode_S21 As My_S_Parameter_Node
            Dim tmp_treenode_S12 As My_S_Parameter_Node

            ' Child 1 is the node whose text is "1,2", and child 2 the one whose text is "2,1".
            ' The variable names do not match those texts.
            tmp_treenode_S21 = TreeView_S_parameter.Nodes(TreeView_S_parameter.Nodes.Count - 1).Nodes(1)
            tmp_treenode_S12 = TreeView_S_parameter.Nodes(TreeView_S_parameter.Nodes.Count - 1).Nodes(2)

            ' Keeps references to child 1's arrays and ranges before child 1 is overwritten, so
            ' they can still be moved to the other node afterwards.
            Dim x_data_Node2 = tmp_treenode_S21.x_data_Node

            Dim y_data_Node_MAG_LOG2 = tmp_treenode_S21.y_data_Node_MAG_LOG
            Dim y_data_Node_Phase2 = tmp_treenode_S21.y_data_Node_Phase
            Dim y_data_Node_MAG_Lin2 = tmp_treenode_S21.y_data_Node_MAG_Lin
            Dim y_data_Node_RE2 = tmp_treenode_S21.y_data_Node_RE
            Dim y_data_Node_IM2 = tmp_treenode_S21.y_data_Node_IM

            Dim y_min_data_Node_MAG_LOG2 = tmp_treenode_S21.y_min_data_Node_MAG_LOG
            Dim y_min_data_Node_Phase2 = tmp_treenode_S21.y_min_data_Node_Phase
            Dim y_min_data_Node_MAG_LIN2 = tmp_treenode_S21.y_min_data_Node_MAG_LIN
            Dim y_min_data_Node_RE2 = tmp_treenode_S21.y_min_data_Node_RE
            Dim y_min_data_Node_IM2 = tmp_treenode_S21.y_min_data_Node_IM

            Dim y_max_data_Node_MAG_LOG2 = tmp_treenode_S21.y_max_data_Node_MAG_LOG
            Dim y_max_data_Node_Phase2 = tmp_treenode_S21.y_max_data_Node_Phase
            Dim y_max_data_Node_MAG_LIN2 = tmp_treenode_S21.y_max_data_Node_MAG_LIN
            Dim y_max_data_Node_RE2 = tmp_treenode_S21.y_max_data_Node_RE
            Dim y_max_data_Node_IM2 = tmp_treenode_S21.y_max_data_Node_IM

            Dim tree_node_to_fill As My_S_Parameter_Node = Nothing

            For Each tree_node_to_fill In TreeView_S_parameter.Nodes(TreeView_S_parameter.Nodes.Count - 1).Nodes

                ' Finds the child with the text "1,2" (the same node as child 1) and gives it
                ' child 2's data.
                If tree_node_to_fill.Text = SI_Parameter & "1,2" Then
                    Exit For
                End If
            Next

            tree_node_to_fill.x_data_Node = tmp_treenode_S12.x_data_Node

            tree_node_to_fill.y_data_Node_MAG_LOG = tmp_treenode_S12.y_data_Node_MAG_LOG
            tree_node_to_fill.y_data_Node_Phase = tmp_treenode_S12.y_data_Node_Phase

            tree_node_to_fill.y_data_Node_MAG_Lin = tmp_treenode_S12.y_data_Node_MAG_Lin
            tree_node_to_fill.y_data_Node_RE = tmp_treenode_S12.y_data_Node_RE
            tree_node_to_fill.y_data_Node_IM = tmp_treenode_S12.y_data_Node_IM

            tree_node_to_fill.y_min_data_Node_MAG_LOG = tmp_treenode_S12.y_min_data_Node_MAG_LOG
            tree_node_to_fill.y_min_data_Node_Phase = tmp_treenode_S12.y_min_data_Node_Phase

            tree_node_to_fill.y_min_data_Node_MAG_LIN = tmp_treenode_S12.y_min_data_Node_MAG_LIN
            tree_node_to_fill.y_min_data_Node_RE = tmp_treenode_S12.y_min_data_Node_RE
            tree_node_to_fill.y_min_data_Node_IM = tmp_treenode_S12.y_min_data_Node_IM

            tree_node_to_fill.y_max_data_Node_MAG_LOG = tmp_treenode_S12.y_max_data_Node_MAG_LOG
            tree_node_to_fill.y_max_data_Node_Phase = tmp_treenode_S12.y_max_data_Node_Phase

            tree_node_to_fill.y_max_data_Node_MAG_LIN = tmp_treenode_S12.y_max_data_Node_MAG_LIN
            tree_node_to_fill.y_max_data_Node_RE = tmp_treenode_S12.y_max_data_Node_RE
            tree_node_to_fill.y_max_data_Node_IM = tmp_treenode_S12.y_max_data_Node_IM

            For Each tree_node_to_fill In TreeView_S_parameter.Nodes(TreeView_S_parameter.Nodes.Count - 1).Nodes

                ' Finds the child with the text "2,1" and gives it the values saved from child 1
                ' before the first overwrite.
                If tree_node_to_fill.Text = SI_Parameter & "2,1" Then
                    Exit For

                End If
            Next

            tree_node_to_fill.x_data_Node = x_data_Node2

            tree_node_to_fill.y_data_Node_MAG_LOG = y_data_Node_MAG_LOG2
            tree_node_to_fill.y_data_Node_Phase = y_data_Node_Phase2

            tree_node_to_fill.y_data_Node_MAG_Lin = y_data_Node_MAG_Lin2
            tree_node_to_fill.y_data_Node_RE = y_data_Node_RE2
            tree_node_to_fill.y_data_Node_IM = y_data_Node_IM2


            tree_node_to_fill.y_min_data_Node_MAG_LOG = y_min_data_Node_MAG_LOG2
            tree_node_to_fill.y_min_data_Node_Phase = y_min_data_Node_Phase2

            tree_node_to_fill.y_min_data_Node_MAG_LIN = y_min_data_Node_MAG_LIN2
            tree_node_to_fill.y_min_data_Node_RE = y_min_data_Node_RE2
            tree_node_to_fill.y_min_data_Node_IM = y_min_data_Node_IM2

            tree_node_to_fill.y_max_data_Node_MAG_LOG = y_max_data_Node_MAG_LOG2
            tree_node_to_fill.y_max_data_Node_Phase = y_max_data_Node_Phase2

            tree_node_to_fill.y_max_data_Node_MAG_LIN = y_max_data_Node_MAG_LIN2
            tree_node_to_fill.y_max_data_Node_RE = y_max_data_Node_RE2
            tree_node_to_fill.y_max_data_Node_IM = y_max_data_Node_IM2

        End If

        ' Hides the progress controls when the work ends. They are not made visible in this
        ' method.
        lbl_Fortschritt_S_Parameter.Visible = False
        ProgressBar_S_Parameter.Visible = False

    End Sub

    ''' <summary>
    ''' Splits the message into pieces with SplitInParts and a length of 70, adding one ListView row
    ''' per piece. Only the first row shows the Wichtigkeit image index; continuation rows use index
    ''' 0. The text goes into a subitem, so it appears in the second column.
    ''' </summary>
    Public Sub Meine_Nachricht_S_Par(ByVal my_ListView As System.Windows.Forms.ListView, ByVal Wichtigkeit As Integer, ByVal Nachricht As String, _
                                     ByVal Gesamte_Nachricht As String)

        Dim part As List(Of String) = SplitInParts(Nachricht, 70).ToList

        For anz As Integer = 0 To part.Count - 1
            Dim itmz As New ListViewItem
            If anz = 0 Then
                itmz.ImageIndex = Wichtigkeit
            Else
                itmz.ImageIndex = 0
            End If
            itmz.SubItems.Add(part(anz))
            my_ListView.Items.Add(itmz)
        Next
        ' Scrolls the list so that the newest row is visible.
        my_ListView.EnsureVisible(my_ListView.Items.Count - 1)

    End Sub

    ''' <summary>
    ''' Expects at least four space- or tab-separated numbers in the order x1 y1 x2 y2. For example,
    ''' "16 32 48 64" gives x1=16, y1=32, x2=48, y2=64. Fewer tokens raise an index error.
    ''' </summary>
    Public Sub zerlege_Line_aus_Asy_in_x_y(ByVal Daten_aus_Asy As String, _
                                           ByRef Line_x_1 As Integer, _
                                           ByRef Line_x_2 As Integer, _
                                           ByRef Line_y_1 As Integer, _
                                           ByRef Line_y_2 As Integer)
        Dim Section() As String = {" ", vbTab}
        Dim data

        data = Daten_aus_Asy.Split(Section, StringSplitOptions.RemoveEmptyEntries)
        Line_x_1 = data(0)
        Line_x_2 = data(2)

        Line_y_1 = data(1)
        Line_y_2 = data(3)

    End Sub

    ''' <summary>
    ''' Opens the math dialog modally, but only when exactly two entries are selected. Their text
    ''' forms are shown as operands A and B.
    ''' </summary>
    Private Sub ToolStripMenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_Math.Click

        If Welche_Daten_wurden_Selektiert.Count = 2 Then

            S_Z_Y_Data_Mathe.calculate_A_Label.Text = Welche_Daten_wurden_Selektiert.Item(0).ToString
            S_Z_Y_Data_Mathe.calculate_B_Label.Text = Welche_Daten_wurden_Selektiert.Item(1).ToString
            S_Z_Y_Data_Mathe.ShowDialog()

        Else
            MessageBox.Show("please, select 2 data !", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

    End Sub

    ''' <summary>
    ''' Collects the top-level nodes whose background color marks them as selected, then passes each
    ''' one to Z_Y_Parameter_in_S_Parameter. Every top-level node is cast to My_S_Parameter_Node
    ''' while the loop enumerates them.
    ''' </summary>
    Private Sub Berechne_S_ParameterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Berechne_S_ParameterToolStripMenuItem.Click
        Dim Selected_nodes(0) As My_S_Parameter_Node
        Dim eine_Zeile As My_S_Parameter_Node

        For Each eine_Zeile In TreeView_S_parameter.Nodes
            If eine_Zeile.BackColor = Knoten_Selektiert_Back_Farbe Then
                'sammle die selektierten Daten
                Selected_nodes(UBound(Selected_nodes)) = eine_Zeile
                ' The array grows by one after each match, so it always ends with one empty slot.
                ' With two selected nodes it has three slots, and indices 0 and 1 are processed.
                ReDim Preserve Selected_nodes(UBound(Selected_nodes) + 1)
            End If
        Next

        ' Nothing is done when no node is selected, or when the first selected node is the "no
        ' data" placeholder.
        If Selected_nodes(0) IsNot Nothing AndAlso Selected_nodes(0).Text <> "no data" Then
            Dim i As Integer
            ' The upper bound UBound - 1 skips the trailing empty slot.
            For i = 0 To UBound(Selected_nodes) - 1 Step 1
                Z_Y_Parameter_in_S_Parameter(True, Selected_nodes(i), Knoten_ID_Nummer, 50)
            Next
        End If


    End Sub

    Private Sub open_file_ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles open_file_ToolStripMenuItem1.Click

        ' Delegates file selection and loading entirely to open_S_Parameter_Daten.
        open_S_Parameter_Daten()

    End Sub

End Class
