' Player's registry, currPID, the two teams and port 8883 are shared: no test runs beside another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Match
    ''' <summary>
    ''' The five empty motor children are the slots configMotor fills. Player order across both
    ''' teams fixes the PIDs: Silva, Lima, then Gomes.
    ''' </summary>
    Public Const StartFile As String = "<simulation><motor><gamestep/><outstep/><timeout/><consoletime/><mode/></motor>" &
        "<team><name>Azuis</name><players><player><name>Silva</name><number>1</number><role>GK</role></player>" &
        "<player><name>Lima</name><number>9</number><role>ATA</role></player></players></team>" &
        "<team><name>Vermelhos</name><players><player><name>Gomes</name><number>10</number><role>ATA</role></player></players></team></simulation>"

    ''' <summary>
    ''' Writes text to a new file in a new temporary folder and returns the file's path.
    ''' </summary>
    Public Function WriteTemp(ByVal name As String, ByVal text As String) As String
        ' A random folder per call keeps repeated names such as simInit.xml or 0.0.xml from
        ' colliding between calls.
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Dim filePath As String = Path.Combine(folder, name)
        File.WriteAllText(filePath, text)
        Return filePath
    End Function

    ''' <summary>
    ''' Imports StartFile into the two teams, as Importar does, and returns the first player's PID.
    ''' </summary>
    Public Function ImportTeams() As Integer
        ' currPID is read before importing, since the imported players take PIDs starting there.
        ' Tests therefore use offsets from this value rather than fixed numbers.
        Dim first As Integer = currPID
        readInitXML(WriteTemp("simInit.xml", StartFile))
        Return first
    End Function
End Module

Public Class MatchTests

    <Fact>
    Public Sub ImportReadsBothTeamsAndTheirPlayersInFileOrder()
        Dim first As Integer = ImportTeams()

        Assert.Equal("Azuis", homeTeam.Name)
        Assert.Equal("Vermelhos", awayTeam.Name)
        Assert.Equal(2, homeTeam.PlayerCount)
        Assert.Equal(1, awayTeam.PlayerCount)
        Assert.Equal({"Silva", "1", "GK"}, {homeTeam(0).Name, homeTeam(0).Number.ToString(), homeTeam(0).Role})
        Assert.Equal({"Lima", "9", "ATA"}, {homeTeam(1).Name, homeTeam(1).Number.ToString(), homeTeam(1).Role})
        Assert.Equal({"Gomes", "10", "ATA"}, {awayTeam(0).Name, awayTeam(0).Number.ToString(), awayTeam(0).Role})
        ' PIDs run through the home players first and then the away players.
        Assert.Equal({first, first + 1, first + 2}, {homeTeam(0).PID, homeTeam(1).PID, awayTeam(0).PID})
        ' The registry returns the very object the team holds, not an equal copy.
        Assert.Same(awayTeam(0), Player.getByPID(first + 2))
    End Sub

    <Fact>
    Public Sub ConfigMotorWritesItsFiveValuesInOrder()
        Dim initPath As String = WriteTemp("simInit.xml", StartFile)

        ' Arguments land in the motor children in order: gamestep 1, outstep 2, timeout 60,
        ' consoletime 30, mode.
        configMotor(initPath, 1, 2, 60, 30, "TOTAL_NOINTERVAL")

        Dim doc As New XmlDocument
        doc.Load(initPath)
        Dim values As New List(Of String)
        For Each node As XmlNode In doc.GetElementsByTagName("motor").Item(0).ChildNodes
            values.Add(node.InnerText)
        Next
        Assert.Equal({"1", "2", "60", "30", "TOTAL_NOINTERVAL"}, values)
        ' The teams must survive the rewrite of the file.
        Assert.Equal(2, doc.GetElementsByTagName("team").Count)
    End Sub

    <Fact>
    Public Sub ReadFinalXmlGivesTheResultOnlyScore()
        ' readFinalXML takes no path and reads final.xml from outputPath, so outputPath points at
        ' the temporary folder.
        outputPath = Path.GetDirectoryName(WriteTemp("final.xml", "<final><score><home>2</home><away>3</away></score></final>"))

        readFinalXML()

        Assert.Equal(2, homeTeam.Goals)
        Assert.Equal(3, awayTeam.Goals)
    End Sub

    <Fact>
    Public Sub ViewerPageDrawsKnownPlayersAndTheBall()
        Dim first As Integer = ImportTeams()
        ' inputPath becomes the prefix of the ball image's src.
        inputPath = "/sim/in"
        Dim stepPath As String = WriteTemp("0.0.xml", "<step><score><home>1</home><away>0</away></score>" &
            "<ball><id>ball</id><position><x>100</x><y>200</y></position></ball>" &
            "<hometeam><player><id>" & first & "</id><position><x>50</x><y>60</y></position></player>" &
            "<player><id>-1</id><position><x>1</x><y>1</y></position></player></hometeam>" &
            "<awayteam><player><id>" & (first + 2) & "</id><position><x>300</x><y>400</y></position></player></awayteam></step>")

        Dim page As String = New HTMLView(stepPath).Content

        Assert.Contains("<TITLE>Azuis x Vermelhos</TITLE>", page)
        ' Markers sit 10px left of and above the step position: Silva at 50,60 draws at 40,50 and
        ' Gomes at 300,400 at 290,390. Home players use playerA, away players use playerB, with
        ' the name as title and the number as text.
        Assert.Contains("<div class=""playerA"" style=""left:40px; top:50px;"" align=""center"" title=""Silva"">1</div>", page)
        Assert.Contains("<div class=""playerB"" style=""left:290px; top:390px;"" align=""center"" title=""Gomes"">10</div>", page)
        ' Only two player divs appear, so the id -1, which matches no player, is not drawn.
        Assert.Equal(2, page.Split({"<div class=""player"}, StringSplitOptions.None).Length - 1)
        ' The ball at 100,200 gets the same 10px shift, to 90,190.
        Assert.Contains("left:90px; top:190px;"" align=""center""><img src=""/sim/in/img/ball.png""", page)
    End Sub

End Class
