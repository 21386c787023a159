' Searches a folder named "data" under the program's startup folder for core material files and
' lists matching cores in the Ring_Kerne_Results grid. Button1_Click drives the whole run: it
' lists the files, keeps those whose first line contains "#", validates the input boxes, and then
' picks a search. One search matches a single dimension (DA, DI or H, read from each file's first
' line) within a percent tolerance. The other computes R and L over frequency from each file's
' permeability table and checks them against user limits. Every grid row carries the file path in
' a hidden ninth column, and Button2_Click passes the selected paths to Container_Modelle. The
' progress bar, status label and grid are shared by all steps.
Imports System.Threading
Imports System.IO
Imports System.Math
Imports System.Numerics

Public Class Suche_Induktor_Kern

    ''' <summary>
    ''' The message text, full text and symbol code are written here just before each call to
    ''' Container_Modelle.Meine_Nachricht_Modelle; 5 is the only symbol value this form sets.
    ''' </summary>
    Private Nachricht_short_text_Modelle As String
    Private Nachricht_full_text_Modelle As String
    Private Nachricht_symbol_Modelle As Integer


    ''' <summary>
    ''' The nine grid columns must exist before any Rows.Add call in the searches, since each call
    ''' passes exactly nine values in this column order.
    ''' </summary>
    Private Sub Suche_Induktor_Kern_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Erstelle_Ergebnis_Tabelle_Ring_Kern_Kopfzeile(Ring_Kerne_Results)
    End Sub


    ''' <summary>
    ''' suche kerne, mit auswahl bestimmter Dimensionen DA, DI, H 
    ''' </summary>
    ''' <param name="Wonach_wird_gesucht"></param>
    ''' <param name="Dimension_in_mm"></param>
    ''' <param name="Toleranz"></param>
    ''' <param name="Alle_Daten_Pfad"></param>
    ''' <param name="Alle_Daten_Name"></param>
    ''' <remarks></remarks>
    Sub Suche_Kern_mit_Dimension(Wonach_wird_gesucht As String, Dimension_in_mm As String, Toleranz As String, ByVal Alle_Daten_Pfad() As String, ByVal Alle_Daten_Name() As String)


        ' Button1_Click only calls this after Überprüfe_die_Textboxen has passed the box holding
        ' this value as numeric.
        Dim Wert As Double = CDbl(Dimension_in_mm)

        Dim i As Integer
        Dim j As Integer
        Dim A


        ' An empty tolerance box means 10 percent.
        If Toleranz = "" Then Toleranz = "10"
        ' Tol2 is the negative fraction, so both bounds below are built by adding: Wert 20 with
        ' Toleranz 10 gives max 20 + 2 = 22 and min 20 - 2 = 18, and the match test includes both
        ' ends.
        Dim Tol1 As Double = (CDbl(Toleranz) / 100)
        Dim Tol2 As Double = CDbl(Toleranz) / -100

        Dim min As Double
        Dim max As Double

        max = Wert + (Wert * Tol1)
        min = Wert + (Wert * Tol2)

        Dim Raus As Integer

        ' Raus is the 1-based running number shown in the first grid column; it only advances when
        ' a row is added.
        Raus = 1

        Ring_Kerne_Results.Rows.Clear()

        For i = 0 To UBound(Alle_Daten_Pfad)
            ' The first line is uppercased and split on single spaces, so a header such as "DA=20
            ' DI=10 H=5" yields tokens like "DA=20"; double spaces give empty tokens, which match
            ' none of the tests below.
            A = UCase(lese_erste_zeile(Alle_Daten_Pfad(i))).Split(" ")
            ' A dimension missing from the header stays 0, so such a file only matches when min is
            ' 0 or below.
            Dim WTagesspeicher_akt_H As Double = 0.0
            Dim WTagesspeicher_akt_DA As Double = 0.0
            Dim WTagesspeicher_akt_DI As Double = 0.0


            For j = 0 To UBound(A)
                ' Unit tokens (HZ, KHZ, MHZ, GHZ) are skipped, because the "H" test below would
                ' otherwise match them.
                If InStr(A(j), "HZ") = 0 Then
                    ' InStr returns a position, so any nonzero value counts as True; the token is
                    ' reduced to its number, and a decimal comma becomes a dot before the implicit
                    ' conversion to Double.
                    If InStr(A(j), "DA") Then
                        A(j) = Replace(A(j), " ", "")
                        A(j) = Replace(A(j), "DA=", "")
                        WTagesspeicher_akt_DA = Replace(A(j), ",", ".")
                    End If
                    ' The tests run in order on the same token, and a token already reduced to its
                    ' number by the DA step no longer contains letters, so the later DI and H
                    ' tests do not fire on it.
                    If InStr(A(j), "DI") Then
                        A(j) = Replace(A(j), " ", "")
                        A(j) = Replace(A(j), "DI=", "")
                        WTagesspeicher_akt_DI = Replace(A(j), ",", ".")
                    End If
                    ' Only "H=" is stripped here; after the HZ filter above, any other surviving
                    ' token that contains an H is also taken as the height.
                    If InStr(A(j), "H") Then
                        A(j) = Replace(A(j), " ", "")
                        A(j) = Replace(A(j), "H=", "")
                        WTagesspeicher_akt_H = Replace(A(j), ",", ".")
                    End If
                End If
            Next

            ' Only the branch that matches the search key can add a row; the R, L and frequency
            ' columns stay empty for a dimension search, and the full path goes into the hidden
            ' column.
            If Wonach_wird_gesucht = "H" Then
                If WTagesspeicher_akt_H >= min And WTagesspeicher_akt_H <= max Then
                    Ring_Kerne_Results.Rows.Add(Raus, Replace(Alle_Daten_Name(i), ".dat", ""), CStr(WTagesspeicher_akt_DA), CStr(WTagesspeicher_akt_DI), CStr(WTagesspeicher_akt_H), "", "", "", Alle_Daten_Pfad(i))
                    Raus = Raus + 1
                End If
            End If

            If Wonach_wird_gesucht = "DA" Then
                If WTagesspeicher_akt_DA >= min And WTagesspeicher_akt_DA <= max Then
                    Ring_Kerne_Results.Rows.Add(Raus, Replace(Alle_Daten_Name(i), ".dat", ""), CStr(WTagesspeicher_akt_DA), CStr(WTagesspeicher_akt_DI), CStr(WTagesspeicher_akt_H), "", "", "", Alle_Daten_Pfad(i))
                    Raus = Raus + 1
                End If
            End If
            If Wonach_wird_gesucht = "DI" Then
                If WTagesspeicher_akt_DI >= min And WTagesspeicher_akt_DI <= max Then
                    Ring_Kerne_Results.Rows.Add(Raus, Replace(Alle_Daten_Name(i), ".dat", ""), CStr(WTagesspeicher_akt_DA), CStr(WTagesspeicher_akt_DI), CStr(WTagesspeicher_akt_H), "", "", "", Alle_Daten_Pfad(i))
                    Raus = Raus + 1
                End If
            End If
        Next

    End Sub


    ''' <summary>
    ''' Returns the first line of the file; ReadLine gives Nothing for an empty file, and the Using
    ''' block closes the reader even if reading throws.
    ''' </summary>
    Function lese_erste_zeile(ByVal Alle_Daten_Pfad As String) As String

        Dim sLine As String

        sLine = ""

        Using sReader As StreamReader = My.Computer.FileSystem.OpenTextFileReader(Alle_Daten_Pfad)
            sLine = sReader.ReadLine()
        End Using

        lese_erste_zeile = sLine

    End Function



    ''' <summary>
    ''' suche in folder Data alle dateien raus 
    ''' </summary>
    ''' <param name="sPath"></param>
    ''' <param name="Alle_Daten_Pfad"></param>
    ''' <param name="Alle_Daten_FileName"></param>
    ''' <remarks></remarks>
    Sub Induktor_Suche_alle_Dateien_im_Folder_DATA(sPath As String, ByRef Alle_Daten_Pfad() As String, ByRef Alle_Daten_FileName() As String)

        Dim myCount As Integer
        ' A trailing backslash is removed except on a drive root: "D:\data\" becomes "D:\data",
        ' while "C:\" (length 3) stays as it is.
        If sPath.EndsWith("\") And sPath.Length > 3 Then sPath = sPath.Substring(0, sPath.Length - 1)
        Dim dirInfo As New DirectoryInfo(sPath)
        Dim myFiles() As FileInfo
        Dim myFile As FileInfo

        ' Hole dir File info
        myFiles = dirInfo.GetFiles()

        '' setzte ProgressBar Grenzen
        Status_ProgressBar1.Minimum = 0
        ' The maximum is the last index (count - 1), which matches the largest myCount value set
        ' inside the loops.
        Status_ProgressBar1.Maximum = UBound(myFiles)

        ListBox1.Items.Clear()

        myCount = 0
        Status_Label.Text = "search for data.."

        ' This first pass only counts the files and moves the progress display; DoEvents keeps the
        ' form responsive, and the 5 ms pause runs once per file.
        For Each myFile In myFiles
            My.Application.DoEvents()
            '' setzte ProgressBar in richtige Reihenfolge
            Status_ProgressBar1.Value = myCount
            Status_Label.Text = "search for data.." & myCount
            Status_ProgressBar1.Refresh() '' set value to progressbar value..
            Status_Label.Refresh()
            Thread.Sleep(5)

            myCount = myCount + 1
        Next myFile


        Thread.Sleep(10)
        ' The parameters are ByRef, so the caller receives these newly sized arrays, one slot per
        ' file.
        ReDim Alle_Daten_Pfad(myCount - 1)
        ReDim Alle_Daten_FileName(myCount - 1)

        myCount = 0

        ' Path and name are written at the same index, so the two arrays stay parallel; later
        ' steps and grid rows rely on index i meaning the same file in both.
        For Each myFile In myFiles
            My.Application.DoEvents()
            '' setzte ProgressBar in richtige Reihenfolge
            Status_ProgressBar1.Value = myCount
            Status_Label.Text = "copy file name..." & myCount
            Status_ProgressBar1.Refresh() '' set value to progressbar value..
            Status_Label.Refresh()
            Thread.Sleep(5)

            Alle_Daten_Pfad(myCount) = myFile.FullName
            Alle_Daten_FileName(myCount) = myFile.Name
            myCount = myCount + 1

        Next myFile

        Status_ProgressBar1.Value = 0
        Status_Label.Text = "end.."

    End Sub

    ''' <summary>
    ''' überprüfe die datei. ob darin eine # also ein Mue Datensatz vorhanden ist. nur dann Datei übernehmen 
    ''' </summary>
    ''' <param name="Alle_Daten_Pfad"></param>
    ''' <param name="Alle_Daten_FileName"></param>
    ''' <remarks></remarks>
    Sub Induktor_Filter_gueltigen_Daten(ByRef Alle_Daten_Pfad() As String, ByRef Alle_Daten_FileName() As String, ByRef error_String As String)

        ' The error text is rebuilt on each call; the caller shows it when it is not empty, even
        ' when valid files were found.
        error_String = ""
        Dim myCount As Integer

        ' temp daten
        Dim temp_file_inhalt_String() As String
        Dim temp_Alle_Daten_Pfad() As String
        Dim temp_Alle_Daten_FileName() As String


        ' Two passes over the files: the first counts files whose first line contains "#" to size
        ' the result arrays, and the second copies those entries into them.
        Dim FILE_FRAME As Integer
        'nun überpfüfe ob es ein # Zeichen gibt, also Mue Daten
        FILE_FRAME = 0
        Status_ProgressBar1.Maximum = UBound(Alle_Daten_Pfad)

        Status_Label.Text = "check data....."

        For myCount = 0 To UBound(Alle_Daten_Pfad)
            My.Application.DoEvents()
            '' setzte ProgressBar in richtige Reihenfolge
            Status_ProgressBar1.Value = myCount
            Status_Label.Text = "check data file : " & myCount
            Status_ProgressBar1.Refresh() '' set value to progressbar value..
            Status_Label.Refresh()
            Thread.Sleep(5)

            temp_file_inhalt_String = Nothing
            ' A file that cannot be read is named in the error text and then treated like a file
            ' without "#"; only this first pass records the error.
            Try
                temp_file_inhalt_String = IO.File.ReadAllLines(Alle_Daten_Pfad(myCount))
            Catch ex As Exception
                error_String = error_String & "error in file :" & Alle_Daten_FileName(myCount) & vbNewLine
                temp_file_inhalt_String = Nothing
            End Try

            ''********************************************************************************************************
            ''check ob #  vorhanden ist
            If Not IsNothing(temp_file_inhalt_String) AndAlso temp_file_inhalt_String.Length > 0 Then
                ' Only the first line is tested for "#", and an empty file (zero lines) is never
                ' counted.
                If InStr(temp_file_inhalt_String(0), "#") <> 0 Then FILE_FRAME = FILE_FRAME + 1
            End If
            Thread.Sleep(5)
        Next

        ' The count becomes an upper bound: three valid files give FILE_FRAME 2 and arrays with
        ' indexes 0 to 2.
        FILE_FRAME = FILE_FRAME - 1
        'nun weist die benoetigte Framelaenge zu
        ReDim temp_Alle_Daten_Pfad(FILE_FRAME)
        ReDim temp_Alle_Daten_FileName(FILE_FRAME)

        ' an dieser Stelle schreibe nur gültige Dateien in die arrys, wo in der ersten zeile ein # also Mue Daten enthalten sind
        FILE_FRAME = 0
        Status_ProgressBar1.Maximum = UBound(Alle_Daten_Pfad)
        For myCount = 0 To UBound(Alle_Daten_Pfad)
            My.Application.DoEvents()
            '' setzte ProgressBar in richtige Reihenfolge
            Status_ProgressBar1.Value = myCount
            Status_Label.Text = "copy data file properties: " & myCount
            Status_ProgressBar1.Refresh() '' set value to progressbar value..
            Status_Label.Refresh()
            Thread.Sleep(5)


            ' Each file is read again here, and the same "#" test decides whether its entry is
            ' copied.
            temp_file_inhalt_String = Nothing
            Dim ex As Exception
            Try
                temp_file_inhalt_String = IO.File.ReadAllLines(Alle_Daten_Pfad(myCount))
            Catch ex
                temp_file_inhalt_String = Nothing
            End Try


            ''********************************************************************************************************
            ''check ob #  vorhanden ist
            If Not IsNothing(temp_file_inhalt_String) AndAlso temp_file_inhalt_String.Length > 0 Then
                If InStr(temp_file_inhalt_String(0), "#") <> 0 Then
                    temp_Alle_Daten_Pfad(FILE_FRAME) = Alle_Daten_Pfad(myCount)
                    temp_Alle_Daten_FileName(FILE_FRAME) = Alle_Daten_FileName(myCount)
                    FILE_FRAME = FILE_FRAME + 1
                End If
            End If


        Next

        ' When no file qualifies, the arrays passed in are left unchanged and "no data found !" is
        ' added to the error text.
        If FILE_FRAME = 0 Then
            error_String = error_String & "no data found !"
        Else
            Alle_Daten_Pfad = temp_Alle_Daten_Pfad
            Alle_Daten_FileName = temp_Alle_Daten_FileName
        End If

        Status_ProgressBar1.Value = 0
        Status_Label.Text = "end....."
        Status_ProgressBar1.Refresh() '' set value to progressbar value..
        Status_Label.Refresh()


    End Sub

    ''' <summary>
    ''' The checks stop at the first failure, and Error_string is only written when a check fails,
    ''' so the caller must clear it first.
    ''' </summary>
    Sub Überprüfe_die_Textboxen(ByRef Error_string As String)


        ' At least one of DA, DI, H, R min or L min must be filled.
        If DA_TextBox.Text = "" And DI_TextBox.Text = "" And H_TextBox.Text = "" And R_TextBox_min.Text = "" And L_TextBox_min.Text = "" Then
            Error_string = "error, please fill one or more box's !"
            Exit Sub
        End If

        If R_TextBox_max.Text <> "" Then
            ' The converted text is written back into the box, so the numeric test and the later
            ' CDbl in the search both read the converted form.
            R_TextBox_max.Text = wandle_text_mit_n_p_f_in_ENG(R_TextBox_max.Text)
            If Not IsNumeric(R_TextBox_max.Text) Then
                Error_string = "error for max resistance, not numeric !"
                Exit Sub
            End If
        End If

        If L_TextBox_max.Text <> "" Then
            L_TextBox_max.Text = wandle_text_mit_n_p_f_in_ENG(L_TextBox_max.Text)
            If Not IsNumeric(L_TextBox_max.Text) Then
                Error_string = "error for max inductor, not numeric !"
                Exit Sub
            End If
        End If

        If R_TextBox_min.Text <> "" Then
            R_TextBox_min.Text = wandle_text_mit_n_p_f_in_ENG(R_TextBox_min.Text)
            If Not IsNumeric(R_TextBox_min.Text) Then
                Error_string = "error for min resistance, not numeric !"
                Exit Sub
            End If
        End If

        If L_TextBox_min.Text <> "" Then
            L_TextBox_min.Text = wandle_text_mit_n_p_f_in_ENG(L_TextBox_min.Text)
            If Not IsNumeric(L_TextBox_min.Text) Then
                Error_string = "error for min inductor, not numeric !"
                Exit Sub
            End If
        End If

        ' Frequency is not converted, so only plain numeric text passes.
        If freq_TextBox.Text <> "" Then
            If Not IsNumeric(freq_TextBox.Text) Then
                Error_string = "error for frequency, not numeric !"
                Exit Sub
            End If
        End If

        If L_TextBox_max.Text <> "" Then
            If Not IsNumeric(L_TextBox_max.Text) Then
                Error_string = "error for tolerance R/L, not numeric !"
                Exit Sub
            End If
        End If

        If DA_TextBox.Text <> "" Then
            If Not IsNumeric(DA_TextBox.Text) Then
                Error_string = "error for diameter out, not numeric !"
                Exit Sub
            End If
        End If

        If DI_TextBox.Text <> "" Then
            If Not IsNumeric(DI_TextBox.Text) Then
                Error_string = "error for diameter inner, not numeric !"
                Exit Sub
            End If
        End If

        If H_TextBox.Text <> "" Then
            If Not IsNumeric(H_TextBox.Text) Then
                Error_string = "error for lenght, not numeric !"
                Exit Sub
            End If
        End If

        ' A "%" is stripped first, so "10%" passes as 10.
        Tol_Dimension_TextBox.Text = Replace(Tol_Dimension_TextBox.Text, "%", "")
        If Tol_Dimension_TextBox.Text <> "" Then
            If Not IsNumeric(Tol_Dimension_TextBox.Text) Then
                Error_string = "error for tolerance dimension, not numeric !"
                Exit Sub
            End If
        End If


        Tol_Dimension_TextBox.Text = Replace(Tol_Dimension_TextBox.Text, "%", "")
        If Tol_Dimension_TextBox.Text <> "" Then
            If Not IsNumeric(Tol_Dimension_TextBox.Text) Then
                Tol_Dimension_TextBox.Text = "10"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sets up the nine result columns; their order must match the Rows.Add calls in both searches.
    ''' </summary>
    Sub Erstelle_Ergebnis_Tabelle_Ring_Kern_Kopfzeile(ByRef DataGridView1 As DataGridView)

        DataGridView1.ColumnCount = 9
        'Sichtbarkeit
        DataGridView1.ColumnHeadersVisible = True
        Dim columnHeaderStyle As New DataGridViewCellStyle()
        columnHeaderStyle.BackColor = Color.Beige
        columnHeaderStyle.Font = New Font("Verdana", 10, FontStyle.Bold)

        DataGridView1.Columns(0).Name = "Number"
        DataGridView1.Columns(1).Name = "Name"
        DataGridView1.Columns(2).Name = "DA"
        DataGridView1.Columns(3).Name = "DI"
        DataGridView1.Columns(4).Name = "H"
        DataGridView1.Columns(5).Name = "R @ f[MHz]"
        DataGridView1.Columns(6).Name = "L @ f[MHz]"
        DataGridView1.Columns(7).Name = "@ f[MHz]"
        DataGridView1.Columns(8).Name = "Pfad"
        ' The hidden "Pfad" column holds each file's full path; Button2_Click reads column 8 to
        ' find the selected files.
        DataGridView1.Columns(8).Visible = False

        DataGridView1.Columns(0).Width = 75
        DataGridView1.Columns(1).Width = 75
        DataGridView1.Columns(2).Width = 75
        DataGridView1.Columns(3).Width = 75
        DataGridView1.Columns(4).Width = 75
        DataGridView1.Columns(5).Width = 175
        DataGridView1.Columns(6).Width = 175
        DataGridView1.Columns(7).Width = 175

        DataGridView1.BackgroundColor = Me.BackColor


    End Sub

    ''' <summary>
    ''' The first line of the file is treated as a header that carries the frequency unit; every
    ''' later line must hold frequency, real part and imaginary part as its first three fields.
    ''' </summary>
    Sub Zerlege_Datei_in_Mue_Daten(ByVal file_inhalt() As String, ByRef f_punkte() As Double, ByRef Mue_strich_punkte() As Double, ByRef Mue_strich_strich_punkte() As Double)

        Dim Tageszwischenspeicher As String

        'ist die DAT Datei
        Tageszwischenspeicher = file_inhalt(0)

        Dim Trennzeichen(2) As String
        Trennzeichen(0) = ","
        Trennzeichen(1) = " "
        Trennzeichen(2) = vbTab

        Dim WTagesspeicher As Object

        ' Splitting on comma, space and tab with empty entries removed accepts any mix of these
        ' separators.
        WTagesspeicher = Tageszwischenspeicher.Split(Trennzeichen, System.StringSplitOptions.RemoveEmptyEntries)


        ''1) suche einheit der datei
        ''2) skallerung der frequenz
        Dim i As Integer
        Dim Skalierungsfaktor As Double = 0.0

        ' All tests run in order on every token, and "KHZ", "MHZ" and "GHZ" all contain "HZ", so
        ' the last match wins: "kHz" first sets 1,000,000 and then 1000. The factor turns
        ' frequencies into MHz, so 500 kHz becomes 0.5 and 2,000,000 Hz becomes 2.
        For i = 0 To UBound(WTagesspeicher)
            Dim Buchstabe_Skalierung As String = WTagesspeicher(i)

            If InStr(Buchstabe_Skalierung.ToUpper, "HZ") Then
                Skalierungsfaktor = 1000.0 ^ 2
            End If
            If InStr(Buchstabe_Skalierung.ToUpper, "KHZ") Then
                Skalierungsfaktor = 1000.0
            End If
            If InStr(Buchstabe_Skalierung.ToUpper, "MHZ") Then
                Skalierungsfaktor = 1
            End If
            If InStr(Buchstabe_Skalierung.ToUpper, "GHZ") Then
                Skalierungsfaktor = 1 / 1000.0
            End If
        Next


        ' One slot per data line: a file of 101 lines (header plus 100 points) gives indexes 0 to
        ' 99.
        ReDim f_punkte(UBound(file_inhalt) - 1)
        ReDim Mue_strich_punkte(UBound(file_inhalt) - 1)
        ReDim Mue_strich_strich_punkte(UBound(file_inhalt) - 1)

        'kopiere alles ab Zeile .....
        For i = 1 To UBound(file_inhalt)
            WTagesspeicher = file_inhalt(i).Split(Trennzeichen, System.StringSplitOptions.RemoveEmptyEntries)

            ' Each field is parsed with CDec and stored as Double; the frequency is divided by the
            ' header's factor so it is in MHz.
            f_punkte(i - 1) = CDec(WTagesspeicher(0)) / Skalierungsfaktor
            Mue_strich_punkte(i - 1) = CDec(WTagesspeicher(1))
            Mue_strich_strich_punkte(i - 1) = CDec(WTagesspeicher(2))

        Next

    End Sub

    ''' <summary>
    ''' überpreufe ob R_wert oder L_wert gefunden wurde. nutze Standartprogrammieruung der Formel nach Olbrich
    ''' </summary>
    ''' <param name="DA_Dimension_in_mm"></param>
    ''' <param name="DI_Dimension_in_mm"></param>
    ''' <param name="H_Dimension_in_mm"></param>
    ''' <param name="R_in_ohm_min"></param>
    ''' <param name="R_in_ohm_max"></param>
    ''' <param name="L_in_H_min"></param>
    ''' <param name="L_in_H_max"></param>
    ''' <param name="Frequenz_in_MHz"></param>
    ''' <param name="Alle_Daten_Pfad"></param>
    ''' <param name="Alle_Daten_Name"></param>
    ''' <remarks></remarks>
    Sub Suche_Kern_mit_R_L_Eigenschaften(DA_Dimension_in_mm As String, DI_Dimension_in_mm As String, H_Dimension_in_mm As String, R_in_ohm_min As String, R_in_ohm_max As String, L_in_H_min As String, L_in_H_max As String, Frequenz_in_MHz As String, ByVal Alle_Daten_Pfad() As String, ByVal Alle_Daten_Name() As String)

        Ring_Kerne_Results.Rows.Clear()

        Dim DA As Double = CDbl(DA_Dimension_in_mm)
        Dim DI As Double = CDbl(DI_Dimension_in_mm)
        Dim H As Double = CDbl(H_Dimension_in_mm)

        Dim R_min As Double = CDbl(R_in_ohm_min)
        Dim L_min As Double = CDbl(L_in_H_min)
        ' An empty max box means no upper limit; the min values are required, and Button1_Click
        ' only calls this when both min boxes are filled.
        Dim R_max As Double = If(R_in_ohm_max = "", Double.MaxValue, CDbl(R_in_ohm_max))
        Dim L_max As Double = If(L_in_H_max = "", Double.MaxValue, CDbl(L_in_H_max))

        Dim freq As Double = CDbl(Frequenz_in_MHz)

        Dim i As Integer
        Dim j As Integer
        Dim f_punkte() As Double
        Dim Mue_strich_punkte() As Double
        Dim Mue_strich_strich_punkte() As Double
        Dim Aktuelle_Mue_Datei() As String
        Dim R_aktueller_Kern() As Double
        Dim L_aktueller_Kern() As Double
        Dim Raus As Integer
        Dim EW_Induklitivitaet As String
        Dim frequenz_bei_Unterschreitung As String
        Dim EW_R As String


        Raus = 1
        For i = 0 To UBound(Alle_Daten_Pfad)
            My.Application.DoEvents()
            '' setzte ProgressBar in richtige Reihenfolge
            Status_ProgressBar1.Value = i
            Status_Label.Text = "read data file : " & i
            Status_ProgressBar1.Refresh() '' set value to progressbar value..
            Status_Label.Refresh()
            Thread.Sleep(5)

            Aktuelle_Mue_Datei = Nothing
            Try
                Aktuelle_Mue_Datei = IO.File.ReadAllLines(Alle_Daten_Pfad(i))
            Catch e As Exception
                Aktuelle_Mue_Datei = Nothing
            End Try
            ' An unreadable file is skipped without a message.
            If IsNothing(Aktuelle_Mue_Datei) Then Continue For

            Status_Label.Text = "read mue data : " & i
            Zerlege_Datei_in_Mue_Daten(Aktuelle_Mue_Datei, f_punkte, Mue_strich_punkte, Mue_strich_strich_punkte)

            Status_Label.Text = "calculate R/L value : " & i
            ' Fills R and L for every frequency point of this file; the geometry always comes from
            ' the entered DA, DI and H, not from the file.
            Berechne_R_L_Werte_aus_Daten_nach_Olbrich(DA, DI, H, f_punkte, Mue_strich_punkte, Mue_strich_strich_punkte, R_aktueller_Kern, L_aktueller_Kern, freq)


            ' berechnete Daten überprüfen
            ' messen bei vorgegebener Frequenz 
            For j = 0 To UBound(f_punkte)
                ' The points are scanned in file order, and the scan stops at the first point
                ' above the wanted frequency, so only points up to freq (in MHz) are checked when
                ' the file lists frequencies in ascending order.
                If f_punkte(j) > freq Then

                    Exit For
                End If

                ' The first point where R and L both lie within their limits gives this file's
                ' single row; the row shows R as a plain number, L formatted by
                ' wandle_Zahl_in_m_u_n_p and the frequency of that point.
                If R_aktueller_Kern(j) >= R_min And R_aktueller_Kern(j) <= R_max And L_aktueller_Kern(j) >= L_min And L_aktueller_Kern(j) <= L_max Then
                    EW_R = CStr(R_aktueller_Kern(j))
                    frequenz_bei_Unterschreitung = CStr(f_punkte(j))

                    EW_Induklitivitaet = wandle_Zahl_in_m_u_n_p(CStr(L_aktueller_Kern(j)))

                    Ring_Kerne_Results.Rows.Add(Raus, Replace(Alle_Daten_Name(i), ".dat", ""), CStr(DA), CStr(DI), CStr(H), EW_R, EW_Induklitivitaet, frequenz_bei_Unterschreitung, Alle_Daten_Pfad(i))
                    Raus = Raus + 1
                    ' gehe sofort auf nächstes Element 
                    Exit For
                End If
            Next
        Next
    End Sub


    ''' <summary>
    ''' berechne  R bzw. L Wert aus Mue Daten
    ''' </summary>
    ''' <param name="Da">Außendurchmesser in mm</param>
    ''' <param name="Di">Innendurchmesser in mm</param>
    ''' <param name="H">Höhe in mm </param>
    ''' <param name="f_punkte">f Data im Format MHz</param>
    ''' <param name="Mue_strich_punkte">re real part Daten</param>
    ''' <param name="Mue_strich_strich_punkte">im imaginary</param>
    ''' <remarks></remarks>
    Sub Berechne_R_L_Werte_aus_Daten_nach_Olbrich(Da As Double, Di As Double, H As Double, ByVal f_punkte() As Double, ByVal Mue_strich_punkte() As Double, ByVal Mue_strich_strich_punkte() As Double, ByRef R_aktueller_Kern() As Double, ByRef L_aktueller_Kern() As Double, ByVal Fmax As Double)

        ' Außen- und Innenradius
        Dim R_a As Double = Da / 2
        Dim R_i As Double = Di / 2

        ' magnetische Feldkonstante
        Dim Mue_0 As Double = 1.2566370614359173E-06

        Dim a As Double
        Dim i As Integer
        Dim omega As Double

        Dim l_Kern As Double

        ' Kenngröße p für R = p*l/A, p=eta
        Dim p As Double = 0.0

        ' R_a * 2 and R_i * 2 are Da and Di again, so a is the cross-section (Da - Di) / 2 * H in
        ' mm² and l_Kern is the mean path (Da + Di) / 2 * π in mm.
        a = (R_a * 2 - R_i * 2) / 2 * H
        l_Kern = (R_a * 2 + R_i * 2) / 2 * PI
        ' 1000^2 * 1000^-3 is a factor of 1e-3, which turns mm²/mm into m. Example: Da 20, Di 10,
        ' H 5 give a = 25, l_Kern ≈ 47.12 and p ≈ 1.2566e-6 * 0.5305 * 1e-3 ≈ 6.667e-10 H.
        p = Mue_0 * a / l_Kern * 1000 ^ 2 * 1000 ^ -3



        Dim R_aktueller_Kern_temp() As Double
        Dim L_aktueller_Kern_temp() As Double

        ReDim R_aktueller_Kern_temp(UBound(f_punkte))
        ReDim L_aktueller_Kern_temp(UBound(f_punkte))
        ReDim R_aktueller_Kern(UBound(f_punkte))
        ReDim L_aktueller_Kern(UBound(f_punkte))

        ' drückt aus dass i von 0 bis UBound geht
        For i = 0 To UBound(f_punkte)
            ' Kombinieren Realteil - Imaginauteil
            Dim Mue_r As Complex = New Complex(Mue_strich_strich_punkte(i), Mue_strich_punkte(i))
            ' The real part of the Complex is the imaginary-part data and the imaginary part is
            ' the real-part data, so multiplying by the real number omega * p gives Real = omega *
            ' p * μ'' and Imaginary = omega * p * μ'.
            Dim Z As New Complex(0, 0)
            ' Achtung jeweislige Verhalttnisse angebene d.h. nur .dat Skalenwert in Hz 

            omega = 2 * PI * (f_punkte(i) * 1000 ^ 2)

            Z = omega * Mue_r * p

            R_aktueller_Kern_temp(i) = Z.Real
            L_aktueller_Kern_temp(i) = Z.Imaginary

            R_aktueller_Kern(i) = R_aktueller_Kern_temp(i)
            ' Dividing by omega leaves L = p * μ'. With p ≈ 6.667e-10, μ' = 1000 and μ'' = 100 at
            ' 1 MHz, this gives L ≈ 6.667e-7 H and R ≈ 6.283e6 * 6.667e-10 * 100 ≈ 0.419 Ω. At
            ' frequency 0 this becomes 0/0, which is NaN, and NaN fails every limit test in the
            ' search.
            L_aktueller_Kern(i) = L_aktueller_Kern_temp(i) / omega

        Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' Earlier messages are cleared so that only this run's results appear.
        Container_Modelle.Nachrichten_ListView_Modelle.Items.Clear()

        Dim Alle_Daten_Pfad() As String = Nothing
        Dim Alle_Daten_FileName() As String = Nothing
        Dim error_String As String = ""

        Dim Verzeichniss As String = System.Windows.Forms.Application.StartupPath
        Verzeichniss = Verzeichniss + "\data"

        If Not ist_Folder_vorhanden(Verzeichniss) Then
            Nachricht_short_text_Modelle = "error, no folder for data found !"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5

            Container_Modelle.Meine_Nachricht_Modelle(Container_Modelle.Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
            Exit Sub

        End If

        ' ListBox1 and ListBox2 show every file found, and ListBox3 shows what is left after the
        ' "#" filter, which helps show which files were dropped.
        Induktor_Suche_alle_Dateien_im_Folder_DATA(Verzeichniss, Alle_Daten_Pfad, Alle_Daten_FileName)

        Dim i As Integer
        ListBox1.Items.Clear()
        For i = 0 To UBound(Alle_Daten_Pfad)
            ListBox1.Items.Add(i & "     " & Alle_Daten_Pfad(i))
        Next

        ListBox2.Items.Clear()
        For i = 0 To UBound(Alle_Daten_Pfad)
            ListBox2.Items.Add(i & "     " & Alle_Daten_FileName(i))
        Next

        ' Errors from the filter are shown, but the run continues with the arrays the filter
        ' returned.
        Induktor_Filter_gueltigen_Daten(Alle_Daten_Pfad, Alle_Daten_FileName, error_String)
        If Not error_String = "" Then
            Nachricht_short_text_Modelle = error_String
            Nachricht_full_text_Modelle = error_String
            Nachricht_symbol_Modelle = 5

            Container_Modelle.Meine_Nachricht_Modelle(Container_Modelle.Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
        End If

        ListBox3.Items.Clear()
        For i = 0 To UBound(Alle_Daten_Pfad)
            ListBox3.Items.Add(i & "     " & Alle_Daten_FileName(i))
        Next


        ' Cleared because Überprüfe_die_Textboxen only writes the string when a check fails.
        error_String = ""
        Überprüfe_die_Textboxen(error_String)
        If Not error_String = "" Then
            Nachricht_short_text_Modelle = error_String
            Nachricht_full_text_Modelle = error_String
            Nachricht_symbol_Modelle = 5

            Container_Modelle.Meine_Nachricht_Modelle(Container_Modelle.Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
            Exit Sub
        End If
        ' wenn bei L und R werte zwischen min max keiner eingegeben wird, sondern nur Dimensionen, denn suche nach dim.

        If R_TextBox_min.Text = "" Or L_TextBox_min.Text = "" Or freq_TextBox.Text = "" Then
            If DA_TextBox.Text = "" And DI_TextBox.Text = "" And H_TextBox.Text <> "" Then
                Suche_Kern_mit_Dimension("H", H_TextBox.Text, Tol_Dimension_TextBox.Text, Alle_Daten_Pfad, Alle_Daten_FileName)
            End If

            If DI_TextBox.Text = "" And H_TextBox.Text = "" And DA_TextBox.Text <> "" Then
                Suche_Kern_mit_Dimension("DA", DA_TextBox.Text, Tol_Dimension_TextBox.Text, Alle_Daten_Pfad, Alle_Daten_FileName)
            End If

            If DA_TextBox.Text = "" And H_TextBox.Text = "" And DI_TextBox.Text <> "" Then
                Suche_Kern_mit_Dimension("DI", DI_TextBox.Text, Tol_Dimension_TextBox.Text, Alle_Daten_Pfad, Alle_Daten_FileName)
            End If
        End If


        ' The R/L search needs all six boxes filled, so it can never run in the same click as the
        ' dimension search.
        If R_TextBox_min.Text <> "" And L_TextBox_min.Text <> "" And freq_TextBox.Text <> "" And DA_TextBox.Text <> "" And DI_TextBox.Text <> "" And H_TextBox.Text <> "" Then
            Suche_Kern_mit_R_L_Eigenschaften(DA_TextBox.Text, DI_TextBox.Text, H_TextBox.Text, R_TextBox_min.Text, R_TextBox_max.Text, L_TextBox_min.Text, L_TextBox_max.Text, freq_TextBox.Text, Alle_Daten_Pfad, Alle_Daten_FileName)
        End If

        Status_Label.Text = "wait....."
        Status_ProgressBar1.Value = 0


    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        'Selected rows from a DataGridView

        Dim I_Pfade(0) As String

        Dim temp_String As String
        Dim i As Integer
        'Loop through the rows
        For i = 0 To Ring_Kerne_Results.Rows.Count - 1

            temp_String = CStr(Ring_Kerne_Results(8, i).Value)

            'Check if the path cell of this row is selected
            If Ring_Kerne_Results(8, i).Selected = True Then

                I_Pfade(UBound(I_Pfade)) = temp_String
                ReDim Preserve I_Pfade(UBound(I_Pfade) + 1)

            End If

        Next

        ' Removes the spare slot: two selected rows leave length 3, trimmed to 2; with none
        ' selected, length 1 becomes an empty array and the message below is shown.
        ReDim Preserve I_Pfade(UBound(I_Pfade) - 1)

        If I_Pfade.Length = 0 Then
            MessageBox.Show("please, select core material in results.. !")
            Exit Sub
        End If

        ' The selected file paths and the raw text of the dimension boxes are handed on, and the
        ' form then closes.
        Container_Modelle.Nehme_Daten_aus_der_Suche_und_schreibe_in_tree(I_Pfade, DA_TextBox.Text, DI_TextBox.Text, H_TextBox.Text)
        Me.Close()
    End Sub
End Class
