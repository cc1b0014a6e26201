' Stand-in for the project's web server, which is not in the repository. A small console program
' (HttpListener on 127.0.0.1) that answers the calls the program makes through kpmslib and the
' panels: users, roles, projects, record locks, documents and search, chunked uploads, server-side
' copy and unzip, and GETs of Uploads/<name>. It keeps everything under its data folder:
' data.xml (users, roles, projects, locks, documents), projects\<pid>\ (each project's files)
' and Uploads\ (uploaded and staged files).
' Start: mono server.exe <port> <datafolder> [--user ID --password PW --role NAME [--acl 0101...]]
' A data.xml already in the folder is kept; the options add a first user and role if missing (a
' role given without --acl is the administrator's, with every right).
Imports System.IO
Imports System.IO.Compression
Imports System.Net
Imports System.Text
Imports System.Xml

Module Server
    Private szDataPath As String
    Private xmlData As XmlDocument

    Sub Main(ByVal args() As String)
        If args.Length < 2 Then
            Console.WriteLine("usage: server.exe <port> <datafolder> [--user ID --password PW --role NAME [--acl 0101...]]")
            Environment.Exit(1)
        End If
        szDataPath = Path.GetFullPath(args(1))
        Directory.CreateDirectory(Path.Combine(szDataPath, "Uploads"))
        Directory.CreateDirectory(Path.Combine(szDataPath, "projects"))
        xmlData = New XmlDocument
        If File.Exists(Path.Combine(szDataPath, "data.xml")) Then
            xmlData.Load(Path.Combine(szDataPath, "data.xml"))
        Else
            xmlData.LoadXml("<data/>")
        End If
        For Each szRoot As String In {"userRoot", "roleRoot", "summaryRoot", "lockRoot", "documentRoot"}
            If xmlData.DocumentElement.SelectSingleNode(szRoot) Is Nothing Then
                xmlData.DocumentElement.AppendChild(xmlData.CreateElement(szRoot))
            End If
        Next

        Dim opts As New Dictionary(Of String, String)
        For i As Integer = 2 To args.Length - 2 Step 2
            opts(args(i).TrimStart("-"c).ToLower) = args(i + 1)
        Next
        If opts.ContainsKey("role") AndAlso FindRow("role", "role", opts("role")) Is Nothing Then
            Dim row As XmlElement = AddRow("role")
            row.SetAttribute("role", opts("role"))
            row.SetAttribute("ACL", If(opts.ContainsKey("acl"), opts("acl"), New String("1"c, 60)))
        End If
        If opts.ContainsKey("user") AndAlso FindRow("user", "userid", opts("user")) Is Nothing Then
            Dim row As XmlElement = AddRow("user")
            row.SetAttribute("userid", opts("user"))
            row.SetAttribute("password", If(opts.ContainsKey("password"), opts("password"), ""))
            row.SetAttribute("role", If(opts.ContainsKey("role"), opts("role"), ""))
            row.SetAttribute("disable", "0")
        End If
        SaveData()

        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("Listening on http://127.0.0.1:" & args(0) & "/")
        Do
            Dim ctx As HttpListenerContext = listener.GetContext()
            Dim reply() As Byte
            Try
                reply = Answer(ctx.Request)
                ctx.Response.StatusCode = 200
            Catch ex As FileNotFoundException
                reply = Encoding.UTF8.GetBytes(ex.Message)
                ctx.Response.StatusCode = 404
            Catch ex As Exception
                ' A refusal: the text is what the program shows to the user.
                reply = Encoding.UTF8.GetBytes(ex.Message)
                ctx.Response.StatusCode = 400
            End Try
            Try
                ctx.Response.ContentType = "text/plain; charset=utf-8"
                ctx.Response.ContentLength64 = reply.Length
                ctx.Response.OutputStream.Write(reply, 0, reply.Length)
                ctx.Response.Close()
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
        Loop
    End Sub

    ''' <summary>
    ''' The first path segment names the script (case does not matter: CreateUser and CreateUSer
    ''' are one script); the query, and a posted form, hold the keys. Changes are written to
    ''' data.xml at once.
    ''' </summary>
    Private Function Answer(ByVal req As HttpListenerRequest) As Byte()
        Dim szPath As String = Uri.UnescapeDataString(req.Url.AbsolutePath).TrimStart("/"c)
        Dim szScript As String = szPath.Split("/"c)(0).ToLower
        Dim q As New Specialized.NameValueCollection(req.QueryString)
        If If(req.ContentType, "").StartsWith("application/x-www-form-urlencoded") Then q.Add(Web.HttpUtility.ParseQueryString(Encoding.UTF8.GetString(ReadBody(req))))
        Dim szReply As String

        Select Case szScript
            Case "uploads"
                Return File.ReadAllBytes(UploadPath(szPath.Substring(szScript.Length).TrimStart("/"c)))
            Case "uploadfile.asmx"
                szReply = AppendChunk(q("name"), CLng(q("offset")), ReadBody(req))
            Case "uploaddatafile"
                Dim szFolder As String = ProjectFolder(q("pid"))
                File.WriteAllBytes(Path.Combine(szFolder, Path.GetFileName(q("name"))), ReadBody(req))
                szReply = "OK"
            Case "createuser"
                szReply = UserScript(q)
            Case "role"
                szReply = RoleScript(q)
            Case "project"
                szReply = ProjectScript(q)
            Case "searchkey"
                szReply = SearchKey(q("query"))
            Case "lockrecord"
                szReply = LockRecord(q("pid"), q("table"), q("login"), q("lock"))
            Case "copyfiletofolder"
                szReply = CopyFileToFolder(CInt(q("mode")), q("name"))
            Case "uncompressfile"
                szReply = UnCompressFile(q("name"))
            Case "document"
                szReply = DocumentScript(q)
            Case Else
                Throw New FileNotFoundException("No script " & szScript)
        End Select
        SaveData()
        Return Encoding.UTF8.GetBytes(szReply)
    End Function

#Region "Users, roles, projects"
    ''' <summary>
    ''' Action 1 add, 2 update the fields sent (also log in/out with logged, lock with Disable),
    ''' 3 delete, 4 list (userid containing criteria), 6 log on (the row only when the password
    ''' fits, else an empty userRoot).
    ''' </summary>
    Private Function UserScript(ByVal q As Specialized.NameValueCollection) As String
        Dim szUser As String = q("userid")
        Dim row As XmlElement = FindRow("user", "userid", szUser)
        Select Case q("Action")
            Case "1"
                If String.IsNullOrEmpty(szUser) Then Throw New Exception("No user ID")
                If row IsNot Nothing Then Throw New Exception("User " & szUser & " already exists")
                SetFields(AddRow("user"), q, True)
            Case "2"
                If row Is Nothing Then Throw New Exception("User " & szUser & " not found")
                SetFields(row, q, True)
            Case "3"
                If row Is Nothing Then Throw New Exception("User " & szUser & " not found")
                row.ParentNode.RemoveChild(row)
            Case "4"
                Return Rows("user", "userid", q("criteria"), Nothing)
            Case "6"
                If row IsNot Nothing AndAlso row.GetAttribute("password") = q("password") Then
                    Return Rows("user", "userid", Nothing, szUser)
                End If
                Return "<userRoot/>"
            Case Else
                Throw New Exception("Unknown action " & q("Action"))
        End Select
        Return "OK"
    End Function

    ''' <summary>
    ''' Action 1 add, 2 update the ACL, 3 delete, 4 list: every role whose name holds criteria, or
    ''' only the role named by the role key when it is sent (the ACL of a role).
    ''' </summary>
    Private Function RoleScript(ByVal q As Specialized.NameValueCollection) As String
        Dim szRole As String = q("role")
        Dim row As XmlElement = FindRow("role", "role", szRole)
        Select Case q("Action")
            Case "1"
                If String.IsNullOrEmpty(szRole) Then Throw New Exception("No role name")
                If row IsNot Nothing Then Throw New Exception("Role " & szRole & " already exists")
                row = AddRow("role")
                row.SetAttribute("role", szRole)
                row.SetAttribute("ACL", q("ACL"))
            Case "2"
                If row Is Nothing Then Throw New Exception("Role " & szRole & " not found")
                row.SetAttribute("ACL", q("ACL"))
            Case "3"
                If row Is Nothing Then Throw New Exception("Role " & szRole & " not found")
                row.ParentNode.RemoveChild(row)
            Case "4"
                Return Rows("role", "role", q("criteria"), szRole)
            Case Else
                Throw New Exception("Unknown action " & q("Action"))
        End Select
        Return "OK"
    End Function

    ''' <summary>
    ''' Action 7 creates a project (its row keeps every field sent, and it gets a folder); Action 6
    ''' lists the projects whose ID holds criteria, each with the role of the login.
    ''' </summary>
    Private Function ProjectScript(ByVal q As Specialized.NameValueCollection) As String
        Dim szPid As String = q("pid")
        Select Case q("Action")
            Case "7"
                If String.IsNullOrEmpty(szPid) Then Throw New Exception("No project ID")
                If FindRow("summary", "pid", szPid) IsNot Nothing Then Throw New Exception("Project " & szPid & " already exists")
                Dim row As XmlElement = AddRow("summary")
                row.SetAttribute("pid", szPid)
                SetFields(row, q, False)
                Directory.CreateDirectory(Path.Combine(szDataPath, "projects", szPid))
                Return "OK"
            Case "6"
                Dim user As XmlElement = FindRow("user", "userid", q("login"))
                Dim xmlReply As New XmlDocument
                xmlReply.LoadXml(Rows("summary", "pid", q("criteria"), Nothing))
                For Each row As XmlElement In xmlReply.DocumentElement.ChildNodes
                    row.SetAttribute("role", If(user Is Nothing, "", user.GetAttribute("role")))
                Next
                Return xmlReply.OuterXml
            Case Else
                Throw New Exception("Unknown action " & q("Action"))
        End Select
    End Function

    ''' <summary>Copies the query keys into a row; user fields are kept in lower case (Disable).</summary>
    Private Sub SetFields(ByVal row As XmlElement, ByVal q As Specialized.NameValueCollection, ByVal blLower As Boolean)
        For Each szKey As String In q.AllKeys
            If szKey <> "Action" And szKey <> "login" And szKey <> "pid" Then
                row.SetAttribute(If(blLower, szKey.ToLower, szKey), q(szKey))
            End If
        Next
    End Sub
#End Region

#Region "Locks and documents"
    ''' <summary>
    ''' "1" takes the lock of one record kind of a project, "0" releases it. Either is refused with
    ''' "Lock" while another login holds it.
    ''' </summary>
    Private Function LockRecord(ByVal szPid As String, ByVal szTable As String, ByVal szLogin As String, ByVal szLock As String) As String
        Dim row As XmlElement = Nothing
        For Each node As XmlElement In xmlData.DocumentElement.SelectSingleNode("lockRoot").ChildNodes
            If node.GetAttribute("pid") = szPid And node.GetAttribute("table") = szTable Then row = node
        Next
        If row IsNot Nothing AndAlso row.GetAttribute("login") <> szLogin Then Throw New Exception("Lock")
        If szLock = "1" And row Is Nothing Then
            row = AddRow("lock")
            row.SetAttribute("pid", szPid)
            row.SetAttribute("table", szTable)
            row.SetAttribute("login", szLogin)
        ElseIf szLock = "0" And row IsNot Nothing Then
            row.ParentNode.RemoveChild(row)
        End If
        Return "OK"
    End Function

    ''' <summary>
    ''' Action 5 records a document of a project and answers its new ID; Action 4 lists the
    ''' project's documents, of the category when one is sent.
    ''' </summary>
    Private Function DocumentScript(ByVal q As Specialized.NameValueCollection) As String
        If q("Action") = "4" Then
            Dim xmlReply As New XmlDocument
            xmlReply.LoadXml(Rows("document", "pid", Nothing, q("pid")))
            For Each doc As XmlElement In xmlReply.SelectNodes("/documentRoot/documentTable").Cast(Of XmlElement).ToList()
                If Not String.IsNullOrEmpty(q("category")) AndAlso doc.GetAttribute("category") <> q("category") Then doc.ParentNode.RemoveChild(doc)
            Next
            Return xmlReply.OuterXml
        End If
        If q("Action") <> "5" Then Throw New Exception("Unknown action " & q("Action"))
        If FindRow("summary", "pid", q("pid")) Is Nothing Then Throw New Exception("Project " & q("pid") & " not found")
        Dim nID As Integer = xmlData.DocumentElement.SelectSingleNode("documentRoot").ChildNodes.Count + 1
        While FindRow("document", "documentid", CStr(nID)) IsNot Nothing
            nID += 1
        End While
        Dim row As XmlElement = AddRow("document")
        row.SetAttribute("documentid", CStr(nID))
        row.SetAttribute("pid", q("pid"))
        row.SetAttribute("login", q("login"))
        row.SetAttribute("created", DateTime.Now.ToString("yyyy-MM-dd HH:mm"))
        SetFields(row, q, True)
        Return CStr(nID)
    End Function

    ''' <summary>
    ''' Finds the documents whose name, category, key words or file name hold any word of the
    ''' query (case ignored); path is project\file name, plaintext the key words.
    ''' </summary>
    Private Function SearchKey(ByVal szQuery As String) As String
        Dim xmlReply As New XmlDocument
        xmlReply.LoadXml("<searchResultRoot/>")
        Dim szWords() As String = If(szQuery, "").ToLower.Split(New Char() {" "c, ","c, ";"c}, StringSplitOptions.RemoveEmptyEntries)
        For Each doc As XmlElement In xmlData.DocumentElement.SelectSingleNode("documentRoot").ChildNodes
            Dim szText As String = (doc.GetAttribute("name") & " " & doc.GetAttribute("category") & " " & doc.GetAttribute("keywords") & " " & doc.GetAttribute("filename")).ToLower
            If szWords.Any(Function(w) szText.Contains(w)) Then
                Dim row As XmlElement = xmlReply.CreateElement("searchResultTable")
                row.SetAttribute("path", doc.GetAttribute("pid") & "\" & doc.GetAttribute("filename"))
                row.SetAttribute("plaintext", doc.GetAttribute("keywords"))
                xmlReply.DocumentElement.AppendChild(row)
            End If
        Next
        Return xmlReply.OuterXml
    End Function
#End Region

#Region "Files"
    ''' <summary>
    ''' A chunk of UploadFile.asmx: offset 0 starts Uploads\name afresh, any other offset must be
    ''' the size received so far. Answers the new size.
    ''' </summary>
    Private Function AppendChunk(ByVal szName As String, ByVal nOffset As Long, ByVal data() As Byte) As String
        Dim szFile As String = Path.Combine(szDataPath, "Uploads", Path.GetFileName(szName))
        If nOffset > 0 AndAlso (Not File.Exists(szFile) OrElse New FileInfo(szFile).Length <> nOffset) Then
            Throw New Exception("Chunk of " & szName & " out of order")
        End If
        Using fs As New FileStream(szFile, If(nOffset = 0, FileMode.Create, FileMode.Append))
            fs.Write(data, 0, data.Length)
            Return CStr(fs.Length)
        End Using
    End Function

    ''' <summary>
    ''' 2 moves Uploads\name into its project's folder; 4 stages a project file under Uploads with a
    ''' new name and answers it; 5 removes a staged file. The project is the one whose ID and "_"
    ''' begin the name.
    ''' </summary>
    Private Function CopyFileToFolder(ByVal nMode As Integer, ByVal szName As String) As String
        Select Case nMode
            Case 2
                Dim szTarget As String = Path.Combine(ProjectFolder(ProjectOf(szName)), Path.GetFileName(szName))
                File.Copy(UploadPath(szName), szTarget, True)
                File.Delete(UploadPath(szName))
                Return "OK"
            Case 4
                Dim szSource As String = Path.Combine(ProjectFolder(ProjectOf(szName)), Path.GetFileName(szName))
                If Not File.Exists(szSource) Then Throw New Exception(szName & " is not on the server")
                Dim szStaged As String = Guid.NewGuid().ToString("N") & "_" & Path.GetFileName(szName)
                File.Copy(szSource, Path.Combine(szDataPath, "Uploads", szStaged))
                Return szStaged
            Case 5
                File.Delete(UploadPath(szName))
                Return "OK"
            Case Else
                Throw New Exception("Unknown mode " & nMode)
        End Select
    End Function

    ''' <summary>
    ''' Unpacks Uploads\zip into Uploads and removes the zip. An entry packed into a zip named
    ''' "&lt;pid&gt;_&lt;entry&gt;.zip" takes the zip's name less ".zip", the name the document index copies.
    ''' </summary>
    Private Function UnCompressFile(ByVal szZip As String) As String
        Dim szZipPath As String = UploadPath(szZip)
        Using zip As ZipArchive = ZipFile.OpenRead(szZipPath)
            For Each entry As ZipArchiveEntry In zip.Entries
                If entry.Name <> "" Then
                    Dim szName As String = entry.Name
                    If szZip.EndsWith("_" & szName & ".zip", StringComparison.OrdinalIgnoreCase) Then
                        szName = szZip.Substring(0, szZip.Length - 4)
                    End If
                    entry.ExtractToFile(Path.Combine(szDataPath, "Uploads", szName), True)
                End If
            Next
        End Using
        File.Delete(szZipPath)
        Return "OK"
    End Function

    Private Function UploadPath(ByVal szName As String) As String
        Dim szFile As String = Path.Combine(szDataPath, "Uploads", Path.GetFileName(szName))
        If Not File.Exists(szFile) Then Throw New FileNotFoundException(szName & " is not in Uploads")
        Return szFile
    End Function

    Private Function ProjectFolder(ByVal szPid As String) As String
        If FindRow("summary", "pid", szPid) Is Nothing Then Throw New Exception("Project " & szPid & " not found")
        Dim szFolder As String = Path.Combine(szDataPath, "projects", szPid)
        Directory.CreateDirectory(szFolder)
        Return szFolder
    End Function

    ''' <summary>The longest project ID that, with "_", begins the file name.</summary>
    Private Function ProjectOf(ByVal szName As String) As String
        Dim szPid As String = ""
        For Each row As XmlElement In xmlData.DocumentElement.SelectSingleNode("summaryRoot").ChildNodes
            Dim szID As String = row.GetAttribute("pid")
            If szName.StartsWith(szID & "_") And szID.Length > szPid.Length Then szPid = szID
        Next
        If szPid = "" Then Throw New Exception("No project for " & szName)
        Return szPid
    End Function

    Private Function ReadBody(ByVal req As HttpListenerRequest) As Byte()
        Using ms As New MemoryStream
            req.InputStream.CopyTo(ms)
            Return ms.ToArray()
        End Using
    End Function
#End Region

#Region "data.xml"
    ''' <summary>Rows are kept as &lt;kindTable&gt; elements under &lt;kindRoot&gt;, the shape the program reads.</summary>
    Private Function AddRow(ByVal szKind As String) As XmlElement
        Return CType(xmlData.DocumentElement.SelectSingleNode(szKind & "Root").AppendChild(xmlData.CreateElement(szKind & "Table")), XmlElement)
    End Function

    Private Function FindRow(ByVal szKind As String, ByVal szKey As String, ByVal szValue As String) As XmlElement
        For Each row As XmlElement In xmlData.DocumentElement.SelectSingleNode(szKind & "Root").ChildNodes
            If row.GetAttribute(szKey) = szValue Then Return row
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' A reply of the rows whose key holds szCriteria, or equals szExact when that is sent.
    ''' </summary>
    Private Function Rows(ByVal szKind As String, ByVal szKey As String, ByVal szCriteria As String, ByVal szExact As String) As String
        Dim xmlReply As New XmlDocument
        xmlReply.LoadXml("<" & szKind & "Root/>")
        For Each row As XmlElement In xmlData.DocumentElement.SelectSingleNode(szKind & "Root").ChildNodes
            Dim szValue As String = row.GetAttribute(szKey)
            If (szExact Is Nothing OrElse szValue = szExact) AndAlso szValue.Contains(If(szCriteria, "")) Then
                xmlReply.DocumentElement.AppendChild(xmlReply.ImportNode(row, True))
            End If
        Next
        Return xmlReply.OuterXml
    End Function

    Private Sub SaveData()
        xmlData.Save(Path.Combine(szDataPath, "data.xml"))
    End Sub
#End Region
End Module
