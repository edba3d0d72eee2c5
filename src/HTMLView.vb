' Builds one HTML page showing a match snapshot from a frame XML file. The page title comes from
' the global teams' names, and a CSS block points its image URLs at the img folder under
' inputPath. After that come one absolutely positioned div per player and one for the ball. The
' constructor does all the work once, and Content only returns the finished string. Player divs
' are found by PID through Player.getByPID, so the Player objects must already exist before a view
' is built.
Imports System.Xml
Imports System.Drawing
'<summary>
' Monta o HTML do placar corrente que pode ser inserido no frame
'</summary>
Public Class HTMLView

    Private Const docType As String = "<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.01 Transitional//EN"">"
    Private Const htmlHead As String = "<HTML><HEAD><TITLE>"
    Private Const htmlEndHead As String = "</TITLE></HEAD>"
    ''' <summary>
    ''' Every $PATH$ in this block is replaced in the constructor, so all four background images
    ''' resolve to the same img folder.
    ''' </summary>
    Private Const style As String = "<STYLE TYPE=""text/css""><!-- " & _
                    ".field{width:358px;height:493px;background-image: url( $PATH$/field.png );} " & _
                    ".playerA{font-family:sans-serif;color:white;position:absolute;width:20px;height:20px;opacity:0.5;background-image: url( $PATH$/player_A.png );} " & _
                    ".playerB{font-family:sans-serif;color:white;position:absolute;width:20px;height:20px;opacity:0.5;background-image: url( $PATH$/player_B.png );} " & _
                    ".ball{font-family:sans-serif;color:white;position:absolute;width:20px;height:20px;opacity:0.5;} " & _
                    ".target{font-family:sans-serif;color:white;position:absolute;width:20px;height:20px;opacity:0.5;background-image: url( $PATH$/target.png );} --></STYLE>"
    Private Const bodyStart As String = "<BODY leftmargin=""0"" topmargin=""0"">"
    Private Const fieldStart As String = "<div id=""Field"" class=""field"">"
    ''' <summary>
    ''' $A$ picks the playerA or playerB class, $L$ and $T$ are pixel offsets, $N$ becomes the hover
    ''' title and $J$ the text shown inside.
    ''' </summary>
    Private Const cplayer As String = "<div class=""player$A$"" style=""left:$L$px; top:$T$px;"" align=""center"" title=""$N$"">$J$</div>"
    Private Const cball As String = "<div class=""ball"" style=""padding-top:5px; left:$L$px; top:$T$px;"" align=""center""><img src=""$PATH$/ball.png"" width=""50.0%""></div>"

    Private mContent As String

    Public Sub New(ByVal xmlPath As String)
        mContent = docType & htmlHead
        mContent &= homeTeam.Name & " x " & awayTeam.Name
        mContent &= htmlEndHead
        ' Backslashes become forward slashes so a Windows path works inside a CSS url, e.g.
        ' C:\game becomes C:/game/img.
        mContent &= style.Replace("$PATH$", inputPath.Replace("\", "/") & "/img")
        mContent &= bodyStart & fieldStart

        'Carrega o xml com a riqueza
        Dim doc As New XmlDocument
        ' Load throws on a missing or malformed file, and nothing here catches it, so the
        ' constructor fails.
        doc.Load(xmlPath)

        'Ajusta a bola
        Dim scoreNodes As XmlNodeList = doc.GetElementsByTagName("score").Item(0).ChildNodes
        Dim HomeScore As Integer = scoreNodes.Item(0).InnerText
        Dim AwayScore As Integer = scoreNodes.Item(1).InnerText

        ' The ball's second child holds its position; readPos reads that node's first two children
        ' as x then y.
        Dim ballNodes As XmlNodeList = doc.GetElementsByTagName("ball").Item(0).ChildNodes
        Dim pos As Point = readPos(ballNodes.Item(1).ChildNodes)

        'Ajusta os jogadores   
        Dim i As Integer, j As Integer

        Dim homeNodes As XmlNodeList = doc.GetElementsByTagName("hometeam").Item(0).ChildNodes
        ' Each child of hometeam is one player node, read by position in readPlayer.
        For i = 0 To homeNodes.Count - 1
            mContent &= readPlayer(homeNodes.Item(i).ChildNodes, "A")
        Next

        Dim awayNodes As XmlNodeList = doc.GetElementsByTagName("awayteam").Item(0).ChildNodes
        For j = 0 To awayNodes.Count - 1
            mContent &= readPlayer(awayNodes.Item(j).ChildNodes, "B")
        Next

        'Adiciona a bola de uma vez
        mContent &= cball.Replace("$L$", pos.X).Replace("$T$", pos.Y).Replace("$PATH$", inputPath.Replace("\", "/") & "/img")
        ' The first closing div ends the field div opened by fieldStart, and the ball and players
        ' sit inside it.
        mContent &= "</div></body></html>"
    End Sub

    '<summary>
    ' Lê posição de um nó xml
    '</summary>
    Private Function readPos(ByRef nodes As XmlNodeList) As Point
        'Efetua as subtrações de 10 pois as imagens no HTML usam
        'como referência a pos. central e as image da applet a pos. do topo
        Return New Point(Val(nodes.Item(0).InnerText) - 10, Val(nodes.Item(1).InnerText) - 10)
    End Function

    '<summary>
    ' Lê um jogador de um nó xml
    '</summary>
    Private Function readPlayer(ByRef ply As XmlNodeList, ByVal team As String) As String
        ' The first child is the id matched against the PID handed out by the Player constructor;
        ' Val yields 0 for non-numeric text.
        Dim jid As Integer = Val(ply.Item(0).InnerText)
        Dim pl As Player = Player.getByPID(jid)
        ' An id with no matching Player is left out of the page instead of failing.
        If pl Is Nothing Then Return ""
        Dim pos As Point = readPos(ply.Item(1).ChildNodes)
        ' Integer values are turned into text implicitly; x 120 and y 45 in the XML give
        ' left:110px; top:35px after readPos.
        Return cplayer.Replace("$A$", team).Replace("$L$", pos.X).Replace("$T$", pos.Y).Replace("$N$", pl.Name).Replace("$J$", pl.Number)
    End Function

    Public ReadOnly Property Content() As String
        Get
            Return mContent
        End Get
    End Property

End Class
