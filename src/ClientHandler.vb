Imports System
Imports System.Threading
Imports System.Net.Sockets
Imports System.Text

Public Class ClientHandler
    Public Const msgPrefix As String = "[["
    Public Const msgSuffix As String = "]]"

    Dim clientSocket As TcpClient
    Dim clNo As String

    Private mPlayer As Player
    Private mctThread As Thread
    ' The start of a message whose end has not arrived yet.
    Private mPending As String = ""


    Private Delegate Sub dataParser(ByVal code As String, ByVal value As String)
    Private parse As dataParser

    Public Sub New()
        parse = AddressOf parseCode
    End Sub

    Public Sub startClient(ByVal inClientSocket As TcpClient, ByVal clientNo As String)
        clientSocket = inClientSocket
        clNo = clientNo
        mctThread = New Thread(AddressOf listen)
        ' A background thread does not keep the program running once the window is closed.
        mctThread.IsBackground = True
        mctThread.Start()
    End Sub


    Public Sub sendMsg(ByVal code As String, ByVal msg As String)
        ' A client whose connection has ended is no longer sent to.
        If Not clientSocket.Connected Then Exit Sub
        Dim nwStream As NetworkStream = clientSocket.GetStream()
        Dim sendBytes As [Byte]() = Encoding.UTF8.GetBytes(msgPrefix & code & msg & msgSuffix)
        nwStream.Write(sendBytes, 0, sendBytes.Length)
        nwStream.Flush()
    End Sub

    Private Sub listen()
        Dim i As Integer
        Dim bytesFrom As [Byte]()

        Dim nwStream As NetworkStream = clientSocket.GetStream()

        Try
            While (True)

                i = clientSocket.ReceiveBufferSize

                bytesFrom = New [Byte](i) {}
                ' Read returns 0 once the client has closed its connection, which ends it like a failed read.
                i = nwStream.Read(bytesFrom, 0, i)
                If i = 0 Then Throw New IO.EndOfStreamException()
                Dim dataFromClient As String = Encoding.ASCII.GetString(bytesFrom, 0, i)
                parseData(dataFromClient)
                nwStream.Flush()
            End While
        Catch ex As Exception
            clientSocket.Close()
            If Not mPlayer Is Nothing Then
                mPlayer.UserID = -1
            End If
        End Try

    End Sub

    Private Sub parseData(ByVal data As String)
        ' A message split across reads is kept until its end arrives.
        data = mPending & data
        While (data.Contains(msgPrefix) And data.Contains(msgSuffix))
            parse.Invoke(data.Substring(2, 4), data.Substring(6, data.IndexOf(msgSuffix) - 6))
            data = data.Substring(data.IndexOf(msgSuffix) + msgSuffix.Length, data.Length - (data.IndexOf(msgSuffix) + msgSuffix.Length))
        End While
        mPending = data
    End Sub

    Private Sub parseCode(ByVal code As String, ByVal msg As String)
        Select Case code
            Case "0001" 'start the game
                Me.sendMsg("0001", homeTeam.Name)
                Me.sendMsg("0002", awayTeam.Name)
                For k As Integer = 0 To homeTeam.PlayerCount - 1
                    Me.sendMsg("0003", homeTeam(k).Name)
                Next
                For k As Integer = 0 To awayTeam.PlayerCount - 1
                    Me.sendMsg("0004", awayTeam(k).Name)
                Next
            Case "0002"
                Dim pl As Player = Player.getByPID(Val(msg))
                If Not pl Is Nothing Then
                    ' Handler threads claim one at a time, so a free player goes to one client only.
                    SyncLock pl
                        If pl.UserID = -1 Then
                            pl.UserID = CLng(clNo)
                            mPlayer = pl
                            Me.sendMsg("0005", timeout - 10)
                        Else : Me.sendMsg("0005", "-")
                        End If
                    End SyncLock
                Else : Me.sendMsg("0005", "-")
                End If

        End Select
    End Sub
End Class
