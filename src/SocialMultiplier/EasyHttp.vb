Imports System.Net
Imports System.Text
Imports System.IO

''' <summary>
''' Wraps HttpWebRequest for one-shot GET or POST calls that return the response body as text.
''' </summary>
Public Class EasyHttp

    ' ***********************************************************************
    '   Enumeration of the HTTP_METHODs
    ' ***********************************************************************
    Public Enum HTTPMethod As Short
        ''' <summary>
        ''' Member names must keep the HTTP_ prefix, because Send strips the first five characters
        ''' to build the verb: HTTP_GET gives GET and HTTP_POST gives POST.
        ''' </summary>
        HTTP_GET
        HTTP_POST
    End Enum

    ' ***********************************************************************
    '   Use to send contents over HTTP
    ' ***********************************************************************
    Public Function Send(ByVal URL As String, Optional ByVal PostData As String = "", _
        Optional ByVal Method As HTTPMethod = HTTPMethod.HTTP_GET, Optional ByVal ContentType As String = "") As Object

        Dim HttpWReq As HttpWebRequest = CType(WebRequest.Create(URL), HttpWebRequest)
        Dim Enc As New System.Text.UTF8Encoding(False)  '< this helps to make sure the
        'BOM is not emitted; some sites (e.g. Amazon's Webservice server for Mechanical Turk)
        'seem to have a problem with the BOM.

        HttpWReq.Method = Method.ToString.Substring(5)

        ' A POST with a body but no content type defaults to form encoding; ContentLength is set
        ' only when some content type is present, counted in UTF-8 bytes, so é counts as 2.
        If Method = HTTPMethod.HTTP_POST AndAlso PostData <> "" AndAlso ContentType = "" Then
            ContentType = "application/x-www-form-urlencoded"
        End If

        If ContentType <> "" Then
            HttpWReq.ContentType = ContentType
            HttpWReq.ContentLength = Enc.GetByteCount(PostData)
        End If

        ' Timeout is in milliseconds: 240000 gives four minutes.
        HttpWReq.Timeout = 240000

        'We need to count how many bytes we're sending, then send it...
        If Method = HTTPMethod.HTTP_POST Then
            Dim SWenc As System.IO.StreamWriter
            Try
                ' The body is written only for POST, and closing the writer in Finally ends the
                ' request stream before GetResponse is called.
                SWenc = New System.IO.StreamWriter(HttpWReq.GetRequestStream())
                SWenc.Write(PostData)
            Catch ex As Exception
                Throw ex
            Finally
                If SWenc IsNot Nothing Then SWenc.Close()
            End Try

        End If

        Dim Respstream As StreamReader

        Try
            Dim HttpWResp As HttpWebResponse = CType(HttpWReq.GetResponse(), HttpWebResponse)
            Respstream = New StreamReader(HttpWResp.GetResponseStream())

            Dim strContent As String = Respstream.ReadToEnd()
            ' On success the result is the body as a String, despite the Object return type.
            Return strContent
        Catch wex As WebException
            ' A WebException that carries a response becomes a plain Exception whose message is
            ' the server's error body, so callers see that page text rather than the status; one
            ' without a response (a timeout, an unreachable host) reaches the caller as it is.
            If wex.Response Is Nothing Then Throw
            Respstream = New StreamReader(wex.Response.GetResponseStream())
            Dim strContent As String = Respstream.ReadToEnd()
            Throw New Exception(strContent)
        Finally
            If Respstream IsNot Nothing Then Respstream.Close()
        End Try

    End Function

End Class
