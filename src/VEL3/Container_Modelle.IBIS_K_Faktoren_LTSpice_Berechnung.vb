' Runs an LTspice batch simulation to obtain pull-up and pull-down K-factor curves for an IBIS
' model and returns them through KPU and KPD. The single routine first checks the supply field and
' rebuilds a tmp_K_Calc work folder under the application directory. Helper routines then write
' the down and up stimulus libraries and the netlist there. LTspice is launched on that netlist
' with a 100 s limit, and the ASCII .raw file it leaves beside the netlist is parsed. Progress and
' most errors are reported in the status text box.
Imports System.Threading
Imports System.Text
Imports System.Management
Imports System.Numerics
Imports System.Drawing.Printing
Imports System.IO

Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form


    Sub IBIS_Start_K_Faktoren_Berechnung_LTSpice(ByRef KPU As Array, ByRef KPD As Array, ByVal Show_or_Model As String)


        Dim Sim_period As Double
        Dim LTSpice_Path As String
        Dim Spice_K_List As String
        Dim Spice_K_raw As String
        Dim dir As String


        ' ------------ check if values are valid ------------ 


        If Not IsNumeric(TextBox_IBIS_Modell_PWR_Supply.Text) Then
            MessageBox.Show("no power supply !", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            TabControl_IBIS_Kurven.SelectedTab = TabPage_SpiceModel
            TextBox_IBIS_Modell_PWR_Supply.Focus()
            Exit Sub
        End If

        Modelle__TextBox_Status.Clear()

        Modelle__TextBox_Status.AppendText("start .. wait..." & vbNewLine)


        ' ------------ make dirs ------------ 



        dir = Application.StartupPath


        ' In batch mode LTspice writes its .raw output next to the netlist with the same base
        ' name, which is why the two paths differ only in extension.
        Spice_K_List = dir & "\tmp_K_Calc\LT_K.in"
        Spice_K_raw = dir & "\tmp_K_Calc\LT_K.raw"


        ' The work folder is recreated before any file is generated, so the stimulus, netlist and
        ' result files of one run share this folder.
        If Not ist_Folder_vorhanden(dir & "\tmp_K_Calc") Then
            erstelle_dir(dir & "\tmp_K_Calc")
        Else
            delete_folder(dir & "\tmp_K_Calc")
            System.Threading.Thread.Sleep(500)
            erstelle_dir(dir & "\tmp_K_Calc")
        End If

        LTSpice_Path = Module_Vars.LTSpice_Path


        ' ------------ calc delay time and total sim time ------------ 


        If Show_or_Model = "Show" Then
            ' The period is the reciprocal of the switching frequency: 10 MHz gives 1 / 10e6 = 100
            ' ns.
            Sim_period = (1 / (wandle_text_mit_n_p_f_in_ENG(TextBox_IBIS_Modell_Schaltfrequenz.Text)))
        Else
            If IBIS_Sim_Zeit_TextBox1.Text = "" Then
                Sim_period = (1 / (wandle_text_mit_n_p_f_in_ENG(TextBox_IBIS_Modell_Schaltfrequenz.Text)))
            Else
                Dim tmp_val As Double
                tmp_val = CDbl(wandle_text_mit_n_p_f_in_ENG(IBIS_Sim_Zeit_TextBox1.Text))
            End If
        End If


        ' ------------ create source file impulse(t) for short - Sim period ------------ 


        Modelle__TextBox_Status.AppendText("calculate Stimu down .. wait..." & vbNewLine)

        ' Both stimulus libraries are written before the netlist, each followed by a short pause,
        ' so they are in the folder before LTspice is launched.
        erzeuge_Pulsquelle_down(dir & "\tmp_K_Calc\p_Down_Wave.lib", Show_or_Model)
        System.Threading.Thread.Sleep(200)

        Modelle__TextBox_Status.AppendText("calculate Stimu up .. wait..." & vbNewLine)

        erzeuge_Pulsquelle_up(dir & "\tmp_K_Calc\p_Up_Wave.lib", Show_or_Model)
        System.Threading.Thread.Sleep(200)


        ' ------------ create LTspice - input - list - file ------------ 

        Modelle__TextBox_Status.AppendText("calculate List .. wait..." & vbNewLine)

        erzeuge_Netlist_K_Faktoren_LTSpice(Spice_K_List, Show_or_Model)
        System.Threading.Thread.Sleep(200)


        ' ------------ run LTSpice ------------ 

        Modelle__TextBox_Status.AppendText("calculate K .. wait..." & vbNewLine)

        Dim myprocess As New Process
        Dim args As String
        Dim LT_startargs(99) As String
        Dim i As Integer

        args = ""
        ' -b runs LTspice without its GUI, and -ascii makes the .raw file readable line by line
        ' below. The netlist path is quoted because the startup directory may contain spaces.
        LT_startargs(0) = "-b"
        LT_startargs(1) = """" & Spice_K_List & """"
        LT_startargs(2) = "-ascii "


        For i = 0 To UBound(LT_startargs)

            ' Unused slots are Nothing, which VB compares as equal to "", so joining stops after
            ' the third argument. Because of the trailing space in "-ascii ", the string ends in
            ' two spaces.
            If LT_startargs(i) = "" Then Exit For
            args = args & LT_startargs(i) & " "

        Next


        myprocess.StartInfo.FileName = LTSpice_Path
        myprocess.StartInfo.Arguments = args

        myprocess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
        myprocess.StartInfo.UseShellExecute = False
        myprocess.StartInfo.CreateNoWindow = True

        Modelle__TextBox_Status.Refresh()


        myprocess.StartInfo.Verb = "RUNASADMIN"

        myprocess.Start()

        ' The wait is capped at 100000 ms (100 s). On timeout the process is killed and nothing is
        ' read, so KPU and KPD keep their incoming values.
        If Not myprocess.WaitForExit(100000) Then

            myprocess.Kill()

            Modelle__TextBox_Status.AppendText("error, time out !" & vbNewLine)
            myprocess.Close()
            Exit Sub

        End If

        myprocess.Close()


        ' ------------ read K.raw - file ------------ 

        Dim K_raw_data() As String = Nothing

        ' A missing or unreadable .raw file, for example when LTspice stopped before writing it,
        ' becomes Nothing here instead of an exception.
        Try
            K_raw_data = IO.File.ReadAllLines(Spice_K_raw)
        Catch ex As Exception
            K_raw_data = Nothing
        End Try

        If IsNothing(K_raw_data) Then
            Modelle__TextBox_Status.AppendText("no K found !!!" & vbNewLine)
            Exit Sub
        End If


        '  Error: Netlist:2: missing =, or internal subckt definition error: got "2"                                                                                                                                                          
        '    
        'Variables:                                                                                                                                                                                                                         
        '	1	time	seconds                                                                                                                                                                                                             
        '	2	v(7)	voltage                                                                                                                                                                                                        
        '	3	v(8)	voltage                                                                                                                                                                                                        
        '	4	v(9)	voltage                                                                                                                                                                                                        
        '	5	i(v1)	device_current                                                                                                                                                                                               
        '	6	i(vpull)	device_current                                                                                                                                                                                            
        '	7	i(voutp)	device_current                                                                                                                                                                                            
        '	8	i(e)	device_current                                                                                                                                                                                                   
        'Values:                                                                                                                                                                                                                            


        Dim S_positio As Integer
        Dim Seperator() As String
        Dim i1 As Integer
        Dim i2 As Integer
        Dim KPD_Ax(,), kpu_Ax(,) As Double
        Dim SD As Object


        ' ------------ extract result values ------------ 

        S_positio = 0

        Seperator = New String() {vbTab}

        Modelle__TextBox_Status.AppendText("extract K ...." & vbNewLine)

        ' ------------ extract result values ------------ 

        For i1 = 0 To UBound(K_raw_data)

            ' Because the loop leaves at the Values: line, "Error" is searched for only in the
            ' header, where LTspice prints messages and the variable list.
            If InStr(K_raw_data(i1), "Error", CompareMethod.Binary) <> 0 Then
                Modelle__TextBox_Status.AppendText("error in K calculation !!" & vbNewLine)
                Exit Sub
            End If

            If InStr(K_raw_data(i1), "Values:", CompareMethod.Binary) <> 0 Then
                S_positio = i1
                Exit For
            End If

        Next

        ' S_positio still being 0 means no Values: line was found; a Values: on the very first
        ' line looks the same. In that case both outputs are cleared.
        If S_positio = 0 Then
            KPU = Nothing
            KPD = Nothing
            Exit Sub
        End If

        S_positio = S_positio + 1

        i2 = (UBound(K_raw_data) - S_positio - 1) / 3

        ReDim KPD_Ax(1, i2)
        ReDim kpu_Ax(1, i2)

        KPD_Ax(0, 0) = 0
        kpu_Ax(0, 0) = 0

        i2 = 0



        For i1 = S_positio To UBound(K_raw_data) Step 3


            ' The first line of a sample holds tab-separated fields. SD(1) is taken as the time
            ' value, which both curves share in row 0.
            SD = K_raw_data(i1).Split(Seperator, StringSplitOptions.RemoveEmptyEntries)

            kpu_Ax(0, i2) = SD(1)
            KPD_Ax(0, i2) = SD(1)

            ' The two following lines hold one value each: the first goes to pull-up row 1 and the
            ' second to pull-down row 1. Each trimmed string is converted to Double on assignment.
            kpu_Ax(1, i2) = K_raw_data(i1 + 1).Trim()
            KPD_Ax(1, i2) = K_raw_data(i1 + 2).Trim()

            i2 = i2 + 1

        Next


        ' Both outputs carry the same time row 0 and differ only in row 1.
        KPU = kpu_Ax
        KPD = KPD_Ax

    End Sub


End Class
