Imports System.Math
Imports System.IO.Ports
Imports System.Data.SqlTypes
Imports Microsoft.DirectX.DirectInput
Imports Microsoft.DirectX.AudioVideoPlayback
Imports System.Drawing.Text
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each shake iteration moves the picture parm_wobble pixels one way and back again, one pixel
    ''' per frame, so x or y ends exactly where it started.
    ''' </summary>
    Private Sub shake_JLSgraphic(ByRef parm_JLSgraphic As JLSgraphic, _
                               ByVal parm_direction As String, _
                               ByVal parm_shake_iterations As Integer, _
                               ByVal parm_wobble As Integer, _
                               ByVal parm_killtime As Double)
        Dim g As Graphics
        Dim obj_Bitmap As Bitmap

        g = CreateGraphics()
        obj_Bitmap = Bitmap.FromFile(parm_JLSgraphic.filename)
        obj_Bitmap.SetResolution(96, 96)

        '//  Shake an object left-right, up-down, etc. by iterating a loop depending
        '//  on the total number of shakes and wobbles to execute.
        If parm_direction = "RIGHT" Then
            ' Example with wobble 3 and 2 iterations: x offsets run +1,+2,+3,+2,+1,0 twice, giving
            ' 12 frames and 12 kill_time pauses.
            For i1 As Integer = 1 To parm_shake_iterations
                For i2 As Integer = 1 To parm_wobble
                    parm_JLSgraphic.X = parm_JLSgraphic.X + 1
                    g.DrawImage(obj_Bitmap, parm_JLSgraphic.X, parm_JLSgraphic.Y, parm_JLSgraphic.Width, parm_JLSgraphic.Height)
                    kill_time(parm_killtime, 1)
                Next i2
                For i2 As Integer = 1 To parm_wobble
                    parm_JLSgraphic.X = parm_JLSgraphic.X - 1
                    g.DrawImage(obj_Bitmap, parm_JLSgraphic.X, parm_JLSgraphic.Y, parm_JLSgraphic.Width, parm_JLSgraphic.Height)
                    kill_time(parm_killtime, 1)
                Next i2
            Next i1
        End If
        ' Mirror of RIGHT: the first half-swing decreases x.
        If parm_direction = "LEFT" Then
            For i1 As Integer = 1 To parm_shake_iterations
                For i2 As Integer = 1 To parm_wobble
                    parm_JLSgraphic.X = parm_JLSgraphic.X - 1
                    g.DrawImage(obj_Bitmap, parm_JLSgraphic.X, parm_JLSgraphic.Y, parm_JLSgraphic.Width, parm_JLSgraphic.Height)
                    kill_time(parm_killtime, 1)
                Next i2
                For i2 As Integer = 1 To parm_wobble
                    parm_JLSgraphic.X = parm_JLSgraphic.X + 1
                    g.DrawImage(obj_Bitmap, parm_JLSgraphic.X, parm_JLSgraphic.Y, parm_JLSgraphic.Width, parm_JLSgraphic.Height)
                    kill_time(parm_killtime, 1)
                Next i2
            Next i1
        End If
        ' Screen y grows downward, so UP subtracts first and DOWN adds first.
        If parm_direction = "UP" Then
            For i1 As Integer = 1 To parm_shake_iterations
                For i2 As Integer = 1 To parm_wobble
                    parm_JLSgraphic.Y = parm_JLSgraphic.Y - 1
                    g.DrawImage(obj_Bitmap, parm_JLSgraphic.X, parm_JLSgraphic.Y, parm_JLSgraphic.Width, parm_JLSgraphic.Height)
                    kill_time(parm_killtime, 1)
                Next i2
                For i2 As Integer = 1 To parm_wobble
                    parm_JLSgraphic.Y = parm_JLSgraphic.Y + 1
                    g.DrawImage(obj_Bitmap, parm_JLSgraphic.X, parm_JLSgraphic.Y, parm_JLSgraphic.Width, parm_JLSgraphic.Height)
                    kill_time(parm_killtime, 1)
                Next i2
            Next i1
        End If
        If parm_direction = "DOWN" Then
            For i1 As Integer = 1 To parm_shake_iterations
                For i2 As Integer = 1 To parm_wobble
                    parm_JLSgraphic.Y = parm_JLSgraphic.Y + 1
                    g.DrawImage(obj_Bitmap, parm_JLSgraphic.X, parm_JLSgraphic.Y, parm_JLSgraphic.Width, parm_JLSgraphic.Height)
                    kill_time(parm_killtime, 1)
                Next i2
                For i2 As Integer = 1 To parm_wobble
                    parm_JLSgraphic.Y = parm_JLSgraphic.Y - 1
                    g.DrawImage(obj_Bitmap, parm_JLSgraphic.X, parm_JLSgraphic.Y, parm_JLSgraphic.Width, parm_JLSgraphic.Height)
                    kill_time(parm_killtime, 1)
                Next i2
            Next i1
        End If
        obj_Bitmap.Dispose()
        g.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the picture once, scaled to the graphic's width and height, with no animation or
    ''' pause.
    ''' </summary>
    Private Sub show_JLSgraphic(ByRef parm_JLSgraphic As JLSgraphic)
        Dim g As Graphics
        Dim obj_Bitmap As Bitmap

        g = CreateGraphics()
        obj_Bitmap = Bitmap.FromFile(parm_JLSgraphic.filename)
        obj_Bitmap.SetResolution(96, 96)
        g.DrawImage(obj_Bitmap, parm_JLSgraphic.X, parm_JLSgraphic.Y, parm_JLSgraphic.Width, parm_JLSgraphic.Height)
        obj_Bitmap.Dispose()
        g.Dispose()
    End Sub

    ''' <summary>
    ''' Ends a toy: counts it, shows the next reward text picture centred while its sound plays to
    ''' the end, then plays the curtain sound while two sweeps of lines wipe the form to black.
    ''' </summary>
    Private Sub Toy_Over()
        Dim g As Graphics
        Dim torberoScreen As JLSgraphic
        Dim torberoScreen2 As JLSgraphic
        Dim aud As Audio
        Dim pen_line As Object
        Dim snd_next_toy_down As Audio

        g = CreateGraphics()
        playWithToyAgain = False

        ' The count happens before the escape check, so a toy ended with escape is still counted
        ' if it was pressed.
        If pressedOnce = True Then
            statsNumToys += 1
        End If

        If pressed_esc = True Then
            g.Dispose()
            Exit Sub
        End If

        ' With two switches, and pressed_a not set, the same toy is replayed, and the next-toy
        ' banner is skipped below.
        If setStudentSwitches = 2 And pressed_a = False Then
            playWithToyAgain = True
        End If

        If pressedOnce = True Then
            ' Cycles 1 to 7: a value of 7 becomes 8 and wraps to 1, so index 0 is never used.
            currentReward += 1
            If currentReward > 7 Then
                currentReward = 1
            End If
            clearPicBoxes()
            g.Clear(Color.Black)
            ' The second call reads torberoScreen2.Width and height to centre the picture, so this
            ' first call at 0,0 with HIDE must fill them in first.
            init_JLSgraphic(torberoScreen2, rewardTextNames(currentReward), 0, 0, "", "HIDE")
            ' Centring example: a form 1024 wide and a picture 400 wide give x = (1024 - 400) / 2
            ' = 312.
            init_JLSgraphic(torberoScreen2, rewardTextNames(currentReward), CInt(((Width - torberoScreen2.Width) / 2)), _
            CInt(((Height - torberoScreen2.Height) / 2)), "", "")
            ' Set before Play so the wait loop below cannot see a stale False and skip the sound.
            DXRewardSound_is_playing = True
            'Loading and Playing the Sound
            snd_next_toy_down = Audio.FromFile(rewardFilenames(currentReward))
            AddHandler snd_next_toy_down.Ending, AddressOf DXRewardSoundEnds
            snd_next_toy_down.Play()
            ' Pumps window messages so the form stays responsive and the Ending event can be
            ' delivered; the loop ends only once something sets the flag back to False.
            Do While DXRewardSound_is_playing = True
                Application.DoEvents()
            Loop
            snd_next_toy_down.Stop()
            snd_next_toy_down.Dispose()
            snd_next_toy_down = Nothing
            ' Holds the reward picture for a short moment after its sound ends, before the screen
            ' is cleared.
            TORBERO_sleep(0.8)
        End If

        clearPicBoxes()
        g.Clear(Color.Black)
        ' Banner example for a form of 1024 by 768: x = CInt(117.5) = 118 and y = CInt(329.5) =
        ' 330, since CInt rounds halves to the even number.
        If playWithToyAgain <> True Then
            '//  Place down window image
            init_JLSgraphic(torberoScreen, appPath & "aobj_next_toy.png", _
                          CInt(((Width - 789) / 2)), _
                          CInt(((Height - 109) / 2)), "", "")
        End If
        'Loading and Playing the Sound
        aud = Audio.FromFile(appPath & "aobj_toy_over_curtain.wav")
        ' The curtain sound plays while both sweeps are drawn and is stopped only after they
        ' finish.
        aud.Play()

        '//  Drop curtain on screen
        pen_line = New Pen(Color.FromArgb(122, 255, 255, 255), 1)
        ' First sweep: semi-transparent white lines, slanted 7 pixels across the height, close in
        ' from both edges toward the centre. Width / 2 is a Double rounded to even for the loop,
        ' so a width of 1025 gives 512 steps.
        For i3 As Integer = 1 To Width / 2
            g.DrawLine(pen_line, i3, 0, i3 + 7, Height)
            g.DrawLine(pen_line, Width - i3, 0, Width - i3 + 7, Height)
            ' Each sweep waits half of curtainKillCycles per step, so its length grows with the
            ' form width.
            kill_time(globvars.curtainKillCycles / 2, 1)
        Next i3
        pen_line.Dispose()
        '//  Drop curtain on screen
        pen_line = New Pen(Color.FromArgb(255, 0, 0, 0), 1)
        ' Second sweep: opaque black vertical lines travel back from the centre to the edges,
        ' covering the white lines and leaving the form black.
        For i3 As Integer = Width / 2 To 1 Step -1
            g.DrawLine(pen_line, i3, 0, i3, Height)
            g.DrawLine(pen_line, Width - i3, 0, Width - i3, Height)
            kill_time(globvars.curtainKillCycles / 2, 1)
        Next i3

        g.Dispose()
        g = Nothing

        ' pen_line is declared as Object, so this Dispose call is late-bound.
        pen_line.Dispose()
        pen_line = Nothing

        aud.Stop()
        aud.Dispose()
        aud = Nothing

        Return

    End Sub

    ''' <summary>
    ''' Shrinks the picture toward one edge, one pixel per frame, until it has no size left; the UP,
    ''' RIGHT and LEFT branches also paint a one-pixel black strip each frame to cover the edge the
    ''' picture has just left.
    ''' </summary>
    Private Sub swing_JLSgraphic(ByRef parm_JLSgraphic As JLSgraphic, _
                               ByVal parm_direction As String, _
                               ByVal parm_killtime As Double)
        Dim g As Graphics
        Dim obj_Bitmap As Bitmap
        Dim sb_black As SolidBrush

        g = CreateGraphics()
        sb_black = New SolidBrush(Color.Black)
        obj_Bitmap = Bitmap.FromFile(parm_JLSgraphic.filename)
        obj_Bitmap.SetResolution(96, 96)

        If parm_direction = "UP" Then
            '//  Swing image from bottom to top until the point when fully covered
            For i1 As Integer = 1 To parm_JLSgraphic.Height
                ' Example with height 100: frame 1 draws the whole image squeezed into 99 rows and
                ' blacks out row y+99; frame 100 draws at height 0, leaving only black.
                g.DrawImage(obj_Bitmap, _
                            parm_JLSgraphic.X, parm_JLSgraphic.Y, parm_JLSgraphic.Width, parm_JLSgraphic.Height - i1)
                '//  Draw a 1px horizontal black rectangle at the leading edge of the image being swung
                g.FillRectangle(sb_black, parm_JLSgraphic.X, parm_JLSgraphic.Y + parm_JLSgraphic.Height - i1, parm_JLSgraphic.Width, 1)
                kill_time(parm_killtime, 1)
            Next i1
        End If
        If parm_direction = "DOWN" Then
            '//  Swing image from top to bottom until the point when fully covered
            For i1 As Integer = 1 To parm_JLSgraphic.Height
                ' The top moves down one row per frame while the height shrinks by one row, so the
                ' bottom edge stays fixed and the image squashes downward.
                g.DrawImage(obj_Bitmap, _
                            parm_JLSgraphic.X, parm_JLSgraphic.Y + (i1), parm_JLSgraphic.Width, parm_JLSgraphic.Height - i1)
                kill_time(parm_killtime, 1)
            Next i1
        End If
        If parm_direction = "RIGHT" Then
            '//  First traverse RIGHT the image's WIDTH, covering it with "black"
            For i1 As Integer = 1 To parm_JLSgraphic.Width
                ' The image moves right and narrows, keeping its right edge fixed; the black
                ' column covers the one it has just left, at x + i1 - 1.
                g.DrawImage(obj_Bitmap, _
                            parm_JLSgraphic.X + (i1), parm_JLSgraphic.Y, parm_JLSgraphic.Width - i1, parm_JLSgraphic.Height)
                '//  Draw a 1px vertical black rectangle at the leading edge of the image being swung
                g.FillRectangle(sb_black, parm_JLSgraphic.X + i1 - 1, parm_JLSgraphic.Y, 1, parm_JLSgraphic.Height)
                kill_time(parm_killtime, 1)
            Next i1
        End If
        If parm_direction = "LEFT" Then
            '//  Swing image from RIGHT to LEFT until the point when fully covered
            For i1 As Integer = 1 To parm_JLSgraphic.Width
                g.DrawImage(obj_Bitmap, _
                            parm_JLSgraphic.X, parm_JLSgraphic.Y, parm_JLSgraphic.Width - i1, parm_JLSgraphic.Height)
                ' The image keeps its left edge and narrows; the black column follows its
                ' shrinking right edge at x + width - i1.
                g.FillRectangle(sb_black, parm_JLSgraphic.X + parm_JLSgraphic.Width - i1, parm_JLSgraphic.Y, 1, parm_JLSgraphic.Height)
                kill_time(parm_killtime, 1)
            Next i1
        End If

        obj_Bitmap.Dispose()
        obj_Bitmap = Nothing

        g.Dispose()
        g = Nothing

        sb_black.Dispose()
        sb_black = Nothing

        Return

    End Sub

    ''' <summary>
    ''' Draws the graphic's alternate image over it row by row from the bottom up, then calls
    ''' toggle_file_JLSgraphic, which runs for every direction even though only UP draws anything.
    ''' </summary>
    Private Sub overlay_JLSgraphic(ByRef parm_JLSgraphic As JLSgraphic, _
                                 ByVal parm_direction As String, _
                                 ByVal parm_killtime As Double)
        Dim loop_counter As Integer
        Dim loop_counter_up As Integer
        Dim loop_counter_left As Integer
        Dim loop_counter_down_2 As Integer
        Dim loop_counter_right_2  As Integer
        Dim loop_counter_up_2 As Integer
        Dim loop_counter_left_2 As Integer

        loop_counter_up = 0
        loop_counter = 0
        loop_counter_left = 0
        loop_counter_right_2 = 0
        loop_counter_down_2 = 0
        loop_counter_up_2 = 0
        loop_counter_left_2 = 0

        Dim g As Graphics = CreateGraphics()
        Dim obj_Bitmap As Bitmap
        ' Loaded from alt_filename rather than filename, so the image laid over the current one is
        ' the alternate picture.
        obj_Bitmap = Bitmap.FromFile(parm_JLSgraphic.alt_filename)
        obj_Bitmap.SetResolution(96, 96)

        '//  This is Key....
        '//   :-)

        If parm_direction = "UP" Then
            loop_counter = 0
            ' Starts at the bottom source row and moves up one row per frame; the loop runs height
            ' times.
            loop_counter_up = parm_JLSgraphic.Height - 1
            Do While loop_counter_up >= 0
                loop_counter = loop_counter + 1
                ' Source rows from loop_counter_up to the bottom are drawn unscaled with their
                ' bottom edge at y + height. Example with height 100: frame 1 draws source row 99
                ' at y+99, and frame 100 draws rows 0 to 99 starting at y.
                g.DrawImage(obj_Bitmap, _
                            parm_JLSgraphic.X, parm_JLSgraphic.Y + parm_JLSgraphic.Height - loop_counter, New Rectangle(0, loop_counter_up, obj_Bitmap.Width, loop_counter), GraphicsUnit.Pixel)
                kill_time(parm_killtime, 1)
                loop_counter_up = loop_counter_up - 1
            Loop
        End If

        ' Runs after the reveal, so the animation uses the file that was the alternate before this
        ' call.
        toggle_file_JLSgraphic(parm_JLSgraphic)

        obj_Bitmap.Dispose()
        obj_Bitmap = Nothing

        g.Dispose()
        g = Nothing

        Return

    End Sub


    ''' <summary>
    ''' Reveals the picture one pixel line per frame from a fixed edge, without scaling; UP and LEFT
    ''' grow outward from the origin and then move it, so the caller's graphic covers the new area.
    ''' </summary>
    Private Sub grow_JLSgraphic(ByRef parm_JLSgraphic As JLSgraphic, _
                              ByVal parm_direction As String, _
                              ByVal parm_killtime As Double)
        Dim loop_counter As Integer
        Dim loop_counter_up As Integer
        Dim loop_counter_left As Integer
        Dim loop_counter_down_2 As Integer
        Dim loop_counter_right_2  As Integer
        Dim loop_counter_up_2 As Integer
        Dim loop_counter_left_2 As Integer

        loop_counter_up = 0
        loop_counter = 0
        loop_counter_left = 0
        loop_counter_right_2 = 0
        loop_counter_down_2 = 0
        loop_counter_up_2 = 0
        loop_counter_left_2 = 0

        Dim g As Graphics = CreateGraphics()
        Dim obj_Bitmap As Bitmap
        obj_Bitmap = Bitmap.FromFile(parm_JLSgraphic.filename)
        obj_Bitmap.SetResolution(96, 96)

        '//  This is Key....
        '//   :-)

        If parm_direction = "DOWN" Then
            ' DOWN uses the same source rows as overlay, but the drawing stays anchored at y, so
            ' the image slides down out of its top edge. Example with height 100: frame 1 draws
            ' source row 99 at y, and frame 2 draws rows 98 and 99 at y and y+1.
            loop_counter_up = parm_JLSgraphic.Height - 1
            Do While loop_counter_up >= 0
                loop_counter = loop_counter + 1
                g.DrawImage(obj_Bitmap, _
                            parm_JLSgraphic.X, parm_JLSgraphic.Y, New Rectangle(0, loop_counter_up, obj_Bitmap.Width, loop_counter), GraphicsUnit.Pixel)
                kill_time(parm_killtime, 1)
                loop_counter_up = loop_counter_up - 1
            Loop
        End If

        If parm_direction = "UP" Then
            loop_counter = 0
            ' UP draws the top loop_counter rows just above y, so the image rises out of the line
            ' at y with its bottom row appearing first.
            For loop_counter_up = 0 To parm_JLSgraphic.Height - 1
                loop_counter = loop_counter + 1
                ' After the last frame, loop_counter equals height, which is how far y is moved up
                ' below. Example: y 300 with height 100 ends at y 200.
                g.DrawImage(obj_Bitmap, _
                            parm_JLSgraphic.X, parm_JLSgraphic.Y - loop_counter, New Rectangle(0, 0, obj_Bitmap.Width, loop_counter), GraphicsUnit.Pixel)
                kill_time(parm_killtime, 1)
            Next
            '//  Move origin to account for the "newly" placed pixels
            parm_JLSgraphic.Y = parm_JLSgraphic.Y - loop_counter
        End If

        If parm_direction = "RIGHT" Then
            ' RIGHT works like DOWN on columns: the rightmost source columns appear first at x and
            ' are pushed rightward as more columns are added.
            loop_counter_right_2 = parm_JLSgraphic.Width - 1
            Do While loop_counter_right_2 >= 0
                loop_counter = loop_counter + 1
                g.DrawImage(obj_Bitmap, _
                            parm_JLSgraphic.X, parm_JLSgraphic.Y, New Rectangle(loop_counter_right_2, 0, loop_counter, obj_Bitmap.Height), GraphicsUnit.Pixel)
                kill_time(parm_killtime, 1)
                loop_counter_right_2 = loop_counter_right_2 - 1
            Loop
        End If

        If parm_direction = "LEFT" Then
            loop_counter = 0
            ' LEFT works like UP on columns, growing leftward from x, then moves x left by the
            ' width.
            For loop_counter_left_2 = 0 To parm_JLSgraphic.Width - 1
                loop_counter = loop_counter + 1
                g.DrawImage(obj_Bitmap, _
                            parm_JLSgraphic.X - loop_counter, parm_JLSgraphic.Y, New Rectangle(0, 0, loop_counter, obj_Bitmap.Height), GraphicsUnit.Pixel)
                kill_time(parm_killtime, 1)
            Next
            '//  Move origin to account for the "newly" placed pixels
            parm_JLSgraphic.X = parm_JLSgraphic.X - loop_counter
        End If

        obj_Bitmap.Dispose()
        obj_Bitmap = Nothing

        g.Dispose()
        g = Nothing

        Return

    End Sub

    ''' <summary>
    ''' Shrinks the picture one pixel line per frame by drawing a smaller clipped piece of its
    ''' source each time, until the clipping rectangle reaches zero size; x and y are left
    ''' unchanged.
    ''' </summary>
    Private Sub collapse_JLSgraphic(ByRef parm_JLSgraphic As JLSgraphic, _
                              ByVal parm_direction As String, _
                              ByVal parm_killtime As Double)
        Dim loop_counter As Integer
        Dim loop_counter_up As Integer
        Dim loop_counter_left As Integer
        Dim loop_counter_down_2 As Integer
        Dim loop_counter_right_2  As Integer
        Dim loop_counter_up_2 As Integer
        Dim loop_counter_left_2 As Integer

        loop_counter_up = 0
        loop_counter = 0
        loop_counter_left = 0
        loop_counter_right_2 = 0
        loop_counter_down_2 = 0
        loop_counter_up_2 = 0
        loop_counter_left_2 = 0

        Dim g As Graphics = CreateGraphics()
        Dim obj_Bitmap As Bitmap
        obj_Bitmap = Bitmap.FromFile(parm_JLSgraphic.filename)
        obj_Bitmap.SetResolution(96, 96)

        '//  This is Key....
        '//   :-)

        If parm_direction = "DOWN" Then
            ' loop_counter counts down from height, so the clipped height runs from height-1 to 0
            ' over height frames.
            loop_counter = parm_JLSgraphic.Height
            For loop_counter_up = 0 To parm_JLSgraphic.Height - 1
                loop_counter = loop_counter - 1
                ' DOWN keeps the top rows and moves the drawing down a row per frame. Example with
                ' height 100: frame 1 draws rows 0 to 98 at y, and frame 2 draws rows 0 to 97 at
                ' y+1.
                g.DrawImage(obj_Bitmap, _
                            parm_JLSgraphic.X, parm_JLSgraphic.Y + loop_counter_up, New Rectangle(0, 0, obj_Bitmap.Width, loop_counter), GraphicsUnit.Pixel)
                kill_time(parm_killtime, 1)
            Next
        End If

        If parm_direction = "UP" Then
            loop_counter = parm_JLSgraphic.Height
            For loop_counter_up = 0 To parm_JLSgraphic.Height - 1
                loop_counter = loop_counter - 1
                ' UP keeps the drawing at y while the source window starts one row lower each
                ' frame and gets one row shorter, so the image shrinks away from its top edge.
                g.DrawImage(obj_Bitmap, _
                            parm_JLSgraphic.X, parm_JLSgraphic.Y, New Rectangle(0, loop_counter_up, obj_Bitmap.Width, loop_counter), GraphicsUnit.Pixel)
                kill_time(parm_killtime, 1)
            Next
        End If

        If parm_direction = "RIGHT" Then
            loop_counter = parm_JLSgraphic.Width
            For loop_counter_right_2 = 0 To parm_JLSgraphic.Width - 1
                loop_counter = loop_counter - 1
                ' RIGHT keeps the left-hand columns and moves the drawing one pixel right per
                ' frame.
                g.DrawImage(obj_Bitmap, _
                            parm_JLSgraphic.X + loop_counter_right_2, parm_JLSgraphic.Y, New Rectangle(0, 0, loop_counter, obj_Bitmap.Height), GraphicsUnit.Pixel)
                kill_time(parm_killtime, 1)
            Next
        End If

        If parm_direction = "LEFT" Then
            loop_counter = parm_JLSgraphic.Width
            For loop_counter_left_2 = 0 To parm_JLSgraphic.Width - 1
                loop_counter = loop_counter - 1
                ' LEFT keeps the drawing at x while the source window starts one column further
                ' right each frame and gets one column narrower.
                g.DrawImage(obj_Bitmap, _
                            parm_JLSgraphic.X, parm_JLSgraphic.Y, New Rectangle(loop_counter_left_2, 0, loop_counter, obj_Bitmap.Height), GraphicsUnit.Pixel)
                kill_time(parm_killtime, 1)
            Next
        End If

        obj_Bitmap.Dispose()
        obj_Bitmap = Nothing

        g.Dispose()
        g = Nothing

        Return

    End Sub


End Class
