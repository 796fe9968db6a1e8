Option Strict On
Imports System.Windows.Forms
Imports System.IO

Module Settings

    'Public setup variables
    '================================================================================
    Public setKillCycles As Double
    Public setStudentId As Integer
    Public setStudentName As String
    ''' <summary>
    ''' Declared with upper bound 7, so indices 0 to 7 exist; reading and writing use only 1 to 7,
    ''' which leaves index 0 untouched.
    ''' </summary>
    Public setAudioPrompt(7) As Integer
    Public setBackgroundMusic As Integer
    Public setStudentSwitches As Integer
    Public setSwitchImageFilename As String
    Public setSwitchImageNumber As Integer
    Public setSwitchInterval As Integer
    Public setWaitForPrompt As Integer

    'activity statistics
    '================================================================================
    Public activityName As String
    Public activityDuration As TimeSpan
    Public activityStartTime As Date
    Public activityEndTime As Date
    Public activityNumPresses As Integer
    Public activityNumWrong As Integer
    Public activityStatus As String  'returned by child activity forms to notify parent form of activity termination command 
    Public customSwitchImageFileName As String  'copy from setSwitchImageFilename so as not to clobber that value when blank

    Public Const BACKGROUND_MUSIC_ON As Integer = 1
    Public Const BACKGROUND_MUSIC_OFF As Integer = 2

    'Student Scoring Settings    
    '================================================================================
    Public calculatedInitialSpeed As Double

    ''' <summary>
    ''' Scans every student_*_options.lgn file in globvars.appPath and returns the number on the
    ''' second line of the first file whose first line equals the given name exactly. It returns 0
    ''' when no file matches. As a side effect, setStudentName ends up holding the first line of the
    ''' last file read.
    ''' </summary>
    Public Function Student_id(ByVal parm_studentname As String) As Integer
        '----------------------------------------------------
        ' Description     : look up the student id for a student name.
        ' Date Written    : 08-June-2013  
        ' History         : (08-June-2013) - original version
        '----------------------------------------------------
        '----------------------------------------------------
        Dim di As New IO.DirectoryInfo(globvars.appPath)
        Dim aryFi1 As IO.FileInfo() = di.GetFiles("student_*_options.lgn")
        Dim fi1 As IO.FileInfo
        Dim temp As String

        ' Stops at the first match, so if two files share a name, the result depends on the order
        ' GetFiles returns them in.
        For Each fi1 In aryFi1


            Dim f1 As StreamReader
            f1 = New StreamReader(fi1.FullName)

            temp = f1.ReadLine
            setStudentName = temp
            If parm_studentname = setStudentName Then

                temp = f1.ReadLine
                ' Val reads the leading number and gives 0 for text it cannot parse, so a blank id
                ' line yields 0.
                Student_id = CInt(Val(temp))
                f1.Close()

                Exit For
            End If

            f1.Close()
        Next

    End Function

''' <summary>
''' Loads the options of the file whose first line equals the name, reading lines in the exact order
''' write_student_options produces them: name, id, kill cycles, music, image number, custom image
''' filename, interval, switches, seven audio prompts, then the wait value. If no file matches,
''' every setting keeps its prior value.
''' </summary>
Public Sub read_student_options(ByVal parm_studentName As String)
    '----------------------------------------------------
    ' Description : Load student options for current student
    ' Date Written : 11/25/2010  (11/25/2010) - original version
    ' History :
    '----------------------------------------------------
    Dim audio_idx As Integer

    Dim di As New IO.DirectoryInfo(globvars.appPath)
    Dim aryFi1 As IO.FileInfo() = di.GetFiles("student_*_options.lgn")
    Dim fi1 As IO.FileInfo
    Dim saveStudentName As String
    Dim temp As String

    ' Does not exit after a match, so with duplicate names the last matching file read wins.
    For Each fi1 In aryFi1

        Dim f1 As StreamReader = New StreamReader(fi1.FullName)
        temp = f1.ReadLine
        saveStudentName = temp
        If parm_studentName = saveStudentName Then

            temp = f1.ReadLine
            setStudentId = CInt(Val(temp))

            temp = f1.ReadLine
            setKillCycles = Val(temp)

            temp = f1.ReadLine
            ' Unlike the Val lines, CInt needs a numeric string and throws on a blank or
            ' non-numeric line.
            setBackgroundMusic = CInt(temp)

            temp = f1.ReadLine
            setSwitchImageNumber = CInt(temp)

            temp = f1.ReadLine
            customSwitchImageFileName = temp  'read and save, so as not to clobber setSwitchImageFileName which can be blank

            temp = f1.ReadLine
            setSwitchInterval = CInt(temp)

            temp = f1.ReadLine
            setStudentSwitches = CInt(temp)

            'audio prompt array is numbered 1 thru 7

            For audio_idx = 1 To 7 Step 1
                temp = f1.ReadLine
                setAudioPrompt(audio_idx) = CInt(Val(temp))
            Next
             
            temp = f1.ReadLine
            setWaitForPrompt = CInt(temp)

        End If
        
        f1.Close()
    Next

End Sub

    ''' <summary>
    ''' Rewrites the options file named from the id, and puts the id parameter rather than
    ''' setStudentId on the second line.
    ''' </summary>
    Public Sub write_student_options(ByVal parm_student_id As Integer)
        '----------------------------------------------------
        ' Description : Save all student option values to appropriate save file
        ' Date Written : 11/25/2010  (11/25/2010) - original version
        ' History :
        '----------------------------------------------------
        Dim audio_idx As Integer
        Dim fn_optionsfile As String

        ' Str puts a leading space before non-negative numbers, hence the trim: id 7 gives
        ' "student_7_options.lgn". appPath is concatenated directly, so it must end with a path
        ' separator.
        fn_optionsfile = globvars.appPath & "student_" & LTrim(RTrim(Str(parm_student_id))) & "_options.lgn"

        ' FileMode.CreateNew throws if the file already exists, so the old file is removed first.
        If File.Exists(fn_optionsfile) Then
            File.Delete(fn_optionsfile)
        End If
        'create new student_options.lgn

        Dim optionsStream As FileStream = New FileStream(fn_optionsfile, FileMode.CreateNew, FileAccess.Write, FileShare.Write)
        Dim f1 As StreamWriter = New StreamWriter(optionsStream)

        f1.WriteLine(setStudentName)
        f1.WriteLine(Str(parm_student_id))
        f1.WriteLine(Str(setKillCycles))
        f1.WriteLine(Str(setBackgroundMusic))
        f1.WriteLine(Str(setSwitchImageNumber)) '' the file number
        f1.WriteLine(customSwitchImageFileName)
        f1.WriteLine(Str(setSwitchInterval))
        f1.WriteLine(Str(setStudentSwitches))

        'audio prompt array is numbered 1 thru 7
        For audio_idx = 1 To 7 Step 1
            f1.WriteLine(Str(setAudioPrompt(audio_idx)))
        Next

        f1.WriteLine(Str(setWaitForPrompt))

        ' The writer is flushed and closed before the underlying stream so that buffered text
        ' reaches the file.
        f1.Flush()
        f1.Close()
        optionsStream.Close()

    End Sub

End Module
