Imports System.IO.Ports
Imports System.Net
Imports Microsoft.Win32

Module modLibLorlenia

    ''' <summary>
    ''' These match the Win32 platform IDs and the PlatformID values Win32S, Win32Windows and
    ''' Win32NT.
    ''' </summary>
    Public Const VER_PLATFORM_WIN32s As Short = 0
    Public Const VER_PLATFORM_WIN32_WINDOWS As Short = 1
    Public Const VER_PLATFORM_WIN32_NT As Short = 2

    Public Structure SYSTEMTIME
        Public wYear As Short
        Public wMonth As Short
        Public wDayOfWeek As Short
        Public wDay As Short
        Public wHour As Short
        Public wMinute As Short
        Public wSecond As Short
        Public wMilliseconds As Short
    End Structure

    Declare Sub GetSystemTime Lib "kernel32" (ByRef lpSystemTime As SYSTEMTIME)
    Declare Sub SetSystemTime Lib "kernel32" (ByRef lpSystemTime As SYSTEMTIME)
    ''' <summary>
    ''' Blocks the calling thread, so on the UI thread the window does not respond until it
    ''' returns.
    ''' </summary>
    Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)

    Public Structure parsedpath
        Public FileType As String
        Public FileName As String
        Public FilePath As String
        Public FileNameExt As String
        Public FullFilePath As String
        Public FileDrive As String
    End Structure
    Public parsed As parsedpath
    '----------------------------------------------------------------------------------------------------------------------------------------
    '2011.04.05 - 1.7.0.0 - 'Comline' with arguments longer than 260 characters
    '2010.10.29 - 1.6.0.0 - Deskriptionen als Plain Text
    '2010.08.30 - 1.4.0.0 - Function AlarmLog2File
    '2010.02.26 -           IsDirectoryWritable: "C:\" wird erkannt, "C:" auch!
    '2010.02.09 - 1.2.0.0 - ReadCOM.Thread entfernt, da inperformant. Dafür Abfrage mit My Timer separat eingearbeitet.
    '2009.09.10 - 1.1.0.0 - GetVersion / GetVersionDate neu ohne dev-datum in Clipboard
    '2009.06.30 - 1.0.0.0 - .net-Version fertiggestellt
    '                     - Re-Enter in Wait(nMSec)

    '2010.08.30 - V1.4.0.0
    Public Sub AlarmLog2File(ByRef sAlarmFile As String, ByRef sTxt As String)
        '--- haengt eine Zeile mit UTC-Zeitstempel an die Alarm-Datei an

        Try
            ' Appends, creating the file if it is missing, with text encoded in code page
            ' 1252. Any failure is swallowed, so logging never interrupts the caller.
            Using oFile As System.IO.StreamWriter = New System.IO.StreamWriter(sAlarmFile, True, System.Text.Encoding.GetEncoding(1252))
                ' In .NET format strings "/" is the culture's date separator, so the separator
                ' written follows the current culture.
                oFile.WriteLine(Format(DateTime.UtcNow, "dd/MM/yyyy, HH:mm:ss") & ": " & sTxt)
            End Using
        Catch
        End Try

    End Sub


    ''' <summary>
    ''' Revision is left out; only Major.Minor.Build are returned.
    ''' </summary>
    Public Function GetVersion() As String
        '--- Returns application version string, e.g. "2.0.1"
        '--- 2009.06.30 - V1.0.0.0 - neue Version incl. Größenreduzierung

        GetVersion = CStr(My.Application.Info.Version.Major) & "." & CStr(My.Application.Info.Version.Minor) & "." & CStr(My.Application.Info.Version.Build)

    End Function


    Public Function GetVersionDate() As String
        '--- Gibt Versionsstring und Beschreibung der Anwendung zurueck, z.B. "2.3.1 - Beschreibung"

        GetVersionDate = GetVersion() & " - " & My.Application.Info.Description

    End Function


    Public Function GetPCDaysec() As Double
        '--- returns timer with in seconds (s.msssss) from midnight

        Dim Buff As SYSTEMTIME

        GetSystemTime(Buff)
        ' GetSystemTime returns UTC, so this counts from UTC midnight: 13:05:20.250 gives
        ' 47120.25, and the range is 0 to 86399.999.
        GetPCDaysec = CDbl(Buff.wHour) * 3600 + CDbl(Buff.wMinute) * 60 + CDbl(Buff.wSecond) + CDbl(Buff.wMilliseconds) * 0.001

    End Function


    Public Function GetPCGPSsec() As Double
        '--- returns timer with in seconds (s.msssss) from sunday midnight

        Dim Buff As SYSTEMTIME

        GetSystemTime(Buff)
        ' wDayOfWeek is 0 for Sunday, so this counts from Sunday 00:00 UTC with no leap-second
        ' adjustment: Monday 00:00:01 gives 86401.
        GetPCGPSsec = CDbl(Buff.wDayOfWeek) * 86400 + CDbl(Buff.wHour) * 3600 + CDbl(Buff.wMinute) * 60 + CDbl(Buff.wSecond) + CDbl(Buff.wMilliseconds) * 0.001

    End Function


    Public Function Bits(ByRef nbyte As Short) As String
        '--- gibt den Inhalt von Byte in bits zurueck

        Dim s As String = "00000000"

        ' A nonzero And result counts as True. Only the low eight bits are read, most
        ' significant first: 5 gives "00000101".
        If nbyte And 128 Then Mid(s, 1, 1) = "1"
        If nbyte And 64 Then Mid(s, 2, 1) = "1"
        If nbyte And 32 Then Mid(s, 3, 1) = "1"
        If nbyte And 16 Then Mid(s, 4, 1) = "1"
        If nbyte And 8 Then Mid(s, 5, 1) = "1"
        If nbyte And 4 Then Mid(s, 6, 1) = "1"
        If nbyte And 2 Then Mid(s, 7, 1) = "1"
        If nbyte And 1 Then Mid(s, 8, 1) = "1"

        Return s

    End Function


    Public Function Byte2String(ByRef oBytes() As Byte, Optional ByVal nLen As Integer = -1) As String
        '--- Byte nach String umwandeln

        Dim i As Integer

        If nLen = -1 Or nLen > UBound(oBytes) + 1 Then nLen = UBound(oBytes) + 1
        Byte2String = ""
        For i = 0 To nLen - 1
            ' Chr maps each byte through the current ANSI code page.
            Byte2String = Byte2String & Chr(oBytes(i))
        Next i

    End Function


    Public Function String2Byte(ByRef sIn As String, Optional ByVal nLen As Integer = -1) As Byte()
        '--- String nach Byte umwandeln

        Dim i As Integer

        If nLen = -1 Or nLen > Len(sIn) Then nLen = Len(sIn)

        ' An empty string gives nLen 0 and an empty array, and "AB" gives {65, 66}.
        Dim obuff(nLen - 1) As Byte
        For i = 1 To nLen
            obuff(i - 1) = Asc(Mid(sIn, i, 1))
        Next i

        String2Byte = obuff

    End Function


    Public Function FormatHMSTime(ByVal dSec As Double, Optional ByVal nSecFrac As Short = 1) As String
        '--- gets hh:mm:ss.s by seconds-timer
        '--- Rev:   10.04.2008

        Dim nh As Short = 0
        Dim nm As Short = 0
        Dim nd As Short = 0

        ' Whole days are split off first and shown as a prefix: 90061.5 with nSecFrac 1 gives
        ' "1, 01:01:01.5".
        nd = Int(dSec / 86400) : dSec = dSec - nd * 86400
        nh = Int(dSec / 3600) : dSec = dSec - nh * 3600
        nm = Int(dSec / 60) : dSec = dSec - nm * 60

        FormatHMSTime = ""
        ' An nSecFrac outside 0 to 2 leaves the time part empty.
        If nSecFrac = 0 Then
            FormatHMSTime = Format(nh, "00") & ":" & Format(nm, "00") & ":" & Format(dSec, "00")
        ElseIf nSecFrac = 1 Then
            FormatHMSTime = Format(nh, "00") & ":" & Format(nm, "00") & ":" & Format(dSec, "00.0")
        ElseIf nSecFrac = 2 Then
            FormatHMSTime = Format(nh, "00") & ":" & Format(nm, "00") & ":" & Format(dSec, "00.00")
        End If

        If nd > 0 Then FormatHMSTime = nd.ToString & ", " & FormatHMSTime

    End Function


    '2009.02.11 - V4.30.8 - read COM with byte-array
    Public Sub SubReadCOM(ByVal COMPort As SerialPort, ByRef sIn As String)

        Dim nRead As Integer
        Dim i As Integer
        ' Static locals are shared by every call and every port. At most 5000 bytes are taken
        ' per call, and anything beyond that stays queued for the next call.
        Static bByte(5000) As Byte
        Static tmpStr As String

        If Not COMPort.IsOpen Then sIn = "" : Exit Sub

        nRead = COMPort.BytesToRead()
        ' When no bytes are waiting, sIn is left unchanged, so the caller keeps its previous
        ' value rather than getting an empty string.
        If nRead > 0 Then
            If nRead > 5000 Then nRead = 5000
            Try
                nRead = COMPort.Read(bByte, 0, nRead)
                tmpStr = Space(nRead)
                For i = 1 To nRead
                    Mid(tmpStr, i, 1) = Chr(bByte(i - 1))
                Next i
            Catch
                tmpStr = ""
            End Try

            sIn = tmpStr
        End If

    End Sub


    Public Sub SubReadLinesCOM(ByVal COMPort As SerialPort, ByRef sIn As String)
        '--- Die Funktion arbeitet zeilenweise und gibt die Zeilen separat getrennt durch /r/n zurück

        Dim nRead As Integer

        nRead = COMPort.BytesToRead()
        sIn = ""
        If nRead > 0 Then
            Try
                ' ReadLine waits for the port's NewLine or its ReadTimeout. Any exception,
                ' including a timeout on a trailing partial line, discards every line already
                ' collected in this call.
                Do While COMPort.BytesToRead > 0
                    sIn = sIn + COMPort.ReadLine & vbNewLine
                Loop
            Catch
                sIn = ""
            End Try
        End If

    End Sub


    Public Function FuncWriteCOM(ByVal COMPort As SerialPort, ByRef sOut As String) As Short

        Dim i, stlen As Integer
        Dim ByteStr() As Byte

        stlen = Len(sOut)
        ' ReDim gives stlen+1 elements and only the first stlen are sent, so an empty string
        ' writes zero bytes and returns 0.
        ReDim ByteStr(stlen)
        FuncWriteCOM = 0

        ' All characters are converted before Write, so a conversion failure sends nothing and
        ' returns -1.
        Try
            For i = 1 To stlen
                ByteStr(i - 1) = Asc(Mid(sOut, i, 1))
            Next i
            COMPort.Write(ByteStr, 0, stlen)
            FuncWriteCOM = stlen
        Catch
            FuncWriteCOM = -1
        End Try
        ' Runs even after a failed write and pumps UI messages, so event handlers may run
        ' before this returns.
        Wait(20)

    End Function


    '2009.02.11 - V4.30.8 - write COM with byte-array
    Public Function FuncWriteBinaryCOM(ByVal COMPort As SerialPort, ByRef oByte() As Byte) As Short

        ' Unlike FuncWriteCOM, there is no Wait after writing.
        Dim nLen As Integer = oByte.Length()

        FuncWriteBinaryCOM = 0
        Try
            COMPort.Write(oByte, 0, nLen)
            FuncWriteBinaryCOM = nLen
        Catch
            FuncWriteBinaryCOM = -1
        End Try

    End Function


    '2010.02.09 - V1.2.0.0 - bugfix für falschen Hostnamen; es gibt Systeme, die Hostname.domain liefern
    Public Sub GetHostIP4(ByRef HostNameRet As String, ByRef HostIPRet As String)
        '--- Result: 1 host name and 1 IP only if success

        Dim i As Short
        Dim nHostIP() As IPAddress
        Dim HostEntry As IPHostEntry

        HostNameRet = ""
        HostIPRet = ""

        HostNameRet = Dns.GetHostName
        ' DNS failures are not caught here and reach the caller.
        HostEntry = Dns.GetHostEntry(HostNameRet)
        nHostIP = HostEntry.AddressList
        For i = 0 To nHostIP.GetUpperBound(0)
            HostIPRet = nHostIP(i).ToString
            ' IPv6 text always contains ":", so this keeps the first IPv4 entry in AddressList
            ' order.
            If InStr(HostIPRet, ":") = 0 Then Exit Sub
        Next i
        'Kein IP 4 zum Hostnamen
        HostIPRet = ""

    End Sub


    Public Function GetTimeZoneName() As String
        '--- gibt MEZ, MESZ oder UT zurueck

        Dim objTZ As TimeZone

        'ermittelt den TZ-Namen....
        objTZ = TimeZone.CurrentTimeZone
        GetTimeZoneName = "UT"
        ' Only the whole-hour part of the current UTC offset counts. Any offset other than +1
        ' or +2 hours gives "UT", including +5:30, whose Hours is 5.
        Select Case objTZ.GetUtcOffset(Now).Hours
            Case 1
                GetTimeZoneName = "MEZ"
            Case 2
                GetTimeZoneName = "MESZ"
        End Select

    End Function


    Public Function GetWindowsVersion() As Double
        '--- returns major and minor windows version in version.release format: 1.2, 6.0 etc.

        Dim nMajor As Short
        Dim nMinor As Short

        nMajor = Environment.OSVersion.Version.Major
        nMinor = Environment.OSVersion.Version.Minor
        ' Major 6 and minor 1 give 6.1.
        GetWindowsVersion = nMajor + 0.1 * nMinor

    End Function


    Public Function Hex2(ByRef i As Short) As String
        '--- converts short-value to hex-value with length 2

        Hex2 = Right("0" & Hex(i), 2)

    End Function


    Public Function Hex4(ByRef i As Integer) As String
        '--- converts integer-value to hex-value with length 4
        '--- Revision: 06.11.03 - V4.17.7

        Dim s As String

        ' Pads to four digits but never truncates: 255 gives "00FF", hex 12345 stays five
        ' digits, and a negative value gives eight.
        s = Hex(i)
        If Len(s) = 1 Then s = "000" & s
        If Len(s) = 2 Then s = "00" & s
        If Len(s) = 3 Then s = "0" & s
        Hex4 = s

    End Function


    '2010.02.26 - V1.2.0.0 - Directory-Suffix "\" kontrollieren / Directory ohne File
    Public Function IsDirectoryWritable(ByVal strPath As String) As Boolean
        '--- Checks whether a directory is writable or not

        Dim objNewFile As System.IO.StreamWriter
        Dim blnIsWritable As Boolean
        Dim strTempfileName As String

        ' The name has up to ten digits from the tick count. Append False overwrites any file
        ' of that name before it is deleted.
        strTempfileName = (System.DateTime.Now.Ticks Mod 10000000000).ToString & ".tmp"
        blnIsWritable = True
        ' "C:" becomes "C:\", and an empty string becomes "\", the root of the current drive.
        If sRight(strPath, 1) <> "\" Then strPath = strPath & "\"

        If Not System.IO.Directory.Exists(strPath) Then
            blnIsWritable = False
            ' Exit Function returns the function's default False, not blnIsWritable.
            Exit Function
        End If

        Try
            objNewFile = New System.IO.StreamWriter(strPath & strTempfileName, False)
            objNewFile.Close()

        Catch objException As Exception
            blnIsWritable = False

        End Try

        Try
            ' A failure to delete the probe file also reports the directory as not writable.
            If System.IO.File.Exists(strPath & strTempfileName) And blnIsWritable Then System.IO.File.Delete(strPath & strTempfileName)
        Catch objException As Exception
            blnIsWritable = False
        End Try

        Return blnIsWritable

    End Function


    Public Function IsWinNT() As Boolean
        '--- returns true if WinNT-system up to version 5.0

        Dim nPlattform As Short
        Dim nVersion As Double

        nPlattform = Environment.OSVersion.Platform
        nVersion = GetWindowsVersion()
        ' The first "=" assigns and the second compares, and And is applied after the
        ' comparisons. Platform 2 matches PlatformID.Win32NT, and only versions up to 5.0
        ' qualify, so 5.1 and later return False.
        IsWinNT = nPlattform = VER_PLATFORM_WIN32_NT And nVersion <= 5.0

    End Function


    Public Function NMEA_Checksum(ByRef DatensatzTXT As String) As String
        '--- no delimeters, only numbers, part of string after "$"
        '--- Date of deployment 14.11.2001

        Dim i As Short
        Dim nPos As Short
        Dim CheckXOR As Byte

        CheckXOR = 0
        nPos = InStr(DatensatzTXT, "*")
        If nPos > 0 Then
            Try
                ' The XOR starts at position 2, skipping whatever character is first, and
                ' stops before the "*": "$A*" gives "41".
                For i = 2 To nPos - 1
                    CheckXOR = CheckXOR Xor CByte(Asc(Mid(DatensatzTXT, i, 1)))
                Next
            Catch
                CheckXOR = 0
            End Try
        End If

        ' The result is two upper-case hex digits. With no "*" or a failed conversion, it is
        ' "00".
        NMEA_Checksum = sRight("0" & Hex(CheckXOR), 2)

    End Function


    '2009.06.30 - V1.0.0.0 - create own routine (there isn't one by m$ itself)
    Public Sub parsepath(ByVal spec1 As String)

        ' Results go to the module-level parsed, which every call overwrites. Example:
        ' "C:\Data\log.txt" gives FileDrive "C:", FilePath "c:\Data\", FileName "log",
        ' FileType ".txt", FileNameExt "log.txt" and FullFilePath "c:\Data\log.txt".
        Dim istd As Long = -1
        Dim ines As Long = -1
        Dim i As Long
        Dim p0 As Long
        Dim j As Integer
        Dim FileLaufwerk As String = ""
        Dim FileNurDateiname As String = ""
        Dim FileNurEndung As String = ""
        Dim defpath As String
        Dim path As String = ""
        Dim FileNurVerzeichnisname As String = ""
        Dim bbuff As String


        ' description: parse filename
        ' global ..: parsed

        defpath = My.Application.Info.DirectoryPath & "\"
        bbuff = ""
        path = spec1
        parsed.FileType = ""
        parsed.FileName = ""
        parsed.FileNameExt = ""
        parsed.FilePath = defpath
        parsed.FullFilePath = ""
        parsed.FileDrive = ""


        'd: path name
        If Mid(path, 2, 1) = ":" Then
            FileLaufwerk = Left(path, 2)
            path = Right(path, Len(path) - 2)
            p0 = -1
        Else
            p0 = 0
        End If

        'P Path --------------------------------------------------------------------
        j = InStr(path, "\")
        'i: depends whether string contains a backslash '\'
        If j > 0 Then
            ' -1 and 0 act as VB True and False. The first path branch below needs both p0 and
            ' this flag set.
            i = -1
        Else
            i = 0
        End If
        Do
            j = InStr(path, "\")
            If j > 0 Then
                FileNurVerzeichnisname = FileNurVerzeichnisname & Left(path, j)
                path = Right(path, Len(path) - j)
            End If
        Loop Until j = 0
        'path: file name with extension

        If Len(path) = 0 Then
            ines = 0
            istd = 0
        Else
            j = InStrRev(path, ".")
            ' An extension is split off only when at least two characters follow the last dot,
            ' so "a.c" stays the name and FileType is ".".
            If j > 0 And j < Len(path) - 1 Then
                FileNurEndung = Mid(path, j + 1, Len(path) - j)
                'ext: extension
                istd = -1
                path = Left(path, j - 1)
            End If

            If Len(path) = 0 Then
                ines = 0
            Else
                ines = -1
                FileNurDateiname = path
                'name: name **********************************************************
            End If
        End If


        'Wenn Pfad angegeben dann diesen verwernden, ansonsten Default
        If (p0 And i) <> 0 Then 'Laufwerk UND Verzeichnispfad definiert
            parsed.FilePath = LCase(FileLaufwerk) & FileNurVerzeichnisname
        ElseIf i Then 'Nur Verzeichnispfad ohne Laufwerk
            ' Only the exact directory "..\" resolves to the parent of the executable
            ' directory. Any other directory without a drive is stored as given.
            If FileNurVerzeichnisname = "..\" Then
                'Wenn File innerhalb EXE-Verzeichnis liegt, dann in ..
                j = InStrRev(parsed.FilePath, "\")
                bbuff = sLeft(parsed.FilePath, j - 1)
                j = InStrRev(bbuff, "\")
                bbuff = sLeft(bbuff, j)
                FileNurVerzeichnisname = bbuff
            End If
            parsed.FilePath = FileNurVerzeichnisname
        End If

        If ines Then
            parsed.FileName = FileNurDateiname
        End If
        If istd Then
            parsed.FileType = "." & FileNurEndung
        Else
            parsed.FileType = "."
        End If
        parsed.FileDrive = FileLaufwerk
        ' With no extension, FileNameExt ends in ".".
        parsed.FileNameExt = FileNurDateiname & "." & FileNurEndung
        parsed.FullFilePath = parsed.FilePath & parsed.FileNameExt

    End Sub


    '2009.06.30 - V1.0.0.0 - neue lib-Version
    Public Function sLeft(ByVal sTxt As String, ByVal i As Short) As String

        ' An i at least the text length returns the whole text, and a negative i returns "".
        sLeft = sTxt
        If Len(sTxt) > i Then
            If i < 0 Then
                sLeft = ""
            Else
                sLeft = sTxt.Substring(0, i)
            End If
        End If

    End Function


    Public Function sLeftRev(ByVal sTxt As String, ByVal i As Short) As String

        sLeftRev = sTxt
        ' Drops the last i characters: ("abcdef", 2) gives "abcd", and an i larger than the
        ' length gives "".
        i = Len(sTxt) - i
        If Len(sTxt) > i Then
            If i < 0 Then
                sLeftRev = ""
            Else
                sLeftRev = sTxt.Substring(0, i)
            End If
        End If
        Return sLeftRev

    End Function


    Public Function sRight(ByVal sTxt As String, ByVal i As Short) As String

        ' Returns the last i characters, the whole text when i is at least the length, and ""
        ' when i is negative.
        sRight = sTxt
        If Len(sTxt) > i Then
            If i < 0 Then
                sRight = ""
            Else
                sRight = sTxt.Substring(Len(sTxt) - i)
            End If
        End If

    End Function


    '2009.06.30 - V1.0.0.0 - func und par als Short
    Public Sub Wait(ByVal nMSec As Short, Optional ByVal bDoEvent As Boolean = True)
        '--- Re-Enter in Wait(nMSec) - if not done throw stack-full-exception

        Dim nSum As Short = 0

        ' Sleeps in 10 ms steps, so the wait is rounded up to a multiple of 10, and nMSec of 0
        ' or less returns at once. DoEvents lets handlers run and even call Wait again from
        ' inside this loop.
        Do While nSum < nMSec
            Sleep(10)
            nSum = nSum + 10
            If bDoEvent Then System.Windows.Forms.Application.DoEvents()
        Loop

    End Sub


    'Function & DDE-Export LCFormatInt: Changed 2007.03.29
    'Function & DDE-Export LCFormatLong: Changed 2007.03.29
    '2009.06.30 - V1.0.0.0 - auf lib
    Public Function FormatInt(ByRef Value As Integer, ByRef FormLen As Short) As String
        '--- Convert an integer number INTO a String of equal length (length must be defined )

        FormatInt = ""
        ' Str gives positive numbers a leading blank, which Trim removes. Padding comes from a
        ' 14-blank literal, and longer numbers are not cut: 42 with FormLen 5 gives "   42".
        FormatInt = Trim(Str(Value))

        'ist die Zahl kuerzer als die Vorgabe, fuelle mit blanks links auf
        If Len(FormatInt) < FormLen Then FormatInt = sLeft("              ", FormLen - Len(FormatInt)) + FormatInt

    End Function


    'Bit-Format mit führenden Nullen
    Public Function FormatInt0(ByRef Value As Integer, ByRef FormLen As Short) As String
        FormatInt0 = ""
        ' Zero padding comes from a 14-digit literal: 42 with FormLen 5 gives "00042".
        FormatInt0 = Trim(Str(Value))

        'ist die Zahl kuerzer als die Vorgabe, fuelle mit 0000000 links auf
        If Len(FormatInt0) < FormLen Then FormatInt0 = sLeft("00000000000000", FormLen - Len(FormatInt0)) + FormatInt0

    End Function


    Public Function FormatLong(ByRef Value As Long, ByRef FormLen As Short) As String
        '--- Convert an integer number into a string of equal length (length must be defined )

        FormatLong = ""
        FormatLong = Trim(Str(Value))

        'ist die Zahl kuerzer als die Vorgabe, fuelle mit blanks links auf
        If Len(FormatLong) < FormLen Then FormatLong = sLeft("              ", FormLen - Len(FormatLong)) + FormatLong

    End Function


    '2009.06.30 - V1.0.0.0 - auf lib
    Public Function FormatDbl(ByRef Value As Double, ByRef nLen As Short, ByRef nFrak As Short, Optional ByRef bAsPoint As Boolean = True) As String
        '--- Convert an Double number INTO a String of equal length (length must be defined )
        '--- V4.28.4 - 13.02.2005

        FormatDbl = ""

        ' nFrak is ByRef, so when a variable holding 0 is passed, the caller's variable is
        ' overwritten with the chosen precision and later calls no longer auto-select. Values
        ' below 0.5, all negatives included, get 3 decimals, below 100 get 2, otherwise 1:
        ' 0.25 gives "0.250", 42 gives "42.00", 1234.5 gives "1234.5".
        If nFrak = 0 Then
            If Value < 0.5 Then
                nFrak = 3
            ElseIf Value < 100 Then
                nFrak = 2
            Else
                nFrak = 1
            End If
        End If
        FormatDbl = Format(Value, "0." & New String("0"c, nFrak))

        'ist die Zahl kuerzer als die Vorgabe, fuelle mit blanks links auf
        If nLen = 0 Then
            If bAsPoint Then FormatDbl = Replace(FormatDbl, ",", ".")
            Exit Function
        End If

        If Len(FormatDbl) < nLen Then
            FormatDbl = New String(" "c, nLen - Len(FormatDbl)) + FormatDbl
        ElseIf Len(FormatDbl) > nLen Then
            ' Keeps the rightmost nLen characters, so an oversized number loses its leading
            ' digits rather than its decimals.
            FormatDbl = Right(FormatDbl, nLen)
        End If
        If bAsPoint Then FormatDbl = Replace(FormatDbl, ",", ".")

    End Function


    Public Function FormatText(ByRef sText As String, ByRef nLen As Short, Optional ByVal bLeft As Boolean = False) As String
        '--- gibt den nur *nLen* langen Text mit Blanks aufgefüllt zurück.
        '--- V3.01a mit trim(ltext), da Int(txt) nur mit space links! - 23.07.02

        Dim nTLen As Integer

        ' sText is ByRef, so the caller's variable is trimmed as a side effect.
        sText = Trim(sText)
        nTLen = Len(sText)

        ' With bLeft the text is padded on the right but, when too long, keeps its rightmost
        ' characters; otherwise it is padded on the left and keeps its leftmost characters.
        If bLeft Then
            If nTLen > nLen Then
                FormatText = sRight(sText, nLen)
            Else
                FormatText = sText & Left("                                                                           ", nLen - nTLen)
            End If
        Else
            If nTLen > nLen Then
                FormatText = sLeft(sText, nLen)
            Else
                FormatText = Left("                                                                           ", nLen - nTLen) & sText
            End If
        End If

    End Function


    Public Function FormatDegDms(ByRef dd As Double, Optional ByVal nTyp As Short = 0) As String
        '----------------------------------------------------------------------------------------------------------------------------------------
        'dezimal grad in dms umrechung mit
        'nTyp = 0: Bsp.: " 48 31 17.888" (dms with leading blank)
        'nTyp = 1: Bsp.: " 48 31 17" (dms without sec fract with leading blank)
        'nTyp = 2: Bsp.: " 48 31" (dm with leading blank)
        'nTyp = 3: Bsp.: "4831.29813335"
        'nTyp = 4: Bsp.: "04831.29813335"
        'nTyp = 5: Bsp.: "4831.2981"
        '----------------------------------------------------------------------------------------------------------------------------------------

        Dim dx As Double
        Dim i, j As Short

        dx = dd
        ' Int rounds toward negative infinity, so non-negative input is expected. For example,
        ' 48.52163 gives 48 deg, 31 min and 17.868 s, and nTyp 3 gives "4831.29780000".
        i = CShort(Int(dx))
        dx = (dx - i) * 60
        j = CShort(Int(dx))
        dx = (dx - j) * 60

        FormatDegDms = ""
        Select Case nTyp

            Case 0
                FormatDegDms = Format(i, " 00") & Format(j, " 00") & Format(dx, " 00.000")

            Case 1
                FormatDegDms = Format(i, " 00") & Format(j, " 00") & Format(dx, " 00")

            Case 2
                FormatDegDms = Format(i, " 00") & Format(j, " 00")

            Case 3
                FormatDegDms = Format(i, "00") & Format(dx / 60 + j, "00.00000000")

            Case 4
                ' Three-digit degrees allow values up to 180.
                FormatDegDms = Format(i, "000") & Format(dx / 60 + j, "00.00000000")

            Case 5
                FormatDegDms = Format(i, "00") & Format(dx / 60 + j, "00.0000")

        End Select

        ' Format uses the current culture's decimal separator, and this forces ".".
        FormatDegDms = Replace(FormatDegDms, ",", ".")

    End Function

    '2009.02.11 - V4.30.8
    Public Function RegGetValue(ByVal hKey As String, ByVal sSubKey As String, ByVal sKey As String, ByVal sDefault As String, ByRef bError As Boolean) As String
        '--- Diese Funktion liest einen Wert aus der Windows-Registry.
        '--- Vorgegeben ist in hKey der Eintrag, in sSubKey der Pfad innerhalb der Windows Registry und in sKey die zugehörige Komponente.
        '--- Dieser Inhalt wird als String als RegGetValue zurückgegeben.
        '--- Als Sonderzeichen wird zwar ein "Backslash \" in sSubKey akzeptiert, aber leider nicht die Teilung mittels eines Slash /. Windows kann offensichtlich nicht beides!

        Dim sk As String
        Dim rkey As RegistryKey = Nothing

        ' An unknown hKey leaves rkey Nothing, so sDefault comes back with bError True. bError
        ' is False only when the named value exists.
        RegGetValue = sDefault
        bError = True
        Try
            Select Case hKey
                Case "HKCR"
                    rkey = Registry.ClassesRoot.OpenSubKey(sSubKey)
                Case "HKLM"
                    rkey = Registry.LocalMachine.OpenSubKey(sSubKey)
                Case "HKCU"
                    rkey = Registry.CurrentUser.OpenSubKey(sSubKey)
                Case "HKU"
                    rkey = Registry.Users.OpenSubKey(sSubKey)
            End Select
            If Not rkey Is Nothing Then
                For Each sk In rkey.GetValueNames
                    If sk = sKey Then
                        RegGetValue = rkey.GetValue(sk).ToString
                        bError = False
                        Exit Function
                    End If
                Next
            End If
        Catch ex As Exception
            bError = True
        Finally
            If Not rkey Is Nothing Then rkey.Close()
        End Try

    End Function

    Public Function RegSetValue(ByRef hKey As String, ByRef sSubKey As String, ByVal sKey As String, ByVal sValue As String) As Boolean
        '--- Diese Funktion dient der Manipulation der Windows-Registry. 
        '--- Vorgegeben ist in hKey der Eintrag, in sSubKey der Pfad innerhalb der Windows Registry und in sKey die zugehörige Komponente.

        Dim rkey As RegistryKey = Nothing

        ' OpenSubKey returns Nothing for a missing key, and CreateSubKey then creates it, or
        ' opens it if it exists.
        RegSetValue = True
        Try
            Select Case hKey
                Case "HKCR"
                    rkey = Registry.ClassesRoot.OpenSubKey(sSubKey, RegistryKeyPermissionCheck.ReadWriteSubTree)
                Case "HKLM"
                    rkey = Registry.LocalMachine.OpenSubKey(sSubKey, RegistryKeyPermissionCheck.ReadWriteSubTree)
                Case "HKCU"
                    rkey = Registry.CurrentUser.OpenSubKey(sSubKey, RegistryKeyPermissionCheck.ReadWriteSubTree)
                Case "HKU"
                    rkey = Registry.Users.OpenSubKey(sSubKey, RegistryKeyPermissionCheck.ReadWriteSubTree)
            End Select
        Catch ex As Exception
            RegSetValue = False
        End Try

        If Not RegSetValue Or rkey Is Nothing Then
            RegSetValue = True
            Try
                Select Case hKey
                    Case "HKCR"
                        rkey = Registry.ClassesRoot.CreateSubKey(sSubKey, RegistryKeyPermissionCheck.ReadWriteSubTree)
                    Case "HKLM"
                        rkey = Registry.LocalMachine.CreateSubKey(sSubKey, RegistryKeyPermissionCheck.ReadWriteSubTree)
                    Case "HKCU"
                        rkey = Registry.CurrentUser.CreateSubKey(sSubKey, RegistryKeyPermissionCheck.ReadWriteSubTree)
                    Case "HKU"
                        rkey = Registry.Users.CreateSubKey(sSubKey, RegistryKeyPermissionCheck.ReadWriteSubTree)
                End Select
            Catch ex As Exception
                RegSetValue = False
                Exit Function
            End Try
        End If

        Try
            If Not rkey Is Nothing Then
                If sKey = "" Then
                    ' A string value is stored as REG_SZ, and an empty name addresses the
                    ' key's default value.
                    rkey.SetValue("", sValue)
                Else
                    rkey.SetValue(sKey, sValue)
                End If
            End If
        Catch ex As Exception
            RegSetValue = False
        End Try

        If Not rkey Is Nothing Then rkey.Close()
    End Function

    '2011.04.05 - V1.7.0.0
    Public Sub Comline(ByRef NumArgs As Short, ByRef Args() As String, ByRef MaxArgs As Short)
        '--- retrieves the arguments from command line, longer than <OS>-MAX_PATH (260 characters)

        Static passthru() As String
        Static ac As Short

        ' Element 0 of GetCommandLineArgs is the program itself, so NumArgs counts only the
        ' real arguments. Args must already hold NumArgs+1 elements.
        passthru = System.Environment.GetCommandLineArgs
        NumArgs = passthru.GetUpperBound(0)
        For ac = 0 To NumArgs
            Args(ac) = passthru(ac)
        Next ac

    End Sub


End Module
