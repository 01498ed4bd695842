Public Class About

    Private Sub AboutBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Set the title of the form.
        Dim ApplicationTitle As String
        ' An empty Title attribute falls back to the assembly name without its extension.
        If My.Application.Info.Title <> "" Then
            ApplicationTitle = My.Application.Info.Title
        Else
            ApplicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = String.Format("About {0}", ApplicationTitle)
        '  Initialize all of the text displayed on the About Box.
        Me.LabelProductName.Text = My.Application.Info.ProductName
        Me.LabelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
        Me.LabelCopyright.Text = My.Application.Info.Copyright
        GetComponents()
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub
    'get info about used components
    Private Sub GetComponents()
        Dim Index As Integer

        ' The components folder must exist beside the executable, or GetFiles throws.
        For Each File As String In My.Computer.FileSystem.GetFiles(IO.Path.GetDirectoryName(Application.ExecutablePath) + "\components\")
            Dim myFileVersionInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(File)
            lvInfo.Items.Add(IO.Path.GetFileName(myFileVersionInfo.FileName).ToLower)
            lvInfo.Items(Index).SubItems.Add(myFileVersionInfo.FileMajorPart & "." & myFileVersionInfo.FileMinorPart & "." & myFileVersionInfo.FileBuildPart)

            Index += 1
        Next
    End Sub

    Private Sub btnGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGraph.Click
        Form1.ShowEncoderGraph()
    End Sub

    Private Sub btnPreviewGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreviewGraph.Click
        Form1.ShowPlayerGraph()
    End Sub

End Class
