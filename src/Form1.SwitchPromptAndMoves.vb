Imports System.Media
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Stuff Related to Audio Prompt"
#End Region

    ''' <summary>
    ''' Draws the whole bitmap squeezed into a strip that grows by one pixel per step, with a black
    ''' one-pixel line at its moving edge. UP keeps the top edge at Y, DOWN keeps the bottom edge at
    ''' Y + Height, and LEFT keeps the left edge at X. RIGHT keeps the right edge at X + Width. The
    ''' counter runs from the full size down to 1, so for Height 100 the strip goes from 0 to 99
    ''' pixels. Any other direction string draws nothing.
    ''' </summary>
    Private Sub swingback_JLSgraphic(ByRef parm_JLSgraphic As JLSgraphic, ByVal parm_direction As String, ByVal parm_killtime As Double)
        Dim j As Integer
        Dim i As Integer

        Dim g As Graphics
        Dim m_bmp As Bitmap

        g = Me.CreateGraphics

        m_bmp = Bitmap.FromFile(parm_JLSgraphic.filename)
        m_bmp.SetResolution(96, 96)

        If (parm_direction = "UP") Then
            For j = parm_JLSgraphic.Height To 1 Step -1
                ' The sized DrawImage overload stretches the entire bitmap into the strip rather
                ' than cropping it.
                g.DrawImage(m_bmp, parm_JLSgraphic.X, parm_JLSgraphic.Y, parm_JLSgraphic.Width, parm_JLSgraphic.Height - j)
                g.FillRectangle(Brushes.Black, parm_JLSgraphic.X, parm_JLSgraphic.Y + parm_JLSgraphic.Height - j, parm_JLSgraphic.Width, 1)
                kill_time(parm_killtime, 1)
            Next
        End If

        If (parm_direction = "DOWN") Then
            For j = parm_JLSgraphic.Height To 1 Step -1
                g.DrawImage(m_bmp, parm_JLSgraphic.X, parm_JLSgraphic.Y + j, parm_JLSgraphic.Width, parm_JLSgraphic.Height - j)
                g.FillRectangle(Brushes.Black, parm_JLSgraphic.X, parm_JLSgraphic.Y + j - 1, parm_JLSgraphic.Width, 1)
                kill_time(parm_killtime, 1)
            Next
        End If

        If (parm_direction = "RIGHT") Then
            For i = parm_JLSgraphic.Width To 1 Step -1
                g.DrawImage(m_bmp, parm_JLSgraphic.X + i, parm_JLSgraphic.Y, parm_JLSgraphic.Width - i, parm_JLSgraphic.Height)
                g.FillRectangle(Brushes.Black, parm_JLSgraphic.X + i - 1, parm_JLSgraphic.Y, 1, parm_JLSgraphic.Height)
                kill_time(parm_killtime, 1)
            Next
        End If

        If (parm_direction = "LEFT") Then
            For i = parm_JLSgraphic.Width To 1 Step -1
                g.DrawImage(m_bmp, parm_JLSgraphic.X, parm_JLSgraphic.Y, parm_JLSgraphic.Width - i, parm_JLSgraphic.Height)
                g.FillRectangle(Brushes.Black, parm_JLSgraphic.X + parm_JLSgraphic.Width - i, parm_JLSgraphic.Y, 1, parm_JLSgraphic.Height)
                kill_time(parm_killtime, 1)
            Next
        End If
        ' Disposing releases the lock that Bitmap.FromFile keeps on the image file, and the GDI
        ' resources behind CreateGraphics.
        m_bmp.Dispose()
        m_bmp = Nothing
        g.Dispose()
        g = Nothing
    End Sub

    '**************************************************************
    Private Sub toggle_file_JLSgraphic(ByRef parm_JLSgraphic As JLSgraphic)

        Dim g As Graphics
        Dim m_bmp As Bitmap

        g = Me.CreateGraphics

        ' The picture drawn is whatever filename holds after switchStrings returns, and that name
        ' stays in the graphic for later moves. It is drawn at its natural size at X, Y over what
        ' is already there, so transparent parts of the new picture let the old one show through.
        switchStrings(parm_JLSgraphic.filename, parm_JLSgraphic.alt_filename)

        m_bmp = Bitmap.FromFile(parm_JLSgraphic.filename)
        ' Forcing 96 DPI makes DrawImage(image, x, y) draw the file at its pixel size on a 96-DPI
        ' display, instead of scaling it by the DPI stored in the file.
        m_bmp.SetResolution(96, 96)

        g.DrawImage(m_bmp, parm_JLSgraphic.X, parm_JLSgraphic.Y)

        m_bmp.Dispose()
        m_bmp = Nothing
        g.Dispose()
        g = Nothing

    End Sub

    '**************************************************************
    Private Sub switchStrings(ByRef parm_string1 As String, ByRef parm_string2 As String)
        Dim temp As String
        temp = parm_string1
        parm_string1 = parm_string2
        parm_string2 = temp
    End Sub

    '**************************************************************
    ' The animation delay: the empty counting loop of move_calibration_object, taken parm_times times.
    Private Sub kill_time(ByVal parm_cycles As Double, ByVal parm_times As Integer)
        Dim i As Integer
        Dim j As Double
        For i = 1 To parm_times
            For j = 1 To parm_cycles
            Next
        Next
    End Sub

    '**************************************************************
    ' Waits for the next switch press, or for Esc or the second switch.
    Private Sub wait_for_step()
        pressed_enter = False
        Do Until pressed_enter Or pressed_esc Or pressed_a
            System.Windows.Forms.Application.DoEvents()
        Loop
    End Sub

    '**************************************************************
    Private Sub TORBERO_sleep(ByVal parm_seconds As Double)
        Dim wake As DateTime
        wake = Now.AddSeconds(parm_seconds)
        Do While Now < wake
            System.Windows.Forms.Application.DoEvents()
        Loop
    End Sub

    '**************************************************************
    Private Sub init_JLSsprite(ByRef parm_JLSsprite As JLSsprite, ByVal parm_filename As String, ByVal parm_startingFrame As Integer, ByVal parm_x As Integer, ByVal parm_y As Integer, ByVal parm_numframes As Integer, ByVal parm_extension As String)
        Dim g As Graphics
        Dim m_bmp As Bitmap

        g = Me.CreateGraphics

        ' Frame files are named base_frame.extension. Str puts a leading space before non-negative
        ' numbers and the trims remove it, so base walk, frame 3 and extension png give
        ' walk_3.png.
        m_bmp = Bitmap.FromFile(parm_filename & "_" & LTrim(RTrim(Str(parm_startingFrame))) & "." & parm_extension)
        m_bmp.SetResolution(96, 96)

        g.DrawImage(m_bmp, parm_x, parm_y)

        ' Only the base name and extension are stored, so later calls rebuild the frame file name
        ' from currentFrame. Width and Height are the starting frame's pixel size.
        parm_JLSsprite.filename = parm_filename
        parm_JLSsprite.extension = parm_extension
        parm_JLSsprite.X = parm_x
        parm_JLSsprite.Y = parm_y
        parm_JLSsprite.Width = m_bmp.Width
        parm_JLSsprite.Height = m_bmp.Height
        parm_JLSsprite.numFrames = parm_numframes
        parm_JLSsprite.currentFrame = parm_startingFrame


        m_bmp.Dispose()
        m_bmp = Nothing
        g.Dispose()
        g = Nothing

    End Sub

    ''' <summary>
    ''' Does the same setup as init_JLSsprite, but shows the frame in a PictureBox, which repaints
    ''' itself, instead of drawing it once with CreateGraphics. Width and Height are read from the
    ''' control, so they match the image only if the box's SizeMode sizes it to the picture.
    ''' </summary>
    Private Sub init_PBsprite(ByRef parm_PB As PictureBox, ByRef parm_JLSsprite As JLSsprite, ByVal parm_filename As String, ByVal parm_startingFrame As Integer, ByVal parm_x As Integer, ByVal parm_y As Integer, ByVal parm_numframes As Integer, ByVal parm_extension As String)

        With parm_PB
            If .Image IsNot Nothing Then .Image.Dispose()
            .Image = Image.FromFile(parm_filename & "_" & LTrim(RTrim(Str(parm_startingFrame))) & "." & parm_extension)
        End With

        parm_PB.Left = parm_x
        parm_PB.Top = parm_y

        parm_JLSsprite.filename = parm_filename
        parm_JLSsprite.extension = parm_extension
        parm_JLSsprite.X = parm_x
        parm_JLSsprite.Y = parm_y
        parm_JLSsprite.Width = parm_PB.Width
        parm_JLSsprite.Height = parm_PB.Height
        parm_JLSsprite.numFrames = parm_numframes
        parm_JLSsprite.currentFrame = parm_startingFrame

    End Sub

    ''' <summary>
    ''' Marks the start of a response period. The time is taken even when the prompt is disabled, so
    ''' DeactivateSwitchPrompt still measures the delay. switchDisplayed is cleared because the
    ''' picture is not shown until Timer_Switch has run its interval. A negative setSwitchInterval
    ''' matches neither branch and starts nothing.
    ''' </summary>
    Private Sub ActivateSwitchPrompt()

        statsStartTime = Now

        If setSwitchInterval = 0 Then
            'user disabled this option
        ElseIf setSwitchInterval > 0 Then
            switchDisplayed = False
            Timer_Switch.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Should run before a session's first response, so the counters and the summed seconds in
    ''' statsTimeDiff that DeactivateSwitchPrompt builds on start from zero.
    ''' </summary>
    Private Sub initStats()
        statsNumPresses = 0
        statsNumGoodPresses = 0
        statsNumToys = 0
        statsTimeDiff = 0

    End Sub

    ''' <summary>
    ''' Records a good press by adding the seconds since ActivateSwitchPrompt to statsTimeDiff. It
    ''' then stops both timers, hides the picture and silences the prompt.
    ''' </summary>
    Private Sub DeactivateSwitchPrompt()
        statsNumGoodPresses = statsNumGoodPresses + 1

        statsStopTime = Now
        statsElapsedTime = statsStopTime.Subtract(statsStartTime)

        statsTimeDiff = statsTimeDiff + statsElapsedTime.TotalSeconds

        ' With setWaitForPrompt = 1 the switch interval is taken off, so time counts from when the
        ' prompt was due: an interval of 5 and a press after 8 seconds add 3. A press before the
        ' interval ends adds a negative amount.
        If setWaitForPrompt = 1 Then
            statsTimeDiff = statsTimeDiff - setSwitchInterval
        End If

        ' When the prompt is disabled, initSwitchPrompt never set up the timers, so the timers,
        ' the picture and pressedOnce are left as they are.
        If setSwitchInterval = 0 Then
            'user disabled this option
        Else
            Timer_Switch.Enabled = False
            Timer_Switch_Visible.Enabled = False
            PicSwitch.Visible = False
            pressedOnce = True
            switchDisplayed = False
            Sound.Stop()
        End If

    End Sub

    ''' <summary>
    ''' Shows the switch, plays one spoken prompt, and hands over from the interval timer to the
    ''' 4-second visible timer.
    ''' </summary>
    Private Sub showSwitchPrompt()
        Sound.Stop()
        PicSwitch.Visible = True
        switchDisplayed = True

        'each student can have their own audioprompt file
        'so first look for that file. if exists will play that sound

        Dim strFile As String
        ' A per-student file takes priority over the rotation and does not advance
        ' currentAudioPromptIndex. For setStudentId 12 the name is appPath followed by
        ' student_audioprompt_12.wav, so appPath must end with a path separator.
        strFile = appPath & "student_audioprompt_" + LTrim(RTrim(Str(setStudentId))) + ".wav"

        If File.Exists(strFile) = True Then
            Sound.SoundLocation = strFile
        Else
            'this student doesn't have their own audio prompt.  Play the sounds according to settings file

            'increment current
            currentAudioPromptIndex = currentAudioPromptIndex + 1
            ' Indexes wrap within 1 to 7, so after 7 the next prompt is 1.
            If (currentAudioPromptIndex > 7) Then
                currentAudioPromptIndex = 1
            End If

            'skip any audio prompts that are 0 (disabled in settings screen)
            While (setAudioPrompt(currentAudioPromptIndex) <> 1)
                currentAudioPromptIndex = currentAudioPromptIndex + 1
                If (currentAudioPromptIndex > 7) Then
                    currentAudioPromptIndex = 1
                End If
            End While

            ' The While loop skips every index whose setAudioPrompt flag is not 1. With the last
            ' index at 7, flag 1 at 0 and flag 2 at 1, the prompt played is
            ' audioPromptFilenames(2). At least one of flags 1 to 7 must be 1 for the loop to end.
            Sound.SoundLocation = audioPromptFilenames(currentAudioPromptIndex)
        End If
        ' Load reads the wave synchronously, so Play, which returns at once, starts from a loaded
        ' file; a missing file throws here.
        Sound.Load()
        Sound.Play()
        Timer_Switch.Enabled = False
        Timer_Switch_Visible.Enabled = True


    End Sub

    ''' <summary>
    ''' Reverses showSwitchPrompt. Re-enabling Timer_Switch starts a fresh full setSwitchInterval
    ''' countdown.
    ''' </summary>
    Private Sub hideSwitchPrompt()
        Sound.Stop()
        PicSwitch.Visible = False
        Timer_Switch_Visible.Enabled = False
        Timer_Switch.Enabled = True

    End Sub

    ''' <summary>
    ''' Loads, scales and places the switch picture and sets both timer intervals. parmX and parmY
    ''' are used only when parm_position is not one of the six named positions.
    ''' </summary>
    Private Sub initSwitchPrompt(ByVal parmX As Integer, ByVal parmY As Integer, Optional ByVal parm_position As String = "")

        Dim LIL_HEIGHT As Integer
        LIL_HEIGHT = 150
        Dim ratio As Double

        If setSwitchInterval = 0 Then
            'user wants to disable this feature
        Else

            ' AutoSize first makes the box take the image's own size, so the ratio below is
            ' computed from the real picture height.
            PicSwitch.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize

            ' Numbers 1 to 5 pick a stock image from switchImage. Any other number uses the custom
            ' file, or switchImage(1) when that file is missing.
            If setSwitchImageNumber >= 1 And setSwitchImageNumber <= 5 Then
                'this is one of the standard switches
                PicSwitch.Image = Image.FromFile(switchImage(setSwitchImageNumber))
            Else
                'custom switch
                If File.Exists(customSwitchImageFileName) Then
                    PicSwitch.Image = Image.FromFile(customSwitchImageFileName)
                Else
                    'bad configuration in xml file
                    PicSwitch.Image = Image.FromFile(switchImage(1))
                End If
            End If


            'scale the switch image to a fixed height
            ratio = (LIL_HEIGHT / PicSwitch.Height)
            ' Both sides are scaled by the same ratio, which keeps the aspect: a 300 by 200 image
            ' gives ratio 0.75 and a 225 by 150 box, and StretchImage then fits the picture to
            ' that box.
            PicSwitch.Height = ratio * PicSwitch.Height
            PicSwitch.Width = ratio * PicSwitch.Width
            PicSwitch.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage

            Select Case parm_position
                Case "TOPLEFT"
                    PicSwitch.Left = 0
                    PicSwitch.Top = 0
                Case "TOPMIDDLE"
                    ' Width and Height are the form's outer size, borders included. A 1024-wide
                    ' form and a 225-wide switch give 799 / 2 = 399.5, which the Integer
                    ' assignment rounds to the even 400.
                    PicSwitch.Left = (Width - PicSwitch.Width) / 2
                    PicSwitch.Top = 0
                Case "TOPRIGHT"
                    PicSwitch.Left = Width - PicSwitch.Width
                    PicSwitch.Top = 0
                Case "BOTTOMLEFT"
                    PicSwitch.Left = 0
                    PicSwitch.Top = Height - PicSwitch.Height
                Case "BOTTOMMIDDLE"
                    PicSwitch.Left = (Width - PicSwitch.Width) / 2
                    PicSwitch.Top = Height - PicSwitch.Height
                Case "BOTTOMRIGHT"
                    PicSwitch.Left = Width - PicSwitch.Width
                    PicSwitch.Top = Height - PicSwitch.Height
                Case Else
                    'not defined, use X,Y parameters
                    PicSwitch.Left = parmX
                    PicSwitch.Top = parmY
            End Select

            ' Both timers are stopped before their intervals change, so neither is left running
            ' from an earlier cycle.
            Timer_Switch.Enabled = False
            Timer_Switch_Visible.Enabled = False

            ' Settings give seconds and the Timer takes milliseconds. A Timer rejects an Interval
            ' below 1, which is one reason the 0 setting skips this whole block.
            Timer_Switch.Interval = setSwitchInterval * 1000
            Timer_Switch_Visible.Interval = 4000 '4 seconds
        End If
    End Sub

    ''' <summary>
    ''' Moves the graphic parm_amount steps of (parm_x, parm_y), keeping the position in Doubles so
    ''' fractional steps add up. It can also shorten the delay on each step to speed the move up.
    ''' </summary>
    Private Sub move_JLSgraphic_Amount(ByRef parm_JLSgraphic As JLSgraphic, ByVal parm_x As Double, ByVal parm_y As Double, ByVal parm_amount As Integer, ByVal parm_killtime As Double, Optional ByVal parm_accel_time As Double = 0)
        Dim g As Graphics
        Dim m_bmp As Bitmap

        Dim newX As Double
        Dim newY As Double

        Dim animate_x As Integer
        Dim animate_y As Integer

        Dim newKill As Double
        Dim accel_kill As Double

        Dim startAccelAmount As Integer

        newX = 0
        newY = 0

        newX = parm_JLSgraphic.X
        newY = parm_JLSgraphic.Y

        If parm_accel_time <> 0 Then
            ' The delay falls by a fixed amount each step, from parm_killtime toward
            ' parm_accel_time. killtime 10, accel 2 and amount 4 give a step of 2 and delays of
            ' 10, 8, 6 and 4. With parm_accel_time 0 the delay stays constant.
            accel_kill = ((parm_killtime - parm_accel_time) / parm_amount)
        Else
            accel_kill = 0
        End If
        newKill = parm_killtime

        g = Me.CreateGraphics

        m_bmp = Bitmap.FromFile(parm_JLSgraphic.filename)
        m_bmp.SetResolution(96, 96)

        For startAccelAmount = 1 To parm_amount

            newX = newX + parm_x
            newY = newY + parm_y

            ' Math.Round uses banker's rounding, so from X 10 with parm_x 0.5 the positions 10.5,
            ' 11, 11.5 and 12 are drawn at 10, 11, 12 and 12. The rounded value is also what gets
            ' written back.
            animate_x = Math.Round(newX)
            animate_y = Math.Round(newY)

            g.DrawImage(m_bmp, animate_x, animate_y)

            parm_JLSgraphic.X = animate_x
            parm_JLSgraphic.Y = animate_y

            kill_time(newKill, 1)

            System.Windows.Forms.Application.DoEvents()

            newKill = newKill - accel_kill
        Next
        m_bmp.Dispose()
        m_bmp = Nothing
        g.Dispose()
        g = Nothing

    End Sub

    ''' <summary>
    ''' Uses the same stepping as move_JLSgraphic_Amount with a constant delay. currentFrame is read
    ''' once and never advanced, so the sprite slides without changing frame.
    ''' </summary>
    Private Sub move_TORBEROSprite_Amount(ByRef parm_TORBEROSprite As JLSsprite, ByVal parm_x As Double, ByVal parm_y As Double, ByVal parm_amount As Integer, ByVal parm_killtime As Double)
        Dim i As Integer

        Dim g As Graphics
        Dim m_bmp As Bitmap

        Dim newX As Double
        Dim newY As Double

        Dim animate_x As Integer
        Dim animate_y As Integer

        Dim fullframe As String

        newX = 0
        newY = 0

        newX = parm_TORBEROSprite.X
        newY = parm_TORBEROSprite.Y

        g = Me.CreateGraphics

        fullframe = parm_TORBEROSprite.filename + "_" + LTrim(RTrim(Str(parm_TORBEROSprite.currentFrame))) + "." + parm_TORBEROSprite.extension

        m_bmp = Bitmap.FromFile(fullframe)
        m_bmp.SetResolution(96, 96)

        For i = 1 To parm_amount

            newX = newX + parm_x
            newY = newY + parm_y

            animate_x = Math.Round(newX)
            animate_y = Math.Round(newY)

            g.DrawImage(m_bmp, animate_x, animate_y)
            parm_TORBEROSprite.X = animate_x
            parm_TORBEROSprite.Y = animate_y

            kill_time(parm_killtime, 1)

            System.Windows.Forms.Application.DoEvents()
        Next
        m_bmp.Dispose()
        m_bmp = Nothing
        g.Dispose()
        g = Nothing

    End Sub

    ''' <summary>
    ''' Moves one pixel per step until the coordinate on the chosen axis reaches parm_until. The
    ''' strict comparison means a graphic already at or past the target does not move. For X 100,
    ''' LEFT and parm_until 97 it draws at 99, 98 and 97 and leaves X at 97.
    ''' </summary>
    Private Sub move_JLSgraphic_Until(ByRef parm_JLSgraphic As JLSgraphic, ByVal parm_direction As String, ByVal parm_until As Integer, ByVal parm_killtime As Double)
        Dim g As Graphics
        Dim x_increment As Integer
        Dim y_increment As Integer
        Dim m_bmp As Bitmap
        Dim bmp_dn As Bitmap
        Dim bmp_r As Bitmap
        Dim bmp_u As Bitmap

        g = Me.CreateGraphics

        If parm_direction = "LEFT" Then
            ' The increments start at 0, so each direction gives a step of -1 or +1 on one axis.
            ' An unknown direction matches no branch below, and nothing is drawn.
            x_increment = x_increment - 1
            y_increment = 0
        End If

        If parm_direction = "RIGHT" Then
            x_increment = x_increment + 1
            y_increment = 0
        End If

        If parm_direction = "UP" Then
            x_increment = 0
            y_increment = y_increment - 1
        End If

        If parm_direction = "DOWN" Then
            x_increment = 0
            y_increment = y_increment + 1
        End If

        If parm_direction = "LEFT" Then
            m_bmp = Bitmap.FromFile(parm_JLSgraphic.filename)
            m_bmp.SetResolution(96, 96)
            Do While parm_JLSgraphic.X > parm_until
                g.DrawImage(m_bmp, parm_JLSgraphic.X + x_increment, parm_JLSgraphic.Y + y_increment)
                parm_JLSgraphic.X = parm_JLSgraphic.X + x_increment
                System.Windows.Forms.Application.DoEvents()
                kill_time(parm_killtime, 1)
            Loop
            m_bmp.Dispose()
            m_bmp = Nothing
        End If

        If parm_direction = "RIGHT" Then
            bmp_r = Bitmap.FromFile(parm_JLSgraphic.filename)
            bmp_r.SetResolution(96, 96)
            Do While parm_JLSgraphic.X < parm_until
                g.DrawImage(bmp_r, parm_JLSgraphic.X + x_increment, parm_JLSgraphic.Y + y_increment)
                parm_JLSgraphic.X = parm_JLSgraphic.X + x_increment
                System.Windows.Forms.Application.DoEvents()
                kill_time(parm_killtime, 1)
            Loop
            bmp_r.Dispose()
            bmp_r = Nothing
        End If

        If parm_direction = "UP" Then
            bmp_u = Bitmap.FromFile(parm_JLSgraphic.filename)
            bmp_u.SetResolution(96, 96)
            Do While parm_JLSgraphic.Y > parm_until
                g.DrawImage(bmp_u, parm_JLSgraphic.X + x_increment, parm_JLSgraphic.Y + y_increment)
                parm_JLSgraphic.Y = parm_JLSgraphic.Y + y_increment
                System.Windows.Forms.Application.DoEvents()
                kill_time(parm_killtime, 1)
            Loop
            bmp_u.Dispose()
            bmp_u = Nothing
        End If

        If parm_direction = "DOWN" Then
            bmp_dn = Bitmap.FromFile(parm_JLSgraphic.filename)
            bmp_dn.SetResolution(96, 96)
            Do While parm_JLSgraphic.Y < parm_until
                g.DrawImage(bmp_dn, parm_JLSgraphic.X + x_increment, parm_JLSgraphic.Y + y_increment)
                parm_JLSgraphic.Y = parm_JLSgraphic.Y + y_increment
                System.Windows.Forms.Application.DoEvents()
                kill_time(parm_killtime, 1)
            Loop
            bmp_dn.Dispose()
            bmp_dn = Nothing
        End If

        g.Dispose()
        g = Nothing

    End Sub

    ''' <summary>
    ''' Moves two graphics together, one pixel per step, keeping the gap between them. Only parm_g2
    ''' decides when to stop, and only when it equals parm_until exactly, so parm_until must lie on
    ''' parm_g2's path. parm_g2 is drawn second and so covers the first where they overlap.
    ''' parm_g2.X 50, RIGHT and parm_until 53 give three steps.
    ''' </summary>
    Private Sub move_together_JLSgraphic_Until(ByRef parm_JLSgraphic As JLSgraphic, ByRef parm_g2 As JLSgraphic, ByVal parm_direction As String, ByVal parm_until As Integer, ByVal parm_killtime As Double)
        Dim g As Graphics
        Dim x_increment As Integer
        Dim y_increment As Integer
        Dim m_bmp As Bitmap
        Dim m_bmp2 As Bitmap

        g = Me.CreateGraphics

        If parm_direction = "LEFT" Then
            x_increment = x_increment - 1
            y_increment = 0
        End If

        If parm_direction = "RIGHT" Then
            x_increment = x_increment + 1
            y_increment = 0
        End If

        If parm_direction = "UP" Then
            x_increment = 0
            y_increment = y_increment - 1
        End If

        If parm_direction = "DOWN" Then
            x_increment = 0
            y_increment = y_increment + 1
        End If

        ' Both bitmaps are loaded before the direction is checked, so both files must open before
        ' any movement happens.
        m_bmp = Bitmap.FromFile(parm_JLSgraphic.filename)
        m_bmp.SetResolution(96, 96)

        m_bmp2 = Bitmap.FromFile(parm_g2.filename)
        m_bmp2.SetResolution(96, 96)

        If parm_direction = "LEFT" Or parm_direction = "RIGHT" Then
            Do Until parm_g2.X = parm_until
                g.DrawImage(m_bmp, parm_JLSgraphic.X + x_increment, parm_JLSgraphic.Y + y_increment)
                parm_JLSgraphic.X = parm_JLSgraphic.X + x_increment
                g.DrawImage(m_bmp2, parm_g2.X + x_increment, parm_g2.Y + y_increment)
                parm_g2.X = parm_g2.X + x_increment
                kill_time(parm_killtime, 1)
                System.Windows.Forms.Application.DoEvents()
            Loop
        End If

        If parm_direction = "UP" Or parm_direction = "DOWN" Then
            Do Until parm_g2.Y = parm_until
                g.DrawImage(m_bmp, parm_JLSgraphic.X + x_increment, parm_JLSgraphic.Y + y_increment)
                parm_JLSgraphic.Y = parm_JLSgraphic.Y + y_increment
                g.DrawImage(m_bmp2, parm_g2.X + x_increment, parm_g2.Y + y_increment)
                parm_g2.Y = parm_g2.Y + y_increment
                kill_time(parm_killtime, 1)
                System.Windows.Forms.Application.DoEvents()
            Loop
        End If

        m_bmp.Dispose()
        m_bmp = Nothing

        m_bmp2.Dispose()
        m_bmp2 = Nothing

        g.Dispose()
        g = Nothing
    End Sub

    ''' <summary>
    ''' Works like move_together_JLSgraphic_Until for three graphics: parm_g3 alone sets the stop by
    ''' an exact match with parm_until. Later arguments are painted over earlier ones.
    ''' </summary>
    Private Sub move_three_JLSgraphic_Until(ByRef parm_JLSgraphic As JLSgraphic, ByRef parm_g2 As JLSgraphic, ByRef parm_g3 As JLSgraphic, ByVal parm_direction As String, ByVal parm_until As Integer, ByVal parm_killtime As Double)
        Dim g As Graphics
        Dim x_increment As Integer
        Dim y_increment As Integer
        Dim m_bmp As Bitmap
        Dim m_bmp2 As Bitmap
        Dim m_bmp3 As Bitmap

        g = Me.CreateGraphics

        If parm_direction = "LEFT" Then
            x_increment = x_increment - 1
            y_increment = 0
        End If

        If parm_direction = "RIGHT" Then
            x_increment = x_increment + 1
            y_increment = 0
        End If

        If parm_direction = "UP" Then
            x_increment = 0
            y_increment = y_increment - 1
        End If

        If parm_direction = "DOWN" Then
            x_increment = 0
            y_increment = y_increment + 1
        End If

        m_bmp = Bitmap.FromFile(parm_JLSgraphic.filename)
        m_bmp.SetResolution(96, 96)

        m_bmp2 = Bitmap.FromFile(parm_g2.filename)
        m_bmp2.SetResolution(96, 96)

        m_bmp3 = Bitmap.FromFile(parm_g3.filename)
        m_bmp3.SetResolution(96, 96)

        If parm_direction = "LEFT" Or parm_direction = "RIGHT" Then
            Do Until parm_g3.X = parm_until
                g.DrawImage(m_bmp, parm_JLSgraphic.X + x_increment, parm_JLSgraphic.Y + y_increment)
                parm_JLSgraphic.X = parm_JLSgraphic.X + x_increment
                g.DrawImage(m_bmp2, parm_g2.X + x_increment, parm_g2.Y + y_increment)
                parm_g2.X = parm_g2.X + x_increment
                g.DrawImage(m_bmp3, parm_g3.X + x_increment, parm_g3.Y + y_increment)
                parm_g3.X = parm_g3.X + x_increment
                kill_time(parm_killtime, 1)
                System.Windows.Forms.Application.DoEvents()
            Loop
        End If

        If parm_direction = "UP" Or parm_direction = "DOWN" Then
            Do Until parm_g3.Y = parm_until
                g.DrawImage(m_bmp, parm_JLSgraphic.X + x_increment, parm_JLSgraphic.Y + y_increment)
                parm_JLSgraphic.Y = parm_JLSgraphic.Y + y_increment
                g.DrawImage(m_bmp2, parm_g2.X + x_increment, parm_g2.Y + y_increment)
                parm_g2.Y = parm_g2.Y + y_increment
                g.DrawImage(m_bmp3, parm_g3.X + x_increment, parm_g3.Y + y_increment)
                parm_g3.Y = parm_g3.Y + y_increment
                kill_time(parm_killtime, 1)
                System.Windows.Forms.Application.DoEvents()
            Loop
        End If


        g.Dispose()
        g = Nothing

        m_bmp2.Dispose()
        m_bmp2 = Nothing

        m_bmp3.Dispose()
        m_bmp3 = Nothing

        m_bmp.Dispose()
        m_bmp = Nothing

    End Sub

    ''' <summary>
    ''' Moves a drawn graphic and a PictureBox together by one pixel per step. The control's Left or
    ''' Top must reach parm_until exactly for the loop to stop. The PictureBox repaints itself
    ''' wherever it moves, while the graphic exists only as pixels painted on the form.
    ''' </summary>
    Private Sub move_together_JLSgraphic_PB_Until(ByRef parm_JLSgraphic As JLSgraphic, ByRef parm_pb As PictureBox, ByVal parm_direction As String, ByVal parm_until As Integer, ByVal parm_killtime As Double)
        Dim g As Graphics
        Dim x_increment As Integer
        Dim y_increment As Integer
        Dim m_bmp As Bitmap

        g = Me.CreateGraphics

        If parm_direction = "LEFT" Then
            x_increment = x_increment - 1
            y_increment = 0
        End If

        If parm_direction = "RIGHT" Then
            x_increment = x_increment + 1
            y_increment = 0
        End If

        If parm_direction = "UP" Then
            x_increment = 0
            y_increment = y_increment - 1
        End If

        If parm_direction = "DOWN" Then
            x_increment = 0
            y_increment = y_increment + 1
        End If

        If parm_direction = "LEFT" Or parm_direction = "RIGHT" Then
            m_bmp = Bitmap.FromFile(parm_JLSgraphic.filename)
            m_bmp.SetResolution(96, 96)
            Do Until parm_pb.Left = parm_until
                g.DrawImage(m_bmp, parm_JLSgraphic.X + x_increment, parm_JLSgraphic.Y + y_increment)
                parm_JLSgraphic.X = parm_JLSgraphic.X + x_increment
                ' Moving the control makes Windows repaint the form area it leaves, and DoEvents
                ' lets that repaint happen on each step.
                parm_pb.Left = parm_pb.Left + x_increment
                kill_time(parm_killtime, 1)
                System.Windows.Forms.Application.DoEvents()
            Loop
            m_bmp.Dispose()
            m_bmp = Nothing
        End If

        If parm_direction = "UP" Or parm_direction = "DOWN" Then
            m_bmp = Bitmap.FromFile(parm_JLSgraphic.filename)
            m_bmp.SetResolution(96, 96)
            Do Until parm_pb.Top = parm_until
                g.DrawImage(m_bmp, parm_JLSgraphic.X + x_increment, parm_JLSgraphic.Y + y_increment)
                parm_JLSgraphic.Y = parm_JLSgraphic.Y + y_increment
                parm_pb.Top = parm_pb.Top + y_increment
                kill_time(parm_killtime, 1)
                System.Windows.Forms.Application.DoEvents()
            Loop
            m_bmp.Dispose()
            m_bmp = Nothing
        End If

        g.Dispose()
        g = Nothing
    End Sub

End Class
