''' <summary>
''' A dialog for editing a job's schedule, held in the JobData field. The Load handler copies the
''' stored values into the controls, and the OK handler copies them back, so the caller sets JobData
''' before showing the form and reads it after an OK result. Cancel writes nothing to JobData.
''' Weekdays and months are stored as bit masks, one bit per checkbox, in the same order both ways.
''' The type combo shows only the group box for the chosen kind of schedule, and the monthly radio
''' buttons switch between a fixed day number and an ordinal weekday.
''' </summary>
Public Class frmJobSchedule
    Inherits System.Windows.Forms.Form

    Public JobData As frmMain.JobDataStruct

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        OpenHelp()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim Cnt As Integer
        Dim Bit As Integer = 1
        Dim cbs() As CheckBox
        With JobData
            .ScheduleType = cboType.SelectedIndex
            ' Index 0 means no schedule; any other index marks the job as scheduled.
            .Scheduled = (.ScheduleType <> 0)
            .ScheduleTime = cboTime.SelectedIndex
            .ScheduleDays = Convert.ToInt32(nudDays.Value)

            ' Bits run Monday=1 up to Sunday=64, so Monday plus Friday gives 1+16=17.
            cbs = New CheckBox() {cbMonday, cbTuesday, cbWednesday, cbThursday, cbFriday, cbSaturday, cbSunday}
            Bit = 1
            .ScheduleWeekDays = 0

            For Cnt = 0 To cbs.Length - 1
                If cbs(Cnt).Checked Then
                    .ScheduleWeekDays += Bit
                End If
                Bit *= 2
            Next

            ' True means day-number mode, the one where the order radio is unchecked.
            .ScheduleMonthlyOnDay = Not rbOrder.Checked
            .ScheduleMonthlyDay = Convert.ToInt32(nudMonthlyDays.Value)
            .ScheduleMonthlyDayOrder = cboMonthlyOrder.SelectedIndex
            .ScheduleMonthlyWeekDay = cboMonthlyWeekDay.SelectedIndex

            ' Bits run January=1 up to December=2048, so January plus December gives 2049.
            cbs = New CheckBox() {cbJan, cbFeb, cbMar, cbApr, cbMay, cbJun, cbJul, cbAug, cbSep, cbOct, cbNov, cbDec}
            Bit = 1
            .ScheduleMonthlyMonths = 0

            For Cnt = 0 To cbs.Length - 1
                If cbs(Cnt).Checked Then
                    .ScheduleMonthlyMonths += Bit
                End If
                Bit *= 2
            Next
        End With
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub frmJobSchedule_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Cnt As Integer
        Dim Bit As Integer = 1
        Dim cbs() As CheckBox
        With JobData
            ' Changing the index raises SelectedIndexChanged, which shows the matching group box
            ' from the start.
            cboType.SelectedIndex = .ScheduleType
            cboTime.SelectedIndex = .ScheduleTime
            ' NumericUpDown throws if the stored value lies outside its Minimum and Maximum.
            nudDays.Value = .ScheduleDays

            cbs = New CheckBox() {cbMonday, cbTuesday, cbWednesday, cbThursday, cbFriday, cbSaturday, cbSunday}
            Bit = 1
            For Cnt = 0 To cbs.Length - 1
                ' With a mask of 17, the Friday test is 17 And 16 = 16, which is nonzero, so
                ' Friday is checked.
                cbs(Cnt).Checked = Not ((.ScheduleWeekDays And Bit) = 0)
                Bit *= 2
            Next

            rbDay.Checked = .ScheduleMonthlyOnDay
            rbOrder.Checked = Not .ScheduleMonthlyOnDay
            nudMonthlyDays.Value = .ScheduleMonthlyDay
            cboMonthlyOrder.SelectedIndex = .ScheduleMonthlyDayOrder
            cboMonthlyWeekDay.SelectedIndex = .ScheduleMonthlyWeekDay

            cbs = New CheckBox() {cbJan, cbFeb, cbMar, cbApr, cbMay, cbJun, cbJul, cbAug, cbSep, cbOct, cbNov, cbDec}
            Bit = 1
            For Cnt = 0 To cbs.Length - 1
                cbs(Cnt).Checked = Not ((.ScheduleMonthlyMonths And Bit) = 0)
                Bit *= 2
            Next
        End With
    End Sub

    Private Sub cboType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboType.SelectedIndexChanged
        ' Indices 1, 2 and 3 show the daily, weekly and monthly groups. Index 0 hides all of them
        ' and disables the time.
        gbDaily.Visible = cboType.SelectedIndex = 1
        gbWeekly.Visible = cboType.SelectedIndex = 2
        gbMonthly.Visible = cboType.SelectedIndex = 3
        cboTime.Enabled = cboType.SelectedIndex > 0
    End Sub

    ''' <summary>
    ''' Handles both radios, so the enabled controls follow whichever one changed. Day mode enables
    ''' the day number, and order mode enables the order and weekday combos.
    ''' </summary>
    Private Sub rbDay_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbDay.CheckedChanged, rbOrder.CheckedChanged
        Dim B As Boolean
        B = Not rbDay.Checked
        nudMonthlyDays.Enabled = Not B
        cboMonthlyOrder.Enabled = B
        cboMonthlyWeekDay.Enabled = B
    End Sub
End Class
