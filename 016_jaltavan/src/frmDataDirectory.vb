' One dialog handles three jobs, chosen by szType, which the caller sets before showing it. "Data"
' saves a data folder to the registry, "Export" zips a project folder into a .zip beside it, and
' "Import" unpacks a chosen .zip under the data folder's local or remote subfolder. Load fills
' szDataDir from the registry, Browse puts a path into the textbox, and Confirm checks that path,
' acts on it and closes. Import and Browse depend on szDataDir from Load and on szMode, which the
' caller sets to "Offline" or another value.
Imports System.IO

Public Class frmDataDirectory
    ''' <summary>
    ''' Data root read at load; the base for Import's target and Browse's starting folders.
    ''' </summary>
    Public szDataDir As String
    Public szType As String
    Public szProjectName As String
    ''' <summary>
    ''' Import overwrites this with "local" or "remote", so after Import it no longer holds the
    ''' caller's value.
    ''' </summary>
    Public szMode As String


    Private Sub frmDataDirectory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strMsg As String = ""

        ' szDataDir is assigned even on failure; only an empty strMsg counts as success and fills
        ' the textbox.
        szDataDir = RegValue(Microsoft.Win32.RegistryHive.LocalMachine, "SOFTWARE\RealProject", "DataPath", strMsg)
        If strMsg = "" Then
            txtDataDirectory.Text = szDataDir
        End If

    End Sub

    Private Sub btConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btConfirm.Click

        ' Any other szType does nothing and falls through to Close.
        Select Case szType
            Case "Data"
                Try
                    If txtDataDirectory.Text = "" Then
                        MessageBox.Show(g_res.GetString("DataDirectoryError", g_culture1))
                        Exit Sub
                    End If

                    If CheckDirectory(txtDataDirectory.Text) = True Then
                        If WriteToRegistry(Microsoft.Win32.RegistryHive.LocalMachine, "SOFTWARE\RealProject\", "DataPath", txtDataDirectory.Text) = False Then
                            MessageBox.Show(g_res.GetString("UnableToUpdateDataDirectory", g_culture1))
                            ' Exit Select still reaches Close, so the dialog shuts after this
                            ' message; only an empty path keeps it open.
                            Exit Select
                        End If
                    Else
                        MessageBox.Show(g_res.GetString("DataDirectoryError", g_culture1))
                    End If
                Catch ex As Exception
                    ' Errors in the Data branch are reported here, then the form closes; Export
                    ' and Import have no handler.
                    SendPCInfo(App.bConnected, ex.ToString)
                End Try
            Case "Export"
                Dim byteFile() As Byte
                Dim pos As Integer

                If CheckDirectory(txtDataDirectory.Text) = False Then
                    MessageBox.Show(g_res.GetString("DirectoryNotExist", g_culture1))
                    Exit Sub
                End If

                ' Takes the last path segment as the name, e.g. "C:\Data\local\Proj1" gives
                ' "Proj1". With no separator pos is -1 and the whole text is used.
                pos = txtDataDirectory.Text.LastIndexOfAny("\/".ToCharArray())
                szProjectName = txtDataDirectory.Text.Substring(pos + 1, txtDataDirectory.Text.Length - pos - 1)
                ' A folder counts as a project only if it holds <name>_summary.xml.
                If File.Exists(txtDataDirectory.Text + "\" + szProjectName + "_summary.xml") = False Then
                    MessageBox.Show(g_res.GetString("NotProjectDirectory", g_culture1))
                    Exit Sub
                End If

                Dim oCompressHelper As New Compress.CompressionHelper
                byteFile = Compress.CompressionHelper.CompressFolder(txtDataDirectory.Text)
                ' Writes e.g. "C:\Data\local\Proj1.zip"; FileMode.Create replaces an existing
                ' file.
                Dim fs As New FileStream(txtDataDirectory.Text + ".zip", FileMode.Create)
                fs.Write(byteFile, 0, byteFile.Length)
                fs.Close()

                MessageBox.Show(g_res.GetString("ExportSuccess", g_culture1) + " " + txtDataDirectory.Text + ".zip")
            Case "Import"
                Dim byteFile() As Byte
                Dim len As Integer


                If File.Exists(txtDataDirectory.Text) = False Then
                    MessageBox.Show(g_res.GetString("FileNotExist", g_culture1))
                    Exit Sub
                End If

                ' Maps the caller's mode to the subfolder name used on disk.
                If szMode = "Offline" Then
                    szMode = "local"
                Else
                    szMode = "remote"
                End If

                Dim oCompressHelper As New Compress.CompressionHelper
                Dim pos As Integer

                pos = txtDataDirectory.Text.LastIndexOfAny("\/".ToCharArray())
                szProjectName = txtDataDirectory.Text.Substring(pos + 1, txtDataDirectory.Text.Length - pos - 1)
                ' Strips the extension, e.g. "Proj1.zip" gives "Proj1". The name needs a dot,
                ' because a -1 index makes Substring throw.
                pos = szProjectName.LastIndexOf(".")
                szProjectName = szProjectName.Substring(0, pos)

                Dim fs As New FileStream(txtDataDirectory.Text, FileMode.Open)
                ' len is the last index, so a 10-byte file gives len 9 and a 10-element array read
                ' in one call.
                len = CInt(fs.Length - 1)
                ReDim byteFile(len)
                fs.Read(byteFile, 0, len + 1)
                fs.Close()

                ' Target is e.g. "D:\RP\local\Proj1" when szDataDir is "D:\RP".
                Compress.CompressionHelper.DecompressFolder(byteFile, szDataDir + "\" + szMode + "\" + szProjectName)

                MessageBox.Show(g_res.GetString("ImportSuccess", g_culture1) + " " + szDataDir + "\" + szMode + "\" + szProjectName)
        End Select

        Close()
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Close()
    End Sub

    Private Sub btBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btBrowse.Click
        Select Case szType
            Case "Data"
                Dim fbd As New FolderBrowserDialog()
                Dim result As DialogResult

                fbd.SelectedPath = szDataDir
                result = fbd.ShowDialog()
                If result = DialogResult.OK Then
                    txtDataDirectory.Text = fbd.SelectedPath
                End If
            Case "Export"
                Dim fbd As New FolderBrowserDialog()
                Dim result As DialogResult

                ' IIf applies the same Offline-to-local rule as Import, so browsing starts in the
                ' subfolder Import writes to.
                fbd.SelectedPath = szDataDir + IIf(szMode = "Offline", "\local", "\remote")
                result = fbd.ShowDialog()
                If result = DialogResult.OK Then
                    txtDataDirectory.Text = fbd.SelectedPath
                End If
            Case "Import"
                Dim fod As New OpenFileDialog
                Dim result As DialogResult

                fod.InitialDirectory = szDataDir + IIf(szMode = "Offline", "\local", "\remote")
                result = fod.ShowDialog()
                If result = DialogResult.OK Then
                    ' Import takes a file, unlike the other modes, which take a folder.
                    txtDataDirectory.Text = fod.FileName
                End If
        End Select

    End Sub

End Class
