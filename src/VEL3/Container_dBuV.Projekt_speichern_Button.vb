Option Explicit On
Option Infer On
Imports System.IO
Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole save on the UI thread; the Thread.Sleep pauses between steps block the form,
    ''' and only the wait loop after the delete pumps messages. Nothing happens when the dialog is
    ''' cancelled.
    ''' </summary>
    Private Sub speicher_File_ToolStripButton1_Click(sender As Object, e As EventArgs) Handles speicher_File_ToolStripButton1.Click
        ' The dialog starts with a fixed suggested name and lists only .3dm files, but the user
        ' may type another extension, which matters below because the main file is rebuilt with
        ' .3dm while FileName keeps the typed path.
        dBuV_SaveFileDialog.FileName = "my_projectt"
        dBuV_SaveFileDialog.Filter = "VEL3D Daten (*.3dm)|*.3dm"
        If dBuV_SaveFileDialog.ShowDialog() = DialogResult.OK Then
            Dim Tmp_text As String = Label2_dBuV.Text
            ' The previous bar style is kept so it can be put back at the end; a marquee bar shows
            ' activity without needing a known step count.
            Dim Tmp_sttyle As ProgressBarStyle = ProgressBar2_dBuV.Style
            Label2_dBuV.Text = "start saving project"
            ProgressBar2_dBuV.Style = ProgressBarStyle.Marquee
            ProgressBar2_dBuV.Visible = True
            Label2_dBuV.Visible = True
            Dim Save_Name As String = dBuV_SaveFileDialog.FileName
            Dim FileName As String = Save_Name
            Dim Data_Name As String
            ' Cuts the part returned by nur_FileName off the end of the path, leaving the folder
            ' prefix; e.g. if it returns "a.3dm" for "C:\p\a.3dm", Save_Name becomes "C:\p\" with
            ' its trailing backslash, which the plain concatenations below depend on.
            Save_Name = Strings.Left(Save_Name, Len(Save_Name) - Len(nur_FileName(Save_Name)))
            Dim Data_Name3dm As String = nur_FileName_ohne_Extension(dBuV_SaveFileDialog.FileName)
            ' Continuing the example, if nur_FileName_ohne_Extension yields "a", Data_Name is
            ' "a_VEL3DData" and Save_Data is "C:\p\a_VEL3DData", a folder next to the .3dm file.
            Data_Name = Data_Name3dm & "_VEL3DData"
            Dim Save_Data As String = Save_Name & Data_Name
            ' The message list is emptied so it holds only the messages of this save run.
            Nachrichten_ListView_dBuV.Items.Clear()
            Nachricht_short_text_dBuv = "save project ...."
            Nachricht_full_text_dBuv = "speicher Projekt Daten ...."
            ' Symbol 2 is used for every progress and success message in this method and symbol 5
            ' for every failure.
            Nachricht_symbol_dBuv = 2
            Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

            'delete folder
            If ist_Folder_vorhanden(Save_Data) = True Then
                Nachricht_short_text_dBuv = "delete old project..."
                Nachricht_full_text_dBuv = "lösche alte Projekt Daten ....start....."
                Nachricht_symbol_dBuv = 2
                Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                ' An existing data folder from an earlier save is removed as a whole, so its old
                ' files do not add to the folder file counts checked at the end.
                delete_folder(Save_Data)
                ' The new data folder is created right after this, so the old one must be fully
                ' gone first. DoEvents keeps the form processing messages while the folder is
                ' polled every 100 ms, for at most 10 s; a folder that is still there makes
                ' erstelle_dir below fail with its message.
                Dim Warte_Schritte As Integer = 0
                While ist_Folder_vorhanden(Save_Data) = True And Warte_Schritte < 100
                    My.Application.DoEvents()
                    System.Threading.Thread.Sleep(100)
                    Warte_Schritte += 1
                End While
                Nachricht_short_text_dBuv = "delete old project...end"
                Nachricht_full_text_dBuv = "lösche alte Projekt Daten ....ende....."
                Nachricht_symbol_dBuv = 2
                Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            End If

            ' A one-second pause before the folder is created; it also runs when no old folder
            ' existed.
            System.Threading.Thread.Sleep(1000)
            ' The parent folder must exist before Data, and Data before its four children, so the
            ' creation order cannot change; each failure posts a symbol 5 message and leaves the
            ' sub, which skips the restore of the progress bar and label at the end, so they stay
            ' visible.
            If erstelle_dir(Save_Data) = False Then
                Nachricht_short_text_dBuv = "can´t create data folder !"
                Nachricht_full_text_dBuv = "DatenOrdner konnte nicht erstellt werden !"
                Nachricht_symbol_dBuv = 5
                Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                Exit Sub
            End If
            System.Threading.Thread.Sleep(100)
            If erstelle_dir(Save_Data & "\Data") = False Then
                Nachricht_short_text_dBuv = "can´t create data subfolder !"
                Nachricht_full_text_dBuv = "DatenOrdner konnte nicht erstellt werden !"
                Nachricht_symbol_dBuv = 5
                Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                Exit Sub
            End If
            System.Threading.Thread.Sleep(100)
            ' Time, Settings, Limits and Frequency correspond to the top-level tree nodes 0, 1, 2
            ' and 3 that are used for writing and for the count checks below.
            If erstelle_dir(Save_Data & "\Data\Time") = False Then
                Nachricht_short_text_dBuv = "can´t create time data subfolder !"
                Nachricht_full_text_dBuv = "\Data\Time konnte nicht erstellt werden !"
                Nachricht_symbol_dBuv = 5
                Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                Exit Sub
            End If
            System.Threading.Thread.Sleep(100)
            If erstelle_dir(Save_Data & "\Data\Settings") = False Then
                Nachricht_short_text_dBuv = "can´t create setting data subfolder !"
                Nachricht_full_text_dBuv = "\Data\Settings konnte nicht erstellt werden !"
                Nachricht_symbol_dBuv = 5
                Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                Exit Sub
            End If
            System.Threading.Thread.Sleep(100)
            If erstelle_dir(Save_Data & "\Data\Limits") = False Then
                Nachricht_short_text_dBuv = "can´t create limits data subfolder !"
                Nachricht_full_text_dBuv = "\Data\Limits konnte nicht erstellt werden !"
                Nachricht_symbol_dBuv = 5
                Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                Exit Sub
            End If
            System.Threading.Thread.Sleep(100)
            If erstelle_dir(Save_Data & "\Data\Frequency") = False Then
                Nachricht_short_text_dBuv = "can´t create frequency data subfolder !"
                Nachricht_full_text_dBuv = "\Data\Frequency konnte nicht erstellt werden !"
                Nachricht_symbol_dBuv = 5
                Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                Exit Sub
            End If

            Dim myUniqueFileName As String
            ' A new GUID is made on every save; the same string is passed to the main-file write
            ' and to all four subfolder writes.
            Dim id As Guid = Guid.NewGuid()

            myUniqueFileName = id.ToString()
            'write unique ID for connect file to data
            System.Threading.Thread.Sleep(100)
            ' The main file path is rebuilt from folder, bare name and ".3dm", so it gets that
            ' extension whatever the dialog returned; Data_Name is passed as the folder name
            ' alone, not as a full path.
            dBuV_Speicher_Haupt_Daten(Save_Name & Data_Name3dm & ".3dm", Data_Name, myUniqueFileName)
            System.Threading.Thread.Sleep(100)

            Nachricht_short_text_dBuv = "save time data ........"
            Nachricht_full_text_dBuv = "speicher Zeitdaten ........"
            Nachricht_symbol_dBuv = 2
            Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            ' Writes the children of top-level node 0 into Data\Time; the third argument is 0 in
            ' all four calls and the fourth picks the top-level node.
            dBuV_Speicher_Unterknoten_Daten(Save_Data & "\Data\Time", TreeView_dBuV, 0, 0, myUniqueFileName)

            ' One-second pauses separate the four subfolder writes.
            System.Threading.Thread.Sleep(1000)

            Nachricht_short_text_dBuv = "save settings ........"
            Nachricht_full_text_dBuv = "speicher Settings ........"
            Nachricht_symbol_dBuv = 2
            Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            dBuV_Speicher_Unterknoten_Daten(Save_Data & "\Data\Settings", TreeView_dBuV, 0, 1, myUniqueFileName)

            System.Threading.Thread.Sleep(1000)

            Nachricht_short_text_dBuv = "save limits ........"
            Nachricht_full_text_dBuv = "speicher Limits ........"
            Nachricht_symbol_dBuv = 2
            Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            dBuV_Speicher_Unterknoten_Daten(Save_Data & "\Data\Limits", TreeView_dBuV, 0, 2, myUniqueFileName)

            System.Threading.Thread.Sleep(1000)

            Nachricht_short_text_dBuv = "save frequency data ........"
            Nachricht_full_text_dBuv = "speicher Frequenzdaten ........"
            Nachricht_symbol_dBuv = 2
            Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            dBuV_Speicher_Unterknoten_Daten(Save_Data & "\Data\Frequency", TreeView_dBuV, 0, 3, myUniqueFileName)

            System.Threading.Thread.Sleep(1000)

            ' This message is posted before the checks below, so it appears even when a later
            ' check fails.
            Nachricht_short_text_dBuv = "save end ! : " & Data_Name3dm
            Nachricht_full_text_dBuv = "speicher ende, Name : " & Chr(13) & Chr(10) & Data_Name3dm
            Nachricht_symbol_dBuv = 2
            Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)


            'save check
            Dim NUmber_of_Files_From_Project As Integer
            ' Takes element 10 of what oeffne_zeit_signal returns for the dialog path, removes
            ' "#Time:" and converts the rest; e.g. "#Time:3" gives 3. If the element holds
            ' anything but that tag and a number, CInt throws. FileName names the main file
            ' written above only when the chosen name already ended in .3dm.
            NUmber_of_Files_From_Project = CInt((Replace(CStr(oeffne_zeit_signal(FileName)(10)), "#Time:", "")))
            ' Each time signal index needs both i.tin and i.txt in Data\Time; with a count of 3,
            ' 0.tin to 2.tin are checked first, then 0.txt to 2.txt, and the first missing file
            ' ends the save with a symbol 5 message before the ini file is written.
            For i = 0 To NUmber_of_Files_From_Project - 1 Step 1
                If ist_File_vorhanden(Save_Data & "\Data\Time\" & CStr(i) & ".tin") = False Then
                    Nachricht_short_text_dBuv = Save_Data & "\Data\Time\" & CStr(i) & ".tin" & ", not saved, please repeat !"
                    Nachricht_full_text_dBuv = Save_Data & "\Data\Time\" & CStr(i) & ".tin" & ", not saved, please repeat !, feheler beim speichern der Datei..... Modul save Projekt"
                    Nachricht_symbol_dBuv = 5
                    Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                    Exit Sub
                End If
            Next
            For i = 0 To NUmber_of_Files_From_Project - 1 Step 1
                If ist_File_vorhanden(Save_Data & "\Data\Time\" & CStr(i) & ".txt") = False Then
                    Nachricht_short_text_dBuv = Save_Data & "\Data\Time\" & CStr(i) & ".txt" & ", not saved, please repeat !"
                    Nachricht_full_text_dBuv = Save_Data & "\Data\Time\" & CStr(i) & ".txt" & ", not saved, please repeat !, feheler beim speichern der Datei..... Modul save Projekt"
                    Nachricht_symbol_dBuv = 5
                    Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                    Exit Sub
                End If
            Next


            'save settings file
            Label1_dBuV.Visible = False
            ' Label1_dBuV and ProgressBar1_dBuV are hidden here; the save itself reports through
            ' Label2_dBuV and ProgressBar2_dBuV.
            ProgressBar1_dBuV.Visible = False

            ' FileMode.Create replaces any existing envoiroment_dB.ini; while it is open other
            ' handles may read it but not write it.
            Dim DataFile As FileStream = New FileStream(Save_Data & "\Data\Settings\" & "envoiroment_dB.ini", FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
            Dim writer As StreamWriter = New StreamWriter(DataFile)
            Try
            ' The ini is line-based: a header line, four text box values for the time view
            ' (amplitude min, max, time min, max), then the same for the frequency view; whatever
            ' reads it must follow this exact order.
            writer.WriteLine("new GUI settings time")
            writer.WriteLine(TextBox_dBuV_Zeit_Amplitue_min.Text)
            writer.WriteLine(TextBox_dBuV_Zeit_Amplitue_max.Text)
            writer.WriteLine(TextBox_dBuV_Zeit_min.Text)
            writer.WriteLine(TextBox_dBuV_Zeit_max.Text)

            writer.WriteLine("new GUI settings frequency")
            writer.WriteLine(TextBox_dBuV_Ergebnisse_Amplitue_min.Text)
            writer.WriteLine(TextBox_dBuV_Ergebnisse_Amplitue_max.Text)
            writer.WriteLine(TextBox_dBuV_Ergebnisse_Frequenz_min.Text)
            writer.WriteLine(TextBox_dBuV_Ergebnisse_Frequenz_max.Text)


            ' Colour block: for each of the four top-level nodes a "#Name:count" line, then two
            ' lines per direct child, BackColor then ForeColor; e.g. two Time children give
            ' "#Time:2" followed by four number lines. Deeper nodes are not listed.
            writer.WriteLine("start Tree colour")
            Dim tmp_anzhal_nodes As Integer
            Dim myNode As TreeNode
            Dim id_color As New Color
            'save all Tree node colour
            writer.Write("#Time:" & CStr(TreeView_dBuV.Nodes(0).Nodes.Count) & Chr(13) & Chr(10))
            For Each myNode In TreeView_dBuV.Nodes(0).Nodes

                ' ToArgb packs alpha, red, green and blue into one Int32, so fully opaque colours
                ' are written as negative numbers.
                writer.WriteLine(myNode.BackColor.ToArgb)
                writer.WriteLine(myNode.ForeColor.ToArgb)
            Next
            writer.Write("#Settings:" & CStr(TreeView_dBuV.Nodes(1).Nodes.Count) & Chr(13) & Chr(10))
            For Each myNode In TreeView_dBuV.Nodes(1).Nodes

                writer.WriteLine(myNode.BackColor.ToArgb)
                writer.WriteLine(myNode.ForeColor.ToArgb)
            Next
            writer.Write("#Limit:" & CStr(TreeView_dBuV.Nodes(2).Nodes.Count) & Chr(13) & Chr(10))
            For Each myNode In TreeView_dBuV.Nodes(2).Nodes

                writer.WriteLine(myNode.BackColor.ToArgb)
                writer.WriteLine(myNode.ForeColor.ToArgb)
            Next
            writer.Write("#Frequency:" & CStr(TreeView_dBuV.Nodes(3).Nodes.Count) & Chr(13) & Chr(10))
            For Each myNode In TreeView_dBuV.Nodes(3).Nodes

                writer.WriteLine(myNode.BackColor.ToArgb)
                writer.WriteLine(myNode.ForeColor.ToArgb)
            Next
            writer.WriteLine("end Tree colour")


            ' Selections are stored as a count line followed by one line per entry's ToString,
            ' first the time list and then the frequency list, closed by "end save selected
            ' nodes".
            writer.WriteLine("Start save selected nodes time")
            writer.WriteLine(Welche_dBuV_Zeitsignale_wurden_Selektiert.Count)

            For i = 0 To Welche_dBuV_Zeitsignale_wurden_Selektiert.Count - 1 Step 1
                writer.WriteLine(Welche_dBuV_Zeitsignale_wurden_Selektiert(i).ToString)
            Next
            writer.WriteLine("Start save selected nodes frequency")
            writer.WriteLine(Welche_dBuV_Ergebnisse_wurden_Selektiert.Count)

            For i = 0 To Welche_dBuV_Ergebnisse_wurden_Selektiert.Count - 1 Step 1
                writer.WriteLine(Welche_dBuV_Ergebnisse_wurden_Selektiert(i).ToString)
            Next
            writer.WriteLine("end save selected nodes")
            Finally
            ' Runs in Finally, so writer and stream are closed even if a write throws; the
            ' exception still leaves the handler afterwards. Closing the writer first flushes its
            ' buffered text into the stream.
            writer.Close()
            DataFile.Close()
            writer.Dispose()
            DataFile.Dispose()
            End Try

            System.Threading.Thread.Sleep(1000)
            Dim Anzahl_file_Ordner As Integer
            Anzahl_file_Ordner = My.Computer.FileSystem.GetFiles(Save_Data & "\Data\Time\").Count
            'check number of files
            Dim Nachricht_error_tmp As String = ""
            Dim Anzahl_soll As Integer

            Label2_dBuV.Text = "check number of files.... time signals"
            ' Expected count is the number of direct children of the Time node; the Time folder
            ' holds a .tin and a .txt per signal, so the file count is halved before comparing.
            Anzahl_soll = TreeView_dBuV.Nodes(0).GetNodeCount(False)
            Anzahl_file_Ordner = My.Computer.FileSystem.GetFiles(Save_Data & "\Data\Time\").Count
            ' Anzahl_file_Ordner / 2 is a Double and CInt rounds halves to even: 6 files give 3, 7
            ' give 4 and 5 give 2, so an odd file count can still match.
            Anzahl_file_Ordner = CInt(Anzahl_file_Ordner / 2)

            ' A mismatch appends text to Nachricht_error_tmp and posts a symbol 5 message but does
            ' not leave the sub; the remaining checks still run.
            If Anzahl_soll <> Anzahl_file_Ordner Then
                Nachricht_error_tmp = Nachricht_error_tmp & "error in time ... soll : " & CStr(Anzahl_soll) & " ist : " & CStr(Anzahl_file_Ordner)
                Nachricht_short_text_dBuv = "number of time signal's expected : " & CStr(Anzahl_soll) & " number in project folder is : " & CStr(Anzahl_file_Ordner)
                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                Nachricht_symbol_dBuv = 5
                Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Else
                Nachricht_short_text_dBuv = "number of time signal's expected : " & CStr(Anzahl_soll) & " number in project folder is : " & CStr(Anzahl_file_Ordner)
                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                Nachricht_symbol_dBuv = 2
                Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            End If


            System.Threading.Thread.Sleep(500)
            Label2_dBuV.Text = "check number of files.... settings"
            ' Settings uses GetNodeCount(True), counting every node below Settings at all depths,
            ' while the other three checks count direct children only.
            Anzahl_soll = (TreeView_dBuV.Nodes(1).GetNodeCount(True))
            Anzahl_file_Ordner = My.Computer.FileSystem.GetFiles(Save_Data & "\Data\Settings\").Count
            ' The settings check passes when the folder holds one file fewer than the Settings
            ' node has nodes below it (a loaded transducer file node adds tra.tra). For example, 4
            ' children and 3 files gives 3 + 1 = 4. The envoiroment_dB.ini written above is already
            ' in the folder at this point, so it is part of the file count.
            Anzahl_file_Ordner = Anzahl_file_Ordner + 1
            If Anzahl_soll <> Anzahl_file_Ordner Then
                Nachricht_error_tmp = Nachricht_error_tmp & "error in settings ... soll : " & CStr(Anzahl_soll) & " ist : " & CStr(Anzahl_file_Ordner)
                Nachricht_short_text_dBuv = "number of settings expected : " & CStr(Anzahl_soll) & " number in project folder is : " & CStr(Anzahl_file_Ordner)
                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                Nachricht_symbol_dBuv = 5
                Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Else
                Nachricht_short_text_dBuv = "number of settings expected : " & CStr(Anzahl_soll) & " number in project folder is : " & CStr(Anzahl_file_Ordner)
                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                Nachricht_symbol_dBuv = 2
                Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            End If
            System.Threading.Thread.Sleep(500)

            Label2_dBuV.Text = "check number of files.... limit line"
            Anzahl_soll = (TreeView_dBuV.Nodes(2).GetNodeCount(False))
            Anzahl_file_Ordner = My.Computer.FileSystem.GetFiles(Save_Data & "\Data\Limits\").Count
            ' Limits are halved like the time files, so each limit is expected to leave two files
            ' in Data\Limits.
            Anzahl_file_Ordner = CInt(Anzahl_file_Ordner / 2)
            If Anzahl_soll <> Anzahl_file_Ordner Then
                Nachricht_error_tmp = Nachricht_error_tmp & "error in limit line ... soll : " & CStr(Anzahl_soll) & " ist : " & CStr(Anzahl_file_Ordner)
                Nachricht_short_text_dBuv = "number of limits expected : " & CStr(Anzahl_soll) & " number in project folder is : " & CStr(Anzahl_file_Ordner)
                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                Nachricht_symbol_dBuv = 5
                Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Else
                Nachricht_short_text_dBuv = "number of limits expected : " & CStr(Anzahl_soll) & " number in project folder is : " & CStr(Anzahl_file_Ordner)
                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                Nachricht_symbol_dBuv = 2
                Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            End If

            System.Threading.Thread.Sleep(500)

            Label2_dBuV.Text = "check number of files.... results"
            Anzahl_soll = (TreeView_dBuV.Nodes(3).GetNodeCount(False))
            Anzahl_file_Ordner = My.Computer.FileSystem.GetFiles(Save_Data & "\Data\Frequency\").Count
            ' Frequency results are likewise expected as two files each in Data\Frequency.
            Anzahl_file_Ordner = CInt(Anzahl_file_Ordner / 2)
            If Anzahl_soll <> Anzahl_file_Ordner Then
                Nachricht_error_tmp = Nachricht_error_tmp & "error in results ... soll : " & CStr(Anzahl_soll) & " ist : " & CStr(Anzahl_file_Ordner)
                Nachricht_short_text_dBuv = "number of results expected : " & CStr(Anzahl_soll) & " number in project folder is : " & CStr(Anzahl_file_Ordner)
                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                Nachricht_symbol_dBuv = 5
                Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Else
                Nachricht_short_text_dBuv = "number of results expected : " & CStr(Anzahl_soll) & " number in project folder is : " & CStr(Anzahl_file_Ordner)
                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                Nachricht_symbol_dBuv = 2
                Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            End If

            System.Threading.Thread.Sleep(500)
            ' Any mismatch collected above leads to one message box after all checks; the files
            ' already written stay in place.
            If Nachricht_error_tmp <> "" Then
                MessageBox.Show("save project error, number of data ok  ....pelase repaet...", "")
            End If

            ' Restores the bar style taken before the save and hides the bar and label; this point
            ' is reached only when no earlier Exit Sub was taken.
            ProgressBar2_dBuV.Style = Tmp_sttyle
            ProgressBar2_dBuV.Visible = False
            Label2_dBuV.Visible = False
            Label2_dBuV.Visible = False
            ProgressBar2_dBuV.Visible = False
        End If

    End Sub
End Class
