' Writes SPICE-style subcircuit library files that rebuild a measured spectrum as a chain of
' voltage sources, one for each entry of the node object's x_data_Node array. Each method creates
' or overwrites path & filename & ".lib" and writes a comment header. It then writes a .subckt
' with ports 1 and 2, whose sources run in series through internal nodes 10, 11 and so on, and
' closes the file. Amplitudes come from y1_data_Node in dBuV and frequencies from x_data_Node
' scaled by 1e6. Phases come from y2_data_Node or a fixed value, depending on the variant. The
' three methods differ in how they treat phase, the avg flag and a single-entry array.
Imports System.Math
Imports System.IO
Imports VEL3.DLL_import

Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    Public Sub diskrete_Spannungsquellen_Freq_MAG_Phase_LIB_file_erstellen_old(ByVal path As String, ByVal filename As String, ByVal SignalFrequenz_Array As My_dBuV_Node)
        ' The parts are simply joined, so path must already end with a directory separator.
        Dim Filepath As String = path & filename & ".lib"

        ' FileMode.Create replaces an existing file of the same name, and FileShare.Read lets
        ' other readers open it while it is being written.
        Dim fs As New FileStream(Filepath, FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
        Dim sw As StreamWriter = New StreamWriter(fs)
        Dim i As Integer

        sw.WriteLine("*******from VEL3")
        sw.WriteLine("*******" & DateTime.Now)
        sw.WriteLine("*******")
        ' UBound + 1 is the number of source lines the loop can write, since it runs once per
        ' entry.
        sw.WriteLine("*******voltage source : " & UBound(SignalFrequenz_Array.x_data_Node, 1) + 1)
        sw.WriteLine("*******")
        sw.WriteLine("*******voltage source format : Vx node1 node2 SINE(<DC offset> <amp> <Freq> <t delay> <Theta> <phase>)")

        ' Ports 1 and 2 are the subcircuit terminals, and every source line sits in one series
        ' chain between them.
        sw.WriteLine(".subckt " & filename & " 1 2")
        ' Three entries give V1 1 10, V2 10 11 and V3 11 2, so each source starts on the node
        ' where the previous one ended.
        For i = 0 To UBound(SignalFrequenz_Array.x_data_Node)
            Select Case i
                Case 0
                    ' When the avg flag is set, no branch writes a source line, so the subcircuit
                    ' is empty.
                    If SignalFrequenz_Array.y2_data_Node_AVG_Phase <> "avg" Then

                        ' A zero frequency becomes a DC source whose value is the plain
                        ' dBuV-to-volt conversion, without the Sqrt(2) factor.
                        If SignalFrequenz_Array.x_data_Node(i) * 1000000.0 = 0 Then

                            sw.WriteLine("V" & i + 1 & " 1 " & 10 + i & " " & 0.000001 * 10 ^ (CDbl(SignalFrequenz_Array.y1_data_Node(i)) / 20))

                        ElseIf SignalFrequenz_Array.x_data_Node(i) = 0.000000000001 Then '0.000001 ^ 2 sind f?r correkte Zweitopkopplung

                            ' This exact frequency gets a source with zero amplitude and zero
                            ' phase, so it adds no signal but still holds its place in the chain.
                            sw.WriteLine("V" & i + 1 & " 1 " & 10 + i & " SINE(0 0 " & SignalFrequenz_Array.x_data_Node(i) * 1000000.0 & " 0 0 0" & ")")

                        Else

                            ' For example, 60 dBuV gives 1e-6 * 10^(60/20) = 1e-3 V, and times
                            ' Sqrt(2) that is about 1.414e-3. The written phase is the stored
                            ' value plus 90, so 30 becomes 120.
                            sw.WriteLine("V" & i + 1 & " 1 " & 10 + i & " SINE(0 " & (Sqrt(2) * 0.000001 * 10 ^ (CDbl(SignalFrequenz_Array.y1_data_Node(i)) / 20)) & " " & SignalFrequenz_Array.x_data_Node(i) * 1000000.0 & " 0 0 " & SignalFrequenz_Array.y2_data_Node(i) + 90 & ")") ' Sqrt(2) f?r AVG Traceee kein Sqrt(2)

                        End If

                    End If

                Case UBound(SignalFrequenz_Array.x_data_Node, 1)

                    If SignalFrequenz_Array.y2_data_Node_AVG_Phase <> "avg" Then

                        ' The last source closes the chain on port 2.
                        sw.WriteLine("V" & i + 1 & " " & 10 + (i - 1) & " 2 SINE(0 " & (Sqrt(2) * 0.000001 * 10 ^ (CDbl(SignalFrequenz_Array.y1_data_Node(i)) / 20)) & " " & SignalFrequenz_Array.x_data_Node(i) * 1000000.0 & " 0 0 " & SignalFrequenz_Array.y2_data_Node(i) + 90 & ")") ' Sqrt(2) f?r AVG Traceee kein Sqrt(2)

                    End If

                Case Else

                    If SignalFrequenz_Array.y2_data_Node_AVG_Phase <> "avg" Then

                        ' Middle sources link node 10+(i-1) to node 10+i.
                        sw.WriteLine("V" & i + 1 & " " & 10 + (i - 1) & " " & 10 + i & " SINE(0 " & (Sqrt(2) * 0.000001 * 10 ^ (CDbl(SignalFrequenz_Array.y1_data_Node(i)) / 20)) & " " & SignalFrequenz_Array.x_data_Node(i) * 1000000.0 & " 0 0 " & SignalFrequenz_Array.y2_data_Node(i) + 90 & ")") ' Sqrt(2) f?r AVG Traceee kein Sqrt(2)

                    End If

            End Select
        Next

        sw.WriteLine(".ends")

        ' Closing the writer flushes its buffered lines into the file.
        sw.Close()
        fs.Close()
        sw.Dispose()
        fs.Dispose()
    End Sub
    ''' <summary>
    ''' Builds the same chain as the method above, but without the avg check, so every entry yields
    ''' a source line.
    ''' </summary>
    Public Sub diskrete_Spannungsquellen_Freq_MAG_Phase_LIB_file_erstellen(ByVal path As String, ByVal filename As String, ByVal SignalFrequenz_Array As My_dBuV_Node)
        Dim Filepath As String = path & filename & ".lib"

        Dim fs As New FileStream(Filepath, FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
        Dim sw As StreamWriter = New StreamWriter(fs)
        Dim i As Integer

        sw.WriteLine("*******from VEL3 peak export with phase")
        sw.WriteLine("*******" & DateTime.Now)
        sw.WriteLine("*******")
        sw.WriteLine("*******voltage source : " & UBound(SignalFrequenz_Array.x_data_Node, 1) + 1)
        sw.WriteLine("*******")
        sw.WriteLine("*******voltage source format : Vx node1 node2 SINE(<DC offset> <amp> <Freq> <t delay> <Theta> <phase>)")

        sw.WriteLine(".subckt " & filename & " 1 2")
        For i = 0 To UBound(SignalFrequenz_Array.x_data_Node)
            Select Case i
                Case 0

                    If SignalFrequenz_Array.x_data_Node(i) * 1000000.0 = 0 Then

                        ' The If picks port 2 when the array holds one entry, so a single source
                        ' spans the whole subcircuit instead of ending on node 10.
                        sw.WriteLine("V" & i + 1 & " 1 " & If(i = UBound(SignalFrequenz_Array.x_data_Node), 2, 10 + i) & " " & 0.000001 * 10 ^ (CDbl(SignalFrequenz_Array.y1_data_Node(i)) / 20))

                    ElseIf SignalFrequenz_Array.x_data_Node(i) = 0.000000000001 Then '0.000001 ^ 2 sind f?r correkte Zweitopkopplung

                        sw.WriteLine("V" & i + 1 & " 1 " & If(i = UBound(SignalFrequenz_Array.x_data_Node), 2, 10 + i) & " SINE(0 0 " & SignalFrequenz_Array.x_data_Node(i) * 1000000.0 & " 0 0 0" & ")")

                    Else

                        sw.WriteLine("V" & i + 1 & " 1 " & If(i = UBound(SignalFrequenz_Array.x_data_Node), 2, 10 + i) & " SINE(0 " & (Sqrt(2) * 0.000001 * 10 ^ (CDbl(SignalFrequenz_Array.y1_data_Node(i)) / 20)) & " " & SignalFrequenz_Array.x_data_Node(i) * 1000000.0 & " 0 0 " & SignalFrequenz_Array.y2_data_Node(i) + 90 & ")") ' Sqrt(2) f?r AVG Traceee kein Sqrt(2)

                    End If
                ' Select Case takes the first match, so with a single entry the Case 0 branch runs
                ' and this one is skipped.
                Case UBound(SignalFrequenz_Array.x_data_Node, 1)

                    sw.WriteLine("V" & i + 1 & " " & 10 + (i - 1) & " 2 SINE(0 " & (Sqrt(2) * 0.000001 * 10 ^ (CDbl(SignalFrequenz_Array.y1_data_Node(i)) / 20)) & " " & SignalFrequenz_Array.x_data_Node(i) * 1000000.0 & " 0 0 " & SignalFrequenz_Array.y2_data_Node(i) + 90 & ")") ' Sqrt(2) f?r AVG Traceee kein Sqrt(2)

                Case Else

                    sw.WriteLine("V" & i + 1 & " " & 10 + (i - 1) & " " & 10 + i & " SINE(0 " & (Sqrt(2) * 0.000001 * 10 ^ (CDbl(SignalFrequenz_Array.y1_data_Node(i)) / 20)) & " " & SignalFrequenz_Array.x_data_Node(i) * 1000000.0 & " 0 0 " & SignalFrequenz_Array.y2_data_Node(i) + 90 & ")") ' Sqrt(2) f?r AVG Traceee kein Sqrt(2)

            End Select
        Next

        sw.WriteLine(".ends")

        sw.Close()
        fs.Close()
        sw.Dispose()
        fs.Dispose()
    End Sub
    ''' <summary>
    ''' Works like the phase export, but every sine gets a fixed phase, and the first entry has no
    ''' zero-amplitude case.
    ''' </summary>
    Public Sub diskrete_Spannungsquellen_Freq_MAG_Phase_LIB_file_erstellen_peak_werte_ohne_Phase(ByVal path As String, ByVal filename As String, ByVal SignalFrequenz_Array As My_dBuV_Node)
        Dim Filepath As String = path & filename & ".lib"

        Dim fs As New FileStream(Filepath, FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
        Dim sw As StreamWriter = New StreamWriter(fs)
        Dim i As Integer

        sw.WriteLine("*******from VEL3 peak export without phase")
        sw.WriteLine("*******" & DateTime.Now)
        sw.WriteLine("*******")
        sw.WriteLine("*******voltage source : " & UBound(SignalFrequenz_Array.x_data_Node, 1) + 1)
        sw.WriteLine("*******")
        sw.WriteLine("*******voltage source format : Vx node1 node2 SINE(<DC offset> <amp> <Freq> <t delay> <Theta> <phase>)")

        sw.WriteLine(".subckt " & filename & " 1 2")
        For i = 0 To UBound(SignalFrequenz_Array.x_data_Node)
            Select Case i
                Case 0

                    ' Only a first entry with zero frequency becomes a DC source; any other first
                    ' entry, including 1e-12, is written as a full-amplitude sine.
                    If SignalFrequenz_Array.x_data_Node(i) * 1000000.0 = 0 Then

                        sw.WriteLine("V" & i + 1 & " 1 " & If(i = UBound(SignalFrequenz_Array.x_data_Node), 2, 10 + i) & " " & 0.000001 * 10 ^ (CDbl(SignalFrequenz_Array.y1_data_Node(i)) / 20))

                    Else

                        ' "0" + 90 is evaluated as the number 90, so every sine is written with
                        ' phase 90 whatever y2_data_Node holds.
                        sw.WriteLine("V" & i + 1 & " 1 " & If(i = UBound(SignalFrequenz_Array.x_data_Node), 2, 10 + i) & " SINE(0 " & (Sqrt(2) * 0.000001 * 10 ^ (CDbl(SignalFrequenz_Array.y1_data_Node(i)) / 20)) & " " & SignalFrequenz_Array.x_data_Node(i) * 1000000.0 & " 0 0 " & "0" + 90 & ")") ' Sqrt(2) f?r AVG Traceee kein Sqrt(2)

                    End If
                Case UBound(SignalFrequenz_Array.x_data_Node, 1)

                    sw.WriteLine("V" & i + 1 & " " & 10 + (i - 1) & " 2 SINE(0 " & (Sqrt(2) * 0.000001 * 10 ^ (CDbl(SignalFrequenz_Array.y1_data_Node(i)) / 20)) & " " & SignalFrequenz_Array.x_data_Node(i) * 1000000.0 & " 0 0 " & "0" + 90 & ")") ' Sqrt(2) f?r AVG Traceee kein Sqrt(2)

                Case Else

                    sw.WriteLine("V" & i + 1 & " " & 10 + (i - 1) & " " & 10 + i & " SINE(0 " & (Sqrt(2) * 0.000001 * 10 ^ (CDbl(SignalFrequenz_Array.y1_data_Node(i)) / 20)) & " " & SignalFrequenz_Array.x_data_Node(i) * 1000000.0 & " 0 0 " & "0" + 90 & ")") ' Sqrt(2) f?r AVG Traceee kein Sqrt(2)

            End Select
        Next

        sw.WriteLine(".ends")

        sw.Close()
        fs.Close()
        sw.Dispose()
        fs.Dispose()
    End Sub

End Class
