Imports Microsoft.DirectX
Imports Microsoft.DirectX.AudioVideoPlayback
Imports System.Media
Imports System.Timers
Imports System
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Drawing.Color
Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These four fields have no initializers, so they start at their type defaults: 0.0, False and
    ''' 0. Because they are Public, any code holding a reference to this form can read or change
    ''' them between events.
    ''' </summary>
    Public changeKillCycle As Double
    Public stopSpeedTest As Boolean
    Public global_ii As Integer
    Public Show_Next_Frame As Boolean

    ''' <summary>
    ''' The default is Nothing, not an empty string. VB's = operator treats Nothing as equal to "",
    ''' but calling a String method on it directly throws a NullReferenceException.
    ''' </summary>
    Public Hand_Filename As String

    ''' <summary>
    ''' In VB the 50 is the upper bound, so this array has 51 slots (indexes 0 to 50) and
    ''' Activity.Length is 51. Every slot starts as Nothing.
    ''' </summary>
    Public Activity(50) As String
    ''' <summary>
    ''' Both names get the Audio type because every name before As shares it. Both stay Nothing
    ''' until assigned, so code that stops or replaces a player must check for Nothing first.
    ''' </summary>
    Public songDX, soundDX As Audio

    ''' <summary>
    ''' Each of the three arrays has the upper bound 7, giving eight String slots (indexes 0 to 7).
    ''' Because the bounds match, one index can address all three without a range error.
    ''' </summary>
    Public audioPromptFilenames(7), rewardFilenames(7), rewardTextNames(7) As String
    ''' <summary>
    ''' This starts at 0, which is a valid index into the three eight-slot arrays above. Any value
    ''' outside 0 to 7 would throw when used against them.
    ''' </summary>
    Public currentAudioPromptIndex As Integer
    Public currentActivity As String
    Public playWithToyAgain As Boolean
    ''' <summary>
    ''' Field initializers run inside the constructor before InitializeComponent, so this
    ''' SoundPlayer exists before any control does. System.Media.SoundPlayer plays only WAV data.
    ''' </summary>
    Public Sound As New System.Media.SoundPlayer
    ''' <summary>
    ''' This is a P/Invoke declaration of the GDI BitBlt function. It copies an nWidth by nHeight
    ''' block of pixels from the source device context at (nXSrc, nYSrc) to the destination at
    ''' (nXDest, nYDest), combining them by the raster operation code dwRop. It returns False if the
    ''' copy fails. Both device-context handles must be valid and released by the caller.
    ''' </summary>
    Public Declare Auto Function BitBlt Lib "GDI32.DLL" (ByVal hdcDest As IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As IntPtr, ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As Int32) As Boolean
    Public pressedOnce As Boolean
    ''' <summary>
    ''' The explicit False matches the Boolean default, so the flag starts unset for each new form
    ''' instance.
    ''' </summary>
    Public ESCInfoShown As Boolean = False

    ''' <summary>
    ''' Every WithEvents control field below stays Nothing until InitializeComponent assigns it. Any
    ''' constructor code that touches a control must therefore come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Form dispose its handle and child controls even if
        ' disposing the component container throws.
        Try
            ' When disposing is False, the call came from the finalizer, and other managed objects
            ' may already be finalized, so the container is touched only on an explicit Dispose.
            ' The container is Nothing when no designer component needed one.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PicPromptImage4 As System.Windows.Forms.PictureBox
    Friend WithEvents PicPromptImage3 As System.Windows.Forms.PictureBox
    Friend WithEvents PicPromptImage2 As System.Windows.Forms.PictureBox
    Friend WithEvents PicPromptImage6 As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonAddImage As System.Windows.Forms.Button
    ''' <summary>
    ''' Like the picture boxes above, these six radio buttons are independent fields. Radio buttons
    ''' are mutually exclusive only among siblings in the same container, so their grouping depends
    ''' on which parent holds them.
    ''' </summary>
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents ButtonIntervalPlus As System.Windows.Forms.Button
    Friend WithEvents labelSwitchInterval As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ButtonIntervalMinus As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PicSwitch As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' These two timers each have their own Interval and Enabled state but share the UI thread with
    ''' Timer_Frame. A long-running Tick handler on any of them delays the others and blocks input
    ''' until it returns.
    ''' </summary>
    Friend WithEvents Timer_Switch As System.Windows.Forms.Timer
    Friend WithEvents Timer_Switch_Visible As System.Windows.Forms.Timer
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents pb5 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelPressesInfo As System.Windows.Forms.Label
    Friend WithEvents RadioMenuNoLoop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioMenuLoop As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonCustomAudio As System.Windows.Forms.Button
    Friend WithEvents ButtonAudioMainMenu As System.Windows.Forms.Button
    Friend WithEvents ButtonPlayAudio As System.Windows.Forms.Button
    Friend WithEvents ButtonAudioReset As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents LabelStudentAudio As System.Windows.Forms.Label
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents RadioOneSwitch As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioTwoSwitches As System.Windows.Forms.RadioButton
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents LabelSwitchFunctions As System.Windows.Forms.Label
    Friend WithEvents ButtonSaveSwitchFunc As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The seven audio-prompt check boxes are independent fields, and each keeps its own Checked
    ''' state. Any loop over them must list them explicitly or gather them into a collection first.
    ''' </summary>
    Friend WithEvents Check_Audio_Prompt_1 As System.Windows.Forms.CheckBox
    Friend WithEvents Check_Audio_Prompt_6 As System.Windows.Forms.CheckBox
    Friend WithEvents Check_Audio_Prompt_5 As System.Windows.Forms.CheckBox
    Friend WithEvents Check_Audio_Prompt_4 As System.Windows.Forms.CheckBox
    Friend WithEvents Check_Audio_Prompt_3 As System.Windows.Forms.CheckBox
    Friend WithEvents Check_Audio_Prompt_2 As System.Windows.Forms.CheckBox
    Friend WithEvents Check_Audio_Prompt_7 As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents CheckWaitForPrompt As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' This is a ListBox control field, so its SelectedIndex is -1 while nothing is selected. Code
    ''' that indexes Items with that value would throw.
    ''' </summary>
    Friend WithEvents startActivity As System.Windows.Forms.ListBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents LabelStats As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label

End Class
