Module globvars

    Public appPath As String
    Public Reward_JPG_Number As Integer
    Public Reward_WAVE_Number As Integer
    Public settingInfo As String
    ''' <summary>
    ''' Starts True; RadioMenuLoop and RadioMenuNoLoop set it.
    ''' </summary>
    Public menuLooping As Boolean = True
    Public MP1_is_playing As Boolean
    Public Background_is_playing As Boolean
    Public DXSound_is_playing As Boolean
    Public DXLocalSound_is_playing As Boolean
    Public DXRewardSound_is_playing As Boolean
    Public restartMP1 As Boolean
    Public pressesRemaining As Integer
    Public currentReward As Integer
    Public curtainKillCycles As Double
    Public statsStartTime As DateTime
    Public statsStopTime As DateTime
    Public statsElapsedTime As TimeSpan
    ''' <summary>
    ''' write_stats divides this by statsNumGoodPresses for the average prompt response time.
    ''' </summary>
    Public statsTimeDiff As Double

    ''' <summary>
    ''' VB array bounds are inclusive, so this holds indexes 0 to 6.
    ''' </summary>
    Public switchImage(6) As String
    Public PressesString As String = "Press the <space> key to advance to the next activity,  Press the <Esc> key to return to the main menu.  Number of presses remaining for this activity = "
    Public songArray(50) As Integer
    Public rewardArray(7) As Integer
    Public musicNum As Integer = 1
    Public NumBackgroundSongs As Integer = 26
    ''' <summary>
    ''' While True, picbox_Mousedown accepts presses in wait-for-prompt mode.
    ''' </summary>
    Public switchDisplayed As Boolean = False
    ''' <summary>
    ''' picbox_Mousedown adds one here per accepted press, and write_stats reports these three
    ''' counters.
    ''' </summary>
    Public statsNumPresses As Integer = 0
    Public statsNumGoodPresses As Integer = 0
    Public statsNumToys As Integer = 0

End Module
