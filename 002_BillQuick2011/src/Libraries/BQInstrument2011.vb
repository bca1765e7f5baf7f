Imports System.IO

Namespace Global.BQInstrument2011

    ''' <summary>
    ''' Usage tracking: the main program's screens report when they start and stop being used
    ''' (StartUsageTrack on load, EndUsageTrack on close, through the global objBQInstrumentGlobal).
    ''' Each use is appended as a line "start, end, seconds, screen" to Usage.log in the program's
    ''' settings folder (BQE\BQ2011 under the user's local application data); nothing leaves the
    ''' computer.
    ''' </summary>
    Public Class clsBQInstrument

        Private ReadOnly m_Started As New Dictionary(Of String, DateTime)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>The log file written to.</summary>
        Public ReadOnly Property LogFile As String

        Public Sub New()
            Me.New(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "BQE", "BQ2011", "Usage.log"))
        End Sub

        Public Sub New(ByVal psLogFile As String)
            LogFile = psLogFile
        End Sub

        ''' <summary>A screen (psScreen: its name, with "-role" for a navigator) starts being used.</summary>
        Public Sub StartUsageTrack(ByVal psScreen As String)
            m_Started(psScreen) = DateTime.Now
        End Sub

        ''' <summary>
        ''' A screen stops being used: its use since StartUsageTrack is logged. A navigator started
        ''' as "name-role" ends under its name alone, so both are matched.
        ''' </summary>
        Public Sub EndUsageTrack(ByVal psScreen As String)
            Dim lsKey As String = Nothing
            For Each k As String In m_Started.Keys
                If String.Compare(k, psScreen, True) = 0 OrElse k.StartsWith(psScreen & "-", StringComparison.OrdinalIgnoreCase) Then lsKey = k
            Next
            If lsKey Is Nothing Then Exit Sub
            Dim ldStart As DateTime = m_Started(lsKey)
            m_Started.Remove(lsKey)
            Dim ldEnd As DateTime = DateTime.Now
            Try
                Directory.CreateDirectory(Path.GetDirectoryName(LogFile))
                File.AppendAllText(LogFile, String.Format(Globalization.CultureInfo.InvariantCulture, "{0:yyyy-MM-dd HH:mm:ss}, {1:yyyy-MM-dd HH:mm:ss}, {2:0}, {3}{4}", _
                                                          ldStart, ldEnd, (ldEnd - ldStart).TotalSeconds, lsKey, Environment.NewLine))
            Catch ex As IOException
                ' Tracking must never stop a screen from closing.
            Catch ex As UnauthorizedAccessException
            End Try
        End Sub

    End Class

End Namespace
