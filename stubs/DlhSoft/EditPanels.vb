' Stand-in for the outside project-management library, which can't be had. Written from the
' program's calls: the two editors ProjectView opens, the working week (days and the two work
' intervals of a day) and the resources with their standard and overtime hour rates.
Imports System.Globalization
Imports DlhSoft.ProjectManagement.Framework

Namespace DlhSoft.ProjectManagement.ControlLibrary

    Friend Class ScheduleEditForm
        Inherits Form
        Private ReadOnly _cal As WeekSchedule
        Private ReadOnly _days(6) As CheckBox
        Private ReadOnly _hours(3) As NumericUpDown

        Friend Sub New(ByVal cal As WeekSchedule)
            _cal = cal
            Text = "Working Time"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(330, 180)
            Dim names() As String = CultureInfo.CurrentCulture.DateTimeFormat.AbbreviatedDayNames
            For i As Integer = 0 To 6
                Dim dow As Integer = (i + 1) Mod 7
                _days(dow) = New CheckBox() With {.Name = "chk" & CType(dow, DayOfWeek).ToString(), .Text = names(dow), .AutoSize = True,
                    .Checked = cal.WorkingDays(dow), .Location = New Point(12 + (i Mod 4) * 78, 12 + (i \ 4) * 26)}
                Controls.Add(_days(dow))
            Next
            Dim labels() As String = {"Morning from", "to", "Afternoon from", "to"}
            Dim values() As Double = {cal.MorningStart, cal.MorningFinish, cal.AfternoonStart, cal.AfternoonFinish}
            For i As Integer = 0 To 3
                Dim y As Integer = 76 + (i \ 2) * 30
                Controls.Add(New Label() With {.Text = labels(i), .AutoSize = True, .Location = New Point(12 + (i Mod 2) * 180, y + 3)})
                _hours(i) = New NumericUpDown() With {.Name = "nudHours" & i, .DecimalPlaces = 2, .Increment = 0.5D, .Maximum = 24,
                    .Value = CDec(values(i)), .Width = 60, .Location = New Point(110 + (i Mod 2) * 130, y)}
                Controls.Add(_hours(i))
            Next
            Dim ok As New Button() With {.Name = "btnOK", .Text = "OK", .Location = New Point(162, 144)}
            Dim cancel As New Button() With {.Name = "btnCancel", .Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(244, 144)}
            AddHandler ok.Click, AddressOf OK_Click
            Controls.Add(ok)
            Controls.Add(cancel)
            AcceptButton = ok
            CancelButton = cancel
        End Sub

        Private Sub OK_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim h() As Double = _hours.Select(Function(n) CDbl(n.Value)).ToArray()
            If h(1) < h(0) OrElse h(2) < h(1) OrElse h(3) < h(2) Then
                MessageBox.Show("The hours must run from the morning start to the afternoon finish.", Text)
                Return
            End If
            For i As Integer = 0 To 6
                _cal.WorkingDays(i) = _days(i).Checked
            Next
            _cal.MorningStart = h(0)
            _cal.MorningFinish = h(1)
            _cal.AfternoonStart = h(2)
            _cal.AfternoonFinish = h(3)
            DialogResult = DialogResult.OK
        End Sub
    End Class

    Friend Class ResourcesEditForm
        Inherits Form
        Private ReadOnly _project As Project
        Private ReadOnly _grid As New System.Windows.Forms.DataGridView()

        Friend Sub New(ByVal project As Project)
            _project = project
            Text = "Resources"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(420, 280)
            With _grid
                .Name = "gridResources"
                .Location = New Point(12, 12)
                .Size = New Size(396, 220)
                .AllowUserToDeleteRows = False
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
                .Columns.Add("colName", "Name")
                .Columns.Add("colRate", "Standard Rate")
                .Columns.Add("colOvertime", "Overtime Rate")
                .Columns(0).FillWeight = 160
                For Each r As Resource In project.Resources
                    .Rows.Add(r.Name, r.WorkHourCost.ToString(CultureInfo.CurrentCulture), r.OvertimeWorkSupplementalHourCost.ToString(CultureInfo.CurrentCulture))
                Next
            End With
            Controls.Add(_grid)
            Dim ok As New Button() With {.Name = "btnOK", .Text = "OK", .Location = New Point(252, 244)}
            Dim cancel As New Button() With {.Name = "btnCancel", .Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(333, 244)}
            AddHandler ok.Click, AddressOf OK_Click
            Controls.Add(ok)
            Controls.Add(cancel)
            AcceptButton = ok
            CancelButton = cancel
        End Sub

        Private Shared Function Rate(ByVal value As Object, ByVal fallback As Double) As Double
            Dim d As Double
            Return If(Double.TryParse(CStr(If(value, "")), NumberStyles.Float, CultureInfo.CurrentCulture, d), d, fallback)
        End Function

        ''' <summary>Rows of existing resources update them; filled new rows add resources.</summary>
        Private Sub OK_Click(ByVal sender As Object, ByVal e As EventArgs)
            _grid.EndEdit()
            For i As Integer = 0 To _grid.Rows.Count - 1
                Dim row As DataGridViewRow = _grid.Rows(i)
                If row.IsNewRow Then Continue For
                Dim name As String = CStr(If(row.Cells(0).Value, "")).Trim()
                Dim r As Resource
                If i < _project.Resources.Count Then
                    r = _project.Resources(i)
                ElseIf name <> "" Then
                    r = New Resource(name)
                    _project.Resources.Add(r)
                Else
                    Continue For
                End If
                If name <> "" Then r.Name = name
                r.WorkHourCost = Rate(row.Cells(1).Value, r.WorkHourCost)
                r.OvertimeWorkSupplementalHourCost = Rate(row.Cells(2).Value, r.OvertimeWorkSupplementalHourCost)
            Next
            DialogResult = DialogResult.OK
        End Sub
    End Class

End Namespace
