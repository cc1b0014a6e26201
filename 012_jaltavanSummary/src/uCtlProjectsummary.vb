' Shows a read-only summary of one project. The host sets the public fields first and then calls
' init, which reads no other data except the project's summary XML file, and only when a date is
' missing. init fills the text boxes, works out the earned-value figures (planned value, earned
' value, cost and schedule variance, CPI, SPI, EAC, ETC, VAC) and sets an indicator picture for
' each one. It then calls GetStatus, which fills the status list from the count fields. The
' toolstrip handler sends the split container to a print preview form or to PrintDocument1.
Imports jaltavan.PrintControl
Imports System.Xml

Public Class uCtlProjectsummary
    ''' <summary>
    ''' The host must set these public fields before calling init. The n* counts and bProjectClose
    ''' are read only by GetStatus, and the sz* cost, date and progress strings are read by init.
    ''' </summary>
    Public szProjectcharter As String
    Public nSOW As Integer
    Public nTeam As Integer
    Public nStakeholder As Integer
    Public nControlOpen As Integer
    Public nControlClose As Integer
    Public nControlPending As Integer
    Public nControlResolve As Integer
    Public nControlOther As Integer
    Public nIssueApprove As Integer
    Public nIssueDisapprove As Integer
    Public nIssueDefer As Integer
    Public nIssueAdditionalInfo As Integer
    Public nIssueOther As Integer
    Public nRisk As Integer
    Public nStartedTask As Integer
    Public nUnstartedTask As Integer
    Public nCompletedTask As Integer
    Public bProjectClose As Boolean
    ''' <summary>
    ''' Text whose final character is dropped before it is parsed. For example, "40%" becomes 40.
    ''' init overwrites this field with the shortened text.
    ''' </summary>
    Public szPercentage As String
    Public szEstimatedDelay As String
    Public szProjectStatus As String
    Public szActualStart As String
    Public szActualFinish As String
    Public szRemainingWork As String
    Public szTotalCost As String
    Public szBudget As String
    Public szStatus As String
    ''' <summary>
    ''' szStart and szFinish may be empty, and may end with "?", which init strips before parsing.
    ''' When either one is empty, init fills both from the summary XML.
    ''' </summary>
    Public szStart As String
    Public szFinish As String
    ''' <summary>
    ''' Passed to jaltavanLib.SendPCInfo along with the exception text whenever a handler catches an
    ''' error.
    ''' </summary>
    Public bConnected As Boolean = False
    Public szProjectID As String
    Public szProjectName As String
    ''' <summary>
    ''' Folder that holds the file "&lt;szProjectID&gt;_summary.xml", which init and the toolstrip
    ''' handler both build.
    ''' </summary>
    Public szDocPath As String
    Public szLoginID As String
    Public szCurrentMode As String
    Public szHttpPath As String
    Public culture1 As System.Globalization.CultureInfo
    Public res As System.Resources.ResourceManager
    Public resFile As String
    Public blRefresh As Boolean
    Public szAccessRights(4) As String


    Sub init()
        Try
            Dim szSummaryPath As String = szDocPath.Trim() + "\" + szProjectID + "_summary.xml"

            txtCostVariance.Text = ""
            txtCPI.Text = ""
            txtEAC.Text = ""
            txtETC.Text = ""
            txtPercentageofCompletion.Text = ""
            txtScheduleVariance.Text = ""
            txtSPI.Text = ""
            txtStatus.Text = ""
            txtVAC.Text = ""
            txtVAC.Text = ""
            txtActualCompletionDate.Text = ""
            txtActualStartDate.Text = ""
            txtExpectedCompletionDate.Text = ""
            txtExpectedStartDate.Text = ""
            tbPerformance.Value = 0
            ' The list must be emptied here because GetStatus only appends rows. Calling GetStatus
            ' without this clear would duplicate every row.
            lvProjectStatus.Items.Clear()
            If szStart = "" Or szFinish = "" Then
                ' Only the first ProjectTable element is used. If the file or the element is
                ' missing, the dates stay empty and fall back to Now below.
                If System.IO.File.Exists(szSummaryPath) Then
                    Dim xmlSummaryDoc As XmlDocument = XmlHelper.CreateXmlDocument()
                    xmlSummaryDoc.Load(szSummaryPath)
                    Dim xmlNodeList As XmlNodeList = xmlSummaryDoc.SelectNodes("/ProjectRoot/ProjectTable")
                    If xmlNodeList.Count > 0 Then
                        Dim szExpectedStartDate() As String = XmlHelper.GetAttributeArray(xmlNodeList, "ExpectedStartDate")
                        Dim szExpectedCompletionDate() As String = XmlHelper.GetAttributeArray(xmlNodeList, "ExpectedCompletionDate")
                        szStart = szExpectedStartDate(0)
                        szFinish = szExpectedCompletionDate(0)
                    End If

                End If
            End If
            txtExpectedStartDate.Text = szStart
            txtExpectedCompletionDate.Text = szFinish

            Dim expectedFinish, expectedStart As Date, lngPlannedWorkDays, lngOriginalWorkDays, lngBudgetCost, lngActualCost, lngEarnedValue, lngPlannedValue As Long
            If szStart <> "" Then
                ' A trailing "?" is cut off before Convert.ToDateTime, so "1/5/2020?" parses the
                ' same as "1/5/2020". An empty date becomes Now, which makes the span zero days.
                If szStart.Substring(szStart.Length() - 1, 1) <> "?" Then
                    expectedStart = Convert.ToDateTime(szStart)
                Else
                    expectedStart = Convert.ToDateTime(szStart.Substring(0, szStart.Length - 1))
                End If
            Else
                expectedStart = Now
            End If
            If szFinish <> "" Then
                If szFinish.Substring(szFinish.Length() - 1, 1) <> "?" Then
                    expectedFinish = Convert.ToDateTime(szFinish)
                Else
                    expectedFinish = Convert.ToDateTime(szFinish.Substring(0, szFinish.Length - 1))
                End If
            Else
                expectedFinish = Now
            End If
            ' All the lng* values are Long, so each Double result assigned to them is rounded to a
            ' whole number. For example, a planned value of 333.33 is stored as 333.
            lngOriginalWorkDays = DateDiff(DateInterval.Day, expectedStart, expectedFinish)
            ' Elapsed days are held between 0 and the planned length, so the planned value stays
            ' between 0 and the budget.
            lngPlannedWorkDays = Math.Max(Math.Min(DateDiff(DateInterval.Day, expectedStart, Date.Now), lngOriginalWorkDays), 0)

            txtPercentageofCompletion.Text = szPercentage
            If txtPercentageofCompletion.Text <> "" Then
                ' For example, "40%" becomes "40". The next lines convert that to the Integer 40,
                ' which sets tbPerformance.
                szPercentage = szPercentage.Substring(0, szPercentage.Length - 1)
                Dim value As Integer = 0
                If szPercentage Is Nothing Then
                    szPercentage = "0"
                End If
                value = Convert.ToDouble(szPercentage)
                tbPerformance.Value = value
            Else
                tbPerformance.Value = 0
            End If
            txtStatus.Text = szStatus
            txtEstimatedDelay.Text = szEstimatedDelay
            txtRemainingWork.Text = szRemainingWork
            txtActualStartDate.Text = szActualStart
            If szBudget Is Nothing Or szBudget = "" Then
                szBudget = "0"
            End If
            If szPercentage Is Nothing Or szPercentage = "" Then
                szPercentage = "0"
            End If
            If szTotalCost Is Nothing Or szTotalCost = "" Then
                szTotalCost = "0"
            End If
            If szActualFinish <> "" Then
                txtActualCompletionDate.Text = szActualFinish
            End If
            txtPlannedCost.Text = szBudget
            txtActualCost.Text = szTotalCost
            lngPlannedValue = 0
            lngEarnedValue = 0
            lngActualCost = 0
            lngBudgetCost = 0
            lngBudgetCost = Convert.ToDouble(szBudget)
            ' The planned value is the budget prorated by elapsed days. For example, a budget of
            ' 1000 over 10 planned days with 4 elapsed gives 400. A zero-day or reversed span
            ' gives a planned value of 0.
            If lngOriginalWorkDays > 0 Then
                lngPlannedValue = lngPlannedWorkDays * lngBudgetCost / lngOriginalWorkDays
            Else
                lngPlannedValue = 0
            End If
            ' Earned value is the budget times the percentage complete. For example, 1000 at 40
            ' gives 400. With an actual cost of 500, the cost variance is -100.00 and the schedule
            ' variance against 400 is 0.00.
            lngEarnedValue = lngBudgetCost * Convert.ToDouble(szPercentage) / 100
            lngActualCost = Convert.ToDouble(szTotalCost)
            txtCostVariance.Text = String.Format("{0:f}", lngEarnedValue - lngActualCost)
            txtScheduleVariance.Text = String.Format("{0:f}", lngEarnedValue - lngPlannedValue)
            ' A zero actual cost would divide by zero in CPI, and a zero earned value would divide
            ' by zero in EAC. Either case shows NIL for all four cost-index figures.
            If lngActualCost = 0 Then
                txtCPI.Text = "NIL"
                txtVAC.Text = "NIL"
                txtETC.Text = "NIL"
                txtEAC.Text = "NIL"
            ElseIf lngEarnedValue = 0 Then
                txtCPI.Text = "NIL"
                txtVAC.Text = "NIL"
                txtETC.Text = "NIL"
                txtEAC.Text = "NIL"
            Else
                ' Worked through with EV 400, AC 500 and budget 1000: CPI = 0.80, EAC = 1000 / 0.8
                ' = 1250.00, ETC = 1250 - 500 = 750.00, and VAC = 1000 - 1250 = -250.00.
                txtCPI.Text = String.Format("{0:f}", lngEarnedValue / lngActualCost)
                txtEAC.Text = String.Format("{0:f}", lngBudgetCost / (lngEarnedValue / lngActualCost))
                txtETC.Text = String.Format("{0:f}", lngBudgetCost / (lngEarnedValue / lngActualCost) - lngActualCost)
                txtVAC.Text = String.Format("{0:f}", lngBudgetCost - lngBudgetCost / (lngEarnedValue / lngActualCost))
            End If
            ' When the project has not started, or its planned span is zero, the planned value is
            ' 0, so SPI shows NIL instead of dividing by zero.
            If lngPlannedValue = 0 Then
                txtSPI.Text = "NIL"
            Else
                txtSPI.Text = String.Format("{0:f}", lngEarnedValue / lngPlannedValue)
            End If

            ' Every figure is display-only, so the text boxes are disabled once they are filled.
            txtCostVariance.Enabled = False
            txtCPI.Enabled = False
            txtEAC.Enabled = False
            txtETC.Enabled = False
            txtPercentageofCompletion.Enabled = False
            txtScheduleVariance.Enabled = False
            txtSPI.Enabled = False
            txtStatus.Enabled = False
            txtVAC.Enabled = False
            txtActualCompletionDate.Enabled = False
            txtActualStartDate.Enabled = False
            txtExpectedCompletionDate.Enabled = False
            txtExpectedStartDate.Enabled = False
            txtEstimatedDelay.Enabled = False
            txtRemainingWork.Enabled = False
            ' A CPI or SPI below 1, or any other negative value, shows the InitialImage icon. Any
            ' other value or NIL shows ErrorImage, which the designer sets to Nothing, so the box
            ' is blank. The text was written with "{0:f}" in the current culture, and Double.Parse
            ' reads it back in the same culture.
            If txtCPI.Text <> "" And txtCPI.Text <> "NIL" Then
                If Double.Parse(txtCPI.Text) < 1 Then
                    pb1.Image = pb1.InitialImage
                Else
                    pb1.Image = pb1.ErrorImage
                End If
            Else
                pb1.Image = pb1.ErrorImage
            End If
            ' Update repaints the picture box at once, before the remaining indicators are worked
            ' out.
            pb1.Update()
            If txtSPI.Text <> "" And txtSPI.Text <> "NIL" Then
                If Double.Parse(txtSPI.Text) < 1 Then
                    pb2.Image = pb2.InitialImage
                Else
                    pb2.Image = pb2.ErrorImage
                End If
            Else
                pb2.Image = pb2.ErrorImage
            End If
            pb2.Update()
            ' The variance and estimate boxes use 0 as the threshold, unlike the index boxes,
            ' which use 1. With the example figures, pb3 and pb7 show InitialImage, while pb4, pb5
            ' and pb6 show ErrorImage.
            If txtCostVariance.Text <> "" And txtCostVariance.Text <> "NIL" Then
                If Double.Parse(txtCostVariance.Text) < 0 Then
                    pb3.Image = pb3.InitialImage
                Else
                    pb3.Image = pb3.ErrorImage
                End If
            Else
                pb3.Image = pb3.ErrorImage
            End If
            pb3.Update()

            If txtScheduleVariance.Text <> "" And txtScheduleVariance.Text <> "NIL" Then
                If Double.Parse(txtScheduleVariance.Text) < 0 Then
                    pb4.Image = pb4.InitialImage
                Else
                    pb4.Image = pb4.ErrorImage
                End If
            Else
                pb4.Image = pb4.ErrorImage
            End If
            pb4.Update()
            If txtEAC.Text <> "" And txtEAC.Text <> "NIL" Then
                If Double.Parse(txtEAC.Text) < 0 Then
                    pb5.Image = pb5.InitialImage
                Else
                    pb5.Image = pb5.ErrorImage
                End If
            Else
                pb5.Image = pb5.ErrorImage
            End If
            pb5.Update()
            If txtETC.Text <> "" And txtETC.Text <> "NIL" Then
                If Double.Parse(txtETC.Text) < 0 Then
                    pb6.Image = pb6.InitialImage
                Else
                    pb6.Image = pb6.ErrorImage
                End If
            Else
                pb6.Image = pb6.ErrorImage
            End If
            pb6.Update()
            If txtVAC.Text <> "" And txtVAC.Text <> "NIL" Then
                If Double.Parse(txtVAC.Text) < 0 Then
                    pb7.Image = pb7.InitialImage
                Else
                    pb7.Image = pb7.ErrorImage
                End If
            Else
                pb7.Image = pb7.ErrorImage
            End If
            pb7.Update()
            ' The splitter is reset to a fixed width on every init. GetStatus then refills the
            ' list that was cleared at the top.
            SplitContainer1.SplitterDistance = 370
            GetStatus()
        Catch ex As Exception
            ' An exception skips every remaining step of init, so fields already filled keep their
            ' values, and later ones stay cleared.
            jaltavanLib.SendPCInfo(bConnected, ex.ToString())
        End Try
    End Sub

    Private Sub tsSummary_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsSummary.ItemClicked
        Dim szPath As String

        szPath = szDocPath + "\" + szProjectID + "_summary.xml"
        ' The action is chosen by the clicked item's position in the toolstrip, so reordering the
        ' items changes which button previews and which one prints.
        Select Case tsSummary.Items.IndexOf(e.ClickedItem)
            Case 0
                Try
                    Dim bp As New Bitmap(SplitContainer1.Width, SplitContainer1.Height, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
                    ' The preview form is built around SplitContainer1, so it covers both the
                    ' figures and the status list.
                    Dim m_pfPrintForm As New PrintDocumentForm(SplitContainer1)
                    m_pfPrintForm.DrawToBitmap(bp, New System.Drawing.Rectangle(0, 0, SplitContainer1.Width, SplitContainer1.Height))
                    Cursor = Cursors.Default
                    m_pfPrintForm.ShowDialog()
                    m_pfPrintForm.Activate()
                    m_pfPrintForm.BringToFront()
                    bp.Dispose()
                Catch ex As Exception
                    jaltavanLib.SendPCInfo(bConnected, ex.ToString())
                End Try
            Case 1
                ' This prints through PrintDocument1 directly, without any preview.
                PrintDocument1.Print()
        End Select
    End Sub

    ''' <summary>
    ''' Any change to the value is pushed back to the percentage shown in the text box, minus its
    ''' last character. This pins the control to that figure. Val returns 0 when the text does not
    ''' start with a number.
    ''' </summary>
    Private Sub tbPerformance_ValueChanged1(ByVal sender As Object, ByVal value As System.Decimal) Handles tbPerformance.ValueChanged
        If txtPercentageofCompletion.Text <> "" Then
            Dim szPcomp As String = txtPercentageofCompletion.Text
            szPcomp = szPcomp.Substring(0, szPcomp.Length - 1)
            tbPerformance.Value = Val(szPcomp)
        End If
    End Sub
    ''' <summary>
    ''' Appends eleven rows, each with image index 1, a label and one value column. The
    ''' change-request and issue rows each pack five status counts into one string.
    ''' </summary>
    Sub GetStatus()
        Dim iImage As Integer = 1, szValue As String = ""
        Dim lstItem As ListViewItem = Nothing

        lstItem = lvProjectStatus.Items.Add("Project Charter", iImage)
        lstItem.SubItems.Add(szProjectcharter)
        lstItem = lvProjectStatus.Items.Add("No. of Requirements", iImage)
        lstItem.SubItems.Add(nSOW.ToString())
        lstItem = lvProjectStatus.Items.Add("No. of team members", iImage)
        lstItem.SubItems.Add(nTeam.ToString())
        lstItem = lvProjectStatus.Items.Add("No. of Stakeholders", iImage)
        lstItem.SubItems.Add(nStakeholder.ToString())
        lstItem = lvProjectStatus.Items.Add("No. of Change Requests", iImage)
        szValue = "Opened : " + nControlOpen.ToString() + "    Closed : " + nControlClose.ToString() + "     Pending : " + nControlPending.ToString() + "     Resolved : " + nControlResolve.ToString() + "     Other : " + nControlOther.ToString()
        lstItem.SubItems.Add(szValue)
        lstItem = lvProjectStatus.Items.Add("No. of Issues", iImage)
        szValue = "Approved : " + nIssueApprove.ToString() + "     Disapproved : " + nIssueDisapprove.ToString() + "     Deferred : " + nIssueDefer.ToString() + "     Need Additional Information : " + nIssueAdditionalInfo.ToString() + "     Other : " + nIssueOther.ToString()
        lstItem.SubItems.Add(szValue)
        lstItem = lvProjectStatus.Items.Add("No. of Risks", iImage)
        lstItem.SubItems.Add(nRisk.ToString())
        lstItem = lvProjectStatus.Items.Add("No. of Unstarted Tasks", iImage)
        lstItem.SubItems.Add(nUnstartedTask.ToString())
        lstItem = lvProjectStatus.Items.Add("No. of Started Tasks", iImage)
        lstItem.SubItems.Add(nStartedTask.ToString())
        lstItem = lvProjectStatus.Items.Add("No. of Completed Tasks", iImage)
        lstItem.SubItems.Add(nCompletedTask.ToString())
        lstItem = lvProjectStatus.Items.Add("Confirm to close project", iImage)
        ' IIf evaluates both branches and returns an Object, which here is always the text YES or
        ' NO.
        lstItem.SubItems.Add(IIf(bProjectClose, "YES", "NO"))

    End Sub

End Class
