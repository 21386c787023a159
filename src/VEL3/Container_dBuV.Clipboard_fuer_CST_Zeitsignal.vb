' Copies exactly one highlighted time signal to the clipboard as CST XY Data Exchange Format V2
' text. The handler counts the first root node's direct children whose BackColor marks them as
' selected. If none or several are marked, it posts a warning through Meine_Nachricht_dBuV. If
' exactly one is marked, it builds a fixed header and one tab-separated x/y line per sample in
' Text_Box_tmp, then hands the whole text to the clipboard in one call. Label1_dBuV,
' ProgressBar1_dBuV and start and end messages report progress along the way.
Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    Private Sub CopyDataToClipboardForCSTToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CopyDataToClipboardForCSTToolStripMenuItem.Click

        Dim count As Integer = 0
        Dim ausgewählter_Knoten(0) As My_dBuV_Node
        ' Selection is recognised only by background colour, and only direct children of the first
        ' root node are checked, so nodes deeper in the tree are never counted.
        For Each Knoten As My_dBuV_Node In Me.TreeView_dBuV.Nodes.Item(0).Nodes
            If Knoten.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                count = count + 1
            End If
        Next
        ' With nothing selected the message list is cleared first, so this warning is posted into
        ' an empty list.
        If count = 0 Then
            Nachrichten_ListView_dBuV.Items.Clear()
            Me.Nachricht_short_text_dBuv = "no time signal selected.."
            Me.Nachricht_full_text_dBuv = "no time signal selected.."
            Me.Nachricht_symbol_dBuv = 5
            Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Exit Sub
        End If

        If count = 1 Then
            For Each Knoten As My_dBuV_Node In Me.TreeView_dBuV.Nodes.Item(0).Nodes
                If Knoten.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                    ' UBound of the one-element array is 0, so the matching node always lands in
                    ' slot 0, which every later line reads.
                    ausgewählter_Knoten(UBound(ausgewählter_Knoten)) = Knoten
                    Exit For
                End If
            Next
            Text_Box_tmp.Clear()

            Text_Box_tmp.AppendText("CST XY Data Exchange Format V2" & Chr(13) + Chr(10))
            Text_Box_tmp.AppendText("" & Chr(13) + Chr(10))
            Text_Box_tmp.AppendText("Title    = TD Voltages" & Chr(13) + Chr(10))
            Text_Box_tmp.AppendText("Xlabel   = Time / s" & Chr(13) + Chr(10))
            Text_Box_tmp.AppendText("Ylabel   = Voltage / V" & Chr(13) + Chr(10))
            Text_Box_tmp.AppendText("" & Chr(13) + Chr(10))

            Text_Box_tmp.AppendText("Curvelabel          = " & ausgewählter_Knoten(0).Text & Chr(13) + Chr(10))
            Text_Box_tmp.AppendText("Filename            = ^s" & ausgewählter_Knoten(0).Text & ".sig" & Chr(13) + Chr(10))
            ' Npoints is the element count of the x array, e.g. UBound 999 gives 1000. The sample
            ' loop below writes exactly that many lines and reads y1_data_Node at the same
            ' indices, so y1 must be at least as long as x.
            Text_Box_tmp.AppendText("Npoints             = " & (UBound(ausgewählter_Knoten(0).x_data_Node) + 1) & Chr(13) + Chr(10))
            Text_Box_tmp.AppendText("Type                = 8" & Chr(13) + Chr(10))
            Text_Box_tmp.AppendText("Subtype             = 7" & Chr(13) + Chr(10))
            Text_Box_tmp.AppendText("Result type         = real:cartesian" & Chr(13) + Chr(10))
            Text_Box_tmp.AppendText("View type           = Cartesian" & Chr(13) + Chr(10))
            Text_Box_tmp.AppendText("Plot type           = Real" & Chr(13) + Chr(10))
            Text_Box_tmp.AppendText("Data/Title          = TD Voltages" & Chr(13) + Chr(10))
            Text_Box_tmp.AppendText("X/Label             = Time" & Chr(13) + Chr(10))
            Text_Box_tmp.AppendText("X/Unit              = s" & Chr(13) + Chr(10))
            Text_Box_tmp.AppendText("Y/Label             = Voltage" & Chr(13) + Chr(10))
            Text_Box_tmp.AppendText("Y/Unit              = V" & Chr(13) + Chr(10))
            Text_Box_tmp.AppendText("Plot/wrapHeuristics = 0" & Chr(13) + Chr(10))
            Text_Box_tmp.AppendText("" & Chr(13) + Chr(10))

            Nachrichten_ListView_dBuV.Items.Clear()
            Me.Nachricht_short_text_dBuv = "copy time signal to clipboad, start...."
            Me.Nachricht_full_text_dBuv = Me.Nachricht_short_text_dBuv
            Me.Nachricht_symbol_dBuv = 2
            Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

            Label1_dBuV.Visible = True
            ProgressBar1_dBuV.Minimum = 0
            ' The maximum is UBound plus 10 while the loop sets Value only up to UBound, so Value
            ' stays within range and the bar never fills completely.
            ProgressBar1_dBuV.Maximum = UBound(ausgewählter_Knoten(0).x_data_Node) + 10
            ProgressBar1_dBuV.Value = 0
            ProgressBar1_dBuV.Visible = True
            Label1_dBuV.Refresh()
            ' The refreshes, short sleeps and DoEvents let the label and bar paint before the
            ' sample loop, which itself does not pump messages.
            Threading.Thread.Sleep(20)
            Label1_dBuV.Refresh()
            ProgressBar1_dBuV.Refresh()
            Threading.Thread.Sleep(20)
            My.Application.DoEvents()

            For n = 0 To UBound(ausgewählter_Knoten(0).x_data_Node)
                Text_Box_tmp.AppendText(ausgewählter_Knoten(0).x_data_Node(n) & Chr(9) & ausgewählter_Knoten(0).y1_data_Node(n) & Chr(13) & Chr(10))
                ProgressBar1_dBuV.Value = n
            Next
            ' The clipboard receives the fully assembled text, header and samples together, in one
            ' call.
            Clipboard.Clear()
            Clipboard.SetText(Text_Box_tmp.Text)
            Threading.Thread.Sleep(20)
            Label1_dBuV.Text = "copy data to clip board, end..."
            Threading.Thread.Sleep(200)
            Label1_dBuV.Visible = False
            ProgressBar1_dBuV.Visible = False

            Me.Nachricht_short_text_dBuv = "copy time signal to clipboad, end...."
            Me.Nachricht_full_text_dBuv = Me.Nachricht_short_text_dBuv
            Me.Nachricht_symbol_dBuv = 2
            Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)


            Exit Sub
        End If

        ' Reached only when two or more nodes are marked; unlike the empty case, the message list
        ' is not cleared before this call.
        Me.Nachricht_short_text_dBuv = "please select one time signal.. !"
        Me.Nachricht_full_text_dBuv = Me.Nachricht_short_text_dBuv
        Me.Nachricht_symbol_dBuv = 5
        Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

    End Sub

    ''' <summary>
    ''' Holds four Int32 edges in left, top, right, bottom order; a VB Structure is laid out
    ''' sequentially by default, so this order matches the Win32 RECT when marshalled.
    ''' </summary>
    Private Structure RECT

        Public left As Int32
        Public top As Int32
        Public right As Int32
        Public bottom As Int32
    End Structure

End Class
