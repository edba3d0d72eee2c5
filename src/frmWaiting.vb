' Sets up a match simulation from a form, then runs an external Java simulator and follows its
' progress. The buttons unlock in a fixed order: configure paths and the jar, read the initial XML
' into the team lists, wait for clients, then start. The chosen paths and both teams live in
' shared globals. Start launches `sim` with its standard output redirected, and a timer reads one
' line per tick to update goals and the progress bar and to broadcast each step's output file
' until the process ends.
Imports System.IO

Public Class frmWaiting

    ''' <summary>
    ''' The running simulator is kept between runs so it can be disposed before a restart and killed
    ''' when the form closes.
    ''' </summary>
    Private sim As Process

    Private Sub frmWaiting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lstHome.DataSource = homeTeam.getPlayerBindingSource
        lstAway.DataSource = awayTeam.getPlayerBindingSource
    End Sub

    ''' <summary>
    ''' If no run was started, `sim` is Nothing; if the process has already exited, `Kill` throws.
    ''' The empty Catch absorbs both cases.
    ''' </summary>
    Private Sub frmWaiting_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        mServer.stopListen()
        mServer.close()
        Try
            sim.Kill()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Cancelling any of the three dialogs leaves `btnRead` unchanged, but paths picked earlier in
    ''' the sequence stay stored.
    ''' </summary>
    Private Sub btnConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfig.Click
        fbdSetPaths.Description = "Selecione o caminho para envio de dados ao simulador"
        If fbdSetPaths.ShowDialog() <> DialogResult.OK Then Exit Sub
        inputPath = fbdSetPaths.SelectedPath

        fbdSetPaths.Description = "Selecione o caminho para recebimento de dados ao simulador"
        If fbdSetPaths.ShowDialog() <> DialogResult.OK Then Exit Sub
        outputPath = fbdSetPaths.SelectedPath

        ofdLoadJAR.Title = "Selecione o arquivo do simulador"
        If ofdLoadJAR.ShowDialog() <> DialogResult.OK Then Exit Sub
        jarFile = ofdLoadJAR.FileName

        btnRead.Enabled = True

    End Sub

    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
        ofdLoadXML.Title = "Selecione o arquivo de dados inicial"
        If ofdLoadXML.ShowDialog() <> DialogResult.OK Then Exit Sub
        initXMLPath = ofdLoadXML.FileName

        If Not (initXMLPath = String.Empty) Then
            readInitXML(initXMLPath)
            ' `ResetBindings(False)` makes both lists re-read their sources so the loaded players
            ' appear.
            CType(lstHome.DataSource, BindingSource).ResetBindings(False)
            CType(lstAway.DataSource, BindingSource).ResetBindings(False)

            txtHome.Text = homeTeam.Name
            txtAway.Text = awayTeam.Name
        End If

        btnWait.Enabled = True

    End Sub

    Private Sub btnWait_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWait.Click
        ' Locks configuration and reading so the paths cannot change while clients connect.
        btnConfig.Enabled = False
        btnRead.Enabled = False
        btnStart.Enabled = True

        listen()
    End Sub

    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        stopListen()

        homeTeam.Goals = 0
        awayTeam.Goals = 0
        lblHomeCount.Text = 0
        lblAwayCount.Text = 0

        ' With no clients, the whole run uses 60 and the checkbox chooses between interval modes.
        ' With clients, partial mode with 1 is used instead.
        If numClients() = 0 Then
            If chbResultOnly.Checked Then
                configMotor(mGlobal.initXMLPath, 1, 1, 60, timeout, "TOTAL_NOINTERVAL")
            Else
                configMotor(mGlobal.initXMLPath, 1, 1, 60, timeout, "TOTAL_INTERVAL")
            End If
        Else
            configMotor(mGlobal.initXMLPath, 1, 1, 1, timeout, "PARTIAL_INTERVAL")
        End If

        ' Each path is quoted and its backslashes become slashes. The pieces end in spaces, so
        ' joined they read -jar "jar" "init/" "input/" "output/".
        Dim simExe As String = "-jar """ & mGlobal.jarFile.Replace("\", "/") & """ "
        Dim simInit As String = """" & mGlobal.initXMLPath.Replace("\", "/") & "/"" "
        Dim simInput As String = """" & mGlobal.inputPath.Replace("\", "/") & "/"" "
        Dim simOutput As String = """" & mGlobal.outputPath.Replace("\", "/") & "/"""

        Try
            IO.Directory.Delete(outputPath, True)
            IO.Directory.CreateDirectory(outputPath)
        Catch ex As Exception

        End Try

        btnWait.Enabled = False
        btnStart.Enabled = False
        chbResultOnly.Enabled = False

        tmrProgress.Enabled = True

        If Not sim Is Nothing Then sim.Dispose()
        sim = New Process
        sim.StartInfo.FileName = "java"
        sim.StartInfo.Arguments = simExe & simInit & simInput & simOutput
        ' The bar value is the output number times 10, so a line of 5400 fills it.
        pbarSimulation.Maximum = 54000

        sim.StartInfo.CreateNoWindow = True
        sim.StartInfo.UseShellExecute = False
        ' Output redirection needs `UseShellExecute` off; the timer reads this stream.
        sim.StartInfo.RedirectStandardOutput = True

        sim.Start()
    End Sub

    Private Sub tmrProgress_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrProgress.Tick
        Dim r As String
        ' `ReadLine` waits for a full line and returns Nothing once the stream has ended.
        r = sim.StandardOutput.ReadLine

        If Not (r Is Nothing) Then
            If r.Contains("goal") Then
                ' Goal lines starting with "h" count for home; any other goal line counts for
                ' away.
                If r.StartsWith("h") Then
                    homeTeam.Goals += 1
                    lblHomeCount.Text = homeTeam.Goals
                Else
                    awayTeam.Goals += 1
                    lblAwayCount.Text = awayTeam.Goals
                End If
            Else
                pbarSimulation.Value = CInt(Val(r) * 10)

                Dim rr As Double = Val(r) - 1
                ' The replace keeps a dot in the file name when the culture's decimal separator is
                ' a comma.
                Dim s As String = rr.ToString("0.0").Replace(",", ".")

                broadcastFile("0006", outputPath & "\" & s & ".xml")
            End If

        End If

        ' The simulator may exit before every line it wrote has been read, so the run ends with its output.
        If r Is Nothing And sim.HasExited Then
            tmrProgress.Enabled = False

            ' Labels are refreshed afterwards, so the final totals show.
            If chbResultOnly.Checked Then readFinalXML()

            lblHomeCount.Text = homeTeam.Goals
            lblAwayCount.Text = awayTeam.Goals

            btnStart.Enabled = True

            MsgBox("Fim de simulação!")
        End If
    End Sub

    Private Sub pbarSimulation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbarSimulation.Click
        ' Clicking the progress bar opens the viewer as a modal dialog.
        frmViewer.ShowDialog()
    End Sub
End Class
