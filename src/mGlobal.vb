''' <summary>
''' Module-wide state: file paths, a default timeout, both teams, and the next PID that the Player
''' constructor takes.
''' </summary>
Module mGlobal
    Public inputPath, outputPath, initXMLPath As String
    Public jarFile As String

    Public mClients As List(Of ClientHandler)

    Public timeout As Integer = 30

    Public homeTeam As New Team
    Public awayTeam As New Team

    Public currPID As Integer = 0

End Module
