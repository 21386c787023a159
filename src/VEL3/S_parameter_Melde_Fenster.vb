' A settings window keeps the clipboard size, the choice between two radio buttons and the
' position of a draggable sample picture box in the file ini\S_Parameter_all.ini under the
' application's startup folder. Settings are read when the form loads, when it becomes visible and
' when it is deactivated. They are written when it is hidden and when it is deactivated. The two
' Point fields are shared by the mouse handlers, so MouseDown must run before MouseMove can move
' the box.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Drawing.Color

Public Class S_parameter_Melde_Fenster
    '--------------------------------------------
    Dim nStartPos As Point
    Dim nDragPos As Point
    '----------------------------------------------------------------------------------------------------------------



    Private Sub S_parameter_Melde_Fenster_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        ' Deactivate can fire while the form is hidden, and this guard skips saving and reloading
        ' in that case.
        If Me.Visible Then
            Hauptfenster.SendToBack()
            Container_dBuV.SendToBack()
            Me.TopMost = True
            Me.TopLevel = True
            ' The current edits are saved first, so reloading here keeps them.
            Speicher_Settings_aus_Melde_Fenster_S_Parameter()
            Lade_ini_File_S_Parameter_settings()
        End If
    End Sub

    Private Sub S_parameter_Melde_Fenster_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        '---------------------------------------------------
        Me.Text = "---"
        Me.Visible = False
    End Sub


    Private Sub S_parameter_Melde_Fenster_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The cursor and border show that this box is meant to be dragged.
        S_Parameter_clipboard_dummy_PictureBox.Cursor = Cursors.SizeAll
        S_Parameter_clipboard_dummy_PictureBox.BackColor = Color.White
        S_Parameter_clipboard_dummy_PictureBox.BorderStyle = BorderStyle.FixedSingle
        '----------------------------
        Lade_ini_File_S_Parameter_settings()
        '---
    End Sub


    Private Sub S_parameter_Melde_Fenster_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' Hiding saves the current values, and showing reloads them after centring the form on
        ' Hauptfenster.
        If Me.Visible = False Then
            Speicher_Settings_aus_Melde_Fenster_S_Parameter()
        Else
            ' With Hauptfenster at Left 100 and Width 800 and this form 300 wide, Left becomes 100
            ' + 400 - 150 = 350, and Top is computed the same way but 2 pixels higher.
            Me.Left = (Hauptfenster.Left + Hauptfenster.Width / 2) - (Me.Width / 2)
            Me.Top = (Hauptfenster.Top + Hauptfenster.Height / 2) - (Me.Height / 2) - 2
            Lade_ini_File_S_Parameter_settings()

        End If

    End Sub


    Sub Lade_ini_File_S_Parameter_settings()
        '-------------------------------------
        '---- Lade Config Datei


        '--- Lade Settings-Datei ;   ----------------------------

        Dim Lade_Pfad As String = Application.StartupPath
        ' The same path is built in the save routine, so the two must stay in step.
        Dim Variablen_File_Name As String = Lade_Pfad + "\ini\S_Parameter_all.ini"

        '--  Test ob Datei existiert 
        If System.IO.File.Exists(Variablen_File_Name) = True Then


            ' If the file is missing, nothing is read and the controls keep their current values.
            Dim fst As New System.IO.FileStream(Variablen_File_Name, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            Dim sr As New System.IO.StreamReader(fst)
            Dim Parameter_Wert As String


            ' -- Solange (bist die letzte Zeile mit Inhalt erreicht wurde) den Inhalt Zeilenweise auslesen und anzeigen
            Do While sr.Peek <> -1

                Dim Zeil_Inhalt As String
                Zeil_Inhalt = sr.ReadLine()

                '--- Clip  x
                If InStr(Zeil_Inhalt, "clip S Parameter x : ") Then
                    ' A line matches wherever the key text appears, and removing the key leaves
                    ' only the value. If a key occurs more than once, the last match wins.
                    Parameter_Wert = Replace(Zeil_Inhalt, "clip S Parameter x : ", "")
                    S_Parameter_clipboard_size_x_TextBox.Text = Parameter_Wert
                End If
                '--- Clip  y
                If InStr(Zeil_Inhalt, "clip S Parameter y : ") Then
                    Parameter_Wert = Replace(Zeil_Inhalt, "clip S Parameter y : ", "")
                    S_Parameter_clipboard_size_y_TextBox.Text = Parameter_Wert
                End If

                If InStr(Zeil_Inhalt, "S Parameter clipboard benutzer RadioButton : ") Then
                    Parameter_Wert = Replace(Zeil_Inhalt, "S Parameter clipboard benutzer RadioButton : ", "")
                    ' The saved text comes from concatenating a Boolean, so it reads True or
                    ' False, which CBool converts back.
                    S_Parameter_clipboard_benutzer_RadioButton.Checked = CBool(Parameter_Wert)
                End If

                If InStr(Zeil_Inhalt, "S Parameter clipboard immer unten RadioButton : ") Then
                    Parameter_Wert = Replace(Zeil_Inhalt, "S Parameter clipboard immer unten RadioButton : ", "")
                    S_Parameter_clipboard_immer_unten_RadioButton.Checked = CBool(Parameter_Wert)
                End If

                If InStr(Zeil_Inhalt, "S Parameter clipboard dummy PictureBox left : ") Then
                    Parameter_Wert = Replace(Zeil_Inhalt, "S Parameter clipboard dummy PictureBox left : ", "")
                    ' CInt needs a numeric value, and the save routine writes Left and Top as
                    ' integers.
                    S_Parameter_clipboard_dummy_PictureBox.Left = CInt(Parameter_Wert)
                End If

                If InStr(Zeil_Inhalt, "S Parameter clipboard dummy PictureBox top : ") Then
                    Parameter_Wert = Replace(Zeil_Inhalt, "S Parameter clipboard dummy PictureBox top : ", "")
                    S_Parameter_clipboard_dummy_PictureBox.Top = CInt(Parameter_Wert)
                End If

                '---

            Loop ' hier für die While-Schleife 

            sr.Close()
            sr.Dispose()
            fst.Close()
            fst.Dispose()


        End If


    End Sub


    ''' <summary>
    ''' FileMode.Create replaces any earlier file completely, and the ini folder must already exist.
    ''' The header, caption and blank lines match no load key and are skipped when the file is read.
    ''' </summary>
    Sub Speicher_Settings_aus_Melde_Fenster_S_Parameter()
        '-----------------------------------------------------

        '-----  Speicher  der Werte im Config_File

        Dim Speicher_Pfad As String = Application.StartupPath
        Dim Variablen_File_Name As String = Speicher_Pfad + "\ini\S_Parameter_all.ini"


        Dim fst As New System.IO.FileStream(Variablen_File_Name, System.IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
        Dim sw As New System.IO.StreamWriter(fst)
        '--
        sw.WriteLine("save all " & Date.Now)
        '--
        sw.WriteLine("clipboard size S Parameter signal")
        '--
        sw.WriteLine("clip S Parameter x : " & S_Parameter_clipboard_size_x_TextBox.Text)
        sw.WriteLine("clip S Parameter y : " & S_Parameter_clipboard_size_y_TextBox.Text)
        '---
        sw.WriteLine("")
        sw.WriteLine("Position der Beschriftung S Parameter signal")
        ' Each setting goes on its own line in the form key, colon, value, which is what the
        ' loader looks for.
        sw.WriteLine("S Parameter clipboard benutzer RadioButton : " & S_Parameter_clipboard_benutzer_RadioButton.Checked)
        sw.WriteLine("S Parameter clipboard immer unten RadioButton : " & S_Parameter_clipboard_immer_unten_RadioButton.Checked)

        sw.WriteLine("S Parameter clipboard dummy PictureBox left : " & S_Parameter_clipboard_dummy_PictureBox.Left)
        sw.WriteLine("S Parameter clipboard dummy PictureBox top : " & S_Parameter_clipboard_dummy_PictureBox.Top)
        '---
        sw.WriteLine("")
        '-
        sw.WriteLine("")
        '-
        sw.Close()
        sw.Dispose()
        fst.Close()
        fst.Dispose()
        '--------------------------------------------


    End Sub

    ''' <summary>
    ''' Hiding the form rather than closing it saves the settings through VisibleChanged.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.Visible = False
    End Sub


    Private Sub S_Parameter_clipboard_dummy_PictureBox_MouseDown(sender As Object, e As MouseEventArgs) Handles S_Parameter_clipboard_dummy_PictureBox.MouseDown
        If e.Button = MouseButtons.Left Then
            ' Storing the pointer in screen coordinates keeps the offset correct while the box
            ' itself moves under the cursor.
            nStartPos = S_Parameter_clipboard_dummy_PictureBox.Location
            nDragPos = S_Parameter_clipboard_dummy_PictureBox.PointToScreen(New Point(e.X, e.Y))
        End If
    End Sub

    ''' <summary>
    ''' Moves happen only while the left button is held, and they use the start values from the last
    ''' MouseDown.
    ''' </summary>
    Private Sub S_Parameter_clipboard_dummy_PictureBox_MouseMove(sender As Object, e As MouseEventArgs) Handles S_Parameter_clipboard_dummy_PictureBox.MouseMove
        If e.Button = MouseButtons.Left Then
            Dim Drag_Pos As Point
            Drag_Pos = S_Parameter_clipboard_dummy_PictureBox.PointToScreen(New Point(e.X, e.Y))


            ' If the drag starts with the box at (40,30) and the press at screen (500,400), and
            ' the mouse moves to (520,390), the box moves to (60,20).
            S_Parameter_clipboard_dummy_PictureBox.Location = New Point(nStartPos.X + Drag_Pos.X - nDragPos.X, nStartPos.Y + Drag_Pos.Y - nDragPos.Y)
        End If
    End Sub

End Class
