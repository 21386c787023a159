' Provides the file-system helpers the program uses: it writes an ArrayList or a TextBox's text to
' a file, splits paths into folder and file name, swaps extensions, copies single files and whole
' folder trees, renames with overwrite, deletes folders, checks for existence or locks, and
' sanitizes file names. nur_Pfad builds on nur_FileName, CopyFolder calls itself for each
' sub-folder, and file_name_umbennen relies on ist_File_vorhanden. The module keeps no mutable
' state. copy_file and CopyFolder report some failures in message boxes instead of returning them
' to the caller, and CopyFolder and delete_folder pump the message loop so the UI keeps
' responding.
Imports System
Imports System.IO
Imports Microsoft.VisualBasic
Imports System.Runtime.InteropServices

Module Modul_Datei_Operation
    ''' <summary>
    ''' This is the ANSI Win32 call, so the two string buffers must already have the length passed
    ''' in their size arguments before the call.
    ''' </summary>
    Private Declare Function GetVolumeInformation Lib "kernel32.dll" Alias "GetVolumeInformationA" (
        ByVal lpRootPathName As String,
        ByVal lpVolumeNameBuffer As String,
        ByVal nVolumeNameSize As Integer,
        ByRef lpVolumeSerialNumber As Integer,
        ByRef lpMaximumComponentLength As Integer,
        ByRef lpFileSystemFlags As Integer,
        ByVal lpFileSystemNameBuffer As String,
        ByVal nFileSystemNameSize As Integer) As Integer

    ''' <summary>
    ''' These are bit values of the file-system flags that the call returns through
    ''' lpFileSystemFlags, and a bit is tested by combining the flags with And.
    ''' </summary>
    Private Const FS_CASE_IS_PRESERVED As Integer = &H2

    Private Const FS_CASE_SENSITIVE As Integer = &H1

    Private Const FS_UNICODE_STORED_ON_DISK As Integer = &H4

    Private Const FS_PERSISTENT_ACLS As Integer = &H8

    Private Const FS_FILE_COMPRESSION As Integer = &H10

    Private Const FS_VOLUME_IS_COMPRESSED As Integer = &H8000


    Private Const FILE_NAMED_STREAMS As Integer = &H40000

    Private Const FILE_SUPPORTS_ENCRYPTION As Integer = &H20000

    Private Const FILE_SUPPORTS_OBJECT_IDS As Integer = &H10000

    Private Const FILE_SUPPORTS_REPARSE_POINTS As Integer = &H80

    Private Const FILE_SUPPORTS_SPARSE_FILES As Integer = &H40

    Private Const FILE_VOLUME_QUOTAS As Integer = &H20

    Public Sub Speicher_Array_List_in_Datei(ByVal gesamter_pfad As String, ByVal String_Array As ArrayList)

        '-----------------------------------------------------------------------
        ' Von dem Array_List String_Array au!'erhalb des Moduls werden die Daten in 
        ' die Datei am gesamten_pfad kopiert.
        '-----------------------------------------------------------------------

        Dim Str_in_Array As String
        ' FileMode.Create truncates an existing file, so the list replaces the old contents
        ' instead of being appended.
        Dim Datei_Stream As New FileStream(gesamter_pfad, FileMode.Create, FileAccess.Write)
        Dim schreib_Stream As New StreamWriter(Datei_Stream)
        ' Each element is converted to String by the loop variable, and WriteLine puts one element
        ' on each line.
        For Each Str_in_Array In String_Array
            schreib_Stream.WriteLine(Str_in_Array)
        Next

        ' Closing the writer first flushes its buffered text into the FileStream before the stream
        ' itself is released.
        schreib_Stream.Close()
        Datei_Stream.Close()
        schreib_Stream.Dispose()
        Datei_Stream.Dispose()

    End Sub

    Public Sub speicher_TxTBox_in_Datei(ByVal path As String, ByVal T_Box As TextBox)

        '------------------------------------------------------------------------
        '  Von T_Box wird der Inhalt in die Datei path kopiert
        '------------------------------------------------------------------------
        Dim Datei_Stream As New FileStream(path, FileMode.Create, FileAccess.Write)
        Dim schreib_Stream As New StreamWriter(Datei_Stream)

        ' WriteLine adds a line break after the box text, so the file ends one line longer than
        ' the box shows.
        schreib_Stream.WriteLine(T_Box.Text)
        schreib_Stream.Close()
    End Sub

    ''' <summary>
    ''' The result keeps the trailing separator, so L:\a\b.txt gives L:\a\ (10 minus 5 characters).
    ''' </summary>
    Public Function nur_Pfad(ByVal spath As String) As String
        '---------------------------------------------------------------------------------
        '  Diese Funktion liefert als Ergebnis den nur_Pfad vom gesamten Pfad. 
        '    z.B. L:\verz1\verz2\abcd.asd wird L:\verz1\verz2 zurückgegeben
        '---------------------------------------------------------------------------------
        Return Strings.Left(spath, Len(spath) - Len(nur_FileName(spath)))
    End Function
    Public Function nur_FileName(ByVal spath As String) As String
        '---------------------------------------------------------------------------------
        '  Diese Funktion liefert als Ergebnis den nur_file name vom gesamten Pfad. 
        '    z.B. L:\verz1\verz2\abcd.asd wird abcd.asd zurückgegeben
        '---------------------------------------------------------------------------------
        Dim ergebnis As String = ""
        Dim last_backslash As Integer = 0
        Dim pfad As String

        ' Both separators are considered, and InStrRev is 1-based, so for L:\a\b.txt this gives 5
        ' and the Substring keeps L:\a\ including the separator.
        last_backslash = Math.Max(InStrRev(spath, "\"), InStrRev(spath, "/"))
        pfad = spath.Substring(0, last_backslash)
        ergebnis = Replace(spath, pfad, "")
        Return ergebnis
    End Function
    Public Function ersetze_anhang(ByVal file_name As String, ByVal anhang As String) As String
        '--------------------------------------------------------------------------------------
        'Das Ergebnis dieser Funktion ist, dass der Anhang, der zu dem gesamten Pfad übergeben
        'wird, der letzte im Name des Files ist.
        '--------------------------------------------------------------------------------------
        Dim ergebnis As String = ""
        Dim letzterPunkt As Integer = 0

        ' A name without any dot gives back the initial empty result instead of a name.
        If InStr(file_name, ".") = 0 Then Return ergebnis
        ' The extension is searched anywhere in the name, so pj.txt with anhang pj is returned
        ' unchanged.
        If InStr(file_name, anhang) = 0 Then
            letzterPunkt = InStrRev(file_name, ".")
            ' letzterPunkt - 1 characters is everything before the last dot, so a.txt with
            ' anhang pj becomes a.pj.
            ergebnis = file_name.Substring(0, letzterPunkt - 1) & "." & anhang.TrimStart("."c)
        Else
            ergebnis = file_name
        End If
        Return ergebnis
    End Function
    Public Function StrLeft(ByVal sText As String, nLen As Integer) As String
        ' Lengths beyond the text are clamped, so StrLeft("abc", 10) gives abc, while a negative
        ' nLen still makes Substring throw.
        If nLen > sText.Length Then
            nLen = sText.Length
        End If
        Return sText.Substring(0, nLen)
    End Function
    Public Function IsDriveReady(ByVal sDrive As String) As Boolean
        Try
            ' The DriveInfo constructor throws for names that are not a valid drive, and the Catch
            ' turns that into False.
            Dim di As New DriveInfo(sDrive)
            IsDriveReady = di.IsReady
        Catch exp As Exception
            IsDriveReady = False
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the folder had to be created; an existing folder gives False, and
    ''' CreateDirectory also creates any missing parent folders.
    ''' </summary>
    Public Function erstelle_dir(ByVal sDestPath As String) As Boolean
        Dim ergebnis As Boolean = False

        If Not Directory.Exists(sDestPath) Then
            Directory.CreateDirectory(sDestPath)
            ergebnis = True
        End If
        Return ergebnis
    End Function

    Public Function copy_file(ByVal sSrcPath As String, ByVal sDestPath As String) As Boolean
        Err.Clear()
        ' Any error from here on, including from File.Copy, jumps to label 5000, shows the message
        ' and returns False.
        On Error GoTo 5000
        Dim ergebnis As Boolean = False
        ' A missing source returns False silently, without the message box.
        If Not File.Exists(sSrcPath) Then Return ergebnis
        File.Copy(sSrcPath, sDestPath, True)
        ' Returning here keeps the success path from falling through into the error handler below.
        Return True

5000:
        MessageBox.Show("no copy possible : " & Chr(13) & Chr(10) & sDestPath & " not available", "error in : copy file ", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return ergebnis
    End Function

    Public Sub CopyFolder(ByVal sSrcPath As String, ByVal sDestPath As String, Optional ByVal bSubFolder As Boolean = True, Optional ByVal bOverWrite As Boolean = True)
        If Not ist_Folder_vorhanden(sSrcPath) Then
            MessageBox.Show("error, start RE folder not found", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If Not Directory.Exists(sDestPath) Then
            Directory.CreateDirectory(sDestPath)
        End If

        Dim sFiles() As String = Directory.GetFiles(sSrcPath)
        Dim sFile As String
        For i As Integer = 0 To sFiles.Length - 1
            ' DoEvents lets the form repaint while long trees are copied.
            My.Application.DoEvents()
            sFile = sFiles(i).Substring(sFiles(i).LastIndexOf("\") + 1)
            ' With bOverWrite False, existing targets are skipped, so the overwrite flag of
            ' File.Copy only matters for new or overwritable targets.
            If bOverWrite Or Not File.Exists(sDestPath & "\" & sFile) Then
                File.Copy(sFiles(i), (sDestPath & "\" & sFile), True)
            End If
        Next

        If bSubFolder Then
            Dim sFolders() As String = Directory.GetDirectories(sSrcPath)
            Dim sFolder As String
            For i As Integer = 0 To sFolders.Length - 1
                My.Application.DoEvents()
                ' This skips the destination when it lies directly inside the source, which would
                ' otherwise be copied into itself again and again.
                If sFolders(i) <> sDestPath Then
                    sFolder = sFolders(i).Substring(sFolders(i).LastIndexOf("\") + 1)
                    ' Recursion always passes True for sub-folders, so once enabled the whole tree
                    ' below is copied.
                    CopyFolder(sFolders(i), (sDestPath & "\" & sFolder), True, bOverWrite)
                End If
            Next
        End If

    End Sub

    Public Sub file_name_umbennen(ByVal old_Name As String, ByVal new_Name As String)

        'wenn ein file  new_name existiert, dann wird dieses File gelöscht 
        'danach wird der Name der File old_name in new_name umbenannt

        If ist_File_vorhanden(new_Name) Then
            ' File.Move throws when the target already exists, so the old target is removed first.
            File.Delete(new_Name)
        End If

        File.Move(old_Name, new_Name)
    End Sub
    Public Function delete_folder(ByVal sPath As String) As Boolean
        ' löschen einen ganzen Ordner
        My.Application.DoEvents()
        Dim ergebnis As Boolean = False

        If Directory.Exists(sPath) Then
            ' The folder is deleted with all its contents, bypasses the recycle bin and shows
            ' dialogs only on errors; the result is True whenever the folder existed before.
            My.Computer.FileSystem.DeleteDirectory(sPath, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
            ergebnis = True
        End If
        Return ergebnis
    End Function
    ''' <summary>
    ''' yyyyMMdd read as an integer makes later days compare as larger numbers.
    ''' </summary>
    Public Function datum_erstellt(ByVal sPath As String) As Integer
        'Das Ergebnis dieser Funktion ist das Datum, in dem der Pfad geändert wurde.
        Return CInt(Format(System.IO.File.GetLastWriteTime(sPath), "yyyyMMdd"))

    End Function
    Public Function ist_File_vorhanden(ByVal sPath As String) As Boolean

        'Das Ergebnis dieser Funktion ist von der Existenz des gesamten Pfades abhängig.
        'Wenn der gesamte Pfad in Windows vorhanden ist, wird True zurückgegeben, ansonsten False.
        Return File.Exists(sPath)
    End Function

    Public Function ist_Folder_vorhanden(ByVal sPath As String) As Boolean
        Return Directory.Exists(sPath)
    End Function

    Public Function FileInUse(sFile As String) As Boolean
        Dim b As Boolean = False
        If FileExists(sFile) Then
            Try
                Dim intFile As Short
                intFile = CShort(FreeFile())
                ' Opening with LockReadWrite fails if any other handle is open, and the Catch
                ' counts every failure as in use, including access errors; a missing file gives
                ' False.
                FileOpen(intFile, sFile, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)
                FileClose(intFile)
            Catch ex As Exception
                b = True
            End Try
        End If
        Return b
    End Function

    Public Function FileExists(sFile As String) As Boolean
        Return File.Exists(sFile)
    End Function

    Public Function CleanFilename(sFilename As String, Optional sChar As String = "") As String
        ' Spaces and hyphens become underscores and umlauts become two letters before the regex
        ' runs, so Müller-Test?.txt gives Mueller_Test.txt with the default sChar.
        sFilename = Replace(sFilename, " ", "_")
        sFilename = Replace(sFilename, "-", "_")
        sFilename = Replace(sFilename, "ö", "oe")
        sFilename = Replace(sFilename, "Ö", "Oe")
        sFilename = Replace(sFilename, "ü", "ue")
        sFilename = Replace(sFilename, "Ü", "Ue")
        sFilename = Replace(sFilename, "ä", "ae")
        sFilename = Replace(sFilename, "Ä", "Ae")
        sFilename = Replace(sFilename, "@", "at")
        ' Backslashes and slashes are removed too, so only bare names should be passed, never
        ' whole paths.
        Return System.Text.RegularExpressions.Regex.Replace(sFilename, "[\\/:?*^""<>|]", sChar)
    End Function

End Module
