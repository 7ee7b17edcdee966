Imports System.IO
Imports System.Net

''' <summary>
''' Downloads an update on the UI thread while a progress bar shows how far it has got, then starts
''' the result and ends the program. An update service is asked for the download URL, and the
''' response body is streamed into a side file. That file is then swapped in for the target path
''' named by the first command-line argument. The same launch also runs on any failure.
''' </summary>
Public Class Form1
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Showing the form before the blocking download makes it, and the progress bar, visible
        ' during Load.
        Me.Show()

        ' Argument 0 is the program itself, so without a target path there is nothing to do.
        If Environment.GetCommandLineArgs.Length < 2 Then End
        Dim outputFile As String = Environment.GetCommandLineArgs(1)

        Try
            Dim dataBuffer As Byte() = New Byte(4096) {}

            Dim client As New WebClient
            Dim strURL As String = client.DownloadString("http://updates.example/tool_location.php?tool=smu")
            Application.DoEvents()
            Dim request As HttpWebRequest = HttpWebRequest.Create(strURL)
            Dim response As HttpWebResponse = request.GetResponse
            Dim smStream As Stream = response.GetResponseStream

            ' -1 when the server sends no length
            progress.Maximum = Math.Max(response.ContentLength, 0)

            ' The download goes to a file beside the program, which replaces it only once complete
            Dim strmOutput As New FileStream(outputFile & ".download", FileMode.Create)
            Dim fileWriter As New BinaryWriter(strmOutput)

            Dim bytesRead As Integer = 0
            Do
                bytesRead = smStream.Read(dataBuffer, 0, 4096)
                ' The clamp keeps Value within range, so with an unknown length (Maximum 0) the
                ' bar stays at 0.
                progress.Value = Math.Min(progress.Value + bytesRead, progress.Maximum)
                If bytesRead > 0 Then
                    fileWriter.Write(dataBuffer, 0, bytesRead)
                End If
                ' Pumping messages keeps the form painting while the UI thread is busy.
                Application.DoEvents()
            Loop While bytesRead > 0

            fileWriter.Close()
            response.Close()
            ' File.Move fails when the destination already exists, so the old file is removed
            ' first.
            If File.Exists(outputFile) Then File.Delete(outputFile)
            File.Move(outputFile & ".download", outputFile)

            System.Diagnostics.Process.Start(outputFile, "/nologin " & Now.Ticks)
            End
        Catch ex As Exception
            ' If a step failed before the move, the existing file at the target path is the one
            ' launched.
            System.Diagnostics.Process.Start(outputFile, "/nologin " & Now.Ticks)
            End
        End Try
    End Sub
End Class
