Imports System.IO
Imports System.Net

Public Class Form1
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Show()

        Dim outputFile As String = Environment.GetCommandLineArgs(1)

        Try
            Dim dataBuffer As Byte() = New Byte(4096) {}

            Dim cli As New WebClient
            Dim strURL As String = cli.DownloadString("http://updates.example/tool_location.php?tool=smu")
            Application.DoEvents()
            Dim hwrq As HttpWebRequest = HttpWebRequest.Create(strURL)
            Dim hrwrs As HttpWebResponse = hwrq.GetResponse
            Dim smStream As Stream = hrwrs.GetResponseStream

            If File.Exists(outputFile) Then File.Delete(outputFile)

            progress.Maximum = CType(hrwrs.GetResponseHeader("Content-Length"), Integer)

            Dim strmOutput As New FileStream(outputFile, FileMode.Create)
            Dim fileWriter As New BinaryWriter(strmOutput)

            Dim totlen As Integer = 0
            Do
                totlen = smStream.Read(dataBuffer, 0, 4096)
                progress.Value += totlen
                If totlen > 0 Then
                    fileWriter.Write(dataBuffer, 0, totlen)
                End If
                Application.DoEvents()
            Loop While totlen > 0

            fileWriter.Close()
            hrwrs.Close()

            System.Diagnostics.Process.Start(outputFile, "/nologin " & Now.Ticks)
            End
        Catch ex As Exception
            System.Diagnostics.Process.Start(outputFile, "/nologin " & Now.Ticks)
            End
        End Try
    End Sub
End Class
