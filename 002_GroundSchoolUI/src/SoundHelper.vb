Public Class SoundHelper
    ''' <summary>
    ''' Windows CE exports PlaySound from CoreDll.dll rather than from winmm.dll.
    ''' </summary>
    Private Declare Function WCE_PlaySound Lib "CoreDll.dll" Alias "PlaySound" (ByVal szSound As String, ByVal hMod As IntPtr, ByVal flags As Integer) As Integer
    Private Shared Sub PlayWavFile(ByVal wavFile As String)

        ' Asynchronous, so answer feedback does not block the UI, and a new sound cuts off one
        ' still playing. The return value is ignored, so a missing file raises no error.
        WCE_PlaySound(wavFile, IntPtr.Zero, SoundHelper.Flags.SND_FILENAME Or SoundHelper.Flags.SND_ASYNC)

    End Sub

    Public Shared Sub PlayProjector()
        PlayWavFile(Config.AppFolder & "\Sounds\projctor.wav")
    End Sub

    Public Shared Sub PlayCorrect()
        PlayWavFile(Config.AppFolder & "\Sounds\correct.wav")
    End Sub

    Public Shared Sub PlayWrong()
        PlayWavFile(Config.AppFolder & "\Sounds\wrong.wav")
    End Sub

    ''' <summary>
    ''' Values follow the Win32 PlaySound flags; only SND_FILENAME and SND_ASYNC are used.
    ''' </summary>
    Private Enum Flags As Integer
        SND_SYNC = &H0       '/* play synchronously (default) */
        SND_ASYNC = &H1      '/* play asynchronously */
        SND_NODEFAULT = &H2  '/* silence (!default) if sound not found */
        SND_MEMORY = &H4     '/* pszSound points to a memory file */
        SND_LOOP = &H8       '/* loop the sound until next sndPlaySound */
        SND_NOSTOP = &H10    '/* don't stop any currently playing sound */
        SND_NOWAIT = &H2000  '/* don't wait if the driver is busy */
        SND_ALIAS = &H10000    '/* name is a registry alias */
        SND_ALIAS_ID = &H110000  '/* alias is a predefined ID */
        SND_FILENAME = &H20000  '/* name is file name */
        SND_RESOURCE = &H40004  '/* name is resource name or atom */
    End Enum
End Class
