''' <summary>
''' Values that the program's forms share, and the program's log.
''' </summary>
Module GlobalAppVariables
    ''''While set, frmAudio saves the audio encoder choice without applying it
    Public doNotSetAudio As Boolean

    ''''Log file beside the program; CheckLogFileSize deletes it when it has grown
    Public logFileName As String = IO.Path.Combine(Application.StartupPath, "SpotwelderPro.log")

    ''' <summary>
    ''' Audio encoders, valued as frmAudio stores them in My.Settings.AudioEncoderType.
    ''' </summary>
    Public Enum AEncoderType
        AACEncoder = 0
        AC3Encoder = 1
        LameMP3Encoder = 2
        MPEGEncoder = 3
    End Enum

    ''''Appends a line to the log file
    Public Sub Log(ByVal message As String)
        IO.File.AppendAllText(logFileName, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & message & Environment.NewLine)
    End Sub
End Module
