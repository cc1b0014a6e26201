Imports System.IO
Imports System.Text
Imports System.Resources
Imports System.Globalization
Imports System.Security.Cryptography
Imports System.Text.RegularExpressions
Imports Microsoft.Win32

''' <summary>
''' The project-wide helpers: registry settings, the licence text cipher, tag strings, input
''' checks, folders and the local error report. The server calls are in kpmslib.Server.vb.
''' </summary>
Partial Public Module kpmslib

    Public g_res As ResourceManager
    Public g_resFile As String
    Public g_culture1 As CultureInfo
    Public gtxt_httpsite As String = ""
    Public gtxt_userid As String = ""
    Public gtxt_ProjectID As String = ""

    ' The passphrase that start-up decrypts HKLM\SOFTWARE\RealProject\License with, the value
    ' that a serial number is stored in.
    Private Const LicensePassPhrase As String = "realproject"

    Sub New()
        ' PDFsharp finds no fonts of its own here: PDFs are drawn with the DejaVu fonts.
        If PdfSharp.Fonts.GlobalFontSettings.FontResolver Is Nothing Then
            PdfSharp.Fonts.GlobalFontSettings.FontResolver = New PdfFontResolver
        End If
    End Sub

#Region "Registry"
    Private Function BaseKey(ByVal hive As RegistryHive) As RegistryKey
        Return RegistryKey.OpenBaseKey(hive, RegistryView.Default)
    End Function

    ''' <summary>
    ''' Reads a registry value as text. szErr is "" on success, otherwise it tells what is missing
    ''' and the result is "".
    ''' </summary>
    Public Function RegValue(ByVal hive As RegistryHive, ByVal szKey As String, ByVal szName As String, ByRef szErr As String) As String
        szErr = ""
        Try
            Using key As RegistryKey = BaseKey(hive).OpenSubKey(szKey.TrimEnd("\"c))
                If key Is Nothing Then
                    szErr = "Registry key " & szKey & " not found"
                    Return ""
                End If
                Dim value As Object = key.GetValue(szName)
                If value Is Nothing Then
                    szErr = "Registry value " & szKey & "\" & szName & " not found"
                    Return ""
                End If
                Return value.ToString()
            End Using
        Catch ex As Exception
            szErr = ex.Message
            Return ""
        End Try
    End Function

    Public Function WriteToRegistry(ByVal hive As RegistryHive, ByVal szKey As String, ByVal szName As String, ByVal szValue As String) As Boolean
        Try
            Using key As RegistryKey = BaseKey(hive).CreateSubKey(szKey.TrimEnd("\"c))
                key.SetValue(szName, szValue)
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "Licence text cipher"
    ' AES keyed by the passphrase. bBase64 picks Base64 text (True) or hex; nKeyWords is the key
    ' length in 64-bit words (2, 3 or 4: AES-128, -192 or -256). The text holds salt, IV and
    ' cipher text.
    Private Function CreateCipher(ByVal szPassPhrase As String, ByVal salt() As Byte, ByVal nKeyWords As Integer) As Aes
        Dim derive As New Rfc2898DeriveBytes(szPassPhrase, salt, 1000)
        Dim cipher As Aes = Aes.Create()
        cipher.Key = derive.GetBytes(Math.Min(Math.Max(nKeyWords, 2), 4) * 8)
        Return cipher
    End Function

    Public Function EncryptText(ByVal szPassPhrase As String, ByVal szText As String, ByVal bBase64 As Boolean, ByVal nKeyWords As Integer) As String
        Dim salt(7) As Byte
        Using rng As New RNGCryptoServiceProvider
            rng.GetBytes(salt)
        End Using
        Using cipher As Aes = CreateCipher(szPassPhrase, salt, nKeyWords)
            cipher.GenerateIV()
            Dim plain() As Byte = Encoding.UTF8.GetBytes(szText)
            Dim body() As Byte = cipher.CreateEncryptor().TransformFinalBlock(plain, 0, plain.Length)
            Dim data(salt.Length + cipher.IV.Length + body.Length - 1) As Byte
            salt.CopyTo(data, 0)
            cipher.IV.CopyTo(data, salt.Length)
            body.CopyTo(data, salt.Length + cipher.IV.Length)
            If bBase64 Then
                Return Convert.ToBase64String(data)
            End If
            Return BitConverter.ToString(data).Replace("-", "")
        End Using
    End Function

    ''' <summary>
    ''' The reverse of EncryptText. Text that was not made by EncryptText with the same
    ''' passphrase and arguments throws.
    ''' </summary>
    Public Function DecryptText(ByVal szPassPhrase As String, ByVal szText As String, ByVal bBase64 As Boolean, ByVal nKeyWords As Integer) As String
        Dim data() As Byte
        If bBase64 Then
            data = Convert.FromBase64String(szText)
        Else
            ReDim data(szText.Length \ 2 - 1)
            For i As Integer = 0 To data.Length - 1
                data(i) = Convert.ToByte(szText.Substring(i * 2, 2), 16)
            Next
        End If
        If data.Length < 40 Then
            Throw New CryptographicException("The text is not an encrypted text")
        End If
        Dim salt(7) As Byte, iv(15) As Byte
        Array.Copy(data, 0, salt, 0, 8)
        Array.Copy(data, 8, iv, 0, 16)
        Using cipher As Aes = CreateCipher(szPassPhrase, salt, nKeyWords)
            cipher.IV = iv
            Dim plain() As Byte = cipher.CreateDecryptor().TransformFinalBlock(data, 24, data.Length - 24)
            Return Encoding.UTF8.GetString(plain)
        End Using
    End Function
#End Region

#Region "Tag strings"
    ''' <summary>
    ''' Builds a tag string such as &lt;R&gt;N&lt;/R&gt; or [cost]12[/cost] with the delimiters passed.
    ''' </summary>
    Public Function GenXMLString(ByVal szTag As String, ByVal szValue As String, ByVal szOpen As String, ByVal szClose As String) As String
        Return szOpen & szTag & szClose & szValue & szOpen & "/" & szTag & szClose
    End Function

    ''' <summary>
    ''' The value between the first opening and closing tag of szTag in szSource, or "" when the
    ''' source or the tag is missing.
    ''' </summary>
    Public Function RetrieveXMLString(ByVal szTag As String, ByVal szSource As String, ByVal szOpen As String, ByVal szClose As String) As String
        If String.IsNullOrEmpty(szSource) Then Return ""
        Dim szStart As String = szOpen & szTag & szClose
        Dim nStart As Integer = szSource.IndexOf(szStart, StringComparison.Ordinal)
        If nStart < 0 Then Return ""
        nStart += szStart.Length
        Dim nEnd As Integer = szSource.IndexOf(szOpen & "/" & szTag & szClose, nStart, StringComparison.Ordinal)
        If nEnd < 0 Then Return ""
        Return szSource.Substring(nStart, nEnd - nStart)
    End Function

    ''' <summary>
    ''' The value of field="..." (with the delimiters passed) in a string such as
    ''' userid="ann" email="ann@example.com", or "" when the field is missing.
    ''' </summary>
    Public Function RetrieveValueFromString(ByVal szField As String, ByVal szSource As String, ByVal szOpen As String, ByVal szClose As String) As String
        If String.IsNullOrEmpty(szSource) Then Return ""
        Dim m As Match = Regex.Match(szSource, "(?<![\w])" & Regex.Escape(szField & "=" & szOpen) & "(.*?)" & Regex.Escape(szClose), RegexOptions.Singleline)
        If Not m.Success Then Return ""
        Return m.Groups(1).Value
    End Function
#End Region

#Region "Checks"
    Public Function IsValidEmailAddress(ByVal szEmail As String) As Boolean
        Return szEmail IsNot Nothing AndAlso Regex.IsMatch(szEmail.Trim(), "^[^@\s""<>\[\]]+@[^@\s""<>\[\]]+\.[^@\s""<>\[\]]+$")
    End Function

    ''' <summary>
    ''' A user name is not blank and holds none of the characters that delimit the tag and field
    ''' strings it is kept in.
    ''' </summary>
    Public Function IsValidUserName(ByVal szName As String) As Boolean
        Return szName IsNot Nothing AndAlso szName.Trim() <> "" AndAlso Not Regex.IsMatch(szName, "[\[\]<>""&\p{C}]")
    End Function

    ''' <summary>
    ''' True when the text holds no [ or ], the delimiters of the tag strings it is kept in.
    ''' </summary>
    Public Function SpecialChars(ByVal szText As String) As Boolean
        Return szText Is Nothing OrElse szText.IndexOfAny({"["c, "]"c}) < 0
    End Function

    Private Function LicenseTag(ByVal szSerial As String, ByVal szTag As String) As String
        Try
            Return RetrieveXMLString(szTag, DecryptText(LicensePassPhrase, szSerial.Trim(), True, 4), "<", ">")
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' True for a registered licence (R is Y) issued to szEmail.
    ''' </summary>
    Public Function IsValidSerialNumber(ByVal szSerial As String, ByVal szEmail As String) As Boolean
        If szSerial Is Nothing OrElse szEmail Is Nothing Then Return False
        Return LicenseTag(szSerial, "R") = "Y" AndAlso String.Equals(LicenseTag(szSerial, "email").Trim(), szEmail.Trim(), StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' True for a trial licence (R is N).
    ''' </summary>
    Public Function IsValidTempSerialNumber(ByVal szSerial As String) As Boolean
        If szSerial Is Nothing Then Return False
        Return LicenseTag(szSerial, "R") = "N"
    End Function
#End Region

#Region "Folders"
    Public Function CheckDirectory(ByVal szPath As String) As Boolean
        Return Not String.IsNullOrEmpty(szPath) AndAlso Directory.Exists(szPath)
    End Function

    Public Function CreateDirectory(ByVal szPath As String) As Boolean
        Try
            Directory.CreateDirectory(szPath)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "Error report"
    ''' <summary>
    ''' Keeps an error report with the PC's details in PCInfo.log under the local application
    ''' data folder. Nothing is sent anywhere, and a failure to write is ignored.
    ''' </summary>
    Public Sub SendPCInfo(ByVal bConnected As Boolean, ByVal szInfo As String)
        Try
            Dim szFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "jaltavan")
            Directory.CreateDirectory(szFolder)
            Dim report As New StringBuilder
            report.AppendLine("Date: " & DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
            report.AppendLine("Machine: " & Environment.MachineName & ", " & Environment.OSVersion.ToString() & ", CLR " & Environment.Version.ToString())
            report.AppendLine("User: " & gtxt_userid & ", project: " & gtxt_ProjectID & ", connected: " & bConnected.ToString())
            report.AppendLine(szInfo)
            report.AppendLine()
            File.AppendAllText(Path.Combine(szFolder, "PCInfo.log"), report.ToString())
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Module

''' <summary>
''' The same error report under the name part 012 calls it by.
''' </summary>
Public NotInheritable Class jaltavanLib
    Public Shared Sub SendPCInfo(ByVal bConnected As Boolean, ByVal szInfo As String)
        kpmslib.SendPCInfo(bConnected, szInfo)
    End Sub
End Class
