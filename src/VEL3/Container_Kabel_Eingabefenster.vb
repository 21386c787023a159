''' <summary>
''' Kabel Model erstellen / bearbeiten. Das Label hält den Kabel String, den die Leser im Container_Kabel auswerten:
''' "Kabel_Model_Name:name&lt;/&gt;Kabel_Model_Anzahl_der_Leiter:n&lt;/&gt;Leiter" und je Leiter
''' "&lt;//&gt;x=..&lt;//&gt;y=..&lt;//&gt;Leiterdurchmesser=..&lt;//&gt;Isolatordurchmesser=..".
''' </summary>
Public Class Container_Kabel_Eingabefenster

    ' Name des bearbeiteten Knotens beim Öffnen, "neu" für ein neues Kabel Model
    Dim Knoten_Name_beim_Öffnen As String
    ' alle Leiter ab dem ersten "<//>"
    Dim Leiter_Datensätze As String

    Private Sub Container_Kabel_Eingabefenster_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Visible = False Then Exit Sub
        Knoten_Name_beim_Öffnen = Label_Kabel_Geometrie_Eigenschafts_String.Text
        Dim Kopf() As String = Split(Knoten_Name_beim_Öffnen, "</>")
        If UBound(Kopf) >= 2 Then
            TextBox_Kabel_Model_Name.Text = Replace(Kopf(0), "Kabel_Model_Name:", "")
            Leiter_Datensätze = Mid(Kopf(2), InStr(Kopf(2) & "<//>", "<//>"))
        Else
            TextBox_Kabel_Model_Name.Text = Prüfe_Knoten_Name(Container_Kabel.TreeView_Kabel.Nodes(0), "Kabel")
            Leiter_Datensätze = ""
        End If
        Zeige_Kabel_String()
    End Sub

    ''' <summary>
    ''' Schreibt den Kabel String ins Label und zeichnet den Querschnitt (Isolator um jeden Leiter).
    ''' </summary>
    Private Sub Zeige_Kabel_String()
        Dim Felder() As String = Split(Leiter_Datensätze, "<//>")
        Label_Kabel_Geometrie_Eigenschafts_String.Text = "Kabel_Model_Name:" & TextBox_Kabel_Model_Name.Text & "</>Kabel_Model_Anzahl_der_Leiter:" & (UBound(Felder) \ 4) & "</>Leiter" & Leiter_Datensätze

        UserControl41.zeichenbereich_Vorbereiten()
        For i As Integer = 1 To UBound(Felder) - 3 Step 4
            Dim x As Double = CDbl(Replace(Felder(i), "x=", ""))
            Dim y As Double = CDbl(Replace(Felder(i + 1), "y=", ""))
            Dim d As Double = CDbl(Replace(Felder(i + 2), "Leiterdurchmesser=", ""))
            UserControl41.Zeichne_einen_Leiter_2D(x, y, d)
            UserControl41.Zeichne_einen_Isolator_für_den_Leiter_2D(x, y, d, CDbl(Replace(Felder(i + 3), "Isolatordurchmesser=", "")))
        Next
    End Sub

    Private Sub Button_Leiter_hinzufügen_Click(sender As Object, e As EventArgs) Handles Button_Leiter_hinzufügen.Click
        If Not (IsNumeric(TextBox_Kabel_Model_X_Richtung.Text) And IsNumeric(TextBox_Kabel_Model_Y_Richtung.Text) And IsNumeric(TextBox_Kabel_Model_Leiterdurchmesser.Text) And IsNumeric(TextBox_Kabel_Model_Isolatordurchmesser.Text)) Then Exit Sub
        Leiter_Datensätze = Leiter_Datensätze & "<//>x=" & TextBox_Kabel_Model_X_Richtung.Text.Trim & "<//>y=" & TextBox_Kabel_Model_Y_Richtung.Text.Trim & "<//>Leiterdurchmesser=" & TextBox_Kabel_Model_Leiterdurchmesser.Text.Trim & "<//>Isolatordurchmesser=" & TextBox_Kabel_Model_Isolatordurchmesser.Text.Trim
        Zeige_Kabel_String()
    End Sub

    Private Sub Button_Leiter_löschen_Click(sender As Object, e As EventArgs) Handles Button_Leiter_löschen.Click
        Dim i As Integer = InStrRev(Leiter_Datensätze, "<//>x=")
        If i > 0 Then Leiter_Datensätze = Leiter_Datensätze.Substring(0, i - 1)
        Zeige_Kabel_String()
    End Sub

    ''' <summary>
    ''' Ersetzt den beim Öffnen bearbeiteten Knoten unter "Kabel Modelle" oder fügt einen neuen an.
    ''' Ohne Leiter wird der Leiter aus den Eingabefeldern genommen.
    ''' </summary>
    Private Sub Button_ok_Click(sender As Object, e As EventArgs) Handles Button_ok.Click
        If Leiter_Datensätze = "" Then Button_Leiter_hinzufügen_Click(sender, e)
        If Leiter_Datensätze = "" Then Exit Sub
        Zeige_Kabel_String()

        Dim Knoten As TreeNode = Nothing
        For Each n As TreeNode In Container_Kabel.TreeView_Kabel.Nodes(0).Nodes
            If n.Name = Knoten_Name_beim_Öffnen Then Knoten = n : Exit For
        Next
        If Knoten Is Nothing Then
            Knoten = New TreeNode
            Knoten.SelectedImageIndex = 0
            Knoten.ImageIndex = 0
            Container_Kabel.TreeView_Kabel.Nodes(0).Nodes.Add(Knoten)
        End If
        Knoten.Text = TextBox_Kabel_Model_Name.Text
        Knoten.Name = Label_Kabel_Geometrie_Eigenschafts_String.Text
        Container_Kabel.TreeView_Kabel.Nodes(0).ExpandAll()
        Close()
    End Sub

    Private Sub Container_Kabel_Eingabefenster_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' der Aufrufer hat den Treeview gesperrt
        Container_Kabel.TreeView_Kabel.Enabled = True
    End Sub
End Class
