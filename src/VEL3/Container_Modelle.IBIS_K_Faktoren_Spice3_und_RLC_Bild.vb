' Runs an external Spice3 solver to get K-factor tables, parses its tab-separated output into
' two-row arrays, and draws package and component values as text into a picture box. The K-factor
' path works in a fixed order: reset the temporary folder, write the down and up stimulus files,
' write the input file, run the solver with a timeout, then read its output file. Parsing starts
' at the first output line containing "Index". Two checkbox handlers keep the LT repeat and PSpice
' format options from both being checked.
Imports VEL3.Modul_Datei_Operation
Imports System.IO

Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' KPU and KPD are only assigned at the very end. A timeout, an unreadable output file or any
    ''' line containing "Error" exits early and leaves the caller's arrays as they were.
    ''' </summary>
    Sub IBIS_Start_K_Faktoren_Berechnung_Spice3(ByRef KPU As Array, ByRef KPD As Array, ByVal Show_or_Model As String)
        ' aus errechneten List wird der K Faktor aus Spice 3 ermittelt
        ' 2015

        Modelle__TextBox_Status.Clear()
        Modelle__TextBox_Status.AppendText("start .. wait..." & vbCrLf)

        Dim pfad As String = Application.StartupPath
        Dim in_data As String = pfad & "\tmp_K_Calc\K.in"
        Dim output As String = pfad & "\tmp_K_Calc\K.out"

        ' If the folder exists, it is deleted and created again, so files left by an earlier run
        ' are not read as this run's output.
        If ist_Folder_vorhanden(pfad & "\tmp_K_Calc") = False Then
            erstelle_dir(pfad & "\tmp_K_Calc")
        Else
            Modul_Datei_Operation.delete_folder(pfad & "\tmp_K_Calc")
            Threading.Thread.Sleep(500)
            erstelle_dir(pfad & "\tmp_K_Calc")
        End If

        Dim Solverpath As String = pfad & "\Solver\Spice3.exe"

        Modelle__TextBox_Status.AppendText("calculate Stimu down .. wait..." & vbCrLf)
        ' The stimulus files are written before the input file that the solver reads.
        erzeuge_Pulsquelle_down(pfad & "\tmp_K_Calc\p_Down_Wave.lib", Show_or_Model)
        Threading.Thread.Sleep(200)

        Modelle__TextBox_Status.AppendText("calculate Stimu up .. wait..." & vbCrLf)
        erzeuge_Pulsquelle_up(pfad & "\tmp_K_Calc\p_Up_Wave.lib", Show_or_Model)
        Threading.Thread.Sleep(200)

        Modelle__TextBox_Status.AppendText("calculate List .. wait..." & vbCrLf)
        erzeuge_Berechnung_K_Faktoren(in_data)
        Threading.Thread.Sleep(200)

        Modelle__TextBox_Status.AppendText("calculate K .. wait..." & vbCrLf)

        ' start solver
        Dim prc2 As New Process()

        Dim arguments As String = ""
        ' The hundred slots are joined only up to the first empty one. Unset String elements
        ' compare equal to "", so only slots 0 to 2 are used, giving -b "<path>\K.in" -o
        ' "<path>\K.out" with a trailing space.
        Dim comm(99) As String
        comm(0) = "-b"
        comm(1) = """" & in_data & """"

        comm(2) = "-o """ & output & """"
        For i As Integer = 0 To UBound(comm)
            If comm(i) = "" Then Exit For
            arguments = arguments & comm(i) & " "
        Next


        prc2.StartInfo.FileName = Solverpath
        prc2.StartInfo.Arguments = arguments

        prc2.StartInfo.WindowStyle = ProcessWindowStyle.Normal
        prc2.StartInfo.UseShellExecute = False
        prc2.StartInfo.CreateNoWindow = True

        Modelle__TextBox_Status.Refresh()
        prc2.StartInfo.Verb = "RUNASADMIN"
        prc2.Start()

        ' Waits at most 10000 ms. If the solver is still running, it is killed and nothing is
        ' returned.
        Dim warte_timer As Boolean = prc2.WaitForExit(10000)
        If warte_timer = False Then
            prc2.Kill()
            Modelle__TextBox_Status.AppendText("error, time out !" & vbCrLf)
            prc2.Close()
            Exit Sub
        End If
        prc2.Close()

        Dim msg_result As String() = Nothing

        ' A missing or unreadable K.out ends up as Nothing and is reported as "no K found".
        Try
            msg_result = File.ReadAllLines(output)
        Catch ex As Exception
            msg_result = Nothing
        End Try
        Dim K_List_Found As Boolean = False

        If IsNothing(msg_result) Then

            Modelle__TextBox_Status.AppendText("no K found !!!" & vbCrLf)
            Exit Sub

        End If


        Dim separator As String() = {vbTab}

        ' Each array has two rows, and the column index counts parsed data lines. A spare column
        ' is always appended after each line and removed again after the loop. For example, three
        ' data lines grow UBound from 0 to 3, and the trim leaves columns 0 to 2.
        Dim wr_tmp = New Double(1, 0) {}
        Dim wf_tmp = New Double(1, 0) {}

        wr_tmp(0, 0) = 0
        wf_tmp(0, 0) = 0


        Modelle__TextBox_Status.AppendText("extract K ...." & vbCrLf)
        For i As Integer = 0 To UBound(msg_result)

            ' "Error" anywhere in any line aborts, even in lines before the "Index" header.
            If InStr(msg_result(i), "Error") <> 0 Then
                Modelle__TextBox_Status.AppendText("error in K calculation !!" & vbCrLf)
                Exit Sub
            End If


            ' Once set, the flag stays on for every later line. The header line itself is split
            ' too, but it is dropped because its first field is not numeric.
            If InStr(msg_result(i), "Index") <> 0 Then
                K_List_Found = True
            End If

            Dim werte

            If K_List_Found Then
                werte = msg_result(i).Split(separator, StringSplitOptions.RemoveEmptyEntries)
                ' A row needs at least four tab-separated fields and a numeric first field. Field
                ' 1 is shared by both tables, field 2 goes into the down table and field 3 into
                ' the up table. Each string is converted implicitly when stored into the Double
                ' array.
                If UBound(werte) >= 3 Then
                    If IsNumeric(werte(0)) Then

                        wr_tmp(0, UBound(wr_tmp, 2)) = werte(1)
                        wr_tmp(1, UBound(wr_tmp, 2)) = werte(2)
                        ReDim Preserve wr_tmp(1, UBound(wr_tmp, 2) + 1)

                        wf_tmp(0, UBound(wf_tmp, 2)) = werte(1)
                        wf_tmp(1, UBound(wf_tmp, 2)) = werte(3)
                        ReDim Preserve wf_tmp(1, UBound(wf_tmp, 2) + 1)

                    End If

                End If
            End If


        Next

        ReDim Preserve wr_tmp(1, UBound(wr_tmp, 2) - 1)
        ReDim Preserve wf_tmp(1, UBound(wf_tmp, 2) - 1)

        ' The field 2 table goes to KPD and the field 3 table to KPU.
        KPD = wr_tmp
        KPU = wf_tmp


    End Sub


    ''' <summary>
    ''' CComp_up, CComp_down and RSource stay "--", so they are drawn as "NA". It then saves, after
    ''' a question when frage_Nach_Speichern is set.
    ''' </summary>
    Sub create_Spice_simple(ByVal frage_Nach_Speichern As Boolean)

        Modelle__TextBox_Status.Clear()
        Modelle__TextBox_Status.AppendText("start spice model calc ..." & vbCrLf)

        Dim RPkg As String = "--"
        Dim LPkg As String = "--"
        Dim CPkg As String = "--"
        Dim CComp As String = "--"
        Dim CComp_up As String = "--"
        Dim CComp_down As String = "--"
        Dim RSource As String = "--"

        ' Every value except CComp_up, CComp_down and RSource is overwritten from the form's text
        ' boxes, so their "--" start values only matter for those three.
        CComp = Model_Info_C_comp_Typ_TXB.Text

        RPkg = Pin_Info_R_Typ_TXB.Text
        LPkg = Pin_Info_L_Typ_TXB.Text
        CPkg = Pin_Info_C_Typ_TXB.Text

        IBIS_2_Spice_Zeichne_RLC_in_pBox(RPkg, LPkg, CPkg, CComp, CComp_up, CComp_down, RSource, True)

        ' When no question is wanted, OrElse skips the dialog and saves straight away.
        If Not frage_Nach_Speichern OrElse MessageBox.Show("save spice model", "?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then save_IBIS_2_Spiceeinfach(RPkg, LPkg, CPkg)

    End Sub

    ''' <summary>
    ''' Builds a fresh bitmap the size of the picture box and draws only text lines, 15 pixels
    ''' apart, starting at x 450. Any value that is not numeric is shown as "NA". Simple mode lists
    ''' CComp and RSource; the other mode lists CComp up and CComp down instead.
    ''' </summary>
    Sub IBIS_2_Spice_Zeichne_RLC_in_pBox(ByVal RPkg As String, ByVal LPkg As String, ByVal CPkg As String, ByVal CComp As String, ByVal CComp_up As String, ByVal CComp_down As String, ByVal RSource As String, ByVal Simple As Boolean)
        ' zeichnet komplette Bildfläche der Pin neu

        Dim myFont As New System.Drawing.Font("Arial", 10)
        Dim a As Integer = 15
        Dim a_du As Integer = 15

        ' The dark gray brush is replaced at once, so the text is drawn in black.
        Dim myBrush As System.Drawing.Brush = System.Drawing.Brushes.DarkGray
        myBrush = System.Drawing.Brushes.Black

        ' parse ob zahlen

        If IsNumeric(RPkg) Then
            RPkg = wandle_Zahl_in_m_u_n_p_neu(CDbl(RPkg))
        Else
            RPkg = "NA"
        End If

        If IsNumeric(LPkg) Then
            LPkg = wandle_Zahl_in_m_u_n_p_neu(CDbl(LPkg))
        Else
            LPkg = "NA"
        End If

        If IsNumeric(CPkg) Then
            CPkg = wandle_Zahl_in_m_u_n_p_neu(CDbl(CPkg))
        Else
            CPkg = "NA"
        End If

        If IsNumeric(CComp) Then
            CComp = wandle_Zahl_in_m_u_n_p_neu(CDbl(CComp))
        Else
            CComp = "NA"
        End If

        If IsNumeric(CComp_up) Then
            CComp_up = wandle_Zahl_in_m_u_n_p_neu(CDbl(CComp_up))
        Else
            CComp_up = "NA"
        End If

        If IsNumeric(CComp_down) Then
            CComp_down = wandle_Zahl_in_m_u_n_p_neu(CDbl(CComp_down))
        Else
            CComp_down = "NA"
        End If

        If IsNumeric(RSource) Then
            RSource = wandle_Zahl_in_m_u_n_p_neu(CDbl(RSource))
        Else
            RSource = "NA"
        End If

        Dim Bmp As New Bitmap(PictureBox_IBIS_2_Spice.Width, PictureBox_IBIS_2_Spice.Height)
        Dim g As System.Drawing.Graphics = Graphics.FromImage(Bmp)

        g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        If Simple Then
            g.DrawString("RPkg : " & RPkg, myFont, myBrush, 450, a)
            a = a + a_du
            g.DrawString("LPkg : " & LPkg, myFont, myBrush, 450, a)
            a = a + a_du
            g.DrawString("CPkg : " & CPkg, myFont, myBrush, 450, a)
            a = a + a_du
            g.DrawString("CComp : " & CComp, myFont, myBrush, 450, a)
            a = a + a_du
            g.DrawString("RSource : " & RSource, myFont, myBrush, 450, a)
            a = a + a_du
        Else

            g.DrawString("RPkg : " & RPkg, myFont, myBrush, 450, a)
            a = a + a_du
            g.DrawString("LPkg : " & LPkg, myFont, myBrush, 450, a)
            a = a + a_du
            g.DrawString("CPkg : " & CPkg, myFont, myBrush, 450, a)
            a = a + a_du
            g.DrawString("CComp up : " & CComp_up, myFont, myBrush, 450, a)
            a = a + a_du
            g.DrawString("CComp down : " & CComp_down, myFont, myBrush, 450, a)
            a = a + a_du
        End If
        ' The previous image is disposed before the new bitmap is assigned, so repeated redraws do
        ' not keep old bitmaps alive.
        If PictureBox_IBIS_2_Spice.Image IsNot Nothing Then PictureBox_IBIS_2_Spice.Image.Dispose()
        PictureBox_IBIS_2_Spice.Image = Nothing
        PictureBox_IBIS_2_Spice.SizeMode = PictureBoxSizeMode.Normal
        PictureBox_IBIS_2_Spice.Image = Bmp

        ' The bitmap now belongs to the picture box and is not disposed here. Only the Graphics
        ' object and the font are released.
        Bmp = Nothing
        g.Dispose()
        myFont.Dispose()

    End Sub

    ''' <summary>
    ''' Checking either box unchecks the other. Unchecking one leaves the other unchanged, so both
    ''' may end up unchecked.
    ''' </summary>
    Private Sub IBIS_Modell_LT_Repeat_CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles IBIS_Modell_LT_Repeat_CheckBox1.CheckedChanged
        If IBIS_Modell_LT_Repeat_CheckBox1.Checked = True Then
            IBIS_Modell_PSpiceformatCheckBox1.Checked = False
        End If
    End Sub

    Private Sub IBIS_Modell_PSpiceformatCheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles IBIS_Modell_PSpiceformatCheckBox1.CheckedChanged
        If IBIS_Modell_PSpiceformatCheckBox1.Checked = True Then
            IBIS_Modell_LT_Repeat_CheckBox1.Checked = False
        End If
    End Sub

End Class
