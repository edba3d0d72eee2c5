' Accepts TCP clients on a background thread and wraps each one in a ClientHandler. Handlers are
' numbered from 1 in arrival order. broadcastFile reads a whole file as text and sends it, with a
' command code, to every handler accepted so far. Within this module, the private mClients list is
' used rather than the one in mGlobal.
Imports System
Imports System.IO
Imports System.Threading
Imports System.Net.Sockets

Module mServer
    Private mServerSocket As TcpListener
    Private mClientSocket As TcpClient

    Private mctListen As Thread

    Private mCounter As Integer = 0
    Private mClients As List(Of ClientHandler) = New List(Of ClientHandler)

    Public Function numClients() As Integer
        Return mCounter
    End Function

    Public Sub listen()
        ' Listens on port 8883 on all local interfaces.
        mServerSocket = New TcpListener(8883)
        mServerSocket.Start()

        mctListen = New Thread(AddressOf listener)
        mctListen.Start()
    End Sub

    Public Sub stopListen()
        ' Aborting the thread ends the accept loop; the socket itself is stopped separately in
        ' close.
        If Not mctListen Is Nothing Then mctListen.Abort()
    End Sub

    Public Sub close()
        stopListen()
        If Not mServerSocket Is Nothing Then
            mServerSocket.Stop()
        End If
        mClients.Clear()
    End Sub

    Private Sub listener()
        Do While (True)
            ' Blocks until a client connects, then loops for the next one.
            mClientSocket = mServerSocket.AcceptTcpClient()

            ' The counter is raised before the handler starts, so the first client gets 1.
            mCounter = mCounter + 1
            Dim client As ClientHandler = New ClientHandler
            mClients.Add(client)
            client.startClient(mClientSocket, mCounter)
        Loop
    End Sub

    '<summary>
    ' Envia o conteúdo do arquivo indicado a todos os membros conectados
    ' code: código do comando de envio
    ' path: caminho do arquivo a ser enviado
    '</summary>
    Public Sub broadcastFile(ByVal code As String, ByVal path As String)
        ' FileMode.Open throws if the file does not exist, and the exception reaches the caller
        ' before anything is sent.
        Dim strm As New FileStream(path, FileMode.Open)
        Dim s As StreamReader = New StreamReader(strm)
        Dim str As String = s.ReadToEnd()
        s.Close()
        strm.Close()

        Dim i As Integer = 0
        For i = 0 To mClients.Count - 1
            mClients(i).sendMsg(code, str)
        Next i
    End Sub
End Module
