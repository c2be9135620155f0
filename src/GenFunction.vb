Imports System.Configuration
Imports System.IO
Imports System.Net
Imports System.Web
Imports System.Web.UI

''' <summary>
''' Helpers shared by the pages: client script registration, the error log, the session check and
''' FTP uploads.
''' </summary>
Public Class GenFunction

    ''' <summary>
    ''' Registers a script to run in the browser once the (partial) postback has rendered. With
    ''' bStartup False it is registered as a client script block, ahead of the form's controls.
    ''' </summary>
    Public Sub RunScript(ByVal oPage As Page, ByVal sScript As String, Optional ByVal bStartup As Boolean = True)
        Dim sKey As String = Guid.NewGuid().ToString()
        If bStartup Then
            ScriptManager.RegisterStartupScript(oPage, oPage.GetType(), sKey, sScript, True)
        Else
            ScriptManager.RegisterClientScriptBlock(oPage, oPage.GetType(), sKey, sScript, True)
        End If
    End Sub

    ''' <summary>
    ''' Appends the message, the exception and the optional user and module to the log file named
    ''' by the LogFile setting (default Logs/ErrorLog.txt under the application folder).
    ''' </summary>
    Public Sub AddToLogFile(ByVal sMessage As String, ByVal ex As Exception, ByVal sUser As String, ByVal sModule As String)
        Dim sFile As String = ConfigurationManager.AppSettings("LogFile")
        If String.IsNullOrEmpty(sFile) Then sFile = Path.Combine("Logs", "ErrorLog.txt")
        sFile = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, sFile)
        Directory.CreateDirectory(Path.GetDirectoryName(sFile))
        Dim sLine As String = Date.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & sMessage
        If sUser <> "" Then sLine &= " User: " & sUser
        If sModule <> "" Then sLine &= " Module: " & sModule
        If Not IsNothing(ex) Then sLine &= vbCrLf & ex.ToString()
        SyncLock GetType(GenFunction)
            File.AppendAllText(sFile, sLine & vbCrLf)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Sends a request whose session has no signed-in user to the sign-in page, which returns to
    ''' the requested address afterwards.
    ''' </summary>
    Public Sub CheckSession()
        Dim oContext As HttpContext = HttpContext.Current
        If oContext.Session Is Nothing OrElse CStr(oContext.Session("UserCode")) & "" = "" Then
            Dim sLogin As String = ConfigurationManager.AppSettings("LoginPage")
            oContext.Response.Redirect(VirtualPathUtility.ToAbsolute(sLogin) & "?ReturnUrl=" & HttpUtility.UrlEncode(oContext.Request.RawUrl), True)
        End If
    End Sub

    ''' <summary>
    ''' Uploads the bytes to the FTP address; False when the server refuses the upload.
    ''' </summary>
    Public Function FtpUploadFile(ByVal bFile As Byte(), ByVal sFtpUrl As String, ByVal sUserName As String, ByVal sPassword As String) As Boolean
        Try
            Dim oRequest As FtpWebRequest = DirectCast(WebRequest.Create(sFtpUrl), FtpWebRequest)
            oRequest.Method = WebRequestMethods.Ftp.UploadFile
            oRequest.Credentials = New NetworkCredential(sUserName, sPassword)
            oRequest.UsePassive = True
            oRequest.UseBinary = True
            oRequest.KeepAlive = False
            oRequest.ContentLength = bFile.Length
            Using oStream As Stream = oRequest.GetRequestStream()
                oStream.Write(bFile, 0, bFile.Length)
            End Using
            oRequest.GetResponse().Close()
            Return True
        Catch ex As WebException
            AddToLogFile("Method : FtpUploadFile , Exception: " & ex.Message & " Url : " & sFtpUrl, ex, "", "")
            Return False
        End Try
    End Function

End Class
