Imports SkinSoft.VisualStyler

Public Class GetLatestVersion
    ''' <summary>
    ''' This public object variable is set prior to the form being loaded by the 
    ''' getLatestVersion sub. It tells the form which version of the tool to check
    ''' for. When the tool is created it must be unique per application. If we are 
    ''' going to have many applications we must add multiple download links to the 
    ''' individual web site.
    ''' </summary>
    Private m_tool As String
    Friend Property Tool() As String
        Get
            Return m_tool
        End Get
        Set(value As String)
            m_tool = value
        End Set
    End Property
    ''' <summary>
    ''' This function will return an HTML string of the latest version of a specific tool
    ''' </summary>
    ''' <returns>3 character string representing the latest version of the tool ie "219"</returns>
    Friend Function getLatestVersion() As String
        ' Instantiate a new web client
        Dim oWebClient As New System.Net.WebClient
        ' Grab the web address of the latest version of the tool
        getLatestVersion = oWebClient.DownloadString("http://updates.example/tool_versions.php?tool=" & m_tool)

    End Function

    Private Sub GetLatestVersion_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Instantiate a new web client
        Dim oWebClient As New System.Net.WebClient

        ' Ensure the user really wants this version
        If MessageBox.Show("A new version of this tool is available for download and installation. We require all users to have the latest version to prevent support issues with old versions. Click OK to download the new version or Cancel to exit the program.", "Application Update", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.OK Then

            ' Grab the web address of the latest version of the tool
            Dim sURL As String = oWebClient.DownloadString("http://updates.example/tool_location.php?tool=" & m_tool)

            Application.DoEvents()

            ' Set up an html request object for the download
            Dim oHTTPRequest As Net.HttpWebRequest = System.Net.WebRequest.Create(sURL)
            Dim oHTTPResponse As Net.HttpWebResponse = oHTTPRequest.GetResponse
            Dim oStream As IO.Stream = oHTTPResponse.GetResponseStream

            ' Delete the previous copy of the setup
            If System.IO.File.Exists(Application.LocalUserAppDataPath & "\setup.exe") Then
                System.IO.File.Delete(Application.LocalUserAppDataPath & "\setup.exe")
            End If

            ' Set the maximum progress bar value to the file size (-1 when the server sends none)
            progress.Maximum = Math.Max(oHTTPResponse.ContentLength, 0)

            ' Create a new file locally for the download. 
            Dim oLocalFile As New System.IO.FileStream(Application.LocalUserAppDataPath & "\setup.exe", System.IO.FileMode.Create)
            Dim oBinaryWriter As New System.IO.BinaryWriter(oLocalFile)

            Dim byBuffer(4096) As Byte
            Dim iBytesRead As Int32 = 0

            ' Read the downloaded file into a buffer
            Do
                iBytesRead = oStream.Read(byBuffer, 0, 4096)
                progress.Value = Math.Min(progress.Value + iBytesRead, progress.Maximum)

                ' Write the buffer contents to the local file
                If iBytesRead > 0 Then
                    oBinaryWriter.Write(byBuffer, 0, iBytesRead)
                End If

                Application.DoEvents()

            Loop While iBytesRead > 0

            ' Clean up
            oBinaryWriter.Close()
            oHTTPResponse.Close()

            ' Start the setup file
            Process.Start(Application.LocalUserAppDataPath & "\setup.exe")

            ' End this program
            End
        Else
            ' If the user does not want to download we want to end the program
            End
        End If


    End Sub
End Class
