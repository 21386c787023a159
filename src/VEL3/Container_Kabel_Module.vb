''' <summary>
''' Saves and restores the cable templates under the first root node of Container_Kabel's tree as a
''' text file. Saving writes a header line and four blank lines, then each child node's Name.
''' Loading skips exactly those five lines and rebuilds the children from the rest.
''' </summary>
Module Container_Kabel_Module
    Sub Speicher_Alle_Kabel_Arten(spath As String)
        Dim FS As System.IO.FileStream = New System.IO.FileStream(spath, System.IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
        Dim SW As System.IO.StreamWriter = New System.IO.StreamWriter(FS)
        SW.WriteLine("VEL3 VorlageKabeldaten " & Date.Now)
        SW.WriteLine("")
        SW.WriteLine("")
        SW.WriteLine("")
        SW.WriteLine("")
        ' Only direct children of the first root are written, one line each.
        For Each _TreeNode As TreeNode In Container_Kabel.TreeView_Kabel.Nodes(0).Nodes
            SW.WriteLine(_TreeNode.Name)
        Next
        SW.Close()
        SW.Dispose()
        FS.Close()
        FS.Dispose()
    End Sub
    Sub Lese_Alle_Kabel_Arten(spath As String)
        Dim t_ar() As String = System.IO.File.ReadAllLines(spath)
        Container_Kabel.TreeView_Kabel.Nodes(0).Nodes.Clear()
        ' Index 5 is the first line after the five-line header block, so a file with five or fewer
        ' lines adds no nodes.
        For a = 5 To UBound(t_ar)
            Dim v_Kabeldaten() As String = Split(t_ar(a), "</>")
            Dim t_TreeNode As New TreeNode
            ' The shown text is the first "</>"-separated field without its "Kabel_Model_Name:"
            ' prefix, while Name keeps the whole line so a later save writes it back unchanged.
            t_TreeNode.Text = Replace(v_Kabeldaten(0), "Kabel_Model_Name:", "")
            t_TreeNode.Name = t_ar(a)
            t_TreeNode.Tag = a.ToString
            t_TreeNode.SelectedImageIndex = 0
            t_TreeNode.ImageIndex = 0
            Container_Kabel.TreeView_Kabel.Nodes(0).Nodes.Add(t_TreeNode) ' fügt unter dem Vorlagenordner , da ja einmal u.U. ein selbsterzeugter importiert werden soll
        Next
        Container_Kabel.TreeView_Kabel.Nodes(0).ExpandAll()
        Container_Kabel.TreeView_Kabel.Refresh()
    End Sub

End Module
