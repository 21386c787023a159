Option Explicit On

Imports System.IO
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Management
Imports System.Security.Principal
Imports System.Text.RegularExpressions



''' <summary>
''' Identifies the current Windows user and machine and checks them against license data, held
''' either in a built-in table or in an encrypted license file. user_und_rechner_daten collects the
''' account name, authentication type, OS name, WMI processor data and the C: volume serial into the
''' public fields, and lists them in user_Form.TextBox1. user_daten_vergleichen matches those fields
''' against the table that define_User builds. user_daten_vergleichen_Lizenzfile reads a .lic file,
''' decrypts chosen lines through entschlüssel, checks user, volume serial and expiry, and on
''' success sets the feature flags in Lizenz_Variablen_Module. Both checks read
''' UserName_ganzer_Pfad, so user_und_rechner_daten must run before either of them.
''' </summary>
Module user_Log_in_Module

    Public UserName_ganzer_Pfad As String
    ''' <summary>
    ''' Authentication type of the current identity, such as Kerberos, NTLM or Negotiate as seen in
    ''' the table. It is listed for the user, but neither check function compares it.
    ''' </summary>
    Public Kürzel_für_Betriebssystem As String
    Public Betriebssystem_Name As String

    ''' <summary>
    ''' WMI DeviceID of the processor, such as "CPU0". It is only displayed and is not compared by
    ''' the checks here.
    ''' </summary>
    Public CPU_ID_Nummer As String
    Public CPU_Name As String
    ''' <summary>
    ''' MaxClockSpeed from WMI in MHz, as text (e.g. "2701"). Table column 5 holds the same figure,
    ''' but user_daten_vergleichen does not compare that column.
    ''' </summary>
    Public CPU_Clock_Speed As String
    ''' <summary>
    ''' user_und_rechner_daten sets this to 0, so it holds "0" and equals column 6 of every filled
    ''' table row.
    ''' </summary>
    Public CPU_ID As String

    ''' <summary>
    ''' Decimal text of the C: volume serial returned by SerNum. Because the serial arrives as a
    ''' signed Integer, it can be negative, e.g. "-361919573". It is compared with table column 7
    ''' and with decrypted license field 2.
    ''' </summary>
    Public Harddisk_ID As String

    ''' <summary>
    ''' Licence table with 100 rows and 21 columns (bounds 99 and 20). define_User fills columns 0
    ''' to 9: account name, authentication type, OS name, CPU DeviceID, CPU name, clock speed,
    ''' CPU_ID, volume serial, expiry date as yyyyMMdd, and the value returned on a match. This
    ''' order is the same as the order of lines shown by user_und_rechner_daten.
    ''' </summary>
    Public user_lisense(99, 20) As String

    ''' <summary>
    ''' Rebuilds the table from scratch on each call. Rows 0 to 4 and 10 to 15 receive data; every
    ''' other row stays as empty strings. A row with an empty name never matches a non-empty account
    ''' name.
    ''' </summary>
    Sub define_User()

        Dim ii As Integer
        Dim jj As Integer

        Dim myDate As String
        ' One expiry date shared by all rows. The format is fixed-width yyyyMMdd because
        ' user_daten_vergleichen compares it as text, and with equal-width digits text order
        ' equals date order.
        myDate = "20170606"


        ' liste mit user und eigene Rechner daten und erlaubter Datum

        For ii = 0 To UBound(user_lisense, 1)
            ' Every cell is set to "" rather than left as Nothing. This is needed because
            ' user_daten_vergleichen calls ToLower on column 0 of every row, and that call would
            ' fail on a Nothing entry.
            For jj = 0 To UBound(user_lisense, 2)
                user_lisense(ii, jj) = ""
            Next
        Next

        ' cloud ap CPU5780
        user_lisense(0, 0) = "host1\user0"
        user_lisense(0, 1) = "CloudAP"
        user_lisense(0, 2) = "Microsoft Windows 10 Home"
        user_lisense(0, 3) = "CPU0"
        user_lisense(0, 4) = "Intel(R) Core(TM) i7-4700MQ CPU @ 2.40GHz"
        user_lisense(0, 5) = "2401"
        user_lisense(0, 6) = "0"
        ' Column 7 holds the C: volume serial in the decimal form that SerNum returns; rows 10 and
        ' 11 show that this value can be negative.
        user_lisense(0, 7) = "1992422426"
        user_lisense(0, 8) = myDate
        user_lisense(0, 9) = "1"

        ' Laptop Pavellion 0717
        ' Laptop Pavellion 0717
        user_lisense(1, 0) = "CORP01\USER1"
        user_lisense(1, 1) = "Suppe"
        user_lisense(1, 2) = "Microsoft Windows 7 Enterprise "
        user_lisense(1, 3) = "CPU0"
        user_lisense(1, 4) = "Intel(R) Core(TM) i7-4800MQ CPU @ 2.70GHz"
        user_lisense(1, 5) = "2701"
        user_lisense(1, 6) = "0"
        user_lisense(1, 7) = "1402555090"
        user_lisense(1, 8) = myDate
        user_lisense(1, 9) = "1"

        ' Laptop DELL - pc 0814
        user_lisense(2, 0) = "ich-pc\administrator"
        user_lisense(2, 1) = "NTLM"
        user_lisense(2, 2) = "Microsoft Windows 7 Professional "
        user_lisense(2, 3) = "CPU0"
        user_lisense(2, 4) = "Intel(R) Core(TM) i7-4800MQ CPU @ 2.70GHz"
        user_lisense(2, 5) = "2693"
        user_lisense(2, 6) = "0"
        user_lisense(2, 7) = "1357686392"
        user_lisense(2, 8) = myDate
        user_lisense(2, 9) = "1"

        user_lisense(3, 0) = "corp01\user1"
        user_lisense(3, 1) = "Negotiate"
        user_lisense(3, 2) = "Microsoft Windows Server 2012 R2 Standard"
        user_lisense(3, 3) = "CPU0"
        user_lisense(3, 4) = "Intel(R) Xeon(R) CPU E5-2697 v4 @ 2.30GHz"
        user_lisense(3, 5) = "2301"
        user_lisense(3, 6) = "0"
        user_lisense(3, 7) = "611370018"
        user_lisense(3, 8) = myDate
        user_lisense(3, 9) = "1"

        user_lisense(4, 0) = "corp01\user1"
        user_lisense(4, 1) = "Negotiate"
        user_lisense(4, 2) = "Microsoft Windows 7 Enterprise "
        user_lisense(4, 3) = "CPU0"
        user_lisense(4, 4) = "Intel(R) Xeon(R) CPU E5-2695 v2 @ 2.40GHz"
        user_lisense(4, 5) = "2401"
        user_lisense(4, 6) = "0"
        user_lisense(4, 7) = "2019812899"
        user_lisense(4, 8) = myDate
        user_lisense(4, 9) = "1"


        user_lisense(10, 0) = "corp01\user2"
        user_lisense(10, 1) = "Kerberos"
        user_lisense(10, 2) = "Microsoft Windows 7 Enterprise "
        user_lisense(10, 3) = "CPU0"
        user_lisense(10, 4) = "Intel(R) Core(TM) i7-4810MQ CPU @ 2.80GHz"
        user_lisense(10, 5) = "2801"
        user_lisense(10, 6) = "0"
        user_lisense(10, 7) = "-361919573"
        user_lisense(10, 8) = myDate
        user_lisense(10, 9) = "1"


        user_lisense(11, 0) = "CORP01\user3"
        user_lisense(11, 1) = "Negotiate"
        user_lisense(11, 2) = "Microsoft Windows 7 Enterprise "
        user_lisense(11, 3) = "CPU0"
        user_lisense(11, 4) = "Intel(R) Core(TM) i7-4810MQ CPU @ 2.80GHz"
        user_lisense(11, 5) = "2801"
        user_lisense(11, 6) = "0"
        user_lisense(11, 7) = "-2131329284"
        user_lisense(11, 8) = myDate
        user_lisense(11, 9) = "1"


        user_lisense(12, 0) = "CORP01\user4"
        user_lisense(12, 1) = "Kerberos"
        user_lisense(12, 2) = "Microsoft Windows 7 Enterprise "
        user_lisense(12, 3) = "CPU0"
        user_lisense(12, 4) = "Intel(R) Core(TM) i7-2620M CPU @ 2.70GHz"
        user_lisense(12, 5) = "2701"
        user_lisense(12, 6) = "0"
        user_lisense(12, 7) = "1077788439"
        user_lisense(12, 8) = myDate
        user_lisense(12, 9) = "1"


        user_lisense(13, 0) = "corp01\user5"
        user_lisense(13, 1) = "Kerberos"
        user_lisense(13, 2) = "Microsoft Windows 7 Enterprise "
        user_lisense(13, 3) = "CPU0"
        user_lisense(13, 4) = "Intel(R) Core(TM) i7-4810MQ CPU @ 2.80GHz"
        user_lisense(13, 5) = "2801"
        user_lisense(13, 6) = "0"
        user_lisense(13, 7) = "2129562800"
        user_lisense(13, 8) = myDate
        user_lisense(13, 9) = "1"


        user_lisense(14, 0) = "corp01\user6"
        user_lisense(14, 1) = "Kerberos"
        user_lisense(14, 2) = "Microsoft Windows 7 Enterprise "
        user_lisense(14, 3) = "CPU0"
        user_lisense(14, 4) = "Intel(R) Core(TM) i7-3740QM CPU @ 2.70GHz"
        user_lisense(14, 5) = "2701"
        user_lisense(14, 6) = "0"
        user_lisense(14, 7) = "784898363"
        user_lisense(14, 8) = myDate
        user_lisense(14, 9) = "1"


        user_lisense(15, 0) = "corp01\user7"
        user_lisense(15, 1) = "Kerberos"
        user_lisense(15, 2) = "Microsoft Windows 7 Enterprise "
        user_lisense(15, 3) = "CPU0"
        user_lisense(15, 4) = "Intel(R) Core(TM) i7-4810MQ CPU @ 2.80GHz"
        user_lisense(15, 5) = "2801"
        user_lisense(15, 6) = "0"
        user_lisense(15, 7) = "478417395"
        user_lisense(15, 8) = myDate
        user_lisense(15, 9) = "1"

    End Sub


    Public Function user_daten_vergleichen() As String

        Dim ii As Integer
        Dim wert As Boolean

        user_daten_vergleichen = "none"
        ' Rebuilds the table on each check, so every row holds its defined values and every blank
        ' row holds "" before any comparison is made.
        define_User()

        For ii = 0 To UBound(user_lisense, 1)
            wert = user_lisense(ii, 0).ToLower = UserName_ganzer_Pfad.ToLower
            wert = wert And user_lisense(ii, 4) = CPU_Name
            wert = wert And user_lisense(ii, 6) = CPU_ID
            wert = wert And user_lisense(ii, 7) = Harddisk_ID
            ' Text comparison against today's date. A row dated "20170606" still matches on
            ' 20170606 ("20170606" >= "20170606") and stops matching from 20170607 on.
            wert = wert And user_lisense(ii, 8) >= Format(Now(), "yyyyMMdd")
            If wert Then
                user_daten_vergleichen = user_lisense(ii, 9)
                ' The first match wins. Rows 3 and 4 share one account name, so the CPU name and
                ' the serial decide which of them applies.
                Exit For
            End If
        Next

    End Function

    ''' <summary>
    ''' Gathers identity and hardware data into the module fields and writes it, line by line, into
    ''' user_Form.TextBox1 under a short instruction header and a timestamp. The value lines follow
    ''' table columns 0 to 7, so a new table row can be copied from this text.
    ''' </summary>
    Public Sub user_und_rechner_daten()
        Dim objWMI                 As Object
        Dim objItem                As Object
        Dim colItems               As Object
        Dim strComputer            As String
        Dim strQuery               As String




        user_Form.TextBox1.Clear()
        user_Form.TextBox1.Text = user_Form.TextBox1.Text + "use copy to clipboard button and" +
                                                            vbCrLf
        user_Form.TextBox1.Text = user_Form.TextBox1.Text + "send data to : license@vendor.example" +
                                                            vbCrLf
        user_Form.TextBox1.Text = user_Form.TextBox1.Text + "*******" +
                                                            vbCrLf
        user_Form.TextBox1.Text = user_Form.TextBox1.Text + DateTime.Now +
                                                            vbCrLf
        user_Form.TextBox1.Text = user_Form.TextBox1.Text + "*******" +
                                                            vbCrLf

        ' The stored name is reused later by both checks and by the license file name.
        UserName_ganzer_Pfad = WindowsIdentity.GetCurrent().Name
        user_Form.TextBox1.Text = user_Form.TextBox1.Text + UserName_ganzer_Pfad +
                                                            vbCrLf

        Kürzel_für_Betriebssystem = WindowsIdentity.GetCurrent().AuthenticationType
        user_Form.TextBox1.Text = user_Form.TextBox1.Text + Kürzel_für_Betriebssystem +
                                                            vbCrLf

        Betriebssystem_Name = My.Computer.Info.OSFullName
        user_Form.TextBox1.Text = user_Form.TextBox1.Text + Betriebssystem_Name +
                                                            vbCrLf

        strComputer = "."
        strQuery = "Select * from Win32_Processor"
        ' Late-bound WMI connection to the local machine ("."), queried for every Win32_Processor
        ' instance.
        objWMI = GetObject("winmgmts:\\" & strComputer & "\root\cimv2")
        colItems = objWMI.ExecQuery(strQuery)

        ' Runs once per processor. The fields are overwritten on each pass, so the last
        ' processor's values remain, while the text box gets one block of lines per processor.
        For Each objItem In colItems

            CPU_ID_Nummer = objItem.DeviceID

            user_Form.TextBox1.Text = user_Form.TextBox1.Text + CPU_ID_Nummer +
                                                                vbCrLf

            CPU_Name = objItem.Name
            user_Form.TextBox1.Text = user_Form.TextBox1.Text + CPU_Name +
                                                                vbCrLf

            ' MaxClockSpeed is numeric in WMI; assigning it to the String field turns it into text
            ' such as "2401".
            CPU_Clock_Speed = objItem.MaxClockSpeed
            user_Form.TextBox1.Text = user_Form.TextBox1.Text + CPU_Clock_Speed +
                                                                vbCrLf

            ' The value 0 becomes the text "0", which matches column 6 of the table.
            CPU_ID = 0
            user_Form.TextBox1.Text = user_Form.TextBox1.Text + CPU_ID +
                                                                vbCrLf

            ' SerNum returns an Integer; storing it here turns it into decimal text, including the
            ' minus sign for negative serials.
            Harddisk_ID = SerNum("c")
            user_Form.TextBox1.Text = user_Form.TextBox1.Text + Harddisk_ID +
                                                                vbCrLf

            ' This fixed text is appended after each processor block with no line break after it.
            user_Form.TextBox1.Text = user_Form.TextBox1.Text + "62SUAM04AA01FF69CC28EAD53-0889-4CB6-A5BD-10CE792E5EFB"
        Next


        user_Form.TextBox1.Focus()
        ' Puts the caret after the last character with nothing selected, so the box shows its end.
        user_Form.TextBox1.Select(user_Form.TextBox1.Text.Length, 0)

    End Sub

    ''' <summary>
    ''' ANSI entry point of GetVolumeInformation. The volume serial comes back through the ByRef
    ''' Integer, so serials above 2147483647 show up as negative numbers. The literal 0 passed for
    ''' the other two ByRef outputs discards those results.
    ''' </summary>
    Private Declare Function GetVolumeInformation Lib "kernel32.dll" _
     Alias "GetVolumeInformationA" _
     (ByVal lpRootPathName As String, _
      ByVal lpVolumeNameBuffer As String, _
      ByVal nVolumeNameSize As Integer, _
      ByRef lpVolumeSerialNumber As Integer, _
      ByRef lpMaximumComponentLength As Integer, _
      ByRef lpFileSystemFlags As Integer, _
      ByVal lpFileSystemNameBuffer As String, _
      ByVal nFileSystemNameSize As Integer) As Integer


    ''' <summary>
    ''' Takes a drive letter without colon, e.g. "c", builds the root "c:\", and returns that
    ''' volume's serial number as a signed Integer. The two 256-character buffers receive the volume
    ''' name and the file system name, which are not used afterwards.
    ''' </summary>
    Public Function SerNum(ByRef Drive As String) As Integer

        Dim bytSerNumHex As Integer
        Dim strRootPath As String: strRootPath = Drive & ":\"
        Dim strVolNameBuf As String: strVolNameBuf = Space$(256)
        Dim strFSysNameBuf As String: strFSysNameBuf = Space$(256)

        GetVolumeInformation(strRootPath, strVolNameBuf, 256, _
              bytSerNumHex, 0, 0, strFSysNameBuf, 256)
        SerNum = bytSerNumHex
        SerNum = Replace(SerNum, ".", "")
    End Function

    ''' <summary>
    ''' Looks up the physical disk whose WMI Index equals HDD_idx and returns its Signature as text.
    ''' If no disk has that index, it returns "".
    ''' </summary>
    Function GetHDDSerial(HDD_idx As Integer) As String
        Dim drivesCol As New ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive")

        For Each oHDD As ManagementObject In drivesCol.[Get]()
            ' Win32_DiskDrive numbers disks from 0, so passing 0 selects the first physical disk.
            If oHDD("Index") = HDD_idx Then
                Return oHDD("Signature").ToString()
            End If
        Next
        Return ""
    End Function


    ''' <summary>
    ''' Checks an encrypted license file against the current account and C: volume serial, and
    ''' returns one of the following: "ok", "none", "datum ungültig", "kein Lizenz file gefunden" or
    ''' "fehler in entschlüsselung". On "ok" it also stores the days left in Lizenz_Datum_bis and
    ''' sets the feature flags in Lizenz_Variablen_Module.
    ''' </summary>
    Public Function user_daten_vergleichen_Lizenzfile() As String

        Dim dd As Integer
        Dim ii As Integer
        Dim wert As Boolean
        Dim Tage_bis_dafür
        Dim User_name As String
        Dim User_name_file As String
        Dim spalte As Integer
        Dim datee As String
        Dim date1 As DateTime
        Dim date2 As DateTime
        Dim result As TimeSpan
        Dim file_path As String

        Dim Lizenz_Anzahl_Module As Integer

        Dim check_name As String


        user_daten_vergleichen_Lizenzfile = "none"
        ' Needs UserName_ganzer_Pfad to be filled by user_und_rechner_daten, since ToLower is
        ' called on it.
        User_name_file = UserName_ganzer_Pfad.ToLower

        ' Punctuation and both kinds of slash become underscores, so "CORP01\User1" turns into the
        ' file name "corp01_user1.lic".
        User_name_file = Regex.Replace(User_name_file, "[.,!?;:]", "_")
        User_name_file = Replace(User_name_file, "/", "_")
        User_name_file = Replace(User_name_file, "\", "_")

        file_path = Application.StartupPath()
        Lizenz_File = file_path & "\license\" & User_name_file & ".lic"

        ' Check_User_Name chooses between a per-user file and the shared License.lic. The same
        ' flag later decides whether the decrypted user name must also match.
        If Check_User_Name Then
            Lizenz_File = file_path & "\license\" & User_name_file & ".lic"
        Else
            Lizenz_File = file_path & "\license\License.lic"
        End If

        ' Open the file to read from.
        If (My.Computer.FileSystem.FileExists(Lizenz_File) = False) Then
            user_daten_vergleichen_Lizenzfile = "kein Lizenz file gefunden"
            Exit Function
        End If
        Dim readText() As String = File.ReadAllLines(Lizenz_File)

        Dim line As String = Nothing
        For Each line In readText
            ' Grow-by-one append: the line is written into the current top slot, and then one
            ' empty slot is added.
            User_Data(UBound(User_Data)) = line
            ReDim Preserve User_Data(UBound(User_Data) + 1)
        Next

        ' The spare top slot receives the last line again and is then cut off, which leaves
        ' exactly one entry per file line. The fixed indices below assume that User_Data entered
        ' with a single slot, so that file line n ends up in User_Data(n).
        User_Data(UBound(User_Data)) = line
        ReDim Preserve User_Data(UBound(User_Data) - 1)


        ' user Data
        spalte = 11
        check_User_Data(UBound(check_User_Data)) = entschlüssel(User_Data(spalte))
        ReDim Preserve check_User_Data(UBound(check_User_Data) + 1)

        ' pc Data
        spalte = 12
        check_User_Data(UBound(check_User_Data)) = entschlüssel(User_Data(spalte))
        ReDim Preserve check_User_Data(UBound(check_User_Data) + 1)

        spalte = 13
        check_User_Data(UBound(check_User_Data)) = entschlüssel(User_Data(spalte))
        ReDim Preserve check_User_Data(UBound(check_User_Data) + 1)

        ' messempfang Data
        For spalte = 24 To 34
            check_User_Data(UBound(check_User_Data)) = entschlüssel(User_Data(spalte))
            ReDim Preserve check_User_Data(UBound(check_User_Data) + 1)
        Next

        ' s Parameter Data
        For spalte = 36 To 46
            check_User_Data(UBound(check_User_Data)) = entschlüssel(User_Data(spalte))
            ReDim Preserve check_User_Data(UBound(check_User_Data) + 1)
        Next

        ' 3D Data
        For spalte = 48 To 58
            check_User_Data(UBound(check_User_Data)) = entschlüssel(User_Data(spalte))
            ReDim Preserve check_User_Data(UBound(check_User_Data) + 1)
        Next

        ' kabel Data
        For spalte = 60 To 70
            check_User_Data(UBound(check_User_Data)) = entschlüssel(User_Data(spalte))
            ReDim Preserve check_User_Data(UBound(check_User_Data) + 1)
        Next

        ' immunity Data
        For spalte = 72 To 82
            check_User_Data(UBound(check_User_Data)) = entschlüssel(User_Data(spalte))
            ReDim Preserve check_User_Data(UBound(check_User_Data) + 1)
        Next

        ' modelle Data
        For spalte = 84 To 94
            check_User_Data(UBound(check_User_Data)) = entschlüssel(User_Data(spalte))
            ReDim Preserve check_User_Data(UBound(check_User_Data) + 1)
        Next

        ' Auslesen CPU / Chipset
        For spalte = 96 To 106
            check_User_Data(UBound(check_User_Data)) = entschlüssel(User_Data(spalte))
            ReDim Preserve check_User_Data(UBound(check_User_Data) + 1)
        Next



        ' A single failed line makes the whole file count as undecryptable. The spare top slot
        ' left by the last ReDim holds Nothing, which does not equal "error".
        For spalte = 0 To UBound(check_User_Data)
            If check_User_Data(spalte) = "error" Then
                user_daten_vergleichen_Lizenzfile = "fehler in entschlüsselung"
                Exit Function
            End If
        Next

        ' The account name is read fresh from Windows instead of from UserName_ganzer_Pfad, and
        ' lower-cased to match the lower-cased decrypted name.
        check_name = WindowsIdentity.GetCurrent().Name.ToLower

        ' The serial is read again here, so the comparison does not depend on an earlier call of
        ' user_und_rechner_daten.
        Harddisk_ID = SerNum("c")

        Try

            datee = check_User_Data(1)
            ' DateTime.Parse uses the current culture. Text that cannot be parsed ends up in the
            ' Catch below.
            date1 = DateTime.Parse(datee)
            date2 = DateTime.Now
            result = date1.Subtract(date2)

            If Check_User_Name = True Then
                If (check_User_Data(0).ToLower = check_name) And (check_User_Data(2) = Harddisk_ID) Then
                    ' The remaining days are rounded up and compared with 0 as numbers. Example:
                    ' expiry at midnight tonight and the time now is noon gives 0.5 → 1, so the
                    ' file is valid; once expiry is 12 hours past, -0.5 → 0 and the result is
                    ' "datum ungültig".
                    If Math.Ceiling(result.TotalDays).ToString <= 0 Then
                        user_daten_vergleichen_Lizenzfile = "datum ungültig"
                    Else
                        ' Whole days left, as text, e.g. "1" on the last valid day.
                        Lizenz_Datum_bis = Math.Ceiling(result.TotalDays).ToString
                        user_daten_vergleichen_Lizenzfile = "ok"
                    End If
                End If
            Else
                ' Without the name check, only the volume serial ties the file to the machine. If
                ' the serial differs, the result stays "none".
                If (check_User_Data(2) = Harddisk_ID) Then
                    If Math.Ceiling(result.TotalDays).ToString <= 0 Then
                        user_daten_vergleichen_Lizenzfile = "datum ungültig"
                    Else
                        Lizenz_Datum_bis = Math.Ceiling(result.TotalDays).ToString
                        user_daten_vergleichen_Lizenzfile = "ok"
                    End If


                End If

            End If

        Catch ex As Exception
            ' A date that cannot be parsed, or any other failure inside the Try, is reported as a
            ' decryption error.
            user_daten_vergleichen_Lizenzfile = "fehler in entschlüsselung"
        End Try


1000:
        ' Flags are written only for "ok"; in every other case they keep their earlier values.
        If user_daten_vergleichen_Lizenzfile = "ok" Then

            Lizenz_Variablen_Module.Funktion_Messempfang = CBool(Replace(check_User_Data(13 + 0 + 1), "Funktion_Messempfang_0", ""))
            Lizenz_Variablen_Module.Funktion_Messempfang1 = CBool(Replace(check_User_Data(13 + 1 + 1), "Funktion_Messempfang_1", ""))
            Lizenz_Variablen_Module.Funktion_Messempfang2 = CBool(Replace(check_User_Data(13 + 2 + 1), "Funktion_Messempfang_2", ""))
            Lizenz_Variablen_Module.Funktion_Messempfang3 = CBool(Replace(check_User_Data(13 + 3 + 1), "Funktion_Messempfang_3", ""))
            Lizenz_Variablen_Module.Funktion_Messempfang4 = CBool(Replace(check_User_Data(13 + 4 + 1), "Funktion_Messempfang_4", ""))
            Lizenz_Variablen_Module.Funktion_Messempfang5 = CBool(Replace(check_User_Data(13 + 5 + 1), "Funktion_Messempfang_5", ""))
            Lizenz_Variablen_Module.Funktion_Messempfang6 = CBool(Replace(check_User_Data(13 + 6 + 1), "Funktion_Messempfang_6", ""))
            Lizenz_Variablen_Module.Funktion_Messempfang7 = CBool(Replace(check_User_Data(13 + 7 + 1), "Funktion_Messempfang_7", ""))
            Lizenz_Variablen_Module.Funktion_Messempfang8 = CBool(Replace(check_User_Data(13 + 8 + 1), "Funktion_Messempfang_8", ""))
            Lizenz_Variablen_Module.Funktion_Messempfang9 = CBool(Replace(check_User_Data(13 + 9 + 1), "Funktion_Messempfang_9", ""))
            Lizenz_Variablen_Module.Funktion_MessempfangA = CBool(Replace(check_User_Data(13 + 10 + 1), "Funktion_Messempfang_A", ""))

            Lizenz_Variablen_Module.Funktion_S_Parameter = CBool(Replace(check_User_Data(24 + 1), "Funktion_S_Parameter_0", ""))
            Lizenz_Variablen_Module.Funktion_S_Parameter1 = CBool(Replace(check_User_Data(25 + 1), "Funktion_S_Parameter_1", ""))
            Lizenz_Variablen_Module.Funktion_S_Parameter2 = CBool(Replace(check_User_Data(26 + 1), "Funktion_S_Parameter_2", ""))
            Lizenz_Variablen_Module.Funktion_S_Parameter3 = CBool(Replace(check_User_Data(27 + 1), "Funktion_S_Parameter_3", ""))
            Lizenz_Variablen_Module.Funktion_S_Parameter4 = CBool(Replace(check_User_Data(28 + 1), "Funktion_S_Parameter_4", ""))
            Lizenz_Variablen_Module.Funktion_S_Parameter5 = CBool(Replace(check_User_Data(29 + 1), "Funktion_S_Parameter_5", ""))
            Lizenz_Variablen_Module.Funktion_S_Parameter6 = CBool(Replace(check_User_Data(30 + 1), "Funktion_S_Parameter_6", ""))
            Lizenz_Variablen_Module.Funktion_S_Parameter7 = CBool(Replace(check_User_Data(31 + 1), "Funktion_S_Parameter_7", ""))
            Lizenz_Variablen_Module.Funktion_S_Parameter8 = CBool(Replace(check_User_Data(32 + 1), "Funktion_S_Parameter_8", ""))
            Lizenz_Variablen_Module.Funktion_S_Parameter9 = CBool(Replace(check_User_Data(33 + 1), "Funktion_S_Parameter_9", ""))
            Lizenz_Variablen_Module.Funktion_S_ParameterA = CBool(Replace(check_User_Data(34 + 1), "Funktion_S_Parameter_A", ""))

            Lizenz_Variablen_Module.Funktion_3D = CBool(Replace(check_User_Data(35 + 1), "Funktion_3D_0", ""))
            Lizenz_Variablen_Module.Funktion_3D1 = CBool(Replace(check_User_Data(36 + 1), "Funktion_3D_1", ""))
            Lizenz_Variablen_Module.Funktion_3D2 = CBool(Replace(check_User_Data(37 + 1), "Funktion_3D_2", ""))
            Lizenz_Variablen_Module.Funktion_3D3 = CBool(Replace(check_User_Data(38 + 1), "Funktion_3D_3", ""))
            Lizenz_Variablen_Module.Funktion_3D4 = CBool(Replace(check_User_Data(39 + 1), "Funktion_3D_4", ""))
            Lizenz_Variablen_Module.Funktion_3D5 = CBool(Replace(check_User_Data(40 + 1), "Funktion_3D_5", ""))
            Lizenz_Variablen_Module.Funktion_3D6 = CBool(Replace(check_User_Data(41 + 1), "Funktion_3D_6", ""))
            Lizenz_Variablen_Module.Funktion_3D7 = CBool(Replace(check_User_Data(42 + 1), "Funktion_3D_7", ""))
            Lizenz_Variablen_Module.Funktion_3D8 = CBool(Replace(check_User_Data(43 + 1), "Funktion_3D_8", ""))
            Lizenz_Variablen_Module.Funktion_3D9 = CBool(Replace(check_User_Data(44 + 1), "Funktion_3D_9", ""))
            Lizenz_Variablen_Module.Funktion_3DA = CBool(Replace(check_User_Data(45 + 1), "Funktion_3D_A", ""))

            Lizenz_Variablen_Module.Funktion_Kabel = CBool(Replace(check_User_Data(46 + 1), "Funktion_Kabel_0", ""))
            Lizenz_Variablen_Module.Funktion_Kabel1 = CBool(Replace(check_User_Data(47 + 1), "Funktion_Kabel_1", ""))
            Lizenz_Variablen_Module.Funktion_Kabel2 = CBool(Replace(check_User_Data(48 + 1), "Funktion_Kabel_2", ""))
            Lizenz_Variablen_Module.Funktion_Kabel3 = CBool(Replace(check_User_Data(49 + 1), "Funktion_Kabel_3", ""))
            Lizenz_Variablen_Module.Funktion_Kabel4 = CBool(Replace(check_User_Data(50 + 1), "Funktion_Kabel_4", ""))
            Lizenz_Variablen_Module.Funktion_Kabel5 = CBool(Replace(check_User_Data(51 + 1), "Funktion_Kabel_5", ""))
            Lizenz_Variablen_Module.Funktion_Kabel6 = CBool(Replace(check_User_Data(52 + 1), "Funktion_Kabel_6", ""))
            Lizenz_Variablen_Module.Funktion_Kabel7 = CBool(Replace(check_User_Data(53 + 1), "Funktion_Kabel_7", ""))
            Lizenz_Variablen_Module.Funktion_Kabel8 = CBool(Replace(check_User_Data(54 + 1), "Funktion_Kabel_8", ""))
            Lizenz_Variablen_Module.Funktion_Kabel9 = CBool(Replace(check_User_Data(55 + 1), "Funktion_Kabel_9", ""))
            Lizenz_Variablen_Module.Funktion_KabelA = CBool(Replace(check_User_Data(56 + 1), "Funktion_Kabel_A", ""))

            Lizenz_Variablen_Module.Funktion_Imunity = CBool(Replace(check_User_Data(57 + 1), "Funktion_Imunity_0", ""))
            Lizenz_Variablen_Module.Funktion_Imunity1 = CBool(Replace(check_User_Data(58 + 1), "Funktion_Imunity_1", ""))
            Lizenz_Variablen_Module.Funktion_Imunity2 = CBool(Replace(check_User_Data(59 + 1), "Funktion_Imunity_2", ""))
            Lizenz_Variablen_Module.Funktion_Imunity3 = CBool(Replace(check_User_Data(60 + 1), "Funktion_Imunity_3", ""))
            Lizenz_Variablen_Module.Funktion_Imunity4 = CBool(Replace(check_User_Data(61 + 1), "Funktion_Imunity_4", ""))
            Lizenz_Variablen_Module.Funktion_Imunity5 = CBool(Replace(check_User_Data(62 + 1), "Funktion_Imunity_5", ""))
            Lizenz_Variablen_Module.Funktion_Imunity6 = CBool(Replace(check_User_Data(63 + 1), "Funktion_Imunity_6", ""))
            Lizenz_Variablen_Module.Funktion_Imunity7 = CBool(Replace(check_User_Data(64 + 1), "Funktion_Imunity_7", ""))
            Lizenz_Variablen_Module.Funktion_Imunity8 = CBool(Replace(check_User_Data(65 + 1), "Funktion_Imunity_8", ""))
            Lizenz_Variablen_Module.Funktion_Imunity9 = CBool(Replace(check_User_Data(66 + 1), "Funktion_Imunity_9", ""))
            Lizenz_Variablen_Module.Funktion_ImunityA = CBool(Replace(check_User_Data(67 + 1), "Funktion_Imunity_A", ""))

            Lizenz_Variablen_Module.Funktion_Modelle = CBool(Replace(check_User_Data(68 + 1), "Funktion_Modelle_0", ""))
            Lizenz_Variablen_Module.Funktion_Modelle1 = CBool(Replace(check_User_Data(69 + 1), "Funktion_Modelle_1", ""))
            Lizenz_Variablen_Module.Funktion_Modelle2 = CBool(Replace(check_User_Data(70 + 1), "Funktion_Modelle_2", ""))
            Lizenz_Variablen_Module.Funktion_Modelle3 = CBool(Replace(check_User_Data(71 + 1), "Funktion_Modelle_3", ""))
            Lizenz_Variablen_Module.Funktion_Modelle4 = CBool(Replace(check_User_Data(72 + 1), "Funktion_Modelle_4", ""))
            Lizenz_Variablen_Module.Funktion_Modelle5 = CBool(Replace(check_User_Data(73 + 1), "Funktion_Modelle_5", ""))
            Lizenz_Variablen_Module.Funktion_Modelle6 = CBool(Replace(check_User_Data(74 + 1), "Funktion_Modelle_6", ""))
            Lizenz_Variablen_Module.Funktion_Modelle7 = CBool(Replace(check_User_Data(75 + 1), "Funktion_Modelle_7", ""))
            Lizenz_Variablen_Module.Funktion_Modelle8 = CBool(Replace(check_User_Data(76 + 1), "Funktion_Modelle_8", ""))
            Lizenz_Variablen_Module.Funktion_Modelle9 = CBool(Replace(check_User_Data(77 + 1), "Funktion_Modelle_9", ""))
            Lizenz_Variablen_Module.Funktion_ModelleA = CBool(Replace(check_User_Data(78 + 1), "Funktion_Modelle_A", ""))


        End If

    End Function


    ' entschlüsseln
    Public Function entschlüssel(ByVal zeile As String) As String
        'Return Value
        Dim ReturnValue As String = "error"
        ' Each line is expected to be base64 of a 16-byte IV followed by Rijndael ciphertext. Any
        ' exception, such as bad base64, a wrong key or bad padding, gives back "error", which
        ' user_daten_vergleichen_Lizenzfile tests for.
        Try
            ' Initialise vars
            Dim iSaltSize As Integer = 16 ' Salt Size (must be same as encryption size)
            ' The key is the MD5 hash of a fixed passphrase. That hash is 16 bytes long, so
            ' Rijndael runs with a 128-bit key.
            Dim md5 As New MD5CryptoServiceProvider

            ' Initialise algorithm
            Dim algorithm As New RijndaelManaged
            ' Create Key from password and vector from salt
            Dim key() As Byte = md5.ComputeHash(Encoding.UTF8.GetBytes("<LICENSE_KEY>"))
            md5.Clear()
            ' Create Memory Stream for cipher information
            Dim memoryStream As New MemoryStream(Convert.FromBase64String(zeile))

            Dim vector(iSaltSize - 1) As Byte ' Get vector
            ' The first 16 decoded bytes become the IV, and the stream is left at the first byte
            ' of the ciphertext, where the CryptoStream starts reading.
            memoryStream.Read(vector, 0, iSaltSize)

            ' Set Algorithm Variables
            algorithm.IV = vector
            ' RijndaelManaged defaults to CBC mode with PKCS7 padding and a 128-bit block, so the
            ' 16-byte IV fits the block size.
            algorithm.Key = key

            ' Create CryptoStream for decryption
            Dim crytoStream As New CryptoStream(memoryStream, algorithm.CreateDecryptor(), _
                                           CryptoStreamMode.Read)

            ' Initialise output stream
            Dim plainTextBytes(CInt(memoryStream.Length - iSaltSize)) As Byte

            ' The buffer's upper bound is Length − 16, which makes it one byte longer than the
            ' ciphertext. Because padding is removed, the plaintext is always shorter than the
            ' ciphertext. Example: 48 decoded bytes leave 32 cipher bytes, the buffer is 33 bytes
            ' long, and at most 31 text bytes come back.
            Dim decryptedByteCount As Integer = crytoStream.Read(plainTextBytes, _
                                                                0, plainTextBytes.Length)

            ' Return Result
            ReturnValue = Encoding.UTF8.GetString(plainTextBytes, 0, decryptedByteCount)

            ' Close resources
            crytoStream.Close()
            ' Clears the algorithm's key material once decryption has finished.
            algorithm.Clear()

        Catch ex As Exception
            ' Error decrypting
            ReturnValue = "error"
        End Try

        ' Returns the decrypted text, or "error" if any step failed.
        Return ReturnValue
    End Function


End Module
