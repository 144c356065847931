Option Strict Off
Option Explicit On 
Module Module1

#Const DEBUG = 1
    Public LicenseExpired As Boolean ' used to keep track of DongleExpired
    Public DaysLeft As Integer
    Public LicenseDays As Integer  ' in days
    Public LicenseeName As String ' who has license
    Public ReturnValue1 As Integer
    Public ReturnValue2 As Integer
    Public Port As Short
    Public GCode1, GCode2, GCode3, GCode4 As Integer
    Public GAddress As Short
    Declare Function KFUNC Lib "KL2DLL32.DLL" Alias "_KFUNC@16" (ByVal Arg1 As Integer, ByVal Arg2 As Integer, ByVal Arg3 As Integer, ByVal Arg4 As Integer) As Integer
    Declare Function KEYBD Lib "KL2DLL32.DLL" Alias "_KEYBD@4" (ByVal Arg1 As Integer) As Short
    Declare Function GETLASTKEYERROR Lib "KL2DLL32.DLL" Alias "_GETLASTKEYERROR@0" () As Integer

    Structure FILETIME
        Public dwLowDateTime As Long
        Public dwHighDateTime As Long
    End Structure
    Structure SYSTEMTIME
        Dim wYear As Integer
        Dim wMonth As Integer
        Dim wDayOfWeek As Integer
        Dim wDay As Integer
        Dim wHour As Integer
        Dim wMinute As Integer
        Dim wSecond As Integer
        Dim wMilliseconds As Integer
    End Structure

    ' file info
    Public Declare Function SetFileAttributes Lib "kernel32" Alias "SetFileAttributesA" (ByVal lpFileName As String, ByVal dwFileAttributes As Long) As Long
    Public Declare Function GetFileAttributes Lib "kernel32" Alias "GetFileAttributesA" (ByVal lpFileName As String) As Long
    Private Declare Function CreateFile Lib "kernel32" Alias "CreateFileA" (ByVal lpFileName As String, ByVal dwDesiredAccess As Long, ByVal dwShareMode As Long, ByVal NoSecurity As Long, ByVal dwCreationDisposition As Long, ByVal dwFlagsAndAttributes As Long, ByVal hTemplateFile As Long) As Long
    Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Long) As Long
    Private Declare Function GetFileTime Lib "kernel32" (ByVal hFile As Long, ByVal lpCreationTime As FILETIME, ByVal lpLastAccessTime As FILETIME, ByVal lpLastWriteTime As FILETIME) As Long
    Private Declare Function SetFileTime Lib "kernel32" (ByVal hFile As Long, ByVal lpCreationTime As FILETIME, ByVal lpLastAccessTime As FILETIME, ByVal lpLastWriteTime As FILETIME) As Long
    Private Declare Function SetFileCreatedTime Lib "kernel32" Alias "SetFileTime" (ByVal hFile As Long, ByVal lpCreationTime As FILETIME, ByVal NullLastAccessTime As Long, ByVal NullLastWriteTime As Long) As Long
    Private Declare Function SetFileAccessTime Lib "kernel32" Alias "SetFileTime" (ByVal hFile As Long, ByVal NullCreationTime As Long, ByVal lpLastAccessTime As FILETIME, ByVal NullWriteTime As Long) As Long
    Private Declare Function SetFileModifiedTime Lib "kernel32" Alias "SetFileTime" (ByVal hFile As Long, ByVal NullCreationTime As Long, ByVal NullLastAccessTime As Long, ByVal lpLastWriteTime As FILETIME) As Long
    Private Declare Function FileTimeToLocalFileTime Lib "kernel32" (ByVal lpFileTime As FILETIME, ByVal lpLocalFileTime As FILETIME) As Long
    Private Declare Function LocalFileTimeToFileTime Lib "kernel32" (ByVal lpLocalFileTime As FILETIME, ByVal lpFileTime As FILETIME) As Long
    Private Declare Function FileTimeToSystemTime Lib "kernel32" (ByVal lpFileTime As FILETIME, ByVal lpSystemTime As SYSTEMTIME) As Long
    Private Declare Function SystemTimeToFileTime Lib "kernel32" (ByVal lpSystemTime As SYSTEMTIME, ByVal lpFileTime As FILETIME) As Long

    Private Const GENERIC_READ As Integer = (-2147483647 - 1)
    Private Const GENERIC_WRITE As Integer = &H40000000
    Private Const FILE_SHARE_READ As Integer = 1
    Private Const FILE_SHARE_WRITE As Integer = 2
    Private Const OPEN_EXISTING As Integer = 3
    ' handle general networking protocol - code token added to requests from requesting computer
    Public Const LocalMachine As Short = 0   ' used with KTask function Arg1 value for local machine

    ' COMMAND VALUES (ARGUMENT #1 of KTASK FUNCTION)
    Public Const TERMINATE As Short = -1  ' Terminate key-lok usage
    Public Const KLCHECK As Short = 1     'Check if KEY-LOK is connected
    Public Const READAUTH As Short = 2    'Read Authrization
    Public Const GETSerialNumber As Short = 3  'Get serial number in decimal
    Public Const GETVARWORD As Short = 4   'Get variable word
    Public Const WRITEAUTHCODE As Short = 5    'Write authorization
    Public Const WRITEVARWORD As Short = 6     'Write variable word
    Public Const DECREMENTMEM As Short = 7     'Decrement memory counter
    Public Const GETEXPDATE As Short = 8       'Get lease expiration date
    Public Const CKLEASEDATE As Short = 9
    Public Const SETEXPIREDATE As Short = 10   ' Set lease expiration date
    Public Const SETMAXUSERS As Short = 11
    Public Const GETMAXUSERS As Short = 12  'get network user count
    Public Const REMOTEUPDUPT1 As Short = 13
    Public Const REMOTEUPDUPT2 As Short = 14
    Public Const REMOTEUPDUPT3 As Short = 15
    Public Const REMOTEUPDCPT1 As Short = 16
    Public Const REMOTEUPDCPT2 As Short = 17
    Public Const REMOTEUPDCPT3 As Short = 18

    Public Const BaseYear As Short = 1990

    ' Passwords for encrypting the expiration date and user count in LifeTest Dongles
    Public Const ValidateCode1 = 25489
    Public Const ValidateCode2 = 10421
    Public Const ValidateCode3 = -4905

    ' Client ID Codes in 0,1 memory (Write locked)
    Public Const ClientIDCode1 = -28844
    Public Const ClientIDCode2 = 17450

PUBLIC CONST	READCODE1	=	3417
PUBLIC CONST	READCODE2	=	-27856
PUBLIC CONST	READCODE3	=	-1029

PUBLIC CONST	WRITECODE1	=	26486
PUBLIC CONST	WRITECODE2	=	9890
PUBLIC CONST	WRITECODE3	=	19752

    Public Const REMOTEADD As Short = 0
    Public Const REMOTEDATEEXTEND As Short = 1
    Public Const REMOTEOR As Short = 2
    Public Const REMOTEREPLACE As Short = 3
    Public Const REMOTEGETMEMORY As Short = 4
    Public Const REMOTESETUSERCOUNT As Short = 5
    Public Const REMOTEGETUSERCOUNT As Short = 6
    Public Const REMOTEGETDATE As Short = 7
    Public Const REMOTEINVALID As Short = 8

    Public Const KEY_ERROR_NOERROR As Long = &H0&
    Public Const KEY_ERROR_NOKEYLOK_ALSO As Long = &H2&
    Public Const KEY_ERROR_NO_SESSIONS As Long = &H5&
' ERROR VALUES (RETURN VALUE OF KTASK)
    Public Const KEY_ERROR_NOKEYLOK As Long = &H20000001
    Public Const KEY_ERROR_BADVERSION As Long = &H20000002
    Public Const KEY_ERROR_BADFUNC As Long = &H20000003
    Public Const KEY_ERROR_WRONGKEYLOK As Long = &H20000004
    Public Const KEY_ERROR_NOREADAUTH As Long = &H20000005
    Public Const KEY_ERROR_NOWRITEAUTH As Long = &H20000006
    Public Const KEY_ERROR_INVALIDADDRESS As Long = &H20000007
    Public Const KEY_ERROR_NOCOUNTSLEFT As Long = &H20000008
    Public Const KEY_ERROR_WRITETIMEOUT As Long = &H20000009
    Public Const KEY_ERROR_NOKEYTAG As Long = &H2000000A

    Public Const KEY_ERROR_LEASEOVER As Long = &H20000010
    Public Const KEY_ERROR_SYSDATESETBK As Long = &H20000011
    Public Const KEY_ERROR_NOLEASEDATE As Long = &H20000012
    Public Const KEY_ERROR_LEASEDATEBAD As Long = &H20000013

    Public Const KEY_ERROR_FSDATEBAD As Long = &H20000014

    Public Function GetAttributes(ByVal Filename As String, ByVal Archive As Boolean, ByVal Hidden As Boolean, ByVal ReadOnlyy As Boolean, ByVal System As Boolean) As Object
        Dim attrib As Long

        ' initialize archive, hidden, readonly entries to false
        Archive = False
        Hidden = False
        ReadOnlyy = False
        attrib = GetFileAttributes(Filename)
        If attrib = 0 Then
            GetAttributes = vbNormal
        Else
            GetAttributes = 1
        End If

        ' 128 is the normal file attribute
        If attrib = 128 Then
            Exit Function
        End If

        ' determine attributes and set booleans accordingly, and subtract attribute from attrib
        If (attrib - vbArchive) >= 0 Then
            Archive = True
            attrib = attrib - vbArchive
        End If
        If (attrib - vbSystem) >= 0 Then
            System = True
            attrib = attrib - vbSystem
        End If
        If (attrib - vbHidden) >= 0 Then
            Hidden = True
            attrib = attrib - vbHidden
        End If
        If (attrib - vbReadOnly) >= 0 Then
            ReadOnlyy = True
            attrib = attrib - vbReadOnly
        End If
    End Function

    'Note: You can use the file attribute constants listed in online Help,
    'or their pre-defined values, as shown in parentheses below.

    'Remember: Using Or will allow you to add attributes together.

    'For example, vbHidden + vbReadOnly would give you a value
    'which represents an attribute of 2 + 1, or read-only and hidden.
    Public Function SetAttributes(ByVal Filename As String, ByVal Archive As Boolean, ByVal Hidden As Boolean, ByVal ReadOnlyy As Boolean, ByVal System As Boolean) As Object
        Dim attrib As Long
        If Archive Then
            attrib = attrib + vbArchive
        End If
        If Hidden Then
            attrib = attrib + vbHidden
        End If
        If ReadOnlyy Then
            attrib = attrib + vbReadOnly
        End If
        If System Then
            attrib = attrib + vbSystem
        End If
        If attrib = 0 Then
            attrib = 128
        End If
        ' return true if successfully set the file attributes
        SetAttributes = SetFileAttributes(Filename, attrib)
    End Function

    Public Function CheckForKL() As Boolean
        '  Arguments and Returned values of KTASK can have values in the range of -32768 to 32767.
        '  This function sets the key variables so the system can be validated.
        '
        ' Code also reads on board information stored in Dongle to
        ' make sure Dongle is the correct Security Dongle.
        Dim X1 As Integer
        Dim X2 As Integer
        Dim Yor As Integer

        Dim KeyState As Long
        KeyState = KTASK(KLCHECK, ValidateCode1, ValidateCode2, ValidateCode3)
        If KeyState = KEY_ERROR_NOKEYLOK Or KeyState = KEY_ERROR_NOERROR Or KeyState = KEY_ERROR_NOKEYLOK_ALSO Then
            X1 = ReturnValue2 And 7
            X2 = ReturnValue1 And 15
            Yor = (ReturnValue1 Xor ReturnValue2)
            RotateLeft(ReturnValue1, X1)
            X1 = (ReturnValue1 Xor READCODE3 Xor ReturnValue2)
            RotateLeft(ReturnValue2, X2)
            X2 = ReturnValue2
            KTASK(X1, X2, Yor, LocalMachine)

            If ReturnValue1 <> ClientIDCode1 Or ReturnValue2 <> ClientIDCode2 Then
                '        key-lok device not found or not validated
                CheckForKL = False
                Exit Function
            Else
                ' device found and validated
                CheckForKL = True
            End If
        End If
    End Function

    Public Sub CkExpDate_Click()
        Dim LeaseNow As Integer, LeaseExpire As Integer, Year As Integer
        Dim Month As Integer, Day As Integer, YearE As Integer, MonthE As Integer, DayE As Integer
        KTASK(CKLEASEDATE, 0, 0, 0)
        Select Case ReturnValue2
            Case 65534 ' lease over
                LicenseExpired = True
            Case 65533 ' system date set back
                MsgBox("The system clock has been set back.  Set the clock to the current date & time or the software will run only in demo/view mode.", 16, "LEASE DATE CHECK")
                DaysLeft = 0
            Case 65532 ' no lease date
                Exit Sub
            Case 65531 ' lease date bad
                Exit Sub
            Case 65530 ' last system date bad
                MsgBox("The 'last system date' stored in the Security Dongle is corrupt.", 16, "LEASE DATE CHECK")
            Case Else

                ' get days left on license and get expiration date of license
                LeaseNow = ReturnValue1
                DaysLeft = ReturnValue2

                ' extract year month and day of expiration date
                Year = BaseYear + Int(LeaseNow / 512)
                Month = Int((LeaseNow And &H1E0) / 32)
                Day = LeaseNow And &H1F

                KTASK(GETEXPDATE, 0, 0, 0) ' retrieve both values so we have expirdate from dongle
                LeaseExpire = ReturnValue1
                ' extract year month and day of expiration date
                YearE = BaseYear + Int(LeaseExpire / 512)
                MonthE = Int((LeaseExpire And &H1E0) / 32)
                DayE = LeaseExpire And &H1F
        End Select
    End Sub

    Public Sub DecrementMemory_Click()
        Dim Address As Integer, Count As Long
        Dim B As String
        B = CStr(InputBox("Which address (i.e. 0-55) would you like to decrement?", "KEY-LOK - Decrement Memory"))
        Address = Val(B)
        KTASK(DECREMENTMEM, Address, 0, 0)
        Select Case ReturnValue2
            Case 0
                If ReturnValue1 = 0 Then
                    MsgBox("CAUTION: This counter is fully counted down to zero.", 48, "KEY-LOK - Decrement Memory")
                    Exit Sub
                ElseIf ReturnValue1 < 0 Then
                    Count = CLng(ReturnValue1 + &H10000)
                Else
                    Count = CLng(ReturnValue1)
                End If
                MsgBox("NOTE: There are " & Str(Count) & " decimal count(s) remaining for this usage.", 0, "KEY-LOK - Decrement Memory")
            Case 1
                MsgBox("ERROR: This counter is already fully counted down to zero.", 16, "KEY-LOK - Decrement Memory")
            Case 2
                MsgBox("ERROR: Address is out of range.", 16, "KEY-LOK - Decrement Memory")
            Case 3
                MsgBox("ERROR: Memory write has not been authorized.", 16, "KEY-LOK - Decrement Memory")
        End Select
    End Sub

    Public Sub GetAddress()
        Dim B As String

        B = CStr(InputBox("What address in KEY-LOK memory do you want to modify? (i.e. 0-55).", "Get Address"))
        If Len(B) = 0 Then Exit Sub
        GAddress = CShort(Val(B))
    End Sub

    Public Sub GetSN_Click()
        KTASK(GETSerialNumber, 0, 0, 0)
        MsgBox("This device has serial number" & Str(ReturnValue1) & " Decimal.", 0, "KEY-LOK SERIAL NUMBER")
    End Sub


    Public Sub GetUserCount_Click()
        KTASK(GETMAXUSERS, 0, 0, 0)
        MsgBox(Str(ReturnValue1) & " simultaneous network users are authorized.", 0, "NETWORK USER COUNT")
    End Sub

    Public Function KTASK(ByVal Arg1 As Integer, ByVal Arg2 As Integer, ByVal Arg3 As Integer, ByVal Arg4 As Integer) As Object
        Dim Arg1L As Long, Arg2L As Long, Arg3L As Long, Arg4L As Long
        Dim Temp As Long
        Dim ReturnCode As Long
        Arg1L = Arg1 : If Arg1L < 0 Then Arg1L = Arg1L + &H10000
        Arg2L = Arg2 : If Arg2L < 0 Then Arg2L = Arg2L + &H10000
        Arg3L = Arg3 : If Arg3L < 0 Then Arg3L = Arg3L + &H10000
        Arg4L = Arg4 : If Arg4L < 0 Then Arg4L = Arg4L + &H10000
        ReturnCode = KFUNC(Arg1L, Arg2L, Arg3L, Arg4L)
        KTASK = ShowLastKeyError(Err.LastDllError)
        Temp = ReturnCode Mod &H10000
        If Temp > 32767 Then Temp = Temp - &H10000
        If Temp < -32768 Then Temp = Temp + &H10000
        ReturnValue1 = CInt(Temp)
        ReturnValue2 = CInt(Int(ReturnCode / 65536))
    End Function

    Public Sub ReadAuthorize_Click()
        KTASK(READAUTH, READCODE1, READCODE2, READCODE3)
    End Sub

    Public Function CheckKeyAndValidate(ByVal StartUp As Boolean) As Boolean
        ' PURPOSE of this function is to see if the LifeTest key-lok
        ' is installed on the system and if it is installed, validate
        ' and set the system with the proper enable codes for the
        ' specific system.

        ' KEY-LOK is the extra security device that allows
        ' exit of the LifeTest in either view/demo mode
        ' or a Protected LifeTest system.  If the KEY-LOK
        ' is present on the port and is validated to be
        ' the LifeTest KEY-LOK, the Protected mode is allowed.

        ' if KEY-LOK is not installed on the system or is present and 
        ' not validated to be the LifeTest KEY-LOK use only the DEMO/View
        ' mode.
        Dim hko As Long, MSFile As String
        Dim Msg As String, lt As Double, serialnum As String
        Dim time As Date, Rval1 As Double, Button As MsgBoxResult
        Dim wchnum As Integer, uchnum As Integer, MSFileCrc As Integer
        Dim day1, yr As Integer, mo, day2 As Integer, tr As String
        Dim retchar As String, seedmkr As Integer, MSFileCreate As Date
        Dim flg As Boolean, MSFileAccess As Date, ksn2 As Short
        Dim MSFileModify As Date, mu As Long, lasttime As Date, YB As Integer
        Const TestGrant As Integer = (-2 ^ 31)
        Dim caldate(56) As Integer, md As Short, extend As Integer, dy As Integer
        Dim newdy As Integer, mult As Integer, runmode As String
        Dim ans As String, maxchutil As Short, tp As String


        If Not CheckForKL() Then            ' KEY-LOK not installed on system as indicated above in the CheckForKL functions return being False
            MsgBox("No Security Dongle Found.  Software will run in View/Demo mode.")
            CheckKeyAndValidate = False
            Exit Function
        End If

        ' at this point a LifeTest key was found and validated
        ' if we are at startup and key was found, do the following
        ' will not be at startup when manual re-read of key is desired.
        If Not StartUp Then
            CheckKeyAndValidate = True
            Exit Function   ' if not at startup setup return a positive KeyOk value
        End If

        ' If a LifeTest KEY-LOK is installed AND it has been validated AND we are at STARTUP
        ' set the Authorization in the Key Lok
        ReadAuthorize_Click()   ' make sure read is authorized
        WriteAuth_Click()   ' make sure write is authorized

        lt = 0
        ' retrieve serialnumber from KEYLOK
        For i = 0 To 55
            KTASK(GETVARWORD, i, Rnd(), Rnd())
            Dim code As Long
            If ReturnValue1 < 0 Then
                code = ReturnValue1 + 65536
            Else
                code = ReturnValue1
            End If
            If (code >= 48 And code <= 57) Or _
               (code >= 65 And code <= 90) Or _
               (code >= 97 And code <= 122) Or code = 32 Then
                serialnum = serialnum & Chr(code)
            End If
        Next i

        ' the licensee name is the start of the text read from memory locations 0-55.
        tp = Left(serialnum, 19)
        ' retrieve the system number from location 40 of memory in the LifeTest Key-Lok
        KTASK(GETVARWORD, 40, Rnd(), Rnd())
        Dim sksn As Short
        sksn = CShort(ReturnValue1)
        ksn2 = CShort(ReturnValue1)

        KTASK(GETVARWORD, 20, Rnd(), Rnd())
        tr = CStr(ReturnValue1)
        retchar = ""
        If tr = 1 Then
            retchar = "LCMS"
        ElseIf tr = 2 Then
            retchar = "LifeTest"
        End If
        If StartUp And PT.TestStatus <> 0 Then
            Msg = "Licensed to " & tp & ".   " & retchar & ".  System # " & sksn.ToString & ".  " & maxchannels.ToString & " channels activated."
            Button = MsgBox(Msg, , retchar)
        End If

        ' retrieve the seed number at location 55 in Key-Lok memory
        KTASK(GETVARWORD, 55, Rnd(), Rnd())
        seedmkr = ReturnValue1
        ' retrieve the current value at location 54 in Key-Lok memory
        KTASK(GETVARWORD, 54, Rnd(), Rnd())
        wchnum = ReturnValue1
        ' increment the counter
        wchnum = wchnum + 1
        If wchnum = 30000 Then wchnum = 1
        ' put the incremented number back into the key-lok at location 54
        KTASK(WRITEVARWORD, 54, wchnum, Rnd())

        ' get current year and month
        time = Today
        Dim BaseMonth As Integer
        BaseMonth = Microsoft.VisualBasic.DateAndTime.Month(time)
        Yr = Microsoft.VisualBasic.DateAndTime.Year(time)

        ' calculate ENABLE or DISABLE code
        lt = (seedmkr ^ 2) + Math.Abs((((Asc(Left(tp, 1)) + Yr) / Yr ^ 1.2345) * ((-1) ^ CInt(Yr / 3))) + (Asc(Mid(tp, 3, 1)) * 10) + Asc(Mid(tp, 5, 1)) + BaseMonth + 0.98765) ^ 2.2
        Debug.Print(CStr(lt))
        lt = 0
        ' zero out caldate array
        For i = 0 To 55
            caldate(i) = 0
        Next i
        ' Calculate how many days license has, using computer system date
        CkExpDate_Click()  ' returns date on Key-Lok of EXPIRATION date and DaysLeft


        ' make sure the settings folder exists
        If Not My.Computer.FileSystem.DirectoryExists(GlobalsMod.DataStoreRoot + "\settings") Then
            My.Computer.FileSystem.CreateDirectory(GlobalsMod.DataStoreRoot + "\settings")
        End If
        ' Open the license file on the local computer.
        FileOpen(16, GlobalsMod.DataStoreRoot + "\settings\license file - do not delete", OpenMode.Binary)
        ' seed the random number generator
        Randomize()
        ' Now, generate the random number.
        Rval1 = Rnd()
        ' Put the value into the file.
        FilePut(16, Rval1)
        ' Close the file.
        FileClose(16)

        SetFileAttributes(GlobalsMod.DataStoreRoot + "\settings", vbNormal)

        ' see if an extended license was installed
        If Not IO.File.Exists(GlobalsMod.DataStoreRoot + "\settings\esnec.bin") Then
            ' no ext license file, set daysleft=0
            DaysLeft = 0
            flg = True
            runmode = "NF"
        Else
            flg = False
            runmode = "FF"
            ' hide file if it exists, to hide the fact
            ' that we are using such a file
            SetFileAttributes(GlobalsMod.DataStoreRoot + "\settings\esnec.bin", vbHidden)
        End If

        If DaysLeft < 32 Then
            If DaysLeft <= 0 Then
                frmMyOKBox.Label1.Text = "The license code must be updated within " & Trim(Str(DaysLeft)) & " days.  Send a request to activation@licensing.example (if you haven't already) with this ID below to get a new code.  Note, the system date on your computer must be accurate for the update process to work properly."
                frmMyOKBox.txtcode.Text = tp & ":" & Trim(Str(wchnum)) & runmode & Trim(Str(seedmkr)) & "." & _
                Left(Trim(Str(Math.Pow(Today.Year - 20, 1.6))), 9) & "." & _
                Left(Trim(Str((Math.Pow(Today.Month + 40, 0.4) * 13))), 9) & "." & _
                Trim(Str(Today.Day * 72))
                frmMyOKBox.txtcode.Visible = True
                frmMyOKBox.ShowDialog()
            Else
                frmMyOKBox.Label1.Text = "The license code must be updated within " & Trim(Str(DaysLeft)) & " days.  Send a request to activation@licensing.example (if you haven't already) with this ID below to get a new code.  Note, the system date on your computer must be accurate for the update process to work properly."
                frmMyOKBox.txtcode.Text = tp & ":" & Trim(Str(wchnum)) & runmode & Trim(Str(seedmkr)) & "." & _
                Left(Trim(Str(Math.Pow(Today.Year - 20, 1.6))), 9) & "." & _
                Left(Trim(Str((Math.Pow(Today.Month + 40, 0.4) * 13))), 9) & "." & _
                Trim(Str(Today.Day * 72))
                frmMyOKBox.txtcode.Visible = True
                frmMyOKBox.ShowDialog()
            End If
            Button = MsgBox("Enter the new code now?", vbYesNo)
            If Button = vbYes Then
                ' enter code
                On Error Resume Next
                ans = CStr(InputBox("Enter the code ", , , -1, -1))
                ' the numeric part of the code starts at the 5th character
                lt = Val(Mid(ans, 5))
                ' characters 2 to 4 hold the extension code
                ans = Mid(ans, 2, 3)
                If lt = 0 Or lt = 2 Then
                    MsgBox("The software will run in View/Demo mode until the code is updated.")
                    CheckKeyAndValidate = False
                    Exit Function
                End If
            Else
                MsgBox("The software will run in demo/view mode until a new license code is provided.")
                CheckKeyAndValidate = False
                Exit Function
            End If
        Else
            CheckKeyAndValidate = True
            Exit Function
        End If


        ' check the numeric part of the code, then determine the extension days to add
        ' to the days left and write the new expiration date into the key-lok.
        If Math.Abs(lt - (seedmkr ^ 2) - Math.Abs((((Asc(Left(tp, 1)) + Yr) / Yr ^ 1.2345) * ((-1) ^ CInt(Yr / 3))) + (Asc(Mid(tp, 3, 1)) * 10) + Asc(Mid(tp, 5, 1)) + BaseMonth + 0.98765) ^ 2.2) < 0.00001 Then
            ' determine the extension days from the extension code
            Select Case ans
                Case 121
                    extend = 90
                Case 232
                    extend = 180
                Case 413
                    extend = 270
                Case 423
                    extend = 365
                Case 587
                    extend = 548
                Case 598
                    extend = 730
                Case 615
                    extend = 912
                Case 671
                    extend = 1095
                Case 771
                    extend = 1460
                Case 891
                    extend = 1825
                Case 942
                    extend = 30000
                Case Else
                    GoTo nextstep
            End Select

            ' new expiration date in the key-lok date format
            dy = 512 * (time.Year - 1990) + 32 * time.Month + time.Day + DaysLeft + extend
            ' make sure dy is not too large to post to Key-Lok Dongle
            If dy > 32767 Then dy = dy - 65536
            newdy = dy
            ' write new expiration date
            KTASK(SETEXPIREDATE, Rnd(), newdy, Rnd())
            ' decrement counter at location 55 by one
            KTASK(WRITEVARWORD, 55, seedmkr - 1, Rnd())

            KTASK(WRITEVARWORD, 55, wchnum, Rnd()) ' counter in location 54 incremented in beginning of this sub

            ' store the seed in the extension file
            SetFileAttributes(GlobalsMod.DataStoreRoot + "\settings\esnec.bin", vbNormal)
            FileOpen(16, GlobalsMod.DataStoreRoot + "\settings\esnec.bin", OpenMode.Binary)
            FilePut(16, seedmkr)
            FileClose(16)

            ' set file access, modified, and created dates
            time.AddYears(-3)
            SetFileAccessedDate(GlobalsMod.DataStoreRoot + "\settings\esnec.bin", time, True)
            SetFileCreatedDate(GlobalsMod.DataStoreRoot + "\settings\esnec.bin", time, True)
            SetFileModifiedDate(GlobalsMod.DataStoreRoot + "\settings\esnec.bin", time, True)

            ' last step is to set hidden attribute for file
            SetFileAttributes(GlobalsMod.DataStoreRoot + "\settings\esnec.bin", vbHidden)
            CheckKeyAndValidate = True
            MsgBox("Activation Successful!  The license is extened for " & extend.ToString & " additional days.")
            Exit Function
        End If
nextstep:
        ' at this point, no valid license exists for LifeTest
        MsgBox("Invalid license code.  Software will run in demo/view mode.  Restart software to enter valid code.")
        CheckKeyAndValidate = False
        Exit Function
    End Function

    Function GetActiveChannels() As Short ' based on Lifetests Key-Lok configuration )

        Dim success As Short, prompt As String, strin As System.IO.BinaryReader
        Dim msg As String, lstr As Char()
        Dim kstr As Char()
        Dim lstr1 As Char()
        Dim strr As String, ufile As String
        
        ReDim lstr(7)
        ReDim kstr(7)
        ReDim lstr1(7)
        If Not VandI Then ' demo code without actual device
            If Not CheckForKL() Then  ' No KL device connected
                success = 8 ' use dipswitches but only take first 8
            Else
                ReadAuthorize_Click()   ' make sure read is authorized
                ' retrieve active channels from KEYLOK
                KTASK(GETVARWORD, 50, Rnd(), Rnd())
                success = ReturnValue1
            End If
        Else
            Dim retchar As String
            Dim badnum As Integer
            Try
                strr = "12345678901234567890123456789012345678901234567"
                If My.Computer.FileSystem.FileExists(DataStoreRoot + "\license file - do not delete") Then
                    strin = New System.IO.BinaryReader(System.IO.File.Open(DataStoreRoot + "\license file - do not delete", System.IO.FileMode.Open))
                    strr = strin.ReadString()
                    strin.Close()
                    success = PTMainForm.ValidateLicenseCode(strr)
                    If success = 0 Then
                        MsgBox("A license code is required. Click Activate System License under the Setup menu.  System will run in demo/view mode.")
                        PTDBug = True
                    End If
                Else
                    MsgBox("A license code is required. Click Activate System License under the Setup menu.  System will run in demo/view mode.")
                    success = 0
                End If

            Catch
                MsgBox("Error in GetActive Channels = " & ErrorToString())
            End Try
        End If
        GetActiveChannels = success
    End Function

    Private Function SystemTimeToDate(ByVal system_time As SYSTEMTIME) As Date
        Dim str As String
        str = Format(system_time.wMonth) & "/" & Format(system_time.wDay) & "/" & Format(system_time.wYear) & " " & Format(system_time.wHour) & ":" & Format(system_time.wMinute, "00") & ":" & Format(system_time.wSecond, "00")
        SystemTimeToDate = CDate(str)
    End Function

    Private Function DateToSystemTime(ByVal the_date As Date) As SYSTEMTIME
        DateToSystemTime.wYear = the_date.Year
        DateToSystemTime.wMonth = the_date.Month
        DateToSystemTime.wDay = the_date.Day
        DateToSystemTime.wHour = the_date.Hour
        DateToSystemTime.wMinute = the_date.Minute
        DateToSystemTime.wSecond = the_date.Second
    End Function

    Private Function FileTimeToDate(ByVal file_time As FILETIME) As Date
        Dim system_time As SYSTEMTIME

        FileTimeToSystemTime(file_time, system_time)
        FileTimeToDate = SystemTimeToDate(system_time)
    End Function

    Private Function DateToFileTime(ByVal the_date As Date) As FILETIME
        Dim system_time As SYSTEMTIME

        system_time = DateToSystemTime(the_date)
        SystemTimeToFileTime(system_time, DateToFileTime)
    End Function

    Private Function GetFileTimes(ByVal file_name As String, ByRef creation_date As Date, ByRef access_date As Date, ByRef modified_date As Date, ByVal local_time As Boolean) As Boolean
        Dim file_handle As Long
        Dim time_created As FILETIME
        Dim time_accessed As FILETIME
        Dim time_modified As FILETIME
        Dim local_time_created As FILETIME
        Dim local_time_accessed As FILETIME
        Dim local_time_modified As FILETIME

        GetFileTimes = True
        file_handle = CreateFile(file_name, GENERIC_READ, FILE_SHARE_WRITE Or FILE_SHARE_READ, 0, OPEN_EXISTING, 0, 0)
        If file_handle = 0 Then Exit Function

        If GetFileTime(file_handle, time_created, time_accessed, time_modified) = 0 Then
            CloseHandle(file_handle)
            Exit Function
        End If
        If CloseHandle(file_handle) = 0 Then Exit Function

        If local_time Then
            FileTimeToLocalFileTime(time_created, local_time_created)
            time_created = local_time_created
            FileTimeToLocalFileTime(time_accessed, local_time_accessed)
            time_accessed = local_time_accessed
            FileTimeToLocalFileTime(time_modified, local_time_modified)
            time_modified = local_time_modified
        End If

        creation_date = FileTimeToDate(time_created)
        access_date = FileTimeToDate(time_accessed)
        modified_date = FileTimeToDate(time_modified)
        GetFileTimes = False
    End Function

    Private Function SetFileTimes(ByVal file_name As String, ByVal creation_date As Date, ByVal access_date As Date, ByVal modified_date As Date, ByVal local_times As Boolean) As Boolean
        Dim file_handle As Long
        Dim time_created As FILETIME
        Dim time_accessed As FILETIME
        Dim time_modified As FILETIME
        Dim local_time_created As FILETIME
        Dim local_time_accessed As FILETIME
        Dim local_time_modified As FILETIME

        SetFileTimes = True
        time_created = DateToFileTime(creation_date)
        time_accessed = DateToFileTime(access_date)
        time_modified = DateToFileTime(modified_date)
        If local_times Then
            LocalFileTimeToFileTime(time_created, local_time_created)
            time_created = local_time_created
            LocalFileTimeToFileTime(time_accessed, local_time_accessed)
            time_accessed = local_time_accessed
            LocalFileTimeToFileTime(time_modified, local_time_modified)
            time_modified = local_time_modified
        End If
        file_handle = CreateFile(file_name, GENERIC_READ, FILE_SHARE_WRITE Or FILE_SHARE_READ, 0, OPEN_EXISTING, 0, 0)
        If file_handle = 0 Then Exit Function
        If SetFileTime(file_handle, time_created, time_accessed, time_modified) = 0 Then
            CloseHandle(file_handle)
            Exit Function
        End If
        If CloseHandle(file_handle) = 0 Then Exit Function
        SetFileTimes = False
    End Function

    Public Function SetFileModifiedDate(ByVal file_name As String, ByVal modified_date As Date, ByVal local_times As Boolean) As Boolean
        Dim file_handle As Long
        Dim time_modified As FILETIME
        Dim local_time_modified As FILETIME

        SetFileModifiedDate = True
        time_modified = DateToFileTime(modified_date)
        If local_times Then
            LocalFileTimeToFileTime(time_modified, local_time_modified)
            time_modified = local_time_modified
        End If
        file_handle = CreateFile(file_name, GENERIC_WRITE, FILE_SHARE_WRITE Or FILE_SHARE_READ, 0, OPEN_EXISTING, 0, 0)
        If file_handle = 0 Then Exit Function
        If SetFileModifiedTime(file_handle, 0, 0, time_modified) = 0 Then
            CloseHandle(file_handle)
            Exit Function
        End If
        If CloseHandle(file_handle) = 0 Then Exit Function
        SetFileModifiedDate = False
    End Function

    Public Function SetFileAccessedDate(ByVal file_name As String, ByVal accessed_date As Date, ByVal local_times As Boolean) As Boolean
        Dim file_handle As Long
        Dim time_accessed As FILETIME
        Dim local_time_accessed As FILETIME

        SetFileAccessedDate = True
        time_accessed = DateToFileTime(accessed_date)
        If local_times Then
            LocalFileTimeToFileTime(time_accessed, local_time_accessed)
            time_accessed = local_time_accessed
        End If
        file_handle = CreateFile(file_name, GENERIC_WRITE, FILE_SHARE_WRITE Or FILE_SHARE_READ, 0, OPEN_EXISTING, 0, 0)
        If file_handle = 0 Then Exit Function
        If SetFileAccessTime(file_handle, 0, time_accessed, 0) = 0 Then
            CloseHandle(file_handle)
            Exit Function
        End If
        If CloseHandle(file_handle) = 0 Then Exit Function
        SetFileAccessedDate = False
    End Function

    Public Function SetFileCreatedDate(ByVal file_name As String, ByVal created_date As Date, ByVal local_times As Boolean) As Boolean
        Dim file_handle As Long
        Dim time_created As FILETIME
        Dim local_time_created As FILETIME

        SetFileCreatedDate = True
        time_created = DateToFileTime(created_date)
        If local_times Then
            LocalFileTimeToFileTime(time_created, local_time_created)
            time_created = local_time_created
        End If
        file_handle = CreateFile(file_name, GENERIC_WRITE, FILE_SHARE_WRITE Or FILE_SHARE_READ, 0, OPEN_EXISTING, 0, 0)
        If file_handle = 0 Then Exit Function
        If SetFileCreatedTime(file_handle, time_created, 0, 0) = 0 Then
            CloseHandle(file_handle)
            Exit Function
        End If
        If CloseHandle(file_handle) = 0 Then Exit Function
        SetFileCreatedDate = False
    End Function

    Public Sub ReadVarMemory_Click()
        Dim Address As Integer, B As String, Length As Long, S As String
        B = CStr(InputBox("From which address (i.e. 0-55) would you like to retrieve information?" & Chr(10) & Chr(13) & "NOTE: Retrieval without proper READ AUTHORIZATION or from invalid addresses are random numbers.", "KEY-LOK Address Desired"))
        If Len(B) > 0 Then
            Address = Val(B)
            KTASK(GETVARWORD, Address, 0, 0)
            If ReturnValue1 < 0 Then
                Length = ReturnValue1 + &H10000
            Else
                Length = ReturnValue1
            End If
            S = "The current content of address " & Str(Address) & " is " & Str(Length) & "."
            MsgBox(S, 0, "KEY-LOK Memory Contents")
        End If
    End Sub

    Public Sub RotateLeft(ByRef Argument As Integer, ByVal Count As Integer)
        Dim L, Temp As Long
        Dim I, ReturnCode As Integer
        L = Argument
        For I = 1 To Count
            If L < 0 Then L = L + &H10000
            Temp = L And &H8000
            If Temp = &H8000 Then Temp = 1 Else Temp = 0
            L = L * 2
            If L < -32768 Then L = L + 65536
            If L > 32767 Then L = L - 65536
            L = L + Temp
        Next I
        If L > 32767 Then L = L - 65536
        ReturnCode = CInt(L)
        Argument = ReturnCode
    End Sub

    Public Sub ResetExpDate_Click()
        KTASK(SETEXPIREDATE, 0, 0, 0)
    End Sub

    Public Sub SetExpDate_Click()
        Dim Month, Day, Year As Integer, DaysSinceBase As Long
        Dim ms As String, ds As String, ys As String
        Month = 0
        Do While Month < 1 Or Month > 12
            ms = CStr(InputBox("Month of lease expiration (e.g. 1=Jan, 12=Dec)", "INPUT LEASE EXPIRATION DATE"))
            If Len(ms) = 0 Then Exit Sub
            Month = CInt(Val(ms))
        Loop
        Day = 0
        Do While Day < 1 Or Day > 31
            ds = CStr(InputBox("Day of month of lease expiration (i.e. 1-31)", "INPUT LEASE EXPIRATION DATE"))
            If Len(ds) = 0 Then Exit Sub
            Day = CInt(Val(ds))
        Loop
        Year = 0
        Do While Year < 1995 Or Year > 2010
            ys = CStr(InputBox("Year of lease expiration (e.g. 1996)", "INPUT LEASE EXPIRATION DATE"))
            If Len(ys) = 0 Then Exit Sub
            Year = CInt(Val(ys))
        Loop
        DaysSinceBase = 512 * (Year - BaseYear) + 32 * Month + Day
        If DaysSinceBase > 32767 Then DaysSinceBase = DaysSinceBase - &H10000
        Dim dt As Integer
        dt = CInt(DaysSinceBase)
        KTASK(SETEXPIREDATE, 0, dt, 0)
    End Sub

    Public Sub SetUserCount_Click()
        Dim B As String, NewUserCount As Integer
        NewUserCount = 128
        Do While NewUserCount < 1 Or NewUserCount > 127
            B = CStr(InputBox("How many simultaneous network users do you wish to authorize (1-127)?", "SETUP NETWORK USER COUNT"))
            If Len(B) = 0 Then Exit Sub
            NewUserCount = CInt(Val(B))
        Loop
        KTASK(SETMAXUSERS, NewUserCount, 0, 0)
    End Sub

    Public Sub WordWrite_Click()
        Dim Address As Integer, B As String, C As String
        Dim NewContent As Integer, Content As Long
        B = CStr(InputBox("To which address (i.e. 0-55) would you like to write information.", "KEY-LOK Memory Write - Address"))
        If Len(B) = 0 Then Exit Sub
        Address = Val(B)
        C = CStr(InputBox("Enter the decimal contents that you would like written to address " & B & " (i.e. 0 ... 65535).", "KEY-LOK Memory Write - Contents"))
        If Len(C) = 0 Then Exit Sub
        Content = Val(C)
        If Content > 32767 Then NewContent = CInt(Content - &H10000) Else NewContent = CInt(Content)
        KTASK(WRITEVARWORD, Address, NewContent, 0)
    End Sub

    Public Sub WriteAuth_Click()
        KTASK(WRITEAUTHCODE, WRITECODE1, WRITECODE2, WRITECODE3)
    End Sub

    Function ShowLastKeyError(ByVal LastDLLError As Long) As Object
        Dim Message As Long
        Dim Result As Long

        ' Get the last error code
        Message = GETLASTKEYERROR()

        If Message = KEY_ERROR_NOERROR Then Message = LastDLLError

        Select Case Message
            Case KEY_ERROR_NOKEYLOK, KEY_ERROR_NOERROR, KEY_ERROR_NOKEYLOK_ALSO, KEY_ERROR_NOLEASEDATE, KEY_ERROR_LEASEDATEBAD, KEY_ERROR_FSDATEBAD
                Result = 0
            Case KEY_ERROR_NO_SESSIONS
                Result = MsgBox("The session limit has been reached.", vbOKOnly, "Security Device Error")
            Case KEY_ERROR_WRONGKEYLOK
                Result = MsgBox("The Security Device failed to Authenticate.", vbOKOnly, "Security Device Error")
            Case KEY_ERROR_BADVERSION
                Result = MsgBox("This Security Device found old version of Driver.", vbOKOnly, "Security Device Error")
            Case KEY_ERROR_BADFUNC
                Result = MsgBox("This Security Device KFUNC Command was not recognized by the driver.", vbOKOnly, "Security Device Error")
            Case KEY_ERROR_NOREADAUTH
                Result = MsgBox("The Security Device failed the Read Authorization call.", vbOKOnly, "Security Device Error")
            Case KEY_ERROR_NOWRITEAUTH
                Result = MsgBox("The Security Device Memory Write has not been authorized.", vbOKOnly, "Security Device Error")
            Case KEY_ERROR_INVALIDADDRESS
                Result = MsgBox("The Security Device Address is out of range.", vbOKOnly, "Security Device Error")
            Case KEY_ERROR_NOCOUNTSLEFT
                Result = MsgBox("The counter was already fully counted down to zero.", vbOKOnly, "Security Device Error")
            Case KEY_ERROR_WRITETIMEOUT
                Result = MsgBox("This Security Device failed the internal Write Timeout Test.", vbOKOnly, "Security Device Error")
            Case KEY_ERROR_NOLEASEDATE
                Result = MsgBox("This Security Device failed the internal Write Timeout Test.", vbOKOnly, "Security Device Error")
            Case Else
                Result = MsgBox("Unrecognized Security Device error has occured - Error " & Message, vbOKOnly, "Security Device Error")
        End Select
        ShowLastKeyError = Message
        Exit Function
    End Function

End Module
