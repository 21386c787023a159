' Keeps a material table in a ListView and stores it as tab-separated text in VEL3_Material.dat in
' the data folder under the application path. The table is read once on the first activation
' (unless Main_Form_load is set) or on demand, and the save button writes it back. An import
' rebuilds the table from a folder of files holding ".Kappa", ".Mue" and similar key lines. On
' confirm, the first selected row is passed to the form named by Material_Datenbank_Aufruf, and
' this form is then hidden.
Imports System.IO


Public Class Container_Material

    ''' <summary>
    ''' Reset in Load and set after the first read, so later activations do not reload the file and
    ''' discard edits made in the list.
    ''' </summary>
    Private Start_Flag As Boolean
    ''' <summary>
    ''' Replaces the list with the file contents, then gives image 0 to rows whose column 2 (Kappa)
    ''' is a positive number: "5.8E7" gets the image, while "0" and "--" do not.
    ''' </summary>
    Public Sub Lese_Material_Daten()

        Dim Data_dir As String = Application.StartupPath
        ' Adds the separator only when it is missing, so the path comes out right both for a drive
        ' root ("C:\") and for a normal folder.
        If Not Data_dir.EndsWith("\") Then
            Data_dir &= "\"
        End If
        ' If the file is missing, lvw_ReadData returns False without clearing, so the list keeps
        ' its current rows; that return value is ignored here.
        lvw_ReadData(MaterialList, Data_dir & "data\" & "VEL3_Material.dat", False)

        With MaterialList.Items
            For n As Integer = 0 To .Count - 1
                ' The IsNumeric guard stops CDbl from throwing on the "--" placeholder left by the
                ' import.
                If IsNumeric(.Item(n).SubItems(2).Text) Then
                    If CDbl(.Item(n).SubItems(2).Text) > 0 Then
                        .Item(n).ImageIndex = 0
                    End If
                End If
            Next
        End With

    End Sub

    Private Sub Material_Daten_lesen_Button3_Click(sender As Object, e As EventArgs) Handles Material_Daten_lesen_Button3.Click
        Call Lese_Material_Daten()
    End Sub

    Private Sub Material_Daten_speichern_Button3_Click(sender As Object, e As EventArgs) Handles Material_Daten_speichern_Button3.Click
        Dim Data_dir As String = Application.StartupPath
        If Not Data_dir.EndsWith("\") Then
            Data_dir &= "\"
        End If
        ' lvw_SaveData swallows every exception and reports it only through its False result.
        If Not lvw_SaveData(MaterialList, Data_dir & "data\" & "VEL3_Material.dat") Then
            MessageBox.Show("material data could not be saved !", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub Material_Daten_import_Button3_Click(sender As Object, e As EventArgs) Handles Material_Daten_import_Button3.Click
        ' IN_DATA always holds one empty slot at the end, because each file fills the last slot
        ' and then grows the array: three files give UBound 3, so the loop below runs over indexes
        ' 0 to 2.
        Dim IN_DATA(0) As String
        Dim Ordner_Dialog As New FolderBrowserDialog
        If Ordner_Dialog.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim IN_DIR As String = Ordner_Dialog.SelectedPath

        Dim TMP_STR As String = ""

        For Each foundFile As String In My.Computer.FileSystem.GetFiles(IN_DIR, FileIO.SearchOption.SearchTopLevelOnly)
            IN_DATA(UBound(IN_DATA)) = foundFile
            ReDim Preserve IN_DATA(UBound(IN_DATA) + 1)
        Next
        ' The list is cleared even when the folder holds no files. Starting empty keeps Items(n)
        ' matched to file n, since exactly one item is added per file.
        MaterialList.Items.Clear()
        For n As Integer = 0 To UBound(IN_DATA) - 1

            My.Application.DoEvents()

            Dim INF_CONTENTS As String()
            INF_CONTENTS = File.ReadAllLines(IN_DATA(n))

            ' One empty main column plus nine "--" subitems gives columns 0 to 9; the import never
            ' writes column 5, so it stays "--".
            MaterialList.Items.Add("")
            MaterialList.Items(n).SubItems.Add("--")
            MaterialList.Items(n).SubItems.Add("--")
            MaterialList.Items(n).SubItems.Add("--")
            MaterialList.Items(n).SubItems.Add("--")
            MaterialList.Items(n).SubItems.Add("--")
            MaterialList.Items(n).SubItems.Add("--")
            MaterialList.Items(n).SubItems.Add("--")
            MaterialList.Items(n).SubItems.Add("--")
            MaterialList.Items(n).SubItems.Add("--")

            MaterialList.Items(n).SubItems(1).Text = Path.GetFileNameWithoutExtension(IN_DATA(n))

            For j As Integer = 0 To UBound(INF_CONTENTS)

                ' The trailing space in each key keeps ".TanD " from matching ".TanDFreq " lines.
                ' Replace removes only the key and the double quotes, so any other text on the
                ' line stays in the cell.
                If InStr(INF_CONTENTS(j), ".Kappa ") <> 0 Then
                    TMP_STR = Replace(INF_CONTENTS(j), ".Kappa ", "")
                    TMP_STR = Replace(TMP_STR, Chr(34), "")
                    MaterialList.Items(n).SubItems(2).Text = TMP_STR
                    ' CDbl throws on a value that is not a number. Column 3 gets the reciprocal:
                    ' Kappa 5.8E7 gives about 1.724E-8. A zero Kappa leaves "--".
                    If CDbl(TMP_STR) <> 0 Then
                        MaterialList.Items(n).SubItems(3).Text = (1 / CDbl(TMP_STR))
                    End If

                End If
                If InStr(INF_CONTENTS(j), ".Mue ") <> 0 Then
                    TMP_STR = Replace(INF_CONTENTS(j), ".Mue ", "")
                    TMP_STR = Replace(TMP_STR, Chr(34), "")
                    MaterialList.Items(n).SubItems(4).Text = TMP_STR
                End If

                If InStr(INF_CONTENTS(j), ".Epsilon ") <> 0 Then
                    TMP_STR = Replace(INF_CONTENTS(j), ".Epsilon ", "")
                    TMP_STR = Replace(TMP_STR, Chr(34), "")
                    MaterialList.Items(n).SubItems(6).Text = TMP_STR
                End If

                If InStr(INF_CONTENTS(j), ".TanD ") <> 0 Then
                    TMP_STR = Replace(INF_CONTENTS(j), ".TanD ", "")
                    TMP_STR = Replace(TMP_STR, Chr(34), "")
                    MaterialList.Items(n).SubItems(7).Text = TMP_STR
                End If
                If InStr(INF_CONTENTS(j), ".TanDFreq ") <> 0 Then
                    TMP_STR = Replace(INF_CONTENTS(j), ".TanDFreq ", "")
                    TMP_STR = Replace(TMP_STR, Chr(34), "")
                    MaterialList.Items(n).SubItems(8).Text = TMP_STR
                End If
                If InStr(INF_CONTENTS(j), ".Colour ") <> 0 Then
                    TMP_STR = Replace(INF_CONTENTS(j), ".Colour ", "")
                    ' Unlike the other keys, quotes are kept in the Colour value.
                    MaterialList.Items(n).SubItems(9).Text = TMP_STR
                End If
            Next
            ' Together with DoEvents, this lets the window repaint between files, but it adds 50
            ' ms per file: 100 files take at least 5 seconds.
            System.Threading.Thread.Sleep(50)
        Next
    End Sub


    Private Sub Container_Material_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        ' Size, position and border are forced on every activation, not only on the first.
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.Height = 400
        Me.Width = 820
        Me.Left = 100
        Me.Top = 100
        If Not Main_Form_load And Not Start_Flag Then
            Call Lese_Material_Daten()
            Start_Flag = True
        End If

    End Sub

    Private Sub Container_Material_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Height = 400
        Me.Width = 820
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.Left = 100
        Me.Top = 100
        ' This binding makes ImageIndex 0 in Lese_Material_Daten refer to the first image of
        ' Material_ImageList1.
        MaterialList.SmallImageList = Material_ImageList1
        Start_Flag = False

    End Sub



    ''' <summary>
    ''' Writes one line per item, with fields separated by tabs. The field count comes from
    ''' lvw.Columns.Count, so an item with fewer subitems than columns throws, and the function
    ''' returns False. The file is opened, and overwritten, only after the whole text has been
    ''' built.
    ''' </summary>
    Public Function lvw_SaveData(ByVal lvw As ListView, ByVal DataFile As String) As Boolean
        Dim Writer As StreamWriter = Nothing
        Dim Ret_Val As Boolean = False

        Try

            Dim SubItemCnt As Integer = lvw.Columns.Count
            Dim SB As New System.Text.StringBuilder

            With lvw.Items
                For Cn As Integer = 0 To .Count - 1
                    SB.Append(.Item(Cn).Text)
                    For N As Integer = 1 To SubItemCnt - 1
                        SB.Append(vbTab & .Item(Cn).SubItems(N).Text)
                    Next
                    SB.AppendLine()
                Next
            End With

            'Write data to file
            Writer = New StreamWriter(DataFile, False, System.Text.Encoding.Default)
            Writer.Write(SB.ToString)
            Writer.Flush()
            Ret_Val = True
        Catch ex As Exception

        Finally
            If Not IsNothing(Writer) Then Writer.Close()
        End Try
        Return Ret_Val
    End Function


    ''' <summary>
    ''' Returns False and leaves the list untouched when the file does not exist. With AppendData
    ''' False, the existing items are cleared before the rows are added.
    ''' </summary>
    Public Function lvw_ReadData(ByVal lvw As ListView,
                                ByVal DataFile As String,
                                ByVal AppendData As Boolean) As Boolean
        Dim Ret_Val As Boolean = False
        If IO.File.Exists(DataFile) Then
            'Read data into memory
            Dim sData() As String = My.Computer.FileSystem.ReadAllText(DataFile, System.Text.Encoding.Default).Split(Environment.NewLine.ToCharArray)

            Dim SubItemCnt As Integer = lvw.Columns.Count
            'Fill listview details with database-read values
            lvw.BeginUpdate()
            If Not AppendData Then lvw.Items.Clear()
            For cnt As Integer = 0 To sData.Length - 1
                If sData(cnt).Length > 0 Then
                    Dim sSubs() As String = sData(cnt).Split(ControlChars.Tab)
                    ' Short rows are padded to the column count, for example 3 fields with 10
                    ' columns become slots 0 to 9, with the new slots set to Nothing. Fields
                    ' beyond the column count are ignored.
                    If sSubs.Length < SubItemCnt Then ReDim Preserve sSubs(SubItemCnt - 1)
                    With lvw.Items.Add(sSubs(0))
                        For N As Integer = 1 To SubItemCnt - 1
                            .SubItems.Add(sSubs(N))
                        Next
                    End With
                End If
            Next
            lvw.EndUpdate()
            Ret_Val = True
        End If
        Return Ret_Val
    End Function

    Private Sub Material_Selected_ok_Button1_Click(sender As Object, e As EventArgs) Handles Material_Selected_ok_Button1.Click
        Dim Return_string As String = Nothing

        ' Only the first selected item is used. Return_string stays Nothing when nothing is
        ' selected, and each field is followed by a tab.
        For Each selected_item As ListViewItem In MaterialList.SelectedItems
            For Each subitem As ListViewItem.ListViewSubItem In selected_item.SubItems
                Return_string = Return_string & subitem.Text & vbTab
            Next
            Exit For
        Next


        If Material_Datenbank_Aufruf = "Container_Modelle_Kondensator" Then
            If Not IsNothing(Return_string) Then
                Dim Separators() As String = {",", " ", vbTab}
                ' Empty fields are dropped and commas and spaces also split the text, so positions
                ' shift. For an imported row (empty column 0), index 0 is the name and index 5 is
                ' column 6, Epsilon. A space in the name pushes every later index along.
                Dim TMP_Array = Return_string.Split(Separators, StringSplitOptions.RemoveEmptyEntries)
                ' When the token is not a number, Er falls back to 3500 and the form still closes.
                If IsNumeric(TMP_Array(5)) Then
                    Modelle_Melde_Fenster.Kondensator_Fit_Er_TextBox3.Text = TMP_Array(5)
                    Material_Datenbank_Aufruf = ""
                    Material_Eigenschaften_selected = Nothing
                    Me.Visible = False
                Else
                    MessageBox.Show("selected material no Er !, set to defaulft : 3500", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Modelle_Melde_Fenster.Kondensator_Fit_Er_TextBox3.Text = "3500"
                    Material_Datenbank_Aufruf = ""
                    Material_Eigenschaften_selected = Nothing
                    Me.Visible = False
                End If

            Else
                MessageBox.Show("no material selected !", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Material_Datenbank_Aufruf = ""
                Material_Eigenschaften_selected = Nothing
                Me.Visible = False

            End If
        End If
        If Material_Datenbank_Aufruf = "Container_Modelle_Induktivität" Then
            If Not IsNothing(Return_string) Then
                Dim Separators() As String = {",", " ", vbTab}
                Dim TMP_Array = Return_string.Split(Separators, StringSplitOptions.RemoveEmptyEntries)
                ' Under the same shift, index 4 is column 5. When it is "--", nothing happens: the
                ' form stays open and Material_Datenbank_Aufruf keeps its value.
                If TMP_Array(4) <> "--" Then
                    Dim TMP_Filename As String = Application.StartupPath & "\Data\" & TMP_Array(4) & ".dat"
                    Material_Datenbank_Aufruf = ""
                    Material_Eigenschaften_selected = Nothing
                    Material_Filter_TextBox1.Clear()
                    Me.Visible = False
                    ' The call state is reset and the form hidden before the other form reads the
                    ' file built from that token.
                    Container_Modelle.Lese_Complex_mue_Datei(TMP_Filename)

                    Return
                End If
            Else
                MessageBox.Show("no material selected !", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Material_Datenbank_Aufruf = ""
                Material_Eigenschaften_selected = Nothing
                Me.Visible = False

            End If
        End If
    End Sub

    Private Sub Material_Selected_cancel_Button1_Click(sender As Object, e As EventArgs) Handles Material_Selected_cancel_Button1.Click
        ' Material_Datenbank_Aufruf is left unchanged here, so a later confirm still uses the same
        ' branch.
        Material_Eigenschaften_selected = Nothing
        Me.Visible = False
    End Sub

    ''' <summary>
    ''' Clears every selection, then selects each row whose name column starts with the typed text,
    ''' ignoring case. An empty filter matches every row, and the list scrolls to each match in
    ''' turn, so the last match ends up visible.
    ''' </summary>
    Private Sub TextBox1_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Material_Filter_TextBox1.KeyUp
        Dim tmp_str_lower As String
        Dim i As Integer
        tmp_str_lower = Material_Filter_TextBox1.Text.ToLower
        For i = 0 To MaterialList.Items.Count - 1
            MaterialList.Items.Item(i).Selected = False
        Next i
        For i = 0 To MaterialList.Items.Count - 1
            If MaterialList.Items.Item(i).SubItems(1).Text.ToLower.StartsWith(tmp_str_lower) Then
                MaterialList.Items.Item(i).Selected = True
                MaterialList.EnsureVisible(i)
            End If
        Next i


    End Sub

    Private Sub Container_Material_LostFocus(sender As Object, e As EventArgs) Handles MyBase.LostFocus

    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        Call Lese_Material_Daten()
        ' Setting the flag here stops a later first activation from reading the file a second
        ' time.
        Start_Flag = True
    End Sub
End Class
