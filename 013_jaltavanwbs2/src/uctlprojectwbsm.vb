' Edits a work breakdown structure drawn in wbscontrol, with a side panel of task fields for the
' selected shape. Each shape's Text carries its task number in braces, and its Note carries the
' task fields built with kpmslib.GenXMLString using "[" and "]". Adding a child numbers the new
' shape from its parent's braced number, selecting a shape loads its Note into the panel, and Add
' writes the panel back into the selected shape; after each edit the whole tree is written to a
' fresh temporary file. SaveData writes the project's WBS file and, online, locks the record and
' starts a chunked upload that Timer1 watches until it ends. The caller sets szProjectID,
' szDocPath, szCurrentMode, szHttpPath, res and culture1 before init, because init and the message
' boxes read them.
Imports Balloon.NET
Imports System.Data
Imports System.Globalization
Imports System.Drawing.Drawing2D
Imports System.Resources
Imports System.Threading
Imports System.Drawing.Printing
Imports System.Xml
Public Class uctlprojectwbsm
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Returned by Transform and multiplied into the Graphics of every wbscontrol Paint; the setter
    ''' stores nothing, so changes made to the returned Matrix object are what take effect on the
    ''' next paint.
    ''' </summary>
    Dim _transform As Drawing2D.Matrix = New Drawing2D.Matrix
    ''' <summary>
    ''' Passed to kpmslib.SendPCInfo with each caught exception and handed on to frmPERTEntry.
    ''' </summary>
    Public bConnected As Boolean
    Public szProjectID As String
    Public szProjectName As String
    Public szDocPath As String
    Public szLoginID As String
    ''' <summary>
    ''' Only "Offline" and "Online" are compared; any value other than "Offline" takes the online
    ''' path in init and SaveData, while btUserList is enabled only for exactly "Online".
    ''' </summary>
    Public szCurrentMode As String
    ''' <summary>
    ''' Base address of the server; "UploadFile.asmx" and "Uploads/" are appended directly, so it
    ''' must already end with a separator.
    ''' </summary>
    Public szHttpPath As String
    Public culture1 As CultureInfo
    Public res As ResourceManager
    Public resFile As String
    ''' <summary>
    ''' Only index 3 is read: "1" lets an online save create the WBS file when no local copy exists
    ''' yet.
    ''' </summary>
    Public szAccessRights(4) As String
    ''' <summary>
    ''' In offline mode init reloads or recreates the diagram only when this is True; when False the
    ''' diagram already shown is kept.
    ''' </summary>
    Public blRefresh As Boolean
    ''' <summary>
    ''' GetPerson reads indices 1 to nPerson, so index 0 is never shown.
    ''' </summary>
    Public szPerson() As String
    Public nPerson As Integer
    ''' <summary>
    ''' Path of the latest tree snapshot; every SaveTmpFile replaces it with a new name, and init
    ''' clears it.
    ''' </summary>
    Public szTmpFile As String
    ''' <summary>
    ''' ws is created anew on each online save and polled by Timer1. szExtension is appended to the
    ''' project ID to name every WBS file, for example "P01_wbs.xml".
    ''' </summary>
    Private ws As jaltavan.UploadFile.BufferedUpload, szExtension As String = "_wbs.xml"
    ''' <summary>
    ''' Set True by the Retrieve toolbar button and False by New Diagram; mnuAddChild uses it to
    ''' choose how a new shape is numbered.
    ''' </summary>
    Dim blUpdate As Boolean = False
    ''' <summary>
    ''' Zoom multiplies or divides by 1.1 and stores the result in an Integer, so values are
    ''' rounded: 10 zoomed in gives 11, then 12, and 12 zoomed out gives 10.9, stored as 11.
    ''' </summary>
    Public nSize As Integer = 10    'define the original font size before click Zoom In/Out
    Public nWidth As Integer        'to save original width
    ''' <summary>
    ''' These six arrays are sized to the shape count by the PERT toolbar button and filled by
    ''' GetTaskDuration from index 1 up; index 0 stays empty.
    ''' </summary>
    Private szDuration() As String    'to save the duration of task
    Private szTaskNo() As String      'to save the task no
    Private szTask() As String      'to save the task description
    Private szPDuration() As String    'to save the prolonged duration of task
    Private szEDuration() As String    'to save the expected duration of task
    Private szODuration() As String    'to save the optimistic duration of task
    ''' <summary>
    ''' Set to the widened diagram width during print preview.
    ''' </summary>
    Dim nMaxSize As Integer = 0     'to save MaxWith of WBS tree
    Public nHeight As Integer
    ''' <summary>
    ''' Replaced with a new balloon each time displayHelp runs.
    ''' </summary>
    Private balloonHelp As Balloon.NET.BalloonHelp

    Public Shadows Property Transform() As Matrix
        Get
            Return _transform
        End Get
        Set(ByVal value As Matrix)
        End Set
    End Property
    ''' <summary>
    ''' Hooks itself to the new balloon's Disposed event, so a disposed balloon is followed by a
    ''' fresh one; displayHelp also calls it directly, so every help request gets a new balloon.
    ''' </summary>
    Public Sub RecreateBalloon(ByVal sender As Object, ByVal e As EventArgs)
        balloonHelp = New Balloon.NET.BalloonHelp
        AddHandler balloonHelp.Disposed, AddressOf Me.RecreateBalloon
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Clearing blUpdate sends later children through the first numbering branch of mnuAddChild;
    ''' the snapshot makes the empty tree the current temporary file.
    ''' </summary>
    Private Sub mnuNewDiagram_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewDiagram.Click
        wbscontrol.NewDiagram()
        wbscontrol.Root.Text = "Project - " & szProjectID
        blUpdate = False
        SaveTmpFile()
    End Sub

    Private Sub mnuCentre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCentre.Click
        wbscontrol.CenterRoot()
    End Sub
    ''' <summary>
    ''' Numbers the new child from its parent's text. The part between "{" and "}" in the parent's
    ''' text is the parent's number, and NextChildNo is appended to it. For example, adding a child
    ''' under "Task - {2}" whose children are "{2.1}" and "{2.3}" gives "{2.4}".
    ''' </summary>
    Private Sub mnuAddChild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddChild.Click
        Dim nPos1, nPos2, i As Integer
        Dim j As Integer
        Dim szparentno As String
        resetinput()  'reset input data
        wbscontrol.AddChild()
        ' AddChild places the new shape last in Shapes, so every Shapes.Item(Shapes.Count - 1) in
        ' this method is the new shape; Level is its depth below the root.
        j = wbscontrol.Shapes.Item(wbscontrol.Shapes.Count - 1).Level

        ' A child of the root has no numbered parent, so it is always numbered here, also after a
        ' Retrieve.
        If blUpdate = False Or j = 1 Then
            ' The loop runs j times and each pass rebuilds the same value: the parent's braced
            ' number plus a dot, for example "1.3." for a parent "Task - {1.3}".
            j = j - 1
            For i = 1 To j
                nPos1 = wbscontrol.Shapes.Item(wbscontrol.Shapes.Count - 1).ParentNode.Text.IndexOf("{")
                nPos2 = wbscontrol.Shapes.Item(wbscontrol.Shapes.Count - 1).ParentNode.Text.IndexOf("}")
                szparentno = wbscontrol.Shapes.Item(wbscontrol.Shapes.Count - 1).ParentNode.Text.Substring(nPos1 + 1, nPos2 - nPos1 - 1) & "."
            Next
            ' The new Text is "Task - {" & parent number & next child number & "}", so a third
            ' child under "{1.3}" with siblings "{1.3.1}" and "{1.3.2}" becomes "Task - {1.3.3}".
            If j > 0 Then   'this shape is a sub-level
                nPos1 = NextChildNo()
                wbscontrol.Shapes.Item(wbscontrol.Shapes.Count - 1).Text = "Task - " & "{" & szparentno & nPos1.ToString & "}"
                ' resetinput has just cleared the panel, so the new Note gets empty fields,
                ' TaskDescription "Task 1.3.3" and every duration "1".
                wbscontrol.Shapes.Item(wbscontrol.Shapes.Count - 1).Note = SaveTaskNo(szparentno & nPos1.ToString)
            Else            'this shape is a core task
                ' Leaving here skips both the numbering and the snapshot.
                If wbscontrol.Shapes.Item(wbscontrol.Shapes.Count - 1).IsRoot = True Then  'this shape is the root of tree
                    j = 0
                    Exit Sub
                Else
                    j = 1
                    nPos1 = wbscontrol.Shapes.Item(wbscontrol.Shapes.Count - 1).ParentNode.Text.IndexOf("{")
                    ' Taken only when the parent's text has a brace after its first character; a
                    ' brace at position 0 falls through to the plain root-child numbering below.
                    If nPos1 > 0 Then
                        nPos2 = wbscontrol.Shapes.Item(wbscontrol.Shapes.Count - 1).ParentNode.Text.IndexOf("}")
                        szparentno = wbscontrol.Shapes.Item(wbscontrol.Shapes.Count - 1).ParentNode.Text.Substring(nPos1 + 1, nPos2 - nPos1 - 1)

                        For i = 0 To szparentno.Length - 1
                            If szparentno.Substring(i).CompareTo(".") <> 0 Then j = j + 1
                        Next
                        If j >= 0 Then
                            nPos1 = NextChildNo()
                            szparentno = szparentno & "." & nPos1.ToString
                            wbscontrol.Shapes.Item(wbscontrol.Shapes.Count - 1).Text = "Task - " & "{" & szparentno & "}"
                            wbscontrol.Shapes.Item(wbscontrol.Shapes.Count - 1).Note = SaveTaskNo(szparentno)
                        End If
                    Else    'this shape is the child of fist level shape
                        ' A child of the root gets just NextChildNo, for example "{3}" after "{1}"
                        ' and "{2}".
                        nPos1 = NextChildNo()

                        wbscontrol.Shapes.Item(wbscontrol.Shapes.Count - 1).Text = "Task - " & "{" & nPos1.ToString & "}"
                        wbscontrol.Shapes.Item(wbscontrol.Shapes.Count - 1).Note = SaveTaskNo(nPos1.ToString)
                    End If
                End If

            End If
        Else
            ' After a file is retrieved, a deeper child is numbered from its parent's braced
            ' number. A fourth child under "{1.2}" becomes "{1.2.4}".
            If wbscontrol.Shapes.Item(wbscontrol.Shapes.Count - 1).IsRoot = True Then  'this shape is the root of tree
                j = 0
                Exit Sub
            Else
                j = 1
                nPos1 = wbscontrol.Shapes.Item(wbscontrol.Shapes.Count - 1).ParentNode.Text.IndexOf("{")
                nPos2 = wbscontrol.Shapes.Item(wbscontrol.Shapes.Count - 1).ParentNode.Text.IndexOf("}")
                ' The parent's text must contain a braced number here, because the Substring
                ' bounds come straight from the two IndexOf results.
                szparentno = wbscontrol.Shapes.Item(wbscontrol.Shapes.Count - 1).ParentNode.Text.Substring(nPos1 + 1, nPos2 - nPos1 - 1)
                For i = 0 To szparentno.Length - 1
                    If szparentno.Substring(i).CompareTo(".") <> 0 Then j = j + 1
                Next
                If j >= 0 Then
                    nPos1 = NextChildNo()
                    szparentno = szparentno & "." & nPos1.ToString
                    wbscontrol.Shapes.Item(wbscontrol.Shapes.Count - 1).Text = "Task - " & "{" & szparentno & "}"
                    wbscontrol.Shapes.Item(wbscontrol.Shapes.Count - 1).Note = SaveTaskNo(szparentno)
                End If
            End If
        End If
        ' Saves the tree with the new shape so the temporary file matches the diagram.
        SaveTmpFile()

    End Sub

    ''' <summary>
    ''' One more than the highest last part of the braced numbers among the new shape's siblings,
    ''' so a deleted sibling's number is not given again. The new shape has no braces yet.
    ''' </summary>
    Private Function NextChildNo() As Integer
        Dim nPos1, nPos2 As Integer
        Dim szno As String
        NextChildNo = 1
        ' The siblings include the new shape itself.
        For Each s As wbs.ShapeBase In wbscontrol.Shapes.Item(wbscontrol.Shapes.Count - 1).ParentNode.ChildNodes
            nPos1 = s.Text.IndexOf("{")
            nPos2 = s.Text.IndexOf("}")
            If nPos1 <> -1 Then
                szno = s.Text.Substring(nPos1 + 1, nPos2 - nPos1 - 1)
                ' The last dot-separated part is taken: "{1.2.7}" yields 7 and makes the result at
                ' least 8, while "{3}" has no dot, so LastIndexOf gives -1 and the whole "3" is
                ' used. CInt throws if that part is not a number.
                NextChildNo = Math.Max(NextChildNo, CInt(szno.Substring(szno.LastIndexOf(".") + 1)) + 1)
            End If
        Next
    End Function

    ''' <summary>
    ''' Empty Notes are filled and the tree as it is shown is written to a new szTmpFile, which the
    ''' Chart panel's Generate reads.
    ''' </summary>
    Private Sub SaveTmpFile()
        CheckNode()
        ' GetTempFileName creates a zero-byte file and returns its path; appending szExtension
        ' gives a different name ending in "_wbs.xml", and a new one is made on every call.
        szTmpFile = System.IO.Path.GetTempFileName & szExtension
        wbscontrol.SaveGraphAs(szTmpFile)
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        ' Takes a snapshot after deleting so the temporary file no longer holds the removed
        ' shapes.
        wbscontrol.Delete()
        SaveTmpFile()
    End Sub

    ''' <summary>
    ''' Keeps the right-hand task panel 315 pixels wide: a 1000-pixel-wide container gets a splitter
    ''' at 685. A container narrower than 315 is left alone, since the distance would be negative.
    ''' </summary>
    Private Sub uctlprojectwbsm_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        If Me.Width = Screen.PrimaryScreen.Bounds.Width Then
            SplitContainer1.SplitterDistance = Screen.PrimaryScreen.Bounds.Width - 315
        ElseIf SplitContainer1.Width >= 315 Then
            SplitContainer1.SplitterDistance = SplitContainer1.Width - 315
        End If
    End Sub

    Private Sub wbscontrol_OnShowProps(ByVal ent As Object) Handles wbscontrol.OnShowProps
        Dim szApproved, szCostType, szCost, szPerson, szSelected As String
        Dim nPos1, nPos2, i As Integer
        Dim blSelected As Boolean
        Try
            ' Proxy shapes are recognised by their type name and show nothing; for every other
            ' shape the panel is filled from its Note.
            If ent.GetType.ToString <> "jaltavan.wbs.Proxy" Then
                'show property for entity "ent"
                txtTaskNo.Text = kpmslib.RetrieveXMLString("TaskNo", ent.Note, "[", "]")
                dtIssuedDate.Text = kpmslib.RetrieveXMLString("IssuedDate", ent.note, "[", "]")
                szPerson = kpmslib.RetrieveXMLString("PersonAssigned", ent.note, "[", "]")

                blSelected = False
                nPos1 = 1
                nPos2 = 0
                ' Earlier selections are cleared first, so only the people named in this Note end
                ' up selected.
                For i = 0 To lbPerson.Items.Count - 1
                    lbPerson.SetSelected(i, False)
                Next
                ' PersonAssigned is a comma-separated list, the format GetTaskInfo and SaveTaskNo
                ' write. For "ann,bob" the first pass selects "ann" and keeps "bob", and the
                ' second pass selects "bob" and stops. Names missing from lbPerson are skipped.
                While nPos1 > 0
                    nPos1 = szPerson.IndexOf(",")
                    If nPos1 > 0 Then
                        szSelected = szPerson.Substring(0, nPos1)
                        For i = 0 To lbPerson.Items.Count - 1
                            If lbPerson.Items(i).ToString = szSelected Then
                                lbPerson.SetSelected(i, True)
                                Exit For
                            End If
                        Next
                        nPos2 = nPos2 + 1
                        szPerson = szPerson.Substring(nPos1 + 1, szPerson.Length - nPos1 - 1)
                    Else
                        szSelected = szPerson.Substring(0, szPerson.Length)
                        For i = 0 To lbPerson.Items.Count - 1
                            If lbPerson.Items(i).ToString = szSelected Then
                                lbPerson.SetSelected(i, True)
                                Exit While
                            End If
                        Next
                        Exit While
                    End If
                End While

                txtTaskDescription.Text = kpmslib.RetrieveXMLString("TaskDescription", ent.note, "[", "]")
                txtQuantifiedObjectives.Text = kpmslib.RetrieveXMLString("QuantifiedObjectives", ent.note, "[", "]")
                txtProductDescription.Text = kpmslib.RetrieveXMLString("ProductDescription", ent.note, "[", "]")
                txtAcceptanceCriteria.Text = kpmslib.RetrieveXMLString("AcceptanceCriteria", ent.note, "[", "]")
                txtAssumption.Text = kpmslib.RetrieveXMLString("Assumption", ent.note, "[", "]")
                txtDeliverables.Text = kpmslib.RetrieveXMLString("Deliverables", ent.note, "[", "]")
                txtResourcesAssigned.Text = kpmslib.RetrieveXMLString("ResourcesAssigned", ent.note, "[", "]")
                numCost.Text = kpmslib.RetrieveXMLString("Cost", ent.note, "[", "]")
                dtDueDate.Text = kpmslib.RetrieveXMLString("DueDate", ent.note, "[", "]")
                NumDuration.Text = kpmslib.RetrieveXMLString("Duration", ent.note, "[", "]")
                txtAfterTask.Text = kpmslib.RetrieveXMLString("AfterTask", ent.note, "[", "]")
                szApproved = kpmslib.RetrieveXMLString("Approved", ent.note, "[", "]")
                If szApproved = "1" Then
                    chkApproved.Checked = True
                Else
                    chkApproved.Checked = False
                End If
                dtApprovedDate.Text = kpmslib.RetrieveXMLString("ApprovedDate", ent.note, "[", "]")

                szCostType = kpmslib.RetrieveXMLString("CostType", ent.note, "[", "]")
                ' Any stored cost text also selects Fixed, even when CostType is "W". numCost is
                ' filled first, so rbWork's handler, which clears the cost, runs only when the
                ' cost is already empty.
                If szCostType = "F" Or numCost.Text <> "" Then
                    rbFixed.Checked = True
                Else
                    rbWork.Checked = True
                End If
            End If

        Catch ex As Exception
            ' Errors are reported through SendPCInfo instead of a message box, so selecting a
            ' shape with an odd Note leaves the panel partly filled without interrupting the user.
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a shape's Note from the panel as it stands, using txtTaskNo as the number. Unlike
    ''' SaveTaskNo it writes no EDuration, ODuration or PDuration, and it keeps an empty description
    ''' or duration empty. On an exception it shows the error and returns Nothing.
    ''' </summary>
    Private Function GetTaskInfo() As String
        Dim szApproved, szPerson As String
        Dim szReturn As String
        Dim i As Integer

        Try
            If chkApproved.Checked = True Then
                szApproved = "1"
            Else
                szApproved = "0"
            End If
            ' Selected people are joined with commas in selection order, the form that
            ' wbscontrol_OnShowProps splits again.
            For i = 0 To lbPerson.SelectedItems.Count - 1
                If szPerson = "" Then
                    szPerson = lbPerson.SelectedItems(i).ToString
                Else
                    szPerson = szPerson & "," & lbPerson.SelectedItems(i).ToString
                End If
            Next


            szReturn = kpmslib.GenXMLString("TaskNo", txtTaskNo.Text, "[", "]") & _
                    kpmslib.GenXMLString("IssuedDate", dtIssuedDate.Text, "[", "]") & _
                    kpmslib.GenXMLString("PersonAssigned", szPerson, "[", "]") & _
                    kpmslib.GenXMLString("TaskDescription", txtTaskDescription.Text, "[", "]") & _
                    kpmslib.GenXMLString("QuantifiedObjectives", txtQuantifiedObjectives.Text, "[", "]") & _
                    kpmslib.GenXMLString("ProductDescription", txtProductDescription.Text, "[", "]") & _
                    kpmslib.GenXMLString("AcceptanceCriteria", txtAcceptanceCriteria.Text, "[", "]") & _
                    kpmslib.GenXMLString("Assumption", txtAssumption.Text, "[", "]") & _
                    kpmslib.GenXMLString("Deliverables", txtDeliverables.Text, "[", "]") & _
                    kpmslib.GenXMLString("ResourcesAssigned", txtResourcesAssigned.Text, "[", "]") & _
                    kpmslib.GenXMLString("Cost", numCost.Text, "[", "]") & _
                    kpmslib.GenXMLString("DueDate", dtDueDate.Text, "[", "]") & _
                    kpmslib.GenXMLString("Duration", NumDuration.Text, "[", "]") & _
                    kpmslib.GenXMLString("AfterTask", txtAfterTask.Text, "[", "]") & _
                    kpmslib.GenXMLString("Approved", szApproved, "[", "]") & _
                    kpmslib.GenXMLString("ApprovedDate", dtApprovedDate.Text, "[", "]") & _
                    kpmslib.GenXMLString("CostType", IIf(rbFixed.Checked = True, "F", "W"), "[", "]")
            Return szReturn

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Only the first selected shape that is not the root is updated. Its Note becomes the panel
    ''' fields plus a Parent field holding the parent's text, and its Text becomes the description
    ''' followed by the kept braced number, for example "Design{1.2}".
    ''' </summary>
    Private Sub FindNode()
        Dim i, nPos1, nPos2 As Integer
        For i = 0 To wbscontrol.Shapes.Count - 1
            If CType(wbscontrol.Shapes.Item(i), wbs.Entity).IsSelected = True And Not wbscontrol.Shapes.Item(i).IsRoot Then
                wbscontrol.Shapes.Item(i).Note = GetTaskInfo() & kpmslib.GenXMLString("Parent", wbscontrol.Shapes.Item(i).ParentNode.Text, "[", "]")
                nPos1 = wbscontrol.Shapes.Item(i).Text.IndexOf("{")
                nPos2 = wbscontrol.Shapes.Item(i).Text.IndexOf("}")
                wbscontrol.Shapes.Item(i).Text = txtTaskDescription.Text & "{" & wbscontrol.Shapes.Item(i).Text.Substring(nPos1 + 1, nPos2 - nPos1 - 1) & "}"
                Exit For
            End If
        Next

    End Sub
    Private Sub btReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        resetinput()
    End Sub

    Private Sub mnuVertical_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVertical.Click
        ' The two menu checks are kept mutually exclusive with the layout direction they set.
        mnuVertical.Checked = True
        mnuHorizontal.Checked = False
        wbscontrol.LayoutDirection = wbs.TreeDirection.Vertical
    End Sub

    Private Sub mnuHorizontal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHorizontal.Click
        mnuHorizontal.Checked = True
        mnuVertical.Checked = False
        wbscontrol.LayoutDirection = wbs.TreeDirection.Horizontal
    End Sub
    ''' <summary>
    ''' Called before every save: the root's Note is set to the project label, and each empty Note
    ''' becomes a single space, so no shape is saved with an empty Note.
    ''' </summary>
    Private Sub CheckNode()
        Dim i As Integer

        wbscontrol.Root.Note = "Project - " & szProjectID
        For i = 0 To wbscontrol.Shapes.Count - 1
            If wbscontrol.Shapes.Item(i).Note = "" Then
                wbscontrol.Shapes.Item(i).Note = " "
            End If
        Next

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim blretValue As Boolean
        Dim szFile As String
        Dim szRetMsg, szErr As String
        ' Polls the upload started by SaveData; Timer1 is enabled only after ws is created there.
        If ws.State = jaltavan.UploadFile.UploadState.Complete Or ws.State = jaltavan.UploadFile.UploadState.Failed Then     'completed
            szRetMsg = ""
            ' The timer is stopped before anything else, so this block runs once per upload,
            ' whether it completed or failed.
            Timer1.Enabled = False
            szFile = szProjectID & szExtension
            Try
                ' The server step on the uploaded file runs for both outcomes; a False reply shows
                ' the message the call returns.
                If kpmslib.CopyFileToFolder(szHttpPath, 2, szFile, szRetMsg) = False Then
                    MessageBox.Show(szRetMsg)
                End If
            Catch ex As Exception
                kpmslib.SendPCInfo(bConnected, ex.ToString)
            End Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            ' Releases the record locked by SaveData; the Success or Failure message appears only
            ' when this unlock call returns True.
            blretValue = kpmslib.LockRecord("wbs", "0", szHttpPath, szProjectID, szErr)
            If blretValue = True Then
                MessageBox.Show(IIf(ws.State = jaltavan.UploadFile.UploadState.Complete, "Success", "Failure"))
            End If
            Return
        End If
    End Sub
    ''' <summary>
    ''' Builds the Note for a newly numbered shape. A blank description becomes "Task " plus the
    ''' number, for example "Task 2.4", and a blank duration becomes "1" for Duration, EDuration,
    ''' ODuration and PDuration alike. On an exception it shows the error and returns Nothing.
    ''' </summary>
    Private Function SaveTaskNo(ByVal szTaskno As String) As String
        Dim szApproved, szCostType, szCost, szPerson As String
        Dim i As Integer
        Dim szReturn As String

        szApproved = ""
        szReturn = ""
        szPerson = ""
        Try
            If chkApproved.Checked = True Then
                szApproved = "1"
            Else
                szApproved = "0"
            End If
            For i = 0 To lbPerson.SelectedItems.Count - 1
                If szPerson = "" Then
                    szPerson = lbPerson.SelectedItems(i).ToString
                Else
                    szPerson = szPerson & "," & lbPerson.SelectedItems(i).ToString
                End If
            Next
            szReturn = kpmslib.GenXMLString("TaskNo", szTaskno, "[", "]") & _
                       kpmslib.GenXMLString("IssuedDate", dtIssuedDate.Text, "[", "]") & _
                       kpmslib.GenXMLString("PersonAssigned", szPerson, "[", "]") & _
                       kpmslib.GenXMLString("TaskDescription", IIf(txtTaskDescription.Text = "", "Task " & szTaskno, txtTaskDescription.Text), "[", "]") & _
                       kpmslib.GenXMLString("QuantifiedObjectives", txtQuantifiedObjectives.Text, "[", "]") & _
                       kpmslib.GenXMLString("ProductDescription", txtProductDescription.Text, "[", "]") & _
                       kpmslib.GenXMLString("AcceptanceCriteria", txtAcceptanceCriteria.Text, "[", "]") & _
                       kpmslib.GenXMLString("Assumption", txtAssumption.Text, "[", "]") & _
                       kpmslib.GenXMLString("Deliverables", txtDeliverables.Text, "[", "]") & _
                       kpmslib.GenXMLString("ResourcesAssigned", txtResourcesAssigned.Text, "[", "]") & _
                       kpmslib.GenXMLString("Cost", numCost.Text, "[", "]") & _
                       kpmslib.GenXMLString("DueDate", dtDueDate.Text, "[", "]") & _
                       kpmslib.GenXMLString("AfterTask", txtAfterTask.Text, "[", "]") & _
                       kpmslib.GenXMLString("Approved", szApproved, "[", "]") & _
                       kpmslib.GenXMLString("ApprovedDate", dtApprovedDate.Text, "[", "]") & _
                       kpmslib.GenXMLString("Duration", IIf(NumDuration.Text = "", "1", NumDuration.Text), "[", "]") & _
                       kpmslib.GenXMLString("EDuration", IIf(NumDuration.Text = "", "1", NumDuration.Text), "[", "]") & _
                       kpmslib.GenXMLString("ODuration", IIf(NumDuration.Text = "", "1", NumDuration.Text), "[", "]") & _
                       kpmslib.GenXMLString("PDuration", IIf(NumDuration.Text = "", "1", NumDuration.Text), "[", "]") & _
                       kpmslib.GenXMLString("CostType", IIf(rbFixed.Checked = True, "F", "W"), "[", "]") 'save the task no 
            Return szReturn

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Grows the font and every box by 1.1 and refits each shape; the same new Font is given to
    ''' wbscontrol on each pass of the loop.
    ''' </summary>
    Private Sub mnuZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoomIn.Click
        Dim nInd As Integer
        Dim ptNewFont As System.Drawing.Font
        If nSize > 2 Then
            nSize = nSize * 1.1 'Zoom In 
            nWidth = nWidth * 1.1 'to display boxes bigger
            nHeight = nHeight * 1.1 'to display boxes bigger
            ptNewFont = New Font("Times New Roman", nSize)
            For nInd = 0 To wbscontrol.Shapes.Count - 1
                wbscontrol.Font = ptNewFont
                wbscontrol.Shapes.Item(nInd).Resize(nWidth, nHeight)
                wbscontrol.Fit(wbscontrol.Shapes.Item(nInd))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Mirrors Zoom In with a division by 1.1; with the Integer fields a step can round back to the
    ''' same value.
    ''' </summary>
    Private Sub mnuZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoomOut.Click
        Dim nInd As Integer
        Dim ptNewFont As System.Drawing.Font
        If nSize > 2 Then
            nSize = nSize / 1.1 'Zoom Out
            nWidth = nWidth / 1.1 ' to display the boxes smaller
            nHeight = nHeight / 1.1 ' to display the boxes smaller
            ptNewFont = New Font("Times New Roman", nSize)
            For nInd = 0 To wbscontrol.Shapes.Count - 1
                wbscontrol.Font = ptNewFont
                wbscontrol.Shapes.Item(nInd).Resize(nWidth, nHeight)
                wbscontrol.Fit(wbscontrol.Shapes.Item(nInd))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Records the root box size and the font size as the baseline that Zoom In and Zoom Out scale;
    ''' the task panel starts collapsed.
    ''' </summary>
    Private Sub uctlprojectwbsm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        wbscontrol.Root.Text = "Project - " & szProjectID
        nWidth = wbscontrol.Shapes.Item(0).Width
        nHeight = wbscontrol.Shapes.Item(0).Height
        nSize = wbscontrol.Font.Size
        SplitContainer1.Panel1.AutoScroll = True
        SplitContainer1.Panel2Collapsed = True
    End Sub
    Public Sub init()
        Dim i As Integer
        Dim xmlDoc As XmlDocument
        Dim xmlNodes As XmlNodeList
        Dim szWBSFile, szRCFile As String
        Try
            szTmpFile = ""   'the Chart panel falls back to this project's own WBS file
            resetinput()
            txtTaskNo.Enabled = True
            ' The user list button works only online, and the download button is disabled only
            ' offline.
            btUserList.Enabled = IIf(szCurrentMode = "Online", True, False)

            tsDownload.Enabled = IIf(szCurrentMode = "Offline", False, True)

            ' Offline, the stored file is opened, or a new diagram is started, only when blRefresh
            ' is set; with blRefresh False the current diagram stays.
            If szCurrentMode = "Offline" Then
                If System.IO.File.Exists(szDocPath.Trim & "\" & szProjectID & szExtension) And blRefresh Then  'file exists
                    wbscontrol.OpenGraph(szDocPath.Trim & "\" & szProjectID & szExtension)
                    wbscontrol.CenterRoot()
                ElseIf blRefresh Then
                    wbscontrol.NewDiagram()
                    resetinput()
                    wbscontrol.Root.Text = "Project - " & szProjectID
                End If
                'Retrieve project team for custom user selection
                szRCFile = szDocPath.Trim & "\" & szProjectID & "_rc.xml"
                If System.IO.File.Exists(szRCFile) = True Then
                    xmlDoc = XmlHelper.CreateXmlDocument
                    xmlDoc.Load(szRCFile)
                    xmlNodes = xmlDoc.SelectNodes("/TreeViewData/Nodes//Text")
                    lbPerson.Items.Clear()
                    For i = 1 To xmlNodes.Count - 1
                        lbPerson.Items.Add(xmlNodes.Item(i).InnerText)
                    Next
                End If
            Else
                ' Online, the server copy is downloaded over the local file without messages, and
                ' whatever local file then exists is opened, so a failed download still opens an
                ' earlier local copy when there is one.
                szWBSFile = szDocPath.Trim & "\" & szProjectID & szExtension
                DownloadFile(szWBSFile, False)
                If System.IO.File.Exists(szWBSFile) Then  'file exists
                    wbscontrol.OpenGraph(szWBSFile)
                Else
                    wbscontrol.NewDiagram()
                    resetinput()
                    wbscontrol.Root.Text = "Project - " & szProjectID
                End If
            End If
            ' Leaves about 200 pixels for the right-hand panel when the control is wider than 315
            ' pixels.
            If Me.Width > 315 Then
                SplitContainer1.SplitterDistance = Me.Width - 200
            End If
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the user picker in mode 1 and, if a user was chosen, adds the value of its "userid"
    ''' entry, taken from between double quotes, to lbPerson. Adding the same user twice gives two
    ''' entries.
    ''' </summary>
    Private Sub btUserList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btUserList.Click
        Dim szRet(), szSelUser As String
        Dim frmSelect As frmSelectUser
        Try
            frmSelect = New frmSelectUser
            frmSelect.szSelected(0) = ""
            frmSelect.szMode = 1    'select user mode
            frmSelect.szHttpPath = szHttpPath
            frmSelect.szUserID = szLoginID
            frmSelect.szProjectID = szProjectID
            frmSelect.ShowDialog(Me)
            If frmSelect.szSelected(0).Length > 0 Then
                Try
                    szSelUser = frmSelect.szSelected(0)
                    lbPerson.Items.Add(kpmslib.RetrieveValueFromString("userid", szSelUser, """", """"))
                Catch ex As Exception
                    kpmslib.SendPCInfo(bConnected, ex.ToString)
                End Try
            End If
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Clears the task panel; NumDuration is set to "1" so new tasks default to a duration of 1.
    ''' The Fixed and Work buttons are left alone, so a new child's CostType follows the last
    ''' choice.
    ''' </summary>
    Private Sub resetinput()
        txtTaskNo.Text = ""
        dtIssuedDate.Text = ""
        lbPerson.SelectedItems.Clear()
        txtTaskDescription.Text = ""
        txtQuantifiedObjectives.Text = ""
        txtProductDescription.Text = ""
        txtAcceptanceCriteria.Text = ""
        txtAssumption.Text = ""
        txtDeliverables.Text = ""
        txtResourcesAssigned.Text = ""
        numCost.Text = ""
        dtDueDate.Text = ""
        NumDuration.Text = "1"
        txtAfterTask.Text = ""
        chkApproved.Checked = False
        dtApprovedDate.Text = ""
    End Sub

    ''' <summary>
    ''' Shows a closable balloon with a timeout next to ctl, on a freshly created balloon each time.
    ''' </summary>
    Private Sub displayHelp(ByVal ctl As Control, ByVal szCaption As String, ByVal szContent As String)

        RecreateBalloon(Me, EventArgs.Empty)
        balloonHelp.ShowCloseButton = True
        balloonHelp.EnableTimeout = True
        balloonHelp.CloseOnDeactivate = True
        balloonHelp.Icon = System.Drawing.SystemIcons.Information
        balloonHelp.Caption = szCaption
        balloonHelp.Content = szContent
        balloonHelp.Tag = "9999"

        balloonHelp.ShowBalloon(ctl)
    End Sub
    Private Sub NumDuration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumDuration.Click
        Dim szMsg, szCaption As String
        ' The caption and text come from res in culture1, so both must be set before the field is
        ' clicked.
        szCaption = res.GetString("Duration", culture1)
        szMsg = res.GetString("DurationDesc", culture1)
        Me.displayHelp(NumDuration, szCaption, szMsg)
    End Sub
    ''' <summary>
    ''' Actions are chosen by the clicked item's position in tsWBS, so reordering the toolbar items
    ''' changes which action runs.
    ''' </summary>
    Private Sub tsWBS_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsWBS.ItemClicked
        Dim blRetValue As Boolean
        Dim szFile As String = szDocPath.Trim & "\" & szProjectID & szExtension
        Dim nIndex As Integer = tsWBS.Items.IndexOf(e.ClickedItem)

        Dim bm As Bitmap
        Dim npos, nCurMin, nCurMax As Integer
        Dim i As Integer
        Dim ptPos As System.Drawing.Point

        Dim obj As PrintControl.PrintDocumentForm
        Dim frmPERT As frmPERTEntry
        Dim nDuration, nLength As Integer

        Select Case nIndex
            Case 0      'preview
                Cursor = Cursors.WaitCursor

                nCurMin = 0    'find out the width of treeview 
                nCurMax = 0
                npos = 0
                ' Finds the leftmost and rightmost shape X positions; a negative minimum means
                ' some shapes lie left of the control's origin.
                For i = 0 To wbscontrol.Shapes.Count - 1
                    If wbscontrol.Shapes(i).Location.X < nCurMin Then nCurMin = wbscontrol.Shapes(i).Location.X
                    If wbscontrol.Shapes(i).Location.X > nCurMax Then nCurMax = wbscontrol.Shapes(i).Location.X
                Next
                If wbscontrol.LayoutDirection <> wbs.TreeDirection.Vertical Then
                End If
                ' Example: with a minimum X of -120 and an 800-pixel control, the diagram moves
                ' right by 120 and nCurMin becomes 920.
                If nCurMin < 0 Then  'right to left direction
                    ptPos = New System.Drawing.Point
                    ptPos.X = wbscontrol.Location.X + Math.Abs(nCurMin)
                    ptPos.Y = wbscontrol.Location.Y
                    wbscontrol.MoveDiagram(ptPos)
                    nCurMin = wbscontrol.Width + Math.Abs(nCurMin) 'original size minus negative size
                End If
                ' When a shape starts past the right edge, nCurMin grows by the maximum X, for
                ' example 920 + 900 = 1820, and the control is widened to that below.
                If nCurMax > wbscontrol.Width Then  'from left to right 
                    nCurMin = nCurMin + nCurMax
                    nMaxSize = nCurMin
                End If
                If wbscontrol.Width < nCurMin Then
                    wbscontrol.Width = nCurMin
                    nMaxSize = nCurMin
                End If

                'Set a Bitmap to All the Control to be used
                bm = New Bitmap(wbscontrol.Width, wbscontrol.Height, Imaging.PixelFormat.Format24bppRgb)
                obj = New PrintControl.PrintDocumentForm(wbscontrol)
                With obj
                    .DrawToBitmap(bm, New Rectangle(0, 0, wbscontrol.Width, wbscontrol.Height))
                    Me.Cursor = Cursors.Default
                    obj.ShowDialog()
                    obj.Activate()
                    obj.BringToFront()
                    bm.Dispose()
                End With

            Case 1      'retrieve
                OpenFileDialog1.Filter = "(*_wbs.xml)|*_wbs.xml"
                OpenFileDialog1.InitialDirectory = szDocPath
                If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    szFile = OpenFileDialog1.FileName
                    If System.IO.File.Exists(szFile) Then  'file exists
                        wbscontrol.OpenGraph(szFile)
                        SaveTmpFile()
                    Else
                        MessageBox.Show(res.GetString("WBSFileNotExist", culture1))
                    End If
                End If
                ' Set even when the dialog is cancelled, so later children are numbered by the
                ' retrieved-file branch of mnuAddChild.
                blUpdate = True
            Case 2      'download
                ' If the download throws, File.Exists can still find an earlier local copy, and
                ' that copy is opened.
                If Not DownloadFile(szFile, True) Then Exit Select
                If System.IO.File.Exists(szFile) Then  'file exists
                    wbscontrol.OpenGraph(szFile)
                    SaveTmpFile()
                Else
                    MessageBox.Show(res.GetString("WBSFileNotExist", culture1))
                End If
            Case 3      'open/close  expand   
                ' Toggles the task panel, giving it 330 pixels when opened and the full width back
                ' to the diagram when closed.
                If SplitContainer1.Panel2Collapsed = True Then
                    SplitContainer1.Panel2Collapsed = False
                    SplitContainer1.SplitterDistance = SplitContainer1.Width - 330
                Else
                    SplitContainer1.Panel2Collapsed = True
                    SplitContainer1.SplitterDistance = SplitContainer1.Width
                End If
            Case 4
            Case 5      'pert analysis
                ' Saves first, then sizes the arrays to the shape count. The root is never
                ' collected, so the count GetTaskDuration returns is at most Count - 1 and fits
                ' the 1-based filling.
                SaveData()
                ReDim szDuration(wbscontrol.Shapes.Count - 1)
                ReDim szTask(wbscontrol.Shapes.Count - 1)
                ReDim szPDuration(wbscontrol.Shapes.Count - 1)
                ReDim szEDuration(wbscontrol.Shapes.Count - 1)
                ReDim szODuration(wbscontrol.Shapes.Count - 1)
                ReDim szTaskNo(wbscontrol.Shapes.Count - 1)
                nLength = GetTaskDuration()
                frmPERT = New frmPERTEntry
                frmPERT.bConnected = bConnected
                frmPERT.szDocPath = szDocPath
                frmPERT.szProjectID = szProjectID
                frmPERT.nCount = nLength
                frmPERT.szDuration = szDuration
                frmPERT.szEDuration = szEDuration
                frmPERT.szODuration = szODuration
                frmPERT.szPDuration = szPDuration
                frmPERT.szTaskDesc = szTask
                frmPERT.szTaskNo = szTaskNo
                frmPERT.res = res
                frmPERT.culture1 = culture1

                frmPERT.ShowDialog()

        End Select
    End Sub

    ''' <summary>
    ''' Offline, only the local file is written. Online, an existing local file is saved, the record
    ''' is locked, UploadDataFile is called and a chunked upload is started; Timer1 finishes the
    ''' job.
    ''' </summary>
    Public Function SaveData()
        Dim blRetValue As Boolean
        Dim szFile As String = szDocPath.Trim & "\" & szProjectID & szExtension
        Dim szMsg, szWSMsg As String
        Try
            If szCurrentMode = "Offline" Then
                CheckNode()
                wbscontrol.SaveGraphAs(szFile)
                blRetValue = True
            Else
                'if file exists then save it first
                If IO.File.Exists(szFile) Then
                    CheckNode()
                    wbscontrol.SaveGraphAs(szFile)
                    blRetValue = True
                    Try
                        blRetValue = kpmslib.LockRecord("wbs", "1", szHttpPath, szProjectID, szMsg)
                        ' Only the "Lock" reply stops the save; with any other failed reply the
                        ' upload still goes ahead.
                        If blRetValue = False And szMsg = "Lock" Then
                            'record is being used by someone else
                            MessageBox.Show(res.GetString("WBSRecordLock", culture1))
                            Exit Function
                        End If
                        blRetValue = kpmslib.UploadDataFile(szHttpPath, szProjectID, szFile, szMsg)
                        ws = New jaltavan.UploadFile.BufferedUpload
                        ws.ServiceURL = szHttpPath & "UploadFile.asmx"            'need to connect to enterprise website to use
                        ' The chunked upload sends the file in 64000-byte pieces, and Timer1 polls
                        ' ws until it reports Complete or Failed.
                        ws.ChunkSize = 64000
                        ws.BeginUploadChunks(szFile)
                        'Turn the pointer into a Wait symbol:
                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        Timer1.Enabled = True
                    Catch ex As Exception
                        kpmslib.SendPCInfo(bConnected, ex.ToString)
                        blRetValue = False
                        ' On any error after locking, the record is unlocked again so it is not
                        ' left held.
                        kpmslib.LockRecord("wbs", "0", szHttpPath, szProjectID, szMsg)
                    End Try
                Else
                    Try
                        If szAccessRights(3) = "1" Then
                            'if not yet exists, create a new file to save
                            CheckNode()
                            wbscontrol.SaveGraphAs(szFile)
                            blRetValue = kpmslib.UploadDataFile(szHttpPath, szProjectID, szFile, szWSMsg)
                            ws = New jaltavan.UploadFile.BufferedUpload
                            ws.ServiceURL = szHttpPath & "UploadFile.asmx"            'need to connect to enterprise website to use
                            ws.ChunkSize = 64000
                            ws.BeginUploadChunks(szFile)
                            'Turn the pointer into a Wait symbol:
                            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                            Timer1.Enabled = True
                        Else
                            MessageBox.Show(res.GetString("NoRightSaveWBS", culture1))
                            Exit Function
                        End If
                    Catch ex As Exception
                        kpmslib.SendPCInfo(bConnected, ex.ToString)
                    End Try
                End If
            End If
            ' blRetValue here reflects only the save, lock or UploadDataFile step. The outcome of
            ' the chunked upload is shown later by Timer1.
            If blRetValue = False Then   'save failed
                MessageBox.Show(res.GetString("UnableSaveWBS", culture1))
            End If
        Catch
            Try
                MessageBox.Show(res.GetString("UnableSaveWBS", culture1))
            Catch ex As Exception
                kpmslib.SendPCInfo(bConnected, ex.ToString)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Asks the server to stage the project's WBS file (mode 4), which returns the staged name in
    ''' szRet. The file is then fetched from "Uploads/" and the staged copy is deleted (mode 5).
    ''' With blDisplay False, as init uses it, no message is shown and no error is reported.
    ''' Returns False, with nothing downloaded, when the server cannot stage the file.
    ''' </summary>
    Public Function DownloadFile(ByVal szFile As String, Optional ByVal blDisplay As Boolean = True) As Boolean
        Dim szUrl, szRet As String

        Try
            Dim client As System.Net.WebClient = New System.Net.WebClient()
            If kpmslib.CopyFileToFolder(szHttpPath, 4, szProjectID & szExtension, szRet) = False Then
                If blDisplay Then MessageBox.Show(szRet)
                Return False
            End If

            szUrl = szHttpPath & "Uploads/" & szRet    'the path  where the uploaded files will be stored
            client.DownloadFile(szUrl, szFile)

            ' szRet is both the staged name passed in and the reply written back, so after this
            ' call it no longer holds the name.
            kpmslib.CopyFileToFolder(szHttpPath, 5, szRet, szRet)  'delete the original

        Catch ex As Exception
            If blDisplay Then
                kpmslib.SendPCInfo(bConnected, ex.ToString)
            End If
        End Try
        ' Reached after an exception as well, so True means the staging step succeeded, not that
        ' the file arrived.
        Return True
    End Function
    ''' <summary>
    ''' Collects the tasks whose TaskNo has a dot after its first character, for example "2.1" but
    ''' not "2", into the arrays starting at index 1. The arrays must already be sized, as the PERT
    ''' button does. The count is returned; after an error it is the count reached so far.
    ''' </summary>
    Public Function GetTaskDuration() As Integer
        Dim nLen, i As Integer
        Dim szNo As String
        nLen = 0
        Try
            For i = 0 To wbscontrol.Shapes.Count - 1
                szNo = kpmslib.RetrieveXMLString("TaskNo", wbscontrol.Shapes(i).Note, "[", "]")
                If szNo.IndexOf(".") > 0 AndAlso Not wbscontrol.Shapes(i).IsRoot Then  'find out the duration number
                    nLen = nLen + 1
                    szTaskNo(nLen) = kpmslib.RetrieveXMLString("TaskNo", wbscontrol.Shapes(i).Note, "[", "]")
                    szTask(nLen) = kpmslib.RetrieveXMLString("TaskDescription", wbscontrol.Shapes(i).Note, "[", "]")
                    szDuration(nLen) = kpmslib.RetrieveXMLString("Duration", wbscontrol.Shapes(i).Note, "[", "]")
                    szPDuration(nLen) = kpmslib.RetrieveXMLString("PDuration", wbscontrol.Shapes(i).Note, "[", "]")
                    szODuration(nLen) = kpmslib.RetrieveXMLString("ODuration", wbscontrol.Shapes(i).Note, "[", "]")
                    szEDuration(nLen) = kpmslib.RetrieveXMLString("EDuration", wbscontrol.Shapes(i).Note, "[", "]")
                End If
            Next
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
        Return nLen
    End Function

    ''' <summary>
    ''' Each of these Leave handlers shows the SpecialChar message when kpmslib.SpecialChars rejects
    ''' the text and puts the focus back into the field.
    ''' </summary>
    Private Sub txtTaskDescription_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTaskDescription.Leave
        If Not kpmslib.SpecialChars(txtTaskDescription.Text) Then
            MessageBox.Show(res.GetString("SpecialChar", culture1))
            txtTaskDescription.Focus()
        End If
    End Sub

    Private Sub txtQuantifiedObjectives_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQuantifiedObjectives.Leave
        If Not kpmslib.SpecialChars(txtQuantifiedObjectives.Text) Then
            MessageBox.Show(res.GetString("SpecialChar", culture1))
            txtQuantifiedObjectives.Focus()
        End If
    End Sub

    Private Sub txtAssumption_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAssumption.Leave
        If Not kpmslib.SpecialChars(txtAssumption.Text) Then
            MessageBox.Show(res.GetString("SpecialChar", culture1))
            txtAssumption.Focus()
        End If
    End Sub

    Private Sub txtDeliverables_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDeliverables.Leave
        If Not kpmslib.SpecialChars(txtDeliverables.Text) Then
            MessageBox.Show(res.GetString("SpecialChar", culture1))
            txtDeliverables.Focus()
        End If
    End Sub

    Private Sub txtProductDescription_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProductDescription.Leave
        If Not kpmslib.SpecialChars(txtProductDescription.Text) Then
            MessageBox.Show(res.GetString("SpecialChar", culture1))
            txtProductDescription.Focus()
        End If
    End Sub

    Private Sub txtAcceptanceCriteria_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAcceptanceCriteria.Leave
        If Not kpmslib.SpecialChars(txtAcceptanceCriteria.Text) Then
            MessageBox.Show(res.GetString("SpecialChar", culture1))
            txtAcceptanceCriteria.Focus()
        End If
    End Sub

    Private Sub rbFixed_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbFixed.CheckedChanged
        ' The cost can be edited only under Fixed.
        If rbFixed.Checked Then
            numCost.Enabled = True
        Else
            numCost.Enabled = False
        End If
    End Sub

    Private Sub wbscontrol_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles wbscontrol.Paint
        ' Applies Transform to everything wbscontrol draws.
        e.Graphics.MultiplyTransform(Transform)
    End Sub

    ''' <summary>
    ''' Replaces the list with szPerson(1) to szPerson(nPerson); both must be set by the caller
    ''' first.
    ''' </summary>
    Public Sub GetPerson()
        Dim i As Integer
        lbPerson.Items.Clear()
        For i = 1 To nPerson
            lbPerson.Items.Add(szPerson(i))
        Next

    End Sub

    ''' <summary>
    ''' A task must be loaded, so an empty task number does nothing. Each text is checked in turn,
    ''' and the first field that fails gets the focus without saving anything.
    ''' </summary>
    Private Sub btAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdd.Click
        If txtTaskNo.Text.Trim = "" Then Exit Sub
        If Not kpmslib.SpecialChars(txtTaskDescription.Text) Then
            txtTaskDescription.Focus()
            Exit Sub
        End If
        If Not kpmslib.SpecialChars(txtResourcesAssigned.Text) Then
            txtResourcesAssigned.Focus()
            Exit Sub
        End If
        If Not kpmslib.SpecialChars(txtQuantifiedObjectives.Text) Then
            txtQuantifiedObjectives.Focus()
            Exit Sub
        End If
        If Not kpmslib.SpecialChars(txtAssumption.Text) Then
            txtAssumption.Focus()
            Exit Sub
        End If
        If Not kpmslib.SpecialChars(txtDeliverables.Text) Then
            txtDeliverables.Focus()
            Exit Sub
        End If
        If Not kpmslib.SpecialChars(txtProductDescription.Text) Then
            txtProductDescription.Focus()
            Exit Sub
        End If
        If Not kpmslib.SpecialChars(txtAcceptanceCriteria.Text) Then
            txtAcceptanceCriteria.Focus()
            Exit Sub
        End If
        ' A negative duration is refused; otherwise a task may not follow itself before FindNode
        ' writes the panel into the selected shape.
        If NumDuration.Value >= 0 Then
            'find the text node and update the note property
            If txtTaskNo.Text.Trim <> txtAfterTask.Text.Trim Then
                FindNode()
            Else
                txtAfterTask.Text = ""
                MessageBox.Show(res.GetString("TaskDependency", culture1))
            End If
        Else
            MessageBox.Show(res.GetString("DurationLimit", culture1))
        End If
        ' The snapshot is taken on every path that gets past the checks above, even when the
        ' duration or dependency was refused.
        SaveTmpFile()
    End Sub

    Private Sub btReset_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReset.Click
        resetinput()
    End Sub

    ''' <summary>
    ''' Choosing Work clears the cost, so wbscontrol_OnShowProps later reads the task as Work rather
    ''' than Fixed.
    ''' </summary>
    Private Sub rbWork_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbWork.CheckedChanged
        If rbWork.Checked Then
            numCost.Text = ""
            rbFixed.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' The predecessor must be another task whose braced number appears in some shape's Text and
    ''' which has no children. For example, "1.2" is rejected when "1.2.1" exists under it. Text
    ''' that matches no shape is cleared with a message, and blank text is accepted.
    ''' </summary>
    Private Sub txtAfterTask_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAfterTask.Leave
        Dim nPos1, nPos2, i As Integer
        Dim szTask As String
        Dim blCheck As Boolean = False
        If txtAfterTask.Text = txtTaskNo.Text Then
            txtAfterTask.Text = ""
            MessageBox.Show(res.GetString("NoSelfTaskDependency", culture1))
            Exit Sub
        End If
        For i = 0 To wbscontrol.Shapes.Count - 1  'find the text node and update the note property
            nPos1 = wbscontrol.Shapes.Item(i).Text.IndexOf("{")
            If nPos1 <> -1 Then
                nPos2 = wbscontrol.Shapes.Item(i).Text.IndexOf("}")
                szTask = wbscontrol.Shapes.Item(i).Text.Substring(nPos1 + 1, nPos2 - nPos1 - 1)
                ' The comparison is exact and untrimmed, so "1.2 " does not match "{1.2}".
                If szTask = txtAfterTask.Text Then
                    blCheck = True
                    If wbscontrol.Shapes.Item(i).ChildNodes.Count > 0 Then
                        txtAfterTask.Text = ""
                        MessageBox.Show(res.GetString("InvalidTaskDependency", culture1))
                    End If
                    Exit For
                End If
            End If
        Next
        If blCheck = False And txtAfterTask.Text.Trim <> "" Then
            txtAfterTask.Text = ""
            MessageBox.Show(res.GetString("NotFoundTaskDependency", culture1))
        End If
    End Sub

End Class
