''' <summary>
''' Loads 0.0.xml from the output folder through HTMLView and writes the resulting HTML into the
''' embedded browser when Button1 is clicked.
''' </summary>
Public Class frmViewer
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The path adds a backslash after outputPath, so outputPath should not already end with
        ' one.
        Dim view As New HTMLView(mGlobal.outputPath & "\" & "0.0.xml")
        WebBrowser1.Document.Write(view.Content)
    End Sub

    Private Sub frmViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WebBrowser1.Navigate("")

    End Sub
End Class
