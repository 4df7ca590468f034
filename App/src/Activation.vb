' Decides whether the application may run, using a registry-based trial period and an optional
' license file. CanContinue is the entry point. It calls CheckIfDemo first, and only when no valid
' license is found does it apply the trial rules. The trial rules use two registry values: the
' first-run timestamp, which is later overwritten by an expired marker, and a last-run timestamp
' used to detect the clock being set back. The shared fields DemoDays, DemoKey1, DemoKey2 and
' AuthorizeFile must be set before CanContinue is called.
Imports System.IO
Imports Microsoft.Win32

Public Class activation

    ''' <summary>
    ''' Length of the trial in days; zero turns the trial check off completely.
    ''' </summary>
    Public Shared DemoDays As Long
    ''' <summary>
    ''' DemoKey1 and DemoKey2 are the registry value names for the first-run time and last-run time,
    ''' and AuthorizeFile is the license file name without its ".unl" extension.
    ''' </summary>
    Public Shared DemoKey1, DemoKey2, AuthorizeFile As String

    Private Declare Function GetWindowsDirectory Lib "kernel32.dll" Alias "GetWindowsDirectoryA" (ByVal lpbuffer As String, ByVal nSize As Integer) As Integer

    ''' <summary>
    ''' Returns True when the program may continue and False when the trial has expired. Every path
    ''' through the trial logic shows frmDemo modally before returning.
    ''' </summary>
    Public Shared Function CanContinue() As Boolean
        If DemoDays = 0 Then
            Return True
        End If
        If CheckIfDemo() = False Then
            Return True
        End If
        Dim TimeKey As String
        Dim myDemo As frmDemo
        ' The default "-1" means the value was never written, so this is the first run.
        TimeKey = GetSetting("Microsoft General .Net Settings", "General", DemoKey1, "-1")
        If TimeKey = "-1" Then
            SaveSetting("Microsoft General .Net Settings", "General", DemoKey1, "{" & Now.ToOADate & "}")
            myDemo = New frmDemo
            myDemo.ShowDemo()
            myDemo.ShowDialog()
            myDemo.Dispose()
            Return True
        ElseIf TimeKey <> "{1290-8967-aa01-xxyv}" Then
            ' Strips the surrounding braces, so "{45000.5}" becomes "45000.5".
            TimeKey = Trim(TimeKey)
            TimeKey = Left(TimeKey, Len(TimeKey) - 1)
            TimeKey = Right(TimeKey, Len(TimeKey) - 1)
            ' Finds out whether the current culture parses a comma as the decimal separator, then
            ' rewrites the stored number to match so CDbl reads it correctly.
            If CDbl("1,1") = 1.1 Then
                TimeKey = Replace(TimeKey, ".", ",")
            Else
                TimeKey = Replace(TimeKey, ",", ".")
            End If
            ' Marks the trial expired when more than DemoDays days have passed, or when the
            ' first-run date lies in the future. For example, with DemoDays = 30, a first run 31
            ' days ago expires.
            If (DateDiff("d", Date.FromOADate(CDbl(TimeKey)), Now) > DemoDays Or DateDiff("d", Date.FromOADate(CDbl(TimeKey)), Now) < 0) Then SaveSetting("Microsoft General .Net Settings", "General", DemoKey1, "{1290-8967-aa01-xxyv}")
        Else
            ' Reached only when DemoKey1 already holds the expired marker.
            myDemo = New frmDemo
            myDemo.ShowExpired()
            myDemo.ShowDialog()
            myDemo.Dispose()
            Return False
        End If
        ' The last-run timestamp goes through the same separator normalisation as the first-run
        ' timestamp.
        TimeKey = GetSetting("Microsoft General .Net Settings", "General", DemoKey2, "-1")
        If CDbl("1,1") = 1.1 Then
            TimeKey = Replace(TimeKey, ".", ",")
        Else
            TimeKey = Replace(TimeKey, ",", ".")
        End If
        If TimeKey = "-1" Then
            SaveSetting("Microsoft General .Net Settings", "General", DemoKey2, "{" & Now.ToOADate & "}")
        Else
            TimeKey = Trim(TimeKey)
            TimeKey = Left(TimeKey, Len(TimeKey) - 1)
            TimeKey = Right(TimeKey, Len(TimeKey) - 1)
            ' A current time earlier than the last recorded run, compared in minutes, means the
            ' clock was moved back. This marks the trial expired and skips the timestamp update.
            If (DateDiff("n", Date.FromOADate(CDbl(TimeKey)), Now) < 0) Then
                SaveSetting("Microsoft General .Net Settings", "General", DemoKey1, "{1290-8967-aa01-xxyv}")
                GoTo skip
            End If
            ' Records this run so the next start can detect a rollback.
            SaveSetting("Microsoft General .Net Settings", "General", DemoKey2, "{" & Now.ToOADate & "}")
skip:
        End If

        'ok let's see if its expired
        If GetSetting("Microsoft General .Net Settings", "General", DemoKey1, "-1") = "{1290-8967-aa01-xxyv}" Then
            ' Re-reads DemoKey1 because either check above may have just written the expired
            ' marker.
            myDemo = New frmDemo
            myDemo.ShowExpired()
            myDemo.ShowDialog()
            myDemo.Dispose()
            Return False 'demo time is expired
        Else
            myDemo = New frmDemo
            myDemo.ShowDemo()
            myDemo.ShowDialog()
            myDemo.Dispose()
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns False only when the license file's code matches one derived from the user line and
    ''' the drive's volume serial. Any missing file, empty line or mismatch leaves the default True.
    ''' </summary>
    Private Shared Function CheckIfDemo() As Boolean
        Dim tmpUser As String = ""
        Dim tmpString As String = ""
        Dim tmpstr As String
        Dim tmpFile As String
        Dim strmFile As StreamReader
        Dim tmpLine As String
        Dim Counter As Integer
        Dim lOne As Integer
        Dim lRetVal As String
        Dim lAltur(4) As Long
        Dim lLarg(3) As Long
        Dim Altur(4) As String
        Dim Larg(3) As String
        Dim Cpus(26) As String
        Dim Boards(0) As String
        Dim tmpBoards As String
        CheckIfDemo = True	'by default, it will say that it is a demo
        Dim objfs, objd As Object
        Dim lComputerNo As Long
        Cpus(0) = "45646-67576-76383-22856-96465"
        Boards(0) = Cpus(0)

        ' The license file is looked for directly in the Windows directory.
        If File.Exists(GetWindowsDir() & AuthorizeFile & ".unl") = False Then Exit Function
        '----------------------------------------------------------------
        '------ Tenta ler o arquivo de licensa ------
        tmpFile = GetWindowsDir() & AuthorizeFile & ".unl"
        ' Line one is the user string and line two is the license code; any further lines are
        ' ignored.
        strmFile = File.OpenText(tmpFile)
        tmpLine = strmFile.ReadLine
        If Not tmpLine Is Nothing Then
            tmpUser = tmpLine
        End If
        tmpLine = strmFile.ReadLine
        If Not tmpLine Is Nothing Then
            tmpString = tmpLine
        End If
        strmFile.Close()

        '----------------------------------------------------------------
        '------ Verifica se o arquivo de licensa pode ser valido ------
        If tmpUser = "" Then Exit Function
        If tmpString = "" Then Exit Function
        ' Dashes are removed so the code is compared as plain digits.
        tmpString = Replace(tmpString, "-", "")
        '----------------------------------------------------------------
        '------ Tenta identificar o Cpu --------
        tmpstr = tmpString
        tmpBoards = ""
        If Len(tmpBoards) = 0 Then
            ' Reads the volume serial of the drive the application starts from, through the
            ' Scripting runtime. Math.Abs removes a negative sign.
            objfs = CreateObject("Scripting.FileSystemObject")
            objd = objfs.GetDrive(objfs.GetDriveName(Application.StartupPath))
            tmpBoards = Math.Abs(objd.SerialNumber)
        End If
        '----------------------------------------------------------------
        '------ Monta Serial Baseado na VOLUME 
        Dim Newserials As String
        Newserials = ""
        ' Reverses the serial digits and then fits the result to exactly 16 characters. For
        ' example, 123456 becomes "654321", padded to "6543210000000000".
        For Counter = 1 To Len(tmpBoards)
            Newserials = Mid(tmpBoards, Counter, 1) & Newserials
        Next Counter
        If Len(Newserials) > 16 Then
            Newserials = Strings.Left(Newserials, 16)
        End If
        If Len(Newserials) < 16 Then
            For Counter = 1 To (16 - Len(Newserials))
                Newserials = Newserials & "0"
            Next

        End If
        '----------------------------------------------------------------
        '------ Verifica se o Board é valido ----
        If Newserials = "" Then Exit Function
        '----------------------------------------------------------------
        '------ Gera o numero do licensa baseado no Cpu -----
        For lComputerNo = 0 To UBound(Boards)
            ' Boards holds one entry, so this loop runs once.
            tmpstr = tmpUser
            lRetVal = ""
            ' Joins the five 5-character groups of the entry and drops the separators at positions
            ' 6, 12, 18 and 24.
            tmpBoards = Strings.Mid(Boards(lComputerNo), 1, 5) & Strings.Mid(Boards(lComputerNo), 7, 5) & Strings.Mid(Boards(lComputerNo), 13, 5) & Strings.Mid(Boards(lComputerNo), 19, 5) & Strings.Mid(Boards(lComputerNo), 25, 5)
            ' Adds digits position by position and keeps the last digit of each sum, for example
            ' 7+8=15 gives "5". Positions beyond the user string's length count as zero.
            For Counter = 1 To 25
                lRetVal = lRetVal & Strings.Right(Trim(Str(Val(Strings.Mid(tmpBoards, Counter, 1)) + Val(Strings.Mid(tmpstr, Counter, 1)))), 1)
            Next
            tmpBoards = lRetVal
            Altur(0) = Strings.Mid(tmpBoards, 1, 5)
            Altur(1) = Strings.Mid(tmpBoards, 6, 5)
            Altur(2) = Strings.Mid(tmpBoards, 11, 5)
            Altur(3) = Strings.Mid(tmpBoards, 16, 5)
            Altur(4) = Strings.Mid(tmpBoards, 21, 5)
            Larg(0) = Strings.Mid(Newserials, 1, 4)
            Larg(1) = Strings.Mid(Newserials, 5, 4)
            Larg(2) = Strings.Mid(Newserials, 9, 4)
            Larg(3) = Strings.Mid(Newserials, 13, 4)
            For Counter = 0 To 4
                lAltur(Counter) = 0
            Next
            For Counter = 0 To 3
                lLarg(Counter) = 0
            Next
            ' Each group's value is its first digit times all five of its digits. For example,
            ' "23412" gives 2*2*3*4*1*2 = 96.
            For Counter = 0 To 4
                lAltur(Counter) = Val(Strings.Mid(Altur(Counter), 1, 1))
                For lOne = 1 To 5
                    lAltur(Counter) = lAltur(Counter) * Val(Strings.Mid(Altur(Counter), lOne, 1))
                Next
            Next
            ' Each 4-digit chunk of the serial becomes the sum of its digits. For example, "6543"
            ' gives 18.
            For Counter = 0 To 3
                For lOne = 1 To 4
                    lLarg(Counter) = lLarg(Counter) + Val(Strings.Mid(Larg(Counter), lOne, 1))
                Next
            Next
            ' The products and sums are joined in a fixed interleaved order to form the expected
            ' code.
            tmpBoards = Trim(Str(lLarg(2)))
            tmpBoards = tmpBoards & Trim(Str(lAltur(0)))
            tmpBoards = tmpBoards & Trim(Str(lAltur(3)))
            tmpBoards = tmpBoards & Trim(Str(lLarg(3)))
            tmpBoards = tmpBoards & Trim(Str(lAltur(1)))
            tmpBoards = tmpBoards & Trim(Str(lLarg(1)))
            tmpBoards = tmpBoards & Trim(Str(lAltur(2)))
            tmpBoards = tmpBoards & Trim(Str(lLarg(0)))
            tmpBoards = tmpBoards & Trim(Str(lAltur(4)))
            ' Only the first 20 characters are compared.
            If Len(tmpBoards) > 20 Then tmpBoards = Strings.Left(tmpBoards, 20)
            '----------------------------------------------------------------
            '------ Depois de gerado uma licensa a verifica -------
            If tmpBoards = Strings.Left(tmpString, Strings.Len(tmpBoards)) Then
                CheckIfDemo = False
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Returns the Windows directory path, always ending in a backslash.
    ''' </summary>
    Private Shared Function GetWindowsDir() As String
        Dim Buffer As String = ""
        Dim ret As Integer

        Dim x As Integer

        ' Prefills the fixed-length buffer that the ANSI API writes into.
        For x = 1 To 145
            Buffer = Buffer & Chr(0)
        Next

        ' The return value is the number of characters written into the buffer.
        ret = GetWindowsDirectory(Buffer, 145)

        ' Cuts the buffer down to the returned length, which removes the trailing null padding.
        Buffer = Strings.Left(Buffer, ret)

        If Right(Buffer, 1) <> "\" Then
            GetWindowsDir = Buffer & "\"
        Else
            GetWindowsDir = Buffer
        End If
    End Function


End Class
