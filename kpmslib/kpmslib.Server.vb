Imports System.Collections.Specialized
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml

''' <summary>
''' The calls to the project's web server (stubs/server stands in for it). A script is reached at
''' the site URL followed by its name (http://host:port/CreateUser), with the WebClient's
''' QueryString as its keys. A refusal comes back as an HTTP error whose body is the text to show.
''' </summary>
Partial Module kpmslib

    ''' <summary>
    ''' Fetches szURL, or with bPost sends the keys to it as a form in the request body. True:
    ''' szReply is the body. False: szReply is the server's refusal or the error that stopped the call.
    ''' </summary>
    Public Function CallPHPURL(ByVal w As WebClient, ByVal szURL As String, ByRef szReply As String, Optional ByVal bPost As Boolean = False) As Boolean
        ' The keys are escaped here (WebClient may add them as they are) and put back afterwards.
        Dim q As New NameValueCollection(w.QueryString)
        w.QueryString.Clear()
        Try
            w.Encoding = Encoding.UTF8
            szReply = If(bPost, Encoding.UTF8.GetString(w.UploadValues(szURL, q)), w.DownloadString(WithQuery(szURL, q)))
            Return True
        Catch ex As Exception
            szReply = ErrorText(ex)
            Return False
        Finally
            w.QueryString.Add(q)
        End Try
    End Function

    Public Function CallPHP(ByVal w As WebClient, ByVal szSite As String, ByVal szScript As String, ByRef szReply As String) As Boolean
        Return CallPHPURL(w, szSite & szScript, szReply)
    End Function

    ''' <summary>
    ''' Calls a script of the project's server with the keys in w.QueryString, posted in the
    ''' request body so that no password or key stands in the URL.
    ''' </summary>
    Public Function FireHTTP(ByVal w As WebClient, ByVal szSite As String, ByVal szScript As String, ByRef szReply As String) As Boolean
        Return CallPHPURL(w, szSite & szScript, szReply, True)
    End Function

    ''' <summary>
    ''' True when the host answers at all, even with an HTTP error.
    ''' </summary>
    Public Function IsConnectionAvailable(ByVal szURL As String) As Boolean
        Try
            Dim req As WebRequest = WebRequest.Create(szURL)
            req.Timeout = 5000
            req.GetResponse().Close()
            Return True
        Catch ex As WebException
            Return ex.Response IsNot Nothing
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' szLock "1" takes the lock of one record kind (ctl, sow, wbs, document ...) of a project for
    ''' the logged-in user, "0" releases it. False with szMsg "Lock" when another user holds it.
    ''' </summary>
    Public Function LockRecord(ByVal szTable As String, ByVal szLock As String, ByVal szSite As String, ByVal szProjectID As String, ByRef szMsg As String) As Boolean
        Dim w As New WebClient
        w.QueryString.Add("pid", szProjectID)
        w.QueryString.Add("login", gtxt_userid)
        w.QueryString.Add("table", szTable)
        w.QueryString.Add("lock", szLock)
        Return FireHTTP(w, szSite, "LockRecord", szMsg)
    End Function

    ''' <summary>
    ''' Sends a local file straight into the project's folder on the server.
    ''' </summary>
    Public Function UploadDataFile(ByVal szSite As String, ByVal szProjectID As String, ByVal szPath As String, ByRef szMsg As String) As Boolean
        Try
            Dim q As New NameValueCollection
            q.Add("pid", szProjectID)
            q.Add("login", gtxt_userid)
            q.Add("name", FileNameOf(szPath))
            szMsg = Encoding.UTF8.GetString(New WebClient().UploadData(WithQuery(szSite & "UploadDataFile", q), File.ReadAllBytes(szPath)))
            Return True
        Catch ex As Exception
            szMsg = ErrorText(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' nMode 2: moves the uploaded Uploads/szName into its project's folder. 4: stages the project
    ''' file szName under Uploads/ and returns the staged name in szOut. 5: removes the staged
    ''' file szName. The project is the one whose ID and "_" begin the name.
    ''' </summary>
    Public Function CopyFileToFolder(ByVal szSite As String, ByVal nMode As Integer, ByVal szName As String, ByRef szOut As String) As Boolean
        Dim w As New WebClient
        w.QueryString.Add("mode", CStr(nMode))
        w.QueryString.Add("name", szName)
        Return FireHTTP(w, szSite, "CopyFileToFolder", szOut)
    End Function

    ''' <summary>
    ''' Unpacks the uploaded Uploads/szZip on the server, into Uploads/.
    ''' </summary>
    Public Function UnCompressFile(ByVal szSite As String, ByVal szZip As String, ByRef szMsg As String) As Boolean
        Dim w As New WebClient
        w.QueryString.Add("name", szZip)
        Return FireHTTP(w, szSite, "UnCompressFile", szMsg)
    End Function

    ''' <summary>
    ''' Records a document of the project (nAction is the server's action, 5 to create); szDocID
    ''' gets its new ID, or the refusal.
    ''' </summary>
    Public Function CreateDocument(ByVal szProjectID As String, ByVal szLogin As String, ByVal szSite As String, ByVal nAction As Integer, ByVal szName As String, ByVal szCategory As String, ByVal szKeywords As String, ByVal szFileName As String, ByVal szSharedAccess As String, ByRef szDocID As String) As Boolean
        Dim w As New WebClient
        w.QueryString.Add("Action", CStr(nAction))
        w.QueryString.Add("pid", szProjectID)
        w.QueryString.Add("login", szLogin)
        w.QueryString.Add("name", szName)
        w.QueryString.Add("category", szCategory)
        w.QueryString.Add("keywords", szKeywords)
        w.QueryString.Add("filename", szFileName)
        w.QueryString.Add("shared", szSharedAccess)
        Return FireHTTP(w, szSite, "Document", szDocID)
    End Function

    ''' <summary>
    ''' The attributes of a reply row as field="value" pairs, the form the pick dialogs return.
    ''' </summary>
    Friend Function RowString(ByVal row As XmlNode) As String
        Dim sb As New StringBuilder
        For Each attr As XmlAttribute In row.Attributes
            sb.Append(attr.Name & "=""" & attr.Value & """ ")
        Next
        Return sb.ToString().TrimEnd()
    End Function

    ''' <summary>szURL with the keys of q, each escaped.</summary>
    Friend Function WithQuery(ByVal szURL As String, ByVal q As NameValueCollection) As String
        Dim szSep As String = If(szURL.Contains("?"), "&", "?")
        For Each szKey As String In q.AllKeys
            szURL &= szSep & Uri.EscapeDataString(szKey) & "=" & Uri.EscapeDataString(If(q(szKey), ""))
            szSep = "&"
        Next
        Return szURL
    End Function

    ''' <summary>The part after the last \ or /, whichever system wrote the path.</summary>
    Friend Function FileNameOf(ByVal szPath As String) As String
        Return szPath.Substring(szPath.LastIndexOfAny({"\"c, "/"c}) + 1)
    End Function

    Private Function ErrorText(ByVal ex As Exception) As String
        Dim wex As WebException = TryCast(ex, WebException)
        If wex IsNot Nothing AndAlso wex.Response IsNot Nothing Then
            Using sr As New StreamReader(wex.Response.GetResponseStream(), Encoding.UTF8)
                Dim szBody As String = sr.ReadToEnd()
                If szBody <> "" Then Return szBody
            End Using
        End If
        Return ex.Message
    End Function

End Module
