' Draws the time-signal chart's overlays and handles its context-menu commands. The Paint handler
' picks one of three layers: red dashed cut lines with their four handle boxes, a zoom rectangle
' while dragging, or marker flags plus a gold crosshair with a value label. The drag handlers move
' the legend and marker picture boxes. The menu handlers reset markers, switch cursor mode by
' rewriting the menu item's label, and autoscale the axes. Several handlers share one reset
' sequence: the marker array and the converted-value array are shrunk to single zeroed or empty
' slots, then the chart is repainted.
Imports System.Management


Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Location of the dragged picture box at mouse-down. The legend and the marker box share this
    ''' field, so only one drag can be tracked at a time.
    ''' </summary>
    Private nStartPos As Point

    ''' <summary>
    ''' Mouse position at mouse-down in screen coordinates. Screen coordinates are used because the
    ''' control moves under the mouse, so its client coordinates would drift during the drag.
    ''' </summary>
    Private nDragPos As Point

    ''' <summary>
    ''' Cut-line positions in pixels, measured from the plot area's left edge. Paint adds
    ''' Zeichenbereich_offset_links to them before drawing.
    ''' </summary>
    Private Zeichne_Start_Linie_Zeitsignale_Schneiden As Integer
    Private Zeichne_ende_Linie_Zeitsignale_Schneiden As Integer

    '----zeichnet in PictureBox_dBuV_Zeitdaten---------
    Private Sub PictureBox_dBuV_Zeitdaten_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox_dBuV_Zeitdaten.Paint
        Dim x As Integer
        Dim y As Integer
        Dim Diagrammbereich_Breite As Integer
        Dim pt_X_Wert_Anfang As Integer
        Dim Font_ As Font
        Dim pt_Y_Wert_mitte As Integer
        Dim x_data_fuer_Message As Double
        Dim y_datas_fuer_Messagei As Double
        Dim messdaten_Text_breite As Integer

        '----zeichnet die START-und EndLine
        If schneide_Zeit_Signal_Panel5.Visible = True Then
            ' Whatever the brush gives, the pen is set to red, 2 px wide and dashed before use.
            Using Pen_Schneide_Zeitsignal As New Pen(Brushes.Orange, 2)
                Pen_Schneide_Zeitsignal.Color = Color.Red
                Pen_Schneide_Zeitsignal.Width = 2
                Pen_Schneide_Zeitsignal.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                pt_X_Wert_Anfang = Zeichenbereich_offset_links

                Diagrammbereich_Breite = PictureBox_dBuV_Zeitdaten.Width - Zeichenbereich_offset_links - Zeichenbereich_offset_rechts
                ' This is the bottom end of both cut lines. For example, Height 400 and
                ' offset_oben 50 give 382.
                pt_Y_Wert_mitte = PictureBox_dBuV_Zeitdaten.Height - Zeichenbereich_offset_oben + 32
                e.Graphics.DrawLine(Pen_Schneide_Zeitsignal, Zeichne_Start_Linie_Zeitsignale_Schneiden + pt_X_Wert_Anfang, Zeichenbereich_offset_oben, Zeichne_Start_Linie_Zeitsignale_Schneiden + pt_X_Wert_Anfang, pt_Y_Wert_mitte)
                ' The four handle boxes sit 18 px inside and 18 px outside each line, and 18 px
                ' above the lines' lower end. For example, a start of 100 with offset_links 60
                ' puts the line at 160, the inside box at 178 and the outside box at 142.
                inside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Left = Zeichne_Start_Linie_Zeitsignale_Schneiden + pt_X_Wert_Anfang + 18
                inside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Top = pt_Y_Wert_mitte - 18
                inside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Left = Zeichne_ende_Linie_Zeitsignale_Schneiden + pt_X_Wert_Anfang - 18
                inside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Top = pt_Y_Wert_mitte - 18
                e.Graphics.DrawLine(Pen_Schneide_Zeitsignal, Zeichne_ende_Linie_Zeitsignale_Schneiden + pt_X_Wert_Anfang, Zeichenbereich_offset_oben, Zeichne_ende_Linie_Zeitsignale_Schneiden + pt_X_Wert_Anfang, pt_Y_Wert_mitte)
                outside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Left = Zeichne_Start_Linie_Zeitsignale_Schneiden + pt_X_Wert_Anfang - 18
                outside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Top = pt_Y_Wert_mitte - 18
                outside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Left = Zeichne_ende_Linie_Zeitsignale_Schneiden + pt_X_Wert_Anfang + 18
                outside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Top = pt_Y_Wert_mitte - 18
            End Using

        Else
            '----zeichnen des ausgwählten Input_Signals-----
            If dBuV_Zeitsignale_Zomm_pdraw = True Then
                ' The zoom rectangle is drawn only while the stored button is "links".
                If maus_knopf_Zeitsignal = "links" Then
                    Using Pen_Priamry As New Pen(Brushes.Black, 3)
                        Pen_Priamry.Width = 2
                        Pen_Priamry.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDot
                        ' Math.Min and Math.Abs normalise the corners so that dragging up or left
                        ' still yields a positive size. For example, a first point of (200,150)
                        ' and a crosshair at (120,90) give a rectangle at (120,90), 80 by 60.
                        e.Graphics.DrawRectangle(Pen_Priamry, Math.Min(dBuV_Zeitsignale_ersterPoint_Zomm.X, pt_Fadenkreuz_dBuV_Zeitdaten.X), Math.Min(dBuV_Zeitsignale_ersterPoint_Zomm.Y, pt_Fadenkreuz_dBuV_Zeitdaten.Y), Math.Abs(pt_Fadenkreuz_dBuV_Zeitdaten.X - dBuV_Zeitsignale_ersterPoint_Zomm.X), Math.Abs(pt_Fadenkreuz_dBuV_Zeitdaten.Y - dBuV_Zeitsignale_ersterPoint_Zomm.Y))
                    End Using
                End If

            Else
                ' The font is created on every paint and disposed on both exit paths of this
                ' branch.
                Font_ = New Font("Arial", 8)
                '----marker_an_wenn---------------------------------------
                If marker_ToolStripMenuItem_dBuV_Zeitsignal.Text = "cursor off" Then
                    '---zeichne die marker  -----dBuV_Zeitsignal
                    If pt_Fadenkreuz_dBuV_Zeitdaten_Marker_Punkte_Array(0) <> Nothing Then
                        If PictureBox_dBuV_Zeitdaten_Marker.Visible = True Then

                        End If

                        ' The loop stops before the last slot, so that slot is never drawn. A
                        ' single-slot array draws nothing even when slot 0 is set.
                        For i As Integer = 0 To UBound(pt_Fadenkreuz_dBuV_Zeitdaten_Marker_Punkte_Array) - 1
                            x = pt_Fadenkreuz_dBuV_Zeitdaten_Marker_Punkte_Array(i).X
                            y = Zeichenbereich_offset_oben
                            ' The measured label width sizes the flag box, plus 10 px padding. The
                            ' labels are numbered from 1, giving M1, M2 and so on.
                            messdaten_Text_breite = CType(e.Graphics.MeasureString("M" & i + 1.ToString, Font_).Width, Integer)
                            ' Each marker is a full-height red line with a flag leaning 20 px up
                            ' and right from the top of the plot, holding its label.
                            e.Graphics.DrawLine(Pens.Red, x, y, x + 20, y - 20)
                            e.Graphics.DrawLine(Pens.Red, x, Zeichenbereich_offset_oben, x, PictureBox_dBuV_Zeitdaten.Height - Zeichenbereich_offset_unten)
                            e.Graphics.DrawRectangle(Pens.Red, x + 20, y - 20, messdaten_Text_breite + 10, 20)
                            e.Graphics.DrawString("M" & i + 1.ToString, Font_, Brushes.Black, x + 25, y - 17)
                        Next

                    End If
                    ' Both values are zeroed so that they hold only this paint's conversion.
                    x_data_fuer_Message = 0
                    y_datas_fuer_Messagei = 0
                    '----zeichne die Cursor Lines
                    If marker_ToolStripMenuItem_dBuV_Zeitsignal.Text <> "cursor on" Then
                        ' The crosshair is drawn only when the draw flag is set and the point lies
                        ' inside the plot rectangle bounded by all four offsets.
                        If draw_dBuV_Zeitdaten = True And pt_Fadenkreuz_dBuV_Zeitdaten.X >= Zeichenbereich_offset_links And pt_Fadenkreuz_dBuV_Zeitdaten.X <= PictureBox_dBuV_Zeitdaten.Width - Zeichenbereich_offset_rechts And pt_Fadenkreuz_dBuV_Zeitdaten.Y >= Zeichenbereich_offset_oben And pt_Fadenkreuz_dBuV_Zeitdaten.Y <= PictureBox_dBuV_Zeitdaten.Height - Zeichenbereich_offset_unten Then
                            '-----nur wenn die daten schon gezeichnet sind---
                            '----zeichne die Crusor_LInes_mit Gelb
                            Using myPen As New System.Drawing.Pen(Brushes.Gold, 1)
                                e.Graphics.DrawLine(myPen, pt_Fadenkreuz_dBuV_Zeitdaten.X, Zeichenbereich_offset_oben, pt_Fadenkreuz_dBuV_Zeitdaten.X, PictureBox_dBuV_Zeitdaten.Height - Zeichenbereich_offset_unten)
                                e.Graphics.DrawLine(myPen, Zeichenbereich_offset_links, pt_Fadenkreuz_dBuV_Zeitdaten.Y, PictureBox_dBuV_Zeitdaten.Width - Zeichenbereich_offset_rechts, pt_Fadenkreuz_dBuV_Zeitdaten.Y)
                            End Using

                            ' This converts the crosshair pixel to axis values using the current x
                            ' and y axis start and end values. The results are read back from the
                            ' last two arguments and printed in the label box.
                            Call Berechne_Markerdaten_aus_pixel_in_Werte(PictureBox_dBuV_Zeitdaten, pt_Fadenkreuz_dBuV_Zeitdaten.X, pt_Fadenkreuz_dBuV_Zeitdaten.Y, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, False, False, x_Achse_Start_Wert_dBuV_Zeit, x_Achse_Ende_Wert_dBuV_Zeit, y_Achse_Start_Wert_Mag_dBuV_Zeit, y_Achse_Ende_Wert_Mag_dBuV_Zeit, x_data_fuer_Message, y_datas_fuer_Messagei)
                            Dim x_data_fuer_messagei_breite As Integer
                            Dim y_datas_fuer_Message_breite As Integer
                            ' Both values are measured so that the box can be sized to the wider
                            ' text line.
                            x_data_fuer_messagei_breite = CType(e.Graphics.MeasureString(wandle_Zahl_in_m_u_n_p_neu(x_data_fuer_Message), Font_).Width, Integer)
                            y_datas_fuer_Message_breite = CType(e.Graphics.MeasureString(wandle_Zahl_in_m_u_n_p_neu(y_datas_fuer_Messagei), Font_).Width, Integer)
                            If x_data_fuer_messagei_breite > y_datas_fuer_Message_breite Then
                                y_datas_fuer_Message_breite = x_data_fuer_messagei_breite
                            End If
                            If x_data_fuer_messagei_breite > y_datas_fuer_Message_breite Then
                                y_datas_fuer_Message_breite = x_data_fuer_messagei_breite
                            End If
                            ' The label box is 30 px tall, placed 40 px up and right of the
                            ' crosshair, with a red leader line back to it. The two values print
                            ' 12 px apart inside the box.
                            e.Graphics.FillRectangle(Brushes.White, pt_Fadenkreuz_dBuV_Zeitdaten.X + 40, pt_Fadenkreuz_dBuV_Zeitdaten.Y - 40, y_datas_fuer_Message_breite + 10, 30)
                            e.Graphics.DrawLine(Pens.Red, pt_Fadenkreuz_dBuV_Zeitdaten.X, pt_Fadenkreuz_dBuV_Zeitdaten.Y, pt_Fadenkreuz_dBuV_Zeitdaten.X + 40, pt_Fadenkreuz_dBuV_Zeitdaten.Y - 40)
                            e.Graphics.DrawRectangle(Pens.Red, pt_Fadenkreuz_dBuV_Zeitdaten.X + 40, pt_Fadenkreuz_dBuV_Zeitdaten.Y - 40, y_datas_fuer_Message_breite + 10, 30)
                            e.Graphics.DrawString(wandle_Zahl_in_m_u_n_p_neu(x_data_fuer_Message), Font_, Brushes.Black, pt_Fadenkreuz_dBuV_Zeitdaten.X + 45, pt_Fadenkreuz_dBuV_Zeitdaten.Y - 37)
                            e.Graphics.DrawString(wandle_Zahl_in_m_u_n_p_neu(y_datas_fuer_Messagei), Font_, Brushes.Black, pt_Fadenkreuz_dBuV_Zeitdaten.X + 45, pt_Fadenkreuz_dBuV_Zeitdaten.Y - 25)

                        End If
                        Font_.Dispose()
                        ' Exiting here skips the shared Dispose further down, so the font is
                        ' disposed exactly once on this path.
                        Exit Sub
                    End If

                Else
                    '***********x*********************
                    '----marker_aus_wenn---------------------------------------
                    '***********x*********************
                    '----zeichne die marker  -----dBuV_Zeitsignal
                    If pt_Fadenkreuz_dBuV_Zeitdaten_Marker_Punkte_Array(0) <> Nothing Then
                        ' With cursor mode off, markers that are already placed are still drawn,
                        ' but no crosshair is drawn.
                        If PictureBox_dBuV_Zeitdaten_Marker.Visible = True Then

                        End If

                        For i As Integer = 0 To UBound(pt_Fadenkreuz_dBuV_Zeitdaten_Marker_Punkte_Array) - 1
                            x = pt_Fadenkreuz_dBuV_Zeitdaten_Marker_Punkte_Array(i).X
                            y = Zeichenbereich_offset_oben
                            messdaten_Text_breite = CType(e.Graphics.MeasureString("M" & i + 1.ToString, Font_).Width, Integer)
                            e.Graphics.DrawLine(Pens.Red, x, y, x + 20, y - 20)
                            e.Graphics.DrawLine(Pens.Red, x, Zeichenbereich_offset_oben, x, PictureBox_dBuV_Zeitdaten.Height - Zeichenbereich_offset_unten)
                            e.Graphics.DrawRectangle(Pens.Red, x + 20, y - 20, messdaten_Text_breite + 10, 20)
                            e.Graphics.DrawString("M" & i + 1.ToString, Font_, Brushes.Black, x + 25, y - 17)
                        Next

                    End If
                End If
                ' Disposes the font for the marker-only path and for the cursor path when it does
                ' not exit early.
                Font_.Dispose()

            End If

        End If

    End Sub

    Private Sub PictureBox_dBuV_Zeitdaten_Legende_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_dBuV_Zeitdaten_Legende.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Records the box's start location and the screen point where it was grabbed.
            ' MouseMove then offsets the box by the mouse's movement since that point.
            nStartPos = PictureBox_dBuV_Zeitdaten_Legende.Location
            nDragPos = PictureBox_dBuV_Zeitdaten_Legende.PointToScreen(New Point(e.X, e.Y))
        End If
    End Sub
    Private Sub PictureBox_dBuV_Zeitdaten_Legende_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_dBuV_Zeitdaten_Legende.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim nCurrentPos As Point = PictureBox_dBuV_Zeitdaten_Legende.PointToScreen(New Point(e.X, e.Y))
            ' For example, a start of (100,50), a press at screen (400,300) and a move to
            ' (410,295) give a new location of (110,45).
            PictureBox_dBuV_Zeitdaten_Legende.Location = New Point(nStartPos.X + nCurrentPos.X - nDragPos.X, nStartPos.Y + nCurrentPos.Y - nDragPos.Y)
        End If

    End Sub


    Private Sub PictureBox_dBuV_Zeitdaten_Marker_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_dBuV_Zeitdaten_Marker.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' This uses the same drag scheme and shared fields as the legend.
            nStartPos = PictureBox_dBuV_Zeitdaten_Marker.Location
            nDragPos = PictureBox_dBuV_Zeitdaten_Marker.PointToScreen(New Point(e.X, e.Y))
        End If
    End Sub
    Private Sub PictureBox_dBuV_Zeitdaten_Marker_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_dBuV_Zeitdaten_Marker.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim nCurrentPos As Point = PictureBox_dBuV_Zeitdaten_Marker.PointToScreen(New Point(e.X, e.Y))
            PictureBox_dBuV_Zeitdaten_Marker.Location = New Point(nStartPos.X + nCurrentPos.X - nDragPos.X, nStartPos.Y + nCurrentPos.Y - nDragPos.Y)
        End If
    End Sub

    Private Sub delete_all_marker_ToolStripMenuItem_dBuV_Zeitsignal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles delete_all_marker_ToolStripMenuItem_dBuV_Zeitsignal.Click
        ' Resets all markers. One empty marker slot stays, and the converted-value array keeps two
        ' zeroed cells.
        ReDim pt_Fadenkreuz_dBuV_Zeitdaten_Marker_Punkte_Array(0)
        '-----bohne
        ReDim pt_Fadenkreuz_dBuV_Zeitdaten_Cursor_in_Daten_Werte_umgewandelt_Array(1, 0, 0)
        pt_Fadenkreuz_dBuV_Zeitdaten_Cursor_in_Daten_Werte_umgewandelt_Array(0, 0, 0) = 0
        pt_Fadenkreuz_dBuV_Zeitdaten_Cursor_in_Daten_Werte_umgewandelt_Array(1, 0, 0) = 0

        pt_Fadenkreuz_dBuV_Zeitdaten_Marker_Punkte_Array(0) = Nothing
        '-----------------------------------------------
        PictureBox_dBuV_Zeitdaten_Marker.Visible = False
        ' Refresh repaints at once, so the removed markers disappear before the handler returns.
        PictureBox_dBuV_Zeitdaten.Refresh()
    End Sub

    Private Sub autoscale_x_ToolStripMenuItem_dBuV_Zeitsignal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles autoscale_x_ToolStripMenuItem_dBuV_Zeitsignal.Click
        ' "x" rescales only the time axis, and "y" only the amplitude axis.
        dBuV_Autoscale_Zeit("x")
    End Sub

    Private Sub autoscale_y_ToolStripMenuItem_dBuV_Zeitsignal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles autoscale_y_ToolStripMenuItem_dBuV_Zeitsignal.Click
        dBuV_Autoscale_Zeit("y")
    End Sub

    Public Sub dBuV_Autoscale_Zeit(ByVal was_zoom As String)

        ' Autoscale leaves cursor mode and clears every marker and converted value, the same way
        ' the delete handler does, before rescaling.
        marker_ToolStripMenuItem_dBuV_Zeitsignal.Text = "cursor on"
        ReDim pt_Fadenkreuz_dBuV_Zeitdaten_Marker_Punkte_Array(0)
        '-----bohne

        ReDim pt_Fadenkreuz_dBuV_Zeitdaten_Cursor_in_Daten_Werte_umgewandelt_Array(1, 0, 0)
        pt_Fadenkreuz_dBuV_Zeitdaten_Cursor_in_Daten_Werte_umgewandelt_Array(0, 0, 0) = 0
        pt_Fadenkreuz_dBuV_Zeitdaten_Cursor_in_Daten_Werte_umgewandelt_Array(1, 0, 0) = 0

        pt_Fadenkreuz_dBuV_Zeitdaten_Marker_Punkte_Array(0) = Nothing
        '-----------------------------------------------
        PictureBox_dBuV_Zeitdaten_Marker.Visible = False
        PictureBox_dBuV_Zeitdaten.Refresh()


        '---X asche neu einlsen----
        '----durchsuche alle Node ob es einen mit Hintergrund ist---------

        Dim selektierter_Node() As My_dBuV_Node
        ' Highlighted child nodes of the first root are appended by writing into the last slot and
        ' then growing the array by one. The array therefore always ends with an empty slot, which
        ' the later loops skip by stopping at UBound minus 1. For example, two nodes give UBound
        ' 2, and the loops run over 0 and 1.
        ReDim selektierter_Node(0)

        For Each node As My_dBuV_Node In TreeView_dBuV.Nodes(0).Nodes
            If node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                selektierter_Node(UBound(selektierter_Node)) = node
                ReDim Preserve selektierter_Node(UBound(selektierter_Node) + 1)
            End If
        Next
        ' With no highlighted node, the handler leaves the axes and the chart as they are after
        ' the marker reset.
        If selektierter_Node(0) Is Nothing Then Exit Sub
        ' Starting at -1 means that when every end time is zero or negative, the result stays at
        ' or below zero, and the error branch below catches it.
        Dim max_zeit_i As Double = -1
        For i As Integer = 0 To UBound(selektierter_Node) - 1
            ' Each node's end time is the last entry of its x data. The axis maximum is the
            ' largest of these end times.
            Dim End_Zeit_i As Decimal = selektierter_Node(i).x_data_Node(UBound(selektierter_Node(i).x_data_Node))
            If max_zeit_i < CType(End_Zeit_i, Double) Then
                max_zeit_i = End_Zeit_i
            End If
        Next

        '----Ymaxschleife
        Dim y_max_value As Double = -1.0E+21
        ' The extremes start at plus and minus 1e21 so that any real node value replaces them.
        Dim y_min_value As Double = 1.0E+21
        For i As Integer = 0 To UBound(selektierter_Node) - 1
            If selektierter_Node(i).y1_max_data_Node > y_max_value Then
                y_max_value = selektierter_Node(i).y1_max_data_Node
            End If
            If selektierter_Node(i).y1_min_data_Node < y_min_value Then
                y_min_value = selektierter_Node(i).y1_min_data_Node
            End If
        Next


        ' A flat or inverted range would leave no axis height, so the minimum is pulled to a tenth
        ' of a positive maximum, or 1 below a maximum that is zero or negative. For example,
        ' 40 dBµV on both sides gives 4 to 40.
        If my_round(y_min_value, "auf", 1) >= my_round(y_max_value, "auf", 1) Then
            If y_max_value > 0 Then
                y_min_value = y_max_value / 10
            Else
                y_min_value = y_max_value - 1
            End If

        End If


        '-----bohne
        If max_zeit_i <= 0 Then
            ' A maximum of 1 keeps the time axis wide enough to draw. The error message is shown,
            ' but scaling still continues.
            max_zeit_i = 1

            MessageBox.Show("error in max Zeit data ", "", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If
        ' Each mode writes only its own text boxes: "xy" writes all four, "x" the two time boxes,
        ' and "y" the two amplitude boxes. Any other value writes none, but the chart is still
        ' redrawn.
        If was_zoom = "xy" Then
            '-------------------
            TextBox_dBuV_Zeit_min.Text = "0"
            ' The time axis always starts at 0 and ends at the largest end time, rounded to 8
            ' decimals away from zero. For example, 0.0123456789 becomes 0.01234568.
            TextBox_dBuV_Zeit_max.Text = Math.Round(max_zeit_i, 8, MidpointRounding.AwayFromZero).ToString
            ' The minimum is rounded with "ab" and the maximum with "auf", so the limits bracket
            ' the data's extremes.
            TextBox_dBuV_Zeit_Amplitue_min.Text = my_round(y_min_value, "ab", 1).ToString
            TextBox_dBuV_Zeit_Amplitue_max.Text = my_round(y_max_value, "auf", 1).ToString
        End If
        If was_zoom = "x" Then
            '-------------------
            TextBox_dBuV_Zeit_min.Text = "0"
            TextBox_dBuV_Zeit_max.Text = Math.Round(max_zeit_i, 8, MidpointRounding.AwayFromZero).ToString
        End If
        If was_zoom = "y" Then
            TextBox_dBuV_Zeit_Amplitue_min.Text = my_round(y_min_value, "ab", 1).ToString
            TextBox_dBuV_Zeit_Amplitue_max.Text = my_round(y_max_value, "auf", 1).ToString
        End If


        '----neu zeichnen----
        Dim Selektierter_Node_Name As String = ""
        ' The current node's text, or an empty string when there is none, is passed to the redraw
        ' together with the new axis limits.
        If Not IsNothing(aktueller_Node) Then
            Selektierter_Node_Name = aktueller_Node.Text
        End If

        alle_Selektierten_Zeitsignale_darstellen_dBuV(PictureBox_dBuV_Zeitdaten, Selektierter_Node_Name)
        '-------------------------

    End Sub

    Private Sub autoscale_x_y_ToolStripMenuItem_dBuV_Zeitsignal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles autoscale_x_y_ToolStripMenuItem_dBuV_Zeitsignal.Click
        dBuV_Autoscale_Zeit("xy")
    End Sub

    Private Sub ShowDataPointsToolStripMenuItem_dBuV_Zeitsignal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowDataPointsToolStripMenuItem_dBuV_Zeitsignal.Click
        ' The menu label itself holds the state. Any text other than "data points on" becomes
        ' "data points on", and the chart is redrawn afterwards.
        If ShowDataPointsToolStripMenuItem_dBuV_Zeitsignal.Text = "data points on" Then
            ShowDataPointsToolStripMenuItem_dBuV_Zeitsignal.Text = "data points off"
        Else
            ShowDataPointsToolStripMenuItem_dBuV_Zeitsignal.Text = "data points on"
        End If

        Dim Selektierter_Node_Name As String = ""
        If Not IsNothing(aktueller_Node) Then
            Selektierter_Node_Name = aktueller_Node.Text
        End If

        alle_Selektierten_Zeitsignale_darstellen_dBuV(PictureBox_dBuV_Zeitdaten, Selektierter_Node_Name)
    End Sub


    Private Sub marker_ToolStripMenuItem_dBuV_Zeitsignal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles marker_ToolStripMenuItem_dBuV_Zeitsignal.Click

        ' "cursor on" means cursor mode is currently off, so this click turns it on. Old markers
        ' are cleared first.
        If marker_ToolStripMenuItem_dBuV_Zeitsignal.Text = "cursor on" Then
            '-----Reset---------------------------------------------
            ReDim pt_Fadenkreuz_dBuV_Zeitdaten_Marker_Punkte_Array(0)

            ReDim pt_Fadenkreuz_dBuV_Zeitdaten_Cursor_in_Daten_Werte_umgewandelt_Array(1, 0, 0)
            pt_Fadenkreuz_dBuV_Zeitdaten_Cursor_in_Daten_Werte_umgewandelt_Array(0, 0, 0) = 0
            pt_Fadenkreuz_dBuV_Zeitdaten_Cursor_in_Daten_Werte_umgewandelt_Array(1, 0, 0) = 0

            pt_Fadenkreuz_dBuV_Zeitdaten_Marker_Punkte_Array(0) = Nothing

            PictureBox_dBuV_Zeitdaten_Marker.Visible = False

            PictureBox_dBuV_Zeitdaten.Refresh()


            Dim selektierter_Node() As TreeNode
            ReDim selektierter_Node(0)

            If Not TreeView_dBuV.SelectedNode Is Nothing Then

                ' InStr returns a position, and any nonzero position counts as True. A selected
                ' node whose Name contains "Hauptknoten" therefore takes every child of the first
                ' root, not only the highlighted ones.
                If InStr(TreeView_dBuV.SelectedNode.Name, "Hauptknoten") Then
                    For Each node As TreeNode In TreeView_dBuV.Nodes(0).Nodes
                        selektierter_Node(UBound(selektierter_Node)) = node
                        ReDim Preserve selektierter_Node(UBound(selektierter_Node) + 1)
                    Next
                Else
                    For Each node As TreeNode In TreeView_dBuV.Nodes(0).Nodes
                        If node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                            selektierter_Node(UBound(selektierter_Node)) = node
                            ReDim Preserve selektierter_Node(UBound(selektierter_Node) + 1)
                        End If
                    Next
                End If

            End If

            ' With nothing selected, the handler falls back to the highlighted children. An empty
            ' tree exits before Nodes(0) is indexed.
            If TreeView_dBuV.SelectedNode Is Nothing Then
                '----keine Markierung jetzt wählen wir einfach den ersten an---von ganz links ans

                If TreeView_dBuV.Nodes.Count = 0 Then Exit Sub

                For Each node As TreeNode In TreeView_dBuV.Nodes(0).Nodes
                    If node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                        selektierter_Node(UBound(selektierter_Node)) = node
                        ReDim Preserve selektierter_Node(UBound(selektierter_Node) + 1)
                    End If
                Next
            End If

            ' When no node was collected, the handler exits while the label still reads "cursor
            ' on", so cursor mode is not entered.
            If selektierter_Node(0) Is Nothing Then Exit Sub
            ' The array is sized with one second-index slot per collected node, skipping the
            ' trailing empty slot. For example, three nodes give UBound 3 and dimensions (2, 2,
            ' 0).
            ReDim pt_Fadenkreuz_dBuV_Zeitdaten_Cursor_in_Daten_Werte_umgewandelt_Array(2, UBound(selektierter_Node) - 1, 0)


            marker_ToolStripMenuItem_dBuV_Zeitsignal.Text = "cursor off"
        Else
            ' Turning the cursor off re-enables the tree view but keeps the placed markers. Paint
            ' still draws them in its marker-only branch.
            TreeView_dBuV.Enabled = True
            marker_ToolStripMenuItem_dBuV_Zeitsignal.Text = "cursor on"
        End If

        ' Invalidate queues a repaint, so Paint draws or drops the crosshair according to the new
        ' label.
        PictureBox_dBuV_Zeitdaten.Invalidate()
    End Sub
End Class
