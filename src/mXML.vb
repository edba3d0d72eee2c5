' Loads the match XML files into the global homeTeam and awayTeam and rewrites engine settings in
' place. Every lookup is by position. The first team element is home and the second is away; a
' team's first child is its name and its second child holds the players. The first and second
' score children are home and away goals. readInitXML creates the Player objects whose PIDs
' HTMLView later looks up.
Imports System.Xml
Module mXML

    Public Sub readInitXML(ByVal path As String)
        Dim doc As New XmlDocument
        doc.Load(path)
        Dim teamNodes As XmlNodeList = doc.GetElementsByTagName("team")
        readTeam(teamNodes.Item(0), homeTeam)
        readTeam(teamNodes.Item(1), awayTeam)
    End Sub

    Public Sub readFinalXML()
        Dim doc As New XmlDocument
        ' The final result is always read from final.xml inside outputPath.
        doc.Load(outputPath & "\final.xml")

        Dim scoreNodes As XmlNodeList = doc.GetElementsByTagName("score").Item(0).ChildNodes

        ' InnerText is converted to Integer implicitly, so non-numeric text throws.
        homeTeam.Goals = scoreNodes.Item(0).InnerText
        awayTeam.Goals = scoreNodes.Item(1).InnerText
    End Sub

    Public Sub readXML(ByVal path As String)
        Dim doc As New XmlDocument
        doc.Load(path)

        Dim scoreNodes As XmlNodeList = doc.GetElementsByTagName("score").Item(0).ChildNodes

        homeTeam.Goals = scoreNodes.Item(0).InnerText
        awayTeam.Goals = scoreNodes.Item(1).InnerText
    End Sub

    Public Sub configMotor(ByVal path As String, ByVal gamestep As Integer, ByVal outstep As Integer, ByVal timeout As Integer, ByVal consoleTime As Integer, ByVal mode As String)
        Dim doc As New XmlDocument
        doc.Load(path)
        ' The children of the first motor element are overwritten in order: gamestep, outstep,
        ' timeout, consoleTime, mode; Save then writes back to the same path.
        Dim nodes As XmlNodeList = doc.GetElementsByTagName("motor").Item(0).ChildNodes
        nodes.Item(0).InnerText = gamestep
        nodes.Item(1).InnerText = outstep
        nodes.Item(2).InnerText = timeout
        nodes.Item(3).InnerText = consoleTime
        nodes.Item(4).InnerText = mode
        doc.Save(path)
    End Sub

    Private Sub readTeam(ByRef teamNode As XmlNode, ByRef team As Team)
        team.Name = teamNode.ChildNodes.Item(0).InnerText
        ' Reading again replaces the players read before.
        team.getPlayerBindingSource.Clear()

        Dim i As Integer
        ' The loop runs over the children of the team node's second child, adding one Player per
        ' child node.
        For i = 0 To teamNode.ChildNodes.Item(1).ChildNodes.Count - 1
            team.addPlayer(readPlayer(teamNode.ChildNodes.Item(1).ChildNodes(i)))
        Next i
    End Sub

    Private Function readPlayer(ByVal playerNode As XmlNode) As Player
        ' The children are read by position: name, shirt number and role.
        Dim pl As New Player
        pl.Name = playerNode.ChildNodes.Item(0).InnerText
        ' Text is converted to Integer implicitly, so a non-numeric shirt number throws.
        pl.Number = playerNode.ChildNodes.Item(1).InnerText
        pl.Role = playerNode.ChildNodes.Item(2).InnerText
        Return pl
    End Function

End Module
