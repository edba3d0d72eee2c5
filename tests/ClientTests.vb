Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

' Each test runs mServer.listen on port 8883 and talks to it on loopback, as a player's client does.
Public Class ClientTests
    Implements IDisposable

    ''' <summary>
    ''' PID of the first player imported for this test; Lima is mFirst + 1 and Gomes is mFirst + 2,
    ''' following their order in StartFile.
    ''' </summary>
    Private mFirst As Integer

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets fresh teams, imported before
    ''' the server listens so they exist when clients connect. Dispose closes the server so the next
    ''' test can listen on port 8883 again.
    ''' </summary>
    Public Sub New()
        mFirst = ImportTeams()
        mServer.listen()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mServer.close()
    End Sub

    Private Shared Function Connect() As TcpClient
        Dim client As New TcpClient("127.0.0.1", 8883)
        ' A five-second read timeout makes a missing answer fail the test with an exception
        ' instead of hanging it.
        client.ReceiveTimeout = 5000
        Return client
    End Function

    ''' <summary>
    ''' Sends one message and returns what the server answers, up to the end of the count-th message.
    ''' </summary>
    Private Shared Function Ask(ByVal client As TcpClient, ByVal msg As String, Optional ByVal count As Integer = 1) As String
        Dim bytes As Byte() = Encoding.ASCII.GetBytes(msg)
        ' An empty msg sends nothing and only reads, which is how broadcasts are collected.
        If msg <> "" Then client.GetStream().Write(bytes, 0, bytes.Length)
        Dim answer As String = ""
        Dim buffer(65535) As Byte
        ' Splitting on "]]" gives count + 1 pieces once count messages have ended. For example,
        ' with count 2, "[[0006a]][[0006b]]" splits into three pieces and the loop stops. Partial
        ' reads keep looping, and a read of 0 bytes means the server closed the connection.
        Do While answer.Split({"]]"}, StringSplitOptions.None).Length <= count
            Dim received As Integer = client.GetStream().Read(buffer, 0, buffer.Length)
            If received = 0 Then Exit Do
            answer &= Encoding.ASCII.GetString(buffer, 0, received)
        Loop
        Return answer
    End Function

    <Fact>
    Public Sub AskingForTheMatchGivesTeamsThenPlayersInOrder()
        Using client As TcpClient = Connect()
            ' Two team names are answered first, then the home players, then the away player.
            Assert.Equal("[[0001Azuis]][[0002Vermelhos]][[0003Silva]][[0003Lima]][[0004Gomes]]", Ask(client, "[[0001]]", 5))
        End Using
    End Sub

    <Fact>
    Public Sub OnlyAFreePlayerCanBeClaimed()
        Using first As TcpClient = Connect(), second As TcpClient = Connect()
            ' The claim arrives in two reads.
            first.GetStream().Write(Encoding.ASCII.GetBytes("[[0002"), 0, 6)
            ' The pause lets the server read the unterminated half before the rest arrives.
            Thread.Sleep(200)
            Assert.Equal("[[000520]]", Ask(first, (mFirst + 1) & "]]"))
            ' The client number the server recorded for the first connection's claim on Lima.
            Dim firstNumber As Integer = homeTeam(1).UserID
            ' A taken player and an unknown PID are both refused with "-", and the owner does not
            ' change.
            Assert.Equal("[[0005-]]", Ask(second, "[[0002" & (mFirst + 1) & "]]"))
            Assert.Equal("[[0005-]]", Ask(second, "[[000299999]]"))
            Assert.Equal(firstNumber, homeTeam(1).UserID)
            Assert.Equal(numClients() - 1, firstNumber)
        End Using
    End Sub

    <Fact>
    Public Sub ClientThatLeavesFreesItsPlayerAndTheOthersStillReceive()
        Using staying As TcpClient = Connect()
            Using leaving As TcpClient = Connect()
                ' leaving claims Silva (homeTeam(0)) and staying claims Gomes (awayTeam(0)).
                Ask(leaving, "[[0002" & mFirst & "]]")
                Ask(staying, "[[0002" & (mFirst + 2) & "]]")
            End Using
            ' The server notices the disconnect on its own schedule, so this polls for up to two
            ' seconds for Silva to be freed.
            Dim deadline As Date = Now.AddSeconds(2)
            Do While homeTeam(0).UserID <> -1 And Now < deadline
                Thread.Sleep(10)
            Loop
            Assert.Equal(-1, homeTeam(0).UserID)

            Dim stepPath As String = WriteTemp("0.0.xml", "<step/>")
            mServer.broadcastFile("0006", stepPath)
            ' Two broadcasts after a departure check that the remaining client still receives
            ' every one.
            mServer.broadcastFile("0006", stepPath)

            Assert.Equal("[[0006<step/>]][[0006<step/>]]", Ask(staying, "", 2))
            Assert.NotEqual(-1, awayTeam(0).UserID)
        End Using
    End Sub

End Class
