<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmJobSchedule
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents txtMonthFreq As System.Windows.Forms.NumericUpDown
    Friend WithEvents gbMonthDay As System.Windows.Forms.GroupBox
    Public WithEvents cbSunday As System.Windows.Forms.CheckBox
    Public WithEvents cbSaturday As System.Windows.Forms.CheckBox
    Public WithEvents cbFriday As System.Windows.Forms.CheckBox
    Public WithEvents cbThursday As System.Windows.Forms.CheckBox
    Public WithEvents cbWednesday As System.Windows.Forms.CheckBox
    Public WithEvents cbTuesday As System.Windows.Forms.CheckBox
    Public WithEvents cbMonday As System.Windows.Forms.CheckBox
    Friend WithEvents rbDay As System.Windows.Forms.RadioButton
    Friend WithEvents rbOrder As System.Windows.Forms.RadioButton
    Friend WithEvents cbApr As System.Windows.Forms.CheckBox
    Friend WithEvents cbJun As System.Windows.Forms.CheckBox
    Friend WithEvents cbMay As System.Windows.Forms.CheckBox
    Friend WithEvents cbDec As System.Windows.Forms.CheckBox
    Friend WithEvents cbNov As System.Windows.Forms.CheckBox
    Friend WithEvents cbOct As System.Windows.Forms.CheckBox
    Friend WithEvents cbJan As System.Windows.Forms.CheckBox
    Friend WithEvents cbSep As System.Windows.Forms.CheckBox
    Friend WithEvents cbFeb As System.Windows.Forms.CheckBox
    Friend WithEvents cbAug As System.Windows.Forms.CheckBox
    Friend WithEvents cbMar As System.Windows.Forms.CheckBox
    Friend WithEvents cbJul As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents gbDaily As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents gbMonthly As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents cboType As System.Windows.Forms.ComboBox
    Friend WithEvents cboTime As System.Windows.Forms.ComboBox
    Friend WithEvents nudDays As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMonthlyDays As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboMonthlyWeekDay As System.Windows.Forms.ComboBox
    Friend WithEvents cboMonthlyOrder As System.Windows.Forms.ComboBox
    Public WithEvents gbWeekly As System.Windows.Forms.GroupBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmJobSchedule))
        Me.gbWeekly = New System.Windows.Forms.GroupBox
        Me.cbSunday = New System.Windows.Forms.CheckBox
        Me.cbSaturday = New System.Windows.Forms.CheckBox
        Me.cbFriday = New System.Windows.Forms.CheckBox
        Me.cbThursday = New System.Windows.Forms.CheckBox
        Me.cbWednesday = New System.Windows.Forms.CheckBox
        Me.cbTuesday = New System.Windows.Forms.CheckBox
        Me.cbMonday = New System.Windows.Forms.CheckBox
        Me.rbDay = New System.Windows.Forms.RadioButton
        Me.rbOrder = New System.Windows.Forms.RadioButton
        Me.cboMonthlyWeekDay = New System.Windows.Forms.ComboBox
        Me.nudMonthlyDays = New System.Windows.Forms.NumericUpDown
        Me.cboMonthlyOrder = New System.Windows.Forms.ComboBox
        Me.cbApr = New System.Windows.Forms.CheckBox
        Me.cbJun = New System.Windows.Forms.CheckBox
        Me.cbMay = New System.Windows.Forms.CheckBox
        Me.cbDec = New System.Windows.Forms.CheckBox
        Me.cbNov = New System.Windows.Forms.CheckBox
        Me.cbOct = New System.Windows.Forms.CheckBox
        Me.cbJan = New System.Windows.Forms.CheckBox
        Me.cbSep = New System.Windows.Forms.CheckBox
        Me.cbFeb = New System.Windows.Forms.CheckBox
        Me.cbAug = New System.Windows.Forms.CheckBox
        Me.cbMar = New System.Windows.Forms.CheckBox
        Me.cbJul = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboType = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboTime = New System.Windows.Forms.ComboBox
        Me.gbDaily = New System.Windows.Forms.GroupBox
        Me.nudDays = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.gbMonthly = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.gbWeekly.SuspendLayout()
        CType(Me.nudMonthlyDays, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbDaily.SuspendLayout()
        CType(Me.nudDays, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbMonthly.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbWeekly
        '
        Me.gbWeekly.Controls.Add(Me.cbSunday)
        Me.gbWeekly.Controls.Add(Me.cbSaturday)
        Me.gbWeekly.Controls.Add(Me.cbFriday)
        Me.gbWeekly.Controls.Add(Me.cbThursday)
        Me.gbWeekly.Controls.Add(Me.cbWednesday)
        Me.gbWeekly.Controls.Add(Me.cbTuesday)
        Me.gbWeekly.Controls.Add(Me.cbMonday)
        Me.gbWeekly.Location = New System.Drawing.Point(8, 56)
        Me.gbWeekly.Name = "gbWeekly"
        Me.gbWeekly.Size = New System.Drawing.Size(320, 168)
        Me.gbWeekly.TabIndex = 27
        Me.gbWeekly.TabStop = False
        Me.gbWeekly.Text = "Weekly"
        Me.gbWeekly.Visible = False
        '
        'cbSunday
        '
        Me.cbSunday.Location = New System.Drawing.Point(229, 31)
        Me.cbSunday.Name = "cbSunday"
        Me.cbSunday.Size = New System.Drawing.Size(72, 17)
        Me.cbSunday.TabIndex = 27
        Me.cbSunday.Text = "S&unday"
        '
        'cbSaturday
        '
        Me.cbSaturday.Location = New System.Drawing.Point(129, 77)
        Me.cbSaturday.Name = "cbSaturday"
        Me.cbSaturday.Size = New System.Drawing.Size(87, 17)
        Me.cbSaturday.TabIndex = 26
        Me.cbSaturday.Text = "&Saturday"
        '
        'cbFriday
        '
        Me.cbFriday.Location = New System.Drawing.Point(129, 54)
        Me.cbFriday.Name = "cbFriday"
        Me.cbFriday.Size = New System.Drawing.Size(79, 17)
        Me.cbFriday.TabIndex = 25
        Me.cbFriday.Text = "&Friday"
        '
        'cbThursday
        '
        Me.cbThursday.Location = New System.Drawing.Point(129, 31)
        Me.cbThursday.Name = "cbThursday"
        Me.cbThursday.Size = New System.Drawing.Size(79, 17)
        Me.cbThursday.TabIndex = 24
        Me.cbThursday.Text = "T&hursday"
        '
        'cbWednesday
        '
        Me.cbWednesday.Location = New System.Drawing.Point(26, 77)
        Me.cbWednesday.Name = "cbWednesday"
        Me.cbWednesday.Size = New System.Drawing.Size(94, 17)
        Me.cbWednesday.TabIndex = 23
        Me.cbWednesday.Text = "&Wednesday"
        '
        'cbTuesday
        '
        Me.cbTuesday.Location = New System.Drawing.Point(26, 54)
        Me.cbTuesday.Name = "cbTuesday"
        Me.cbTuesday.Size = New System.Drawing.Size(86, 17)
        Me.cbTuesday.TabIndex = 22
        Me.cbTuesday.Text = "Tuesda&y"
        '
        'cbMonday
        '
        Me.cbMonday.Location = New System.Drawing.Point(26, 31)
        Me.cbMonday.Name = "cbMonday"
        Me.cbMonday.Size = New System.Drawing.Size(86, 17)
        Me.cbMonday.TabIndex = 21
        Me.cbMonday.Text = "&Monday"
        '
        'rbDay
        '
        Me.rbDay.Checked = True
        Me.rbDay.Location = New System.Drawing.Point(16, 24)
        Me.rbDay.Name = "rbDay"
        Me.rbDay.Size = New System.Drawing.Size(44, 17)
        Me.rbDay.TabIndex = 13
        Me.rbDay.TabStop = True
        Me.rbDay.Text = "Day"
        '
        'rbOrder
        '
        Me.rbOrder.Location = New System.Drawing.Point(16, 56)
        Me.rbOrder.Name = "rbOrder"
        Me.rbOrder.Size = New System.Drawing.Size(44, 17)
        Me.rbOrder.TabIndex = 14
        Me.rbOrder.TabStop = True
        Me.rbOrder.Text = "The"
        '
        'cboMonthlyWeekDay
        '
        Me.cboMonthlyWeekDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMonthlyWeekDay.Enabled = False
        Me.cboMonthlyWeekDay.ItemHeight = 13
        Me.cboMonthlyWeekDay.Items.AddRange(New Object() {"Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday", "Sunday"})
        Me.cboMonthlyWeekDay.Location = New System.Drawing.Point(160, 54)
        Me.cboMonthlyWeekDay.Name = "cboMonthlyWeekDay"
        Me.cboMonthlyWeekDay.Size = New System.Drawing.Size(104, 21)
        Me.cboMonthlyWeekDay.TabIndex = 16
        '
        'nudMonthlyDays
        '
        Me.nudMonthlyDays.Location = New System.Drawing.Point(64, 24)
        Me.nudMonthlyDays.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.nudMonthlyDays.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMonthlyDays.Name = "nudMonthlyDays"
        Me.nudMonthlyDays.Size = New System.Drawing.Size(46, 20)
        Me.nudMonthlyDays.TabIndex = 12
        Me.nudMonthlyDays.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cboMonthlyOrder
        '
        Me.cboMonthlyOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMonthlyOrder.Enabled = False
        Me.cboMonthlyOrder.ItemHeight = 13
        Me.cboMonthlyOrder.Items.AddRange(New Object() {"first", "second", "third", "fourth", "last"})
        Me.cboMonthlyOrder.Location = New System.Drawing.Point(64, 54)
        Me.cboMonthlyOrder.Name = "cboMonthlyOrder"
        Me.cboMonthlyOrder.Size = New System.Drawing.Size(86, 21)
        Me.cboMonthlyOrder.TabIndex = 15
        '
        'cbApr
        '
        Me.cbApr.Location = New System.Drawing.Point(72, 136)
        Me.cbApr.Name = "cbApr"
        Me.cbApr.Size = New System.Drawing.Size(42, 17)
        Me.cbApr.TabIndex = 3
        Me.cbApr.Text = "Apr"
        '
        'cbJun
        '
        Me.cbJun.Location = New System.Drawing.Point(120, 136)
        Me.cbJun.Name = "cbJun"
        Me.cbJun.Size = New System.Drawing.Size(43, 17)
        Me.cbJun.TabIndex = 5
        Me.cbJun.Text = "Jun"
        '
        'cbMay
        '
        Me.cbMay.Location = New System.Drawing.Point(120, 112)
        Me.cbMay.Name = "cbMay"
        Me.cbMay.Size = New System.Drawing.Size(46, 17)
        Me.cbMay.TabIndex = 4
        Me.cbMay.Text = "May"
        '
        'cbDec
        '
        Me.cbDec.Location = New System.Drawing.Point(264, 136)
        Me.cbDec.Name = "cbDec"
        Me.cbDec.Size = New System.Drawing.Size(46, 17)
        Me.cbDec.TabIndex = 11
        Me.cbDec.Text = "Dec"
        '
        'cbNov
        '
        Me.cbNov.Location = New System.Drawing.Point(264, 112)
        Me.cbNov.Name = "cbNov"
        Me.cbNov.Size = New System.Drawing.Size(46, 17)
        Me.cbNov.TabIndex = 10
        Me.cbNov.Text = "Nov"
        '
        'cbOct
        '
        Me.cbOct.Location = New System.Drawing.Point(216, 136)
        Me.cbOct.Name = "cbOct"
        Me.cbOct.Size = New System.Drawing.Size(43, 17)
        Me.cbOct.TabIndex = 9
        Me.cbOct.Text = "Oct"
        '
        'cbJan
        '
        Me.cbJan.Location = New System.Drawing.Point(16, 112)
        Me.cbJan.Name = "cbJan"
        Me.cbJan.Size = New System.Drawing.Size(43, 17)
        Me.cbJan.TabIndex = 0
        Me.cbJan.Text = "Jan"
        '
        'cbSep
        '
        Me.cbSep.Location = New System.Drawing.Point(216, 112)
        Me.cbSep.Name = "cbSep"
        Me.cbSep.Size = New System.Drawing.Size(45, 17)
        Me.cbSep.TabIndex = 8
        Me.cbSep.Text = "Sep"
        '
        'cbFeb
        '
        Me.cbFeb.Location = New System.Drawing.Point(16, 136)
        Me.cbFeb.Name = "cbFeb"
        Me.cbFeb.Size = New System.Drawing.Size(44, 17)
        Me.cbFeb.TabIndex = 1
        Me.cbFeb.Text = "Feb"
        '
        'cbAug
        '
        Me.cbAug.Location = New System.Drawing.Point(168, 136)
        Me.cbAug.Name = "cbAug"
        Me.cbAug.Size = New System.Drawing.Size(45, 17)
        Me.cbAug.TabIndex = 7
        Me.cbAug.Text = "Aug"
        '
        'cbMar
        '
        Me.cbMar.Location = New System.Drawing.Point(72, 112)
        Me.cbMar.Name = "cbMar"
        Me.cbMar.Size = New System.Drawing.Size(44, 17)
        Me.cbMar.TabIndex = 2
        Me.cbMar.Text = "Mar"
        '
        'cbJul
        '
        Me.cbJul.Location = New System.Drawing.Point(168, 112)
        Me.cbJul.Name = "cbJul"
        Me.cbJul.Size = New System.Drawing.Size(39, 17)
        Me.cbJul.TabIndex = 6
        Me.cbJul.Text = "Jul"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "Schedule:"
        '
        'cboType
        '
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.Items.AddRange(New Object() {"Never", "Daily", "Weekly", "Monthly"})
        Me.cboType.Location = New System.Drawing.Point(8, 24)
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New System.Drawing.Size(104, 21)
        Me.cboType.TabIndex = 31
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(160, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 13)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "Start Time:"
        '
        'cboTime
        '
        Me.cboTime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTime.Items.AddRange(New Object() {"12:00 Mid", "12:30 AM", "01:00 AM", "01:30 AM", "02:00 AM", "02:30 AM", "03:00 AM", "03:30 AM", "04:00 AM", "04:30 AM", "05:00 AM", "05:30 AM", "06:00 AM", "06:30 AM", "07:00 AM", "07:30 AM", "08:00 AM", "08:30 AM", "09:00 AM", "09:30 AM", "10:00 AM", "10:30 AM", "11:00 AM", "11:30 AM", "12:00 Noon", "12:30 PM", "01:00 PM", "01:30 PM", "02:00 PM", "02:30 PM", "03:00 PM", "03:30 PM", "04:00 PM", "04:30 PM", "05:00 PM", "05:30 PM", "06:00 PM", "06:30 PM", "07:00 PM", "07:30 PM", "08:00 PM", "08:30 PM", "09:00 PM", "09:30 PM", "10:00 PM", "10:30 PM", "11:00 PM", "11:30 PM"})
        Me.cboTime.Location = New System.Drawing.Point(160, 24)
        Me.cboTime.Name = "cboTime"
        Me.cboTime.Size = New System.Drawing.Size(80, 21)
        Me.cboTime.TabIndex = 33
        '
        'gbDaily
        '
        Me.gbDaily.Controls.Add(Me.nudDays)
        Me.gbDaily.Controls.Add(Me.Label4)
        Me.gbDaily.Controls.Add(Me.Label1)
        Me.gbDaily.Location = New System.Drawing.Point(8, 56)
        Me.gbDaily.Name = "gbDaily"
        Me.gbDaily.Size = New System.Drawing.Size(320, 168)
        Me.gbDaily.TabIndex = 34
        Me.gbDaily.TabStop = False
        Me.gbDaily.Text = "Daily"
        Me.gbDaily.Visible = False
        '
        'nudDays
        '
        Me.nudDays.Location = New System.Drawing.Point(64, 37)
        Me.nudDays.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.nudDays.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudDays.Name = "nudDays"
        Me.nudDays.Size = New System.Drawing.Size(48, 20)
        Me.nudDays.TabIndex = 1
        Me.nudDays.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(120, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "days"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Every"
        '
        'gbMonthly
        '
        Me.gbMonthly.Controls.Add(Me.Label5)
        Me.gbMonthly.Controls.Add(Me.rbDay)
        Me.gbMonthly.Controls.Add(Me.rbOrder)
        Me.gbMonthly.Controls.Add(Me.cboMonthlyWeekDay)
        Me.gbMonthly.Controls.Add(Me.nudMonthlyDays)
        Me.gbMonthly.Controls.Add(Me.cboMonthlyOrder)
        Me.gbMonthly.Controls.Add(Me.cbDec)
        Me.gbMonthly.Controls.Add(Me.cbNov)
        Me.gbMonthly.Controls.Add(Me.cbOct)
        Me.gbMonthly.Controls.Add(Me.cbJan)
        Me.gbMonthly.Controls.Add(Me.cbSep)
        Me.gbMonthly.Controls.Add(Me.cbFeb)
        Me.gbMonthly.Controls.Add(Me.cbAug)
        Me.gbMonthly.Controls.Add(Me.cbMar)
        Me.gbMonthly.Controls.Add(Me.cbJul)
        Me.gbMonthly.Controls.Add(Me.cbApr)
        Me.gbMonthly.Controls.Add(Me.cbJun)
        Me.gbMonthly.Controls.Add(Me.cbMay)
        Me.gbMonthly.Location = New System.Drawing.Point(8, 56)
        Me.gbMonthly.Name = "gbMonthly"
        Me.gbMonthly.Size = New System.Drawing.Size(320, 168)
        Me.gbMonthly.TabIndex = 35
        Me.gbMonthly.TabStop = False
        Me.gbMonthly.Text = "Monthly"
        Me.gbMonthly.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 13)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Months:"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(272, 230)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(56, 24)
        Me.btnCancel.TabIndex = 36
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(208, 230)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(56, 24)
        Me.btnOK.TabIndex = 37
        Me.btnOK.Text = "OK"
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.Location = New System.Drawing.Point(8, 230)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(56, 24)
        Me.btnHelp.TabIndex = 38
        Me.btnHelp.Text = "Help"
        '
        'frmJobSchedule
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(336, 259)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.cboTime)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cboType)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.gbMonthly)
        Me.Controls.Add(Me.gbWeekly)
        Me.Controls.Add(Me.gbDaily)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmJobSchedule"
        Me.Text = "Job Schedule"
        Me.gbWeekly.ResumeLayout(False)
        CType(Me.nudMonthlyDays, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbDaily.ResumeLayout(False)
        Me.gbDaily.PerformLayout()
        CType(Me.nudDays, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbMonthly.ResumeLayout(False)
        Me.gbMonthly.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
