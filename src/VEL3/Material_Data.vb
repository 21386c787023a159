''' <summary>
''' Shows a list of materials and lets the user load it from or save it to a tab-separated file in
''' the application's data folder, build it from a folder of keyword files, filter it by name, and
''' hand the selected material back to the form that opened it. The module-level value
''' Material_Datenbank_Aufruf says which caller is waiting: for a capacitor the material's Er value
''' goes into a text box, and for an inductance a named file in the data folder is passed on to be
''' read. Start_Flag makes the Activated handler read the file only once per form instance, and the
''' explicit read and reload buttons bypass it. Every exit path of the selection clears the shared
''' caller marker and Material_Eigenschaften_selected before the form closes.
''' </summary>
Public Class Material_Data

    Dim Start_Flag As Boolean


    Private Sub Material_Data_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize

        ' Both buttons sit 100 pixels below the list's height, so they follow the list's size on
        ' each resize.
        Material_Selected_ok_Button1.Top = MaterialList.Height + 100
        Material_Selected_cancel_Button1.Top = MaterialList.Height + 100

    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click

        ' Setting Start_Flag after the read stops the Activated handler from reading the file a
        ' second time.
        Call Lese_Material_Daten()

        Start_Flag = True
    End Sub

    Private Sub Material_Daten_speichern_Button3_Click(sender As Object, e As EventArgs) Handles Material_Daten_speichern_Button3.Click

        Dim Filepath_Name = Application.StartupPath

        ' StartupPath may or may not end in a backslash, so one is added only when it is missing
        ' before "data\" is appended.
        If Not Filepath_Name.EndsWith("\") Then Filepath_Name += "\"
        If Not lvw_SaveData(MaterialList, Filepath_Name & "data\" & "VEL3_Material.dat") Then
            MessageBox.Show("material data could not be saved !", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    Private Sub Material_Daten_lesen_Button3_Click(sender As Object, e As EventArgs) Handles Material_Daten_lesen_Button3.Click

        Call Lese_Material_Daten()

    End Sub

    Private Sub Material_Selected_ok_Button1_Click(sender As Object, e As EventArgs) Handles Material_Selected_ok_Button1.Click

        Dim Selected_Material_Name As String = Nothing

        ' Only the first selected item is used because of the Exit For. Each cell, the item text
        ' included, is followed by a tab. With nothing selected the string stays Nothing, which is
        ' how the branches below detect "no material".
        For Each drv As ListViewItem In MaterialList.SelectedItems
            For Each lvsub As ListViewItem.ListViewSubItem In drv.SubItems
                Selected_Material_Name += lvsub.Text & vbTab

            Next lvsub
            Exit For
        Next drv


        ' When the item text is empty, as import makes it, the leading empty token is dropped and
        ' words(5) is column 6, the Epsilon cell. Any non-numeric value falls back to "3500".
        If Material_Datenbank_Aufruf = "Container_Modelle_Kondensator" Then

            If Not IsNothing(Selected_Material_Name) Then

                Dim delimiterChars() As String = {vbTab}

                Dim words = Selected_Material_Name.Split(delimiterChars, StringSplitOptions.RemoveEmptyEntries)

                ' words counts tokens after splitting on tab and dropping empty ones, not
                ' columns. An empty cell shifts this position, and fewer than six tokens raises an
                ' exception.
                If IsNumeric(words(5)) Then

                    Modelle_Melde_Fenster.Kondensator_Fit_Er_TextBox3.Text = words(5)

                    Material_Datenbank_Aufruf = ""
                    Material_Eigenschaften_selected = Nothing

                    Me.Close()
                Else
                    MessageBox.Show("selected material no Er !, set to defaulft : 3500", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Modelle_Melde_Fenster.Kondensator_Fit_Er_TextBox3.Text = "3500"

                    Material_Datenbank_Aufruf = ""
                    Material_Eigenschaften_selected = Nothing

                    Me.Close()

                End If

            Else
                MessageBox.Show("no material selected !", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Material_Datenbank_Aufruf = ""
                Material_Eigenschaften_selected = Nothing

                Me.Close()
            End If

        End If

        If Material_Datenbank_Aufruf = "Container_Modelle_Induktivität" Then

            If Not IsNothing(Selected_Material_Name) Then

                Dim delimiterChars() As String = {vbTab}

                Dim words = Selected_Material_Name.Split(delimiterChars, StringSplitOptions.RemoveEmptyEntries)

                ' When the item text is empty, words(4) is column 5. Import leaves that column as
                ' "--", which means there is no file; in that case nothing happens, the form stays
                ' open and the caller marker is kept.
                If words(4) <> "--" Then
                    Dim Selected_Material_File As String
                    ' For example, a cell "ferrite1" gives StartupPath & "\data\ferrite1.dat".
                    Selected_Material_File = Application.StartupPath & "\data\" & words(4) & ".dat"
                    Material_Datenbank_Aufruf = ""
                    Material_Eigenschaften_selected = Nothing

                    Material_Filter_TextBox1.Clear()

                    Me.Close()
                    Container_Modelle.Lese_Complex_mue_Datei(Selected_Material_File)

                End If


            Else
                MessageBox.Show("no material selected !", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Material_Datenbank_Aufruf = ""
                Material_Eigenschaften_selected = Nothing

                Me.Close()

            End If

        End If


    End Sub

    Private Sub Material_Daten_import_Button3_Click(sender As Object, e As EventArgs) Handles Material_Daten_import_Button3.Click
        Dim info(0) As String
        Dim Ordner_Dialog As New FolderBrowserDialog
        If Ordner_Dialog.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim Directory_Name As String = Ordner_Dialog.SelectedPath
        Dim file_NAME As String = ""
        Dim einlesezeilen() As String

        ' Takes every file in the chosen folder, whatever its extension, without subfolders. info
        ' always ends with one unused empty slot, because it grows after each assignment. For
        ' example, three files leave four slots, and the loop below runs from 0 to 2.
        For Each foundFile As String In My.Computer.FileSystem.GetFiles(Directory_Name, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly)
            info(UBound(info)) = foundFile
            ReDim Preserve info(UBound(info) + 1)
        Next


        ' Import replaces the list rather than appending, and clearing it keeps Items(i) in step
        ' with info(i).
        MaterialList.Items.Clear()

        For i As Integer = 0 To UBound(info) - 1

            My.Application.DoEvents()

            einlesezeilen = System.IO.File.ReadAllLines(info(i))

            ' Each item gets an empty text and nine "--" cells, so columns 1 to 9 exist before any
            ' keyword is found. A keyword that is missing from the file leaves its "--", and
            ' import never fills column 5.
            MaterialList.Items.Add("")
            MaterialList.Items(i).SubItems.Add("--")
            MaterialList.Items(i).SubItems.Add("--")
            MaterialList.Items(i).SubItems.Add("--")
            MaterialList.Items(i).SubItems.Add("--")
            MaterialList.Items(i).SubItems.Add("--")
            MaterialList.Items(i).SubItems.Add("--")
            MaterialList.Items(i).SubItems.Add("--")
            MaterialList.Items(i).SubItems.Add("--")
            MaterialList.Items(i).SubItems.Add("--")

            MaterialList.Items(i).SubItems(1).Text = IO.Path.GetFileNameWithoutExtension(info(i))
            For II As Integer = 0 To UBound(einlesezeilen)


                ' InStr returns 0 when the keyword is absent, so only the Else branch acts.
                ' Replace removes the keyword wherever it occurs in the line. Column 3 receives
                ' the reciprocal of the Kappa value; for example, ".Kappa ""4""" gives 4 in column
                ' 2 and 0.25 in column 3.
                If InStr(einlesezeilen(II), ".Kappa ") = 0 Then

                Else
                    file_NAME = Replace(einlesezeilen(II), ".Kappa ", "")
                    file_NAME = Replace(file_NAME, """", "") 'doppelte anführungszeichen entfernen
                    MaterialList.Items(i).SubItems(2).Text = file_NAME
                    If Not file_NAME = 0 Then MaterialList.Items(i).SubItems(3).Text = 1 / file_NAME

                End If

                If InStr(einlesezeilen(II), ".Mue ") = 0 Then

                Else
                    file_NAME = Replace(einlesezeilen(II), ".Mue ", "")
                    file_NAME = Replace(file_NAME, """", "") 'doppelte anführungszeichen entfernen
                    MaterialList.Items(i).SubItems(4).Text = file_NAME

                End If

                If InStr(einlesezeilen(II), ".Epsilon ") = 0 Then

                Else
                    file_NAME = Replace(einlesezeilen(II), ".Epsilon ", "")
                    file_NAME = Replace(file_NAME, """", "") 'doppelte anführungszeichen entfernen
                    MaterialList.Items(i).SubItems(6).Text = file_NAME

                End If

                ' The trailing space in ".TanD " keeps this test from also matching ".TanDFreq"
                ' lines.
                If InStr(einlesezeilen(II), ".TanD ") = 0 Then

                Else
                    file_NAME = Replace(einlesezeilen(II), ".TanD ", "")
                    file_NAME = Replace(file_NAME, """", "") 'doppelte anführungszeichen entfernen
                    MaterialList.Items(i).SubItems(7).Text = file_NAME

                End If

                If InStr(einlesezeilen(II), ".TanDFreq ") = 0 Then

                Else
                    file_NAME = Replace(einlesezeilen(II), ".TanDFreq ", "")
                    file_NAME = Replace(file_NAME, """", "") 'doppelte anführungszeichen entfernen
                    MaterialList.Items(i).SubItems(8).Text = file_NAME

                End If

                If InStr(einlesezeilen(II), ".Colour ") = 0 Then

                Else
                    ' Unlike the other keywords, the quotes are kept in the Colour value.
                    file_NAME = Replace(einlesezeilen(II), ".Colour ", "")
                    MaterialList.Items(i).SubItems(9).Text = file_NAME

                End If

            Next II

            ' Together with DoEvents above, this lets the window repaint between files and adds 50
            ' ms per file.
            System.Threading.Thread.Sleep(50)


        Next i

    End Sub

    Private Sub Material_Selected_cancel_Button1_Click(sender As Object, e As EventArgs) Handles Material_Selected_cancel_Button1.Click

        Material_Eigenschaften_selected = Nothing
        Me.Close()
    End Sub

    Private Sub Material_Filter_TextBox1_KeyUp(sender As Object, e As KeyEventArgs) Handles Material_Filter_TextBox1.KeyUp

        Dim i As Integer
        Dim matchText As String

        ' Matching is a case-insensitive prefix test on column 1. Every match is selected and
        ' scrolled into view, so the view ends at the last match. An empty filter selects every
        ' item.
        matchText = Material_Filter_TextBox1.Text.ToLower

        For i = 0 To MaterialList.Items.Count - 1
            MaterialList.Items(i).Selected = False
        Next

        For i = 0 To MaterialList.Items.Count - 1

            If MaterialList.Items(i).SubItems(1).Text.ToLower.StartsWith(matchText) = True Then
                MaterialList.Items(i).Selected = True
                MaterialList.EnsureVisible(i)

            End If
        Next i


    End Sub

    ''' <summary>
    ''' Start_Flag is cleared here so that the first Activated call reads the material file.
    ''' </summary>
    Private Sub Material_Data_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Height = 450
        Me.Width = 870

        Me.Left = 100
        Me.Top = 100

        MaterialList.SmallImageList = Material_ImageList1
        Start_Flag = False

    End Sub

    ''' <summary>
    ''' Splitting on both CR and LF leaves an empty string between each CR LF pair, and the Length
    ''' test skips those. Short rows are padded to the column count, and the padding becomes empty
    ''' cells; fields beyond the column count are ignored. When the file is missing, the method
    ''' returns False and the list is left unchanged.
    ''' </summary>
    Public Function lvw_ReadData(ByVal lvw As ListView, _
  ByVal DataFile As String, _
  ByVal AppendData As Boolean) As Boolean
        Dim bResult As Boolean = False

        If System.IO.File.Exists(DataFile) = True Then
            Dim Rows() As String = _
                My.Computer.FileSystem.ReadAllText(DataFile, System.Text.Encoding.Default). _
                Split(System.Environment.NewLine.ToCharArray)

            Dim cols As Integer = lvw.Columns.Count

            lvw.BeginUpdate()
            If AppendData = False Then
                lvw.Items.Clear()
            End If

            For r As Integer = 0 To Rows.Length - 1
                If Rows(r).Length > 0 Then

                    Dim Data As String() = Rows(r).Split(vbTab)
                    If Data.Length < cols Then
                        ReDim Preserve Data(cols - 1)
                    End If

                    Dim Eintrag As ListViewItem = lvw.Items.Add(Data(0))
                    For c As Integer = 1 To cols - 1
                        Eintrag.SubItems.Add(Data(c))
                    Next

                    Eintrag = Nothing

                End If
            Next
            lvw.EndUpdate()

            bResult = True

        End If

        Return bResult

    End Function

    ''' <summary>
    ''' Writes the item text and then cells 1 to Columns.Count-1 of each row, joined by tabs, with
    ''' Encoding.Default to match lvw_ReadData. Any exception, including a row with fewer cells than
    ''' columns, is swallowed and shows up as a False result; Finally closes the writer in both
    ''' cases.
    ''' </summary>
    Public Function lvw_SaveData(ByVal lvw As ListView, _
 ByVal DataFile As String) As Boolean
        Dim swStreamWriter As System.IO.StreamWriter = Nothing
        Dim b_Result As Boolean = False

        Try

            Dim cols As Integer = lvw.Columns.Count

            Dim Row As String
            Dim Rows As New System.Text.StringBuilder
            With lvw.Items
                For i As Integer = 0 To .Count - 1
                    Row = .Item(i).Text
                    For c As Integer = 1 To cols - 1
                        Row += vbTab & (.Item(i).SubItems(c).Text)
                    Next
                    Rows.AppendLine(Row)
                Next
            End With

            swStreamWriter = _
                New System.IO.StreamWriter(path:=DataFile, _
                    append:=False, encoding:=System.Text.Encoding.Default)
            swStreamWriter.Write(Rows.ToString)
            swStreamWriter.Flush()

            b_Result = True

        Catch ex As Exception

        Finally
            If IsNothing(swStreamWriter) = False Then
                swStreamWriter.Close()
            End If
        End Try

        Return b_Result

    End Function

    ''' <summary>
    ''' The result of lvw_ReadData is not checked, so a missing file simply leaves an empty list.
    ''' Items whose column 2 holds a positive number get image 0 from Material_ImageList1.
    ''' </summary>
    Sub Lese_Material_Daten()
        Dim Filepath_Name = Application.StartupPath

        If Not Filepath_Name.EndsWith("\") Then Filepath_Name += "\"
        lvw_ReadData(MaterialList, Filepath_Name & "data\" & "VEL3_Material.dat", False)

        With MaterialList.Items

            For i As Integer = 0 To .Count - 1

                If IsNumeric(.Item(i).SubItems(2).Text) Then
                    If .Item(i).SubItems(2).Text > 0 Then
                        .Item(i).ImageIndex = 0

                    End If
                End If
            Next

        End With

    End Sub

    ''' <summary>
    ''' Size and position are reset on every activation. The file is read only while Main_Form_load
    ''' is False and Start_Flag is still unset.
    ''' </summary>
    Private Sub Material_Data_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        Me.Height = 450
        Me.Width = 870

        Me.Left = 100
        Me.Top = 100


        If Not Main_Form_load Then
            If Not Start_Flag Then

                Call Lese_Material_Daten()
                Start_Flag = True
            End If
        End If

    End Sub
End Class
