' Walks the directory trees under each given root and raises CurrentFile for every file it can
' list. The event carries a flag telling whether the file name equals the searched name, ignoring
' case. Search runs synchronously, visiting each directory's files before its subdirectories, and
' can write every visited path to a log file. Abort sets a flag that the walk checks between
' files, subdirectories and roots.
Imports System.IO
Public Class SearchFile
    Private m_FileName As String, m_Log As Boolean, m_Drives() As String, m_sw As StreamWriter, m_Abort As Boolean

    Public Event CurrentFile(ByVal FileName As String, ByVal IsEqual As Boolean)

    Public Sub Abort()
        m_Abort = True
    End Sub

    Public Sub New(ByVal FileName As String, ByVal Drives() As String, ByVal Log As Boolean)
        m_FileName = FileName
        m_Log = Log
        m_Drives = Drives
    End Sub

    Public Sub Search()
        Try
            m_Abort = False
            If m_Log Then m_sw = New StreamWriter("log.txt", False)

            For Each drive As String In m_Drives
                Me.Search(drive)
                If m_Abort Then Exit Sub
            Next
        Finally
            If Not m_sw Is Nothing Then m_sw.Close()
        End Try
    End Sub

    Private Sub Log(ByVal CurrentFile As String)
        If Not m_Log Then Exit Sub
        m_sw.WriteLine(CurrentFile)
    End Sub

    Private Sub IsEqual(ByVal CurrentItem As String)
        RaiseEvent CurrentFile(CurrentItem, m_FileName.ToUpper.Equals(Path.GetFileName(CurrentItem).ToUpper))
    End Sub

    Private Sub CheckFiles(ByVal Dir As String)
        For Each File In Directory.GetFiles(Dir)
            Log(File)
            IsEqual(File)
            If m_Abort Then Exit For
        Next
    End Sub

    Private Sub Search(ByVal Dir As String)
        ' A directory whose listing fails is skipped silently, together with its whole subtree.
        Try
            CheckFiles(Dir)

            For Each File In Directory.GetDirectories(Dir)
                Try
                    If m_Abort Then Exit Sub
                    Me.Search(File)
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try
    End Sub

End Class
