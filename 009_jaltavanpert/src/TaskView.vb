' Edits one Task in a form: the caller sets TmpTask, TmpResource and bConnected, the Load handler
' copies task values into the controls, and OK writes them back, while Cancel only closes the
' form. bDone records which of the two buttons closed the form. Actual start and finish times and
' an optional fixed cost are kept in the task's Tag as bracket-delimited fields, written and read
' through kpmslib. The checkbox and spinner handlers keep dependent controls in step while the
' form is open.
Imports DlhSoft.ProjectManagement.Framework
Public Class TaskView
    ''' <summary>
    ''' Set True only by OK and False only by Cancel; if the form is closed another way it keeps its
    ''' earlier value.
    ''' </summary>
    Public bDone As Boolean
    Public bConnected As Boolean
    ''' <summary>
    ''' Must be set before the form loads, because Load reads it at once; OK edits this object in
    ''' place.
    ''' </summary>
    Public TmpTask As Task
    Public TmpResource As ResourceCollection
    ''' <summary>
    ''' An empty string means the time is not recorded. Both values are read from Tag on load and
    ''' updated on OK from the percent complete.
    ''' </summary>
    Dim szActualStart As String
    Dim szActualFinish As String

    ''' <summary>
    ''' For a milestone only Start, Name and Milestone are written, and every other field is left as
    ''' it was.
    ''' </summary>
    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click
        TmpTask.Start = dtStart.Value
        TmpTask.Name = txtTaskName.Text
        TmpTask.Milestone = chkMilestone.Checked

        If chkMilestone.Checked = False Then
            Dim bFound As Boolean = False
            ' This first pass adds an assignment for each selected name not yet assigned, building
            ' a new Resource from the name instead of reusing the one in TmpResource.
            For i = 0 To lbResource.SelectedItems.Count - 1
                For k = 0 To TmpTask.Assignments.Count - 1
                    If TmpTask.Assignments(k).Resource.Name = lbResource.SelectedItems(i).ToString Then
                        bFound = True
                        Exit For
                    End If
                Next
                If bFound = False Then
                    Dim r As New Resource(lbResource.SelectedItems(i).ToString)
                    TmpTask.Assignments.Add(New Assignment(r))
                End If
                bFound = False

            Next

            ' This second pass removes assignments whose resource is not selected. It walks
            ' backwards so RemoveAt never shifts an index still to be visited. Example: with A, B
            ' and C assigned and only A selected, k=2 removes C, k=1 removes B and k=0 keeps A.
            For k = TmpTask.Assignments.Count - 1 To 0 Step -1
                For i = 0 To lbResource.SelectedItems.Count - 1
                    If TmpTask.Assignments(k).Resource.Name = lbResource.SelectedItems(i).ToString Then
                        bFound = True
                        Exit For
                    End If
                Next
                If bFound = False Then
                    TmpTask.Assignments.RemoveAt(k)
                End If
                bFound = False

            Next

            ' A changed Duration sets the task's length; otherwise Finish does.
            If txtDuration.Text <> "" And txtDuration.Text <> TmpTask.DurationString Then
                TmpTask.DurationString = txtDuration.Text
            Else
                TmpTask.Finish = dtFinish.Value
            End If
            ' An empty box leaves the task's current work value unchanged.
            If txtCompletedWork.Text <> "" Then
                TmpTask.CompletedWorkString = txtCompletedWork.Text
            End If
            If txtRemainingWork.Text <> "" Then
                TmpTask.RemainingWorkString = txtRemainingWork.Text
            End If
            If txtWork.Text <> "" Then
                TmpTask.WorkString = txtWork.Text
            End If
            ' The spinner and the task both hold 0 to 100.
            TmpTask.PercentCompleted = nuCompleted.Value
            ' A recorded time is only set when it is empty, so it survives later edits. Example: a
            ' task at 40% that has a start time and is moved to 100 keeps that start and gets Now
            ' as its finish. Going back to 0 clears both times.
            If TmpTask.PercentCompleted = 0 Then
                cboStatus.Text = "Not Started" : szActualStart = "" : szActualFinish = ""
            ElseIf TmpTask.PercentCompleted > 0 And TmpTask.PercentCompleted < 100 Then
                cboStatus.Text = "In Progress"
                If szActualStart = "" Then szActualStart = Now.ToString
                szActualFinish = ""
            Else
                cboStatus.Text = "Completed"
                If szActualStart = "" Then szActualStart = Now.ToString
                If szActualFinish = "" Then
                    szActualFinish = Now.ToString
                End If

            End If
            TmpTask.Notes = rtNotes.Text
            TmpTask.WbsCode = txtWBSCode.Text
            If rbFixed.Checked Then
                ' The cost field is stored only in fixed mode. Load treats the presence of a cost
                ' field as fixed mode.
                TmpTask.Tag = kpmslib.GenXMLString("cost", txtCost.Text, "[", "]") + kpmslib.GenXMLString("actualstart", szActualStart, "[", "]") + kpmslib.GenXMLString("actualfinish", szActualFinish, "[", "]")
            Else
                TmpTask.Tag = kpmslib.GenXMLString("actualstart", szActualStart, "[", "]") + kpmslib.GenXMLString("actualfinish", szActualFinish, "[", "]")
            End If

            ' Priority is stored scaled down, so a spinner value of 500 becomes 0.5; Load
            ' multiplies by 1000 to reverse this.
            TmpTask.Priority = nuPriority.Value / 1000
            If chkStartConstraint.Checked Then
                TmpTask.StartConstraint = dtStartConstraint.Value
            Else
                ' Clearing the string removes any constraint the task had.
                TmpTask.StartConstraintString = ""
            End If
            If chkFinishConstraint.Checked Then
                TmpTask.FinishConstraint = dtFinishConstraint.Value
            Else
                TmpTask.FinishConstraintString = ""
            End If
            ' cboStatus was just set from the percent complete above, so any status the user
            ' picked by hand is replaced here.
            Select Case cboStatus.Text
                Case "Completed"
                    TmpTask.Status = StatusType.Completed
                Case "In Progress"
                    TmpTask.Status = StatusType.InProgress
                Case "Not Started"
                    TmpTask.Status = StatusType.NotStarted
            End Select

        End If
        bDone = True
        Me.Close()

    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        bDone = False
        Me.Close()
    End Sub

    Private Sub TaskView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any failure while loading is reported through kpmslib.SendPCInfo. OK is then disabled so
        ' a half-filled form cannot write back to the task.
        Try
            Dim i, k As Int32
            dtStart.Value = TmpTask.Start
            dtFinish.Value = TmpTask.Finish
            txtTaskName.Text = TmpTask.Name
            For i = 0 To TmpResource.Count - 1
                lbResource.Items.Add(TmpResource(i).Name)
            Next
            For i = 0 To TmpTask.Assignments.Count - 1
                For k = 0 To lbResource.Items.Count - 1
                    ' Only assignments whose resource name appears in TmpResource are
                    ' pre-selected. Others stay on the task until OK, which removes them because
                    ' they are not selected.
                    If TmpTask.Assignments(i).Resource.Name = lbResource.Items(k) Then
                        lbResource.SelectedItems.Add(TmpTask.Assignments(i).Resource.Name)
                        Exit For
                    End If
                Next
            Next
            txtDuration.Text = TmpTask.DurationString
            txtCompletedWork.Text = TmpTask.CompletedWorkString
            txtRemainingWork.Text = TmpTask.RemainingWorkString
            txtWork.Text = TmpTask.WorkString
            txtWBSCode.Text = TmpTask.WbsCode
            rtNotes.Text = TmpTask.Notes
            szActualStart = kpmslib.RetrieveXMLString("actualstart", TmpTask.Tag, "[", "]")
            szActualFinish = kpmslib.RetrieveXMLString("actualfinish", TmpTask.Tag, "[", "]")
            Dim ss As String = ""
            ' A non-empty cost field puts the form in fixed-cost mode; otherwise the work option
            ' is chosen.
            ss = kpmslib.RetrieveXMLString("cost", TmpTask.Tag, "[", "]")
            If ss <> "" Then
                txtCost.Text = ss
                rbFixed.Checked = True
            Else
                rbFixed.Checked = False
                rbWork.Checked = True
            End If
            nuPriority.Value = TmpTask.Priority * 1000
            If TmpTask.StartConstraintString.Trim <> "" Then
                dtStartConstraint.Value = TmpTask.StartConstraint
                chkStartConstraint.Checked = True
            Else
                dtStartConstraint.Value = Now()
                chkStartConstraint.Checked = False
            End If
            If TmpTask.FinishConstraintString.Trim <> "" Then
                dtFinishConstraint.Value = TmpTask.FinishConstraint
                chkFinishConstraint.Checked = True
            Else
                dtFinishConstraint.Value = Now()
                chkFinishConstraint.Checked = False
            End If
            ' These lines only enable the pickers when a constraint exists; otherwise their
            ' Enabled state is left as it was.
            If chkStartConstraint.Checked Then
                dtStartConstraint.Enabled = chkStartConstraint.Checked
            End If
            If chkFinishConstraint.Checked Then
                dtFinishConstraint.Enabled = chkFinishConstraint.Checked
            End If
            chkMilestone.Checked = TmpTask.Milestone
            nuCompleted.Value = TmpTask.PercentCompleted
            ' The status text is set before the three choices are added to the list.
            cboStatus.Text = TmpTask.StatusString
            cboStatus.Items.Add("Completed")
            cboStatus.Items.Add("In Progress")
            cboStatus.Items.Add("Not Started")
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
            btOK.Enabled = False
        End Try

    End Sub

    ''' <summary>
    ''' Reloads the fields from the values the task gives for the new state, then puts the task's
    ''' flag back: the task changes only on OK.
    ''' </summary>
    Private Sub chkMilestone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMilestone.CheckedChanged
        Dim bMilestone As Boolean = TmpTask.Milestone
        TmpTask.Milestone = chkMilestone.Checked
        txtDuration.Text = TmpTask.DurationString
        txtCompletedWork.Text = TmpTask.CompletedWorkString
        txtRemainingWork.Text = TmpTask.RemainingWorkString
        txtWork.Text = TmpTask.WorkString
        txtCost.Text = TmpTask.CostString
        dtFinish.Value = TmpTask.Finish
        TmpTask.Milestone = bMilestone
    End Sub

    Private Sub nuCompleted_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nuCompleted.ValueChanged
        ' Uses the same thresholds as OK, so the status shown matches what OK will store.
        If nuCompleted.Value = 0 Then
            cboStatus.Text = "Not Started"
        ElseIf nuCompleted.Value > 0 And nuCompleted.Value < 100 Then
            cboStatus.Text = "In Progress"
        Else
            cboStatus.Text = "Completed"
        End If

    End Sub

    Private Sub rbFixed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFixed.CheckedChanged
        ' The cost box can be edited only while fixed cost is chosen.
        If rbFixed.Checked Then
            txtCost.Enabled = True
        Else
            txtCost.Enabled = False
        End If
    End Sub
End Class
