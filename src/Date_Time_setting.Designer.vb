<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Date_Time_setting
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label246 = New System.Windows.Forms.Label
        Me.Label245 = New System.Windows.Forms.Label
        Me.Label244 = New System.Windows.Forms.Label
        Me.Label243 = New System.Windows.Forms.Label
        Me.Label242 = New System.Windows.Forms.Label
        Me.Label188 = New System.Windows.Forms.Label
        Me.DomainUpDown_Uhr = New System.Windows.Forms.DomainUpDown
        Me.TextBox_send_date_year = New System.Windows.Forms.DomainUpDown
        Me.TextBox_send_date_month = New System.Windows.Forms.DomainUpDown
        Me.TextBox_send_date_day = New System.Windows.Forms.DomainUpDown
        Me.Label82 = New System.Windows.Forms.Label
        Me.Label80 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.TextBox_send_time_hours = New System.Windows.Forms.DomainUpDown
        Me.TextBox_send_time_minutes = New System.Windows.Forms.DomainUpDown
        Me.Button_send_date_time_to_mcu = New System.Windows.Forms.Button
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label246)
        Me.GroupBox4.Controls.Add(Me.Label245)
        Me.GroupBox4.Controls.Add(Me.Label244)
        Me.GroupBox4.Controls.Add(Me.Label243)
        Me.GroupBox4.Controls.Add(Me.Label242)
        Me.GroupBox4.Controls.Add(Me.Label188)
        Me.GroupBox4.Controls.Add(Me.DomainUpDown_Uhr)
        Me.GroupBox4.Controls.Add(Me.TextBox_send_date_year)
        Me.GroupBox4.Controls.Add(Me.TextBox_send_date_month)
        Me.GroupBox4.Controls.Add(Me.TextBox_send_date_day)
        Me.GroupBox4.Controls.Add(Me.Label82)
        Me.GroupBox4.Controls.Add(Me.Label80)
        Me.GroupBox4.Controls.Add(Me.Label38)
        Me.GroupBox4.Controls.Add(Me.Label36)
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.TextBox_send_time_hours)
        Me.GroupBox4.Controls.Add(Me.TextBox_send_time_minutes)
        Me.GroupBox4.Controls.Add(Me.Button_send_date_time_to_mcu)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(2, 12)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(752, 136)
        Me.GroupBox4.TabIndex = 110
        Me.GroupBox4.TabStop = False
        '
        'Label246
        '
        Me.Label246.Location = New System.Drawing.Point(160, 80)
        Me.Label246.Name = "Label246"
        Me.Label246.Size = New System.Drawing.Size(64, 16)
        Me.Label246.TabIndex = 120
        Me.Label246.Text = "Attachment"
        '
        'Label245
        '
        Me.Label245.Location = New System.Drawing.Point(104, 80)
        Me.Label245.Name = "Label245"
        Me.Label245.Size = New System.Drawing.Size(48, 16)
        Me.Label245.TabIndex = 119
        Me.Label245.Text = "Minutes"
        '
        'Label244
        '
        Me.Label244.Location = New System.Drawing.Point(48, 80)
        Me.Label244.Name = "Label244"
        Me.Label244.Size = New System.Drawing.Size(48, 16)
        Me.Label244.TabIndex = 118
        Me.Label244.Text = "Hours"
        '
        'Label243
        '
        Me.Label243.Location = New System.Drawing.Point(160, 32)
        Me.Label243.Name = "Label243"
        Me.Label243.Size = New System.Drawing.Size(56, 16)
        Me.Label243.TabIndex = 117
        Me.Label243.Text = "Year"
        '
        'Label242
        '
        Me.Label242.Location = New System.Drawing.Point(104, 32)
        Me.Label242.Name = "Label242"
        Me.Label242.Size = New System.Drawing.Size(48, 16)
        Me.Label242.TabIndex = 116
        Me.Label242.Text = "Months"
        '
        'Label188
        '
        Me.Label188.Location = New System.Drawing.Point(48, 32)
        Me.Label188.Name = "Label188"
        Me.Label188.Size = New System.Drawing.Size(48, 16)
        Me.Label188.TabIndex = 115
        Me.Label188.Text = "Day"
        '
        'DomainUpDown_Uhr
        '
        Me.DomainUpDown_Uhr.Items.Add("AM")
        Me.DomainUpDown_Uhr.Items.Add("PM")
        Me.DomainUpDown_Uhr.Items.Add("Uhr")
        Me.DomainUpDown_Uhr.Location = New System.Drawing.Point(160, 96)
        Me.DomainUpDown_Uhr.Name = "DomainUpDown_Uhr"
        Me.DomainUpDown_Uhr.ReadOnly = True
        Me.DomainUpDown_Uhr.Size = New System.Drawing.Size(64, 20)
        Me.DomainUpDown_Uhr.TabIndex = 113
        '
        'TextBox_send_date_year
        '
        Me.TextBox_send_date_year.Items.Add("2059")
        Me.TextBox_send_date_year.Items.Add("2058")
        Me.TextBox_send_date_year.Items.Add("2057")
        Me.TextBox_send_date_year.Items.Add("2056")
        Me.TextBox_send_date_year.Items.Add("2055")
        Me.TextBox_send_date_year.Items.Add("2054")
        Me.TextBox_send_date_year.Items.Add("2053")
        Me.TextBox_send_date_year.Items.Add("2052")
        Me.TextBox_send_date_year.Items.Add("2051")
        Me.TextBox_send_date_year.Items.Add("2050")
        Me.TextBox_send_date_year.Items.Add("2049")
        Me.TextBox_send_date_year.Items.Add("2048")
        Me.TextBox_send_date_year.Items.Add("2047")
        Me.TextBox_send_date_year.Items.Add("2046")
        Me.TextBox_send_date_year.Items.Add("2045")
        Me.TextBox_send_date_year.Items.Add("2044")
        Me.TextBox_send_date_year.Items.Add("2043")
        Me.TextBox_send_date_year.Items.Add("2042")
        Me.TextBox_send_date_year.Items.Add("2041")
        Me.TextBox_send_date_year.Items.Add("2040")
        Me.TextBox_send_date_year.Items.Add("2039")
        Me.TextBox_send_date_year.Items.Add("2038")
        Me.TextBox_send_date_year.Items.Add("2037")
        Me.TextBox_send_date_year.Items.Add("2036")
        Me.TextBox_send_date_year.Items.Add("2035")
        Me.TextBox_send_date_year.Items.Add("2034")
        Me.TextBox_send_date_year.Items.Add("2033")
        Me.TextBox_send_date_year.Items.Add("2032")
        Me.TextBox_send_date_year.Items.Add("2031")
        Me.TextBox_send_date_year.Items.Add("2030")
        Me.TextBox_send_date_year.Items.Add("2029")
        Me.TextBox_send_date_year.Items.Add("2028")
        Me.TextBox_send_date_year.Items.Add("2027")
        Me.TextBox_send_date_year.Items.Add("2026")
        Me.TextBox_send_date_year.Items.Add("2025")
        Me.TextBox_send_date_year.Items.Add("2024")
        Me.TextBox_send_date_year.Items.Add("2023")
        Me.TextBox_send_date_year.Items.Add("2022")
        Me.TextBox_send_date_year.Items.Add("2021")
        Me.TextBox_send_date_year.Items.Add("2020")
        Me.TextBox_send_date_year.Items.Add("2019")
        Me.TextBox_send_date_year.Items.Add("2018")
        Me.TextBox_send_date_year.Items.Add("2017")
        Me.TextBox_send_date_year.Items.Add("2016")
        Me.TextBox_send_date_year.Items.Add("2015")
        Me.TextBox_send_date_year.Items.Add("2014")
        Me.TextBox_send_date_year.Items.Add("2013")
        Me.TextBox_send_date_year.Items.Add("2012")
        Me.TextBox_send_date_year.Items.Add("2011")
        Me.TextBox_send_date_year.Items.Add("2010")
        Me.TextBox_send_date_year.Items.Add("2009")
        Me.TextBox_send_date_year.Items.Add("2008")
        Me.TextBox_send_date_year.Location = New System.Drawing.Point(160, 48)
        Me.TextBox_send_date_year.Name = "TextBox_send_date_year"
        Me.TextBox_send_date_year.ReadOnly = True
        Me.TextBox_send_date_year.Size = New System.Drawing.Size(64, 20)
        Me.TextBox_send_date_year.TabIndex = 111
        '
        'TextBox_send_date_month
        '
        Me.TextBox_send_date_month.Items.Add("12")
        Me.TextBox_send_date_month.Items.Add("11")
        Me.TextBox_send_date_month.Items.Add("10")
        Me.TextBox_send_date_month.Items.Add("09")
        Me.TextBox_send_date_month.Items.Add("08")
        Me.TextBox_send_date_month.Items.Add("07")
        Me.TextBox_send_date_month.Items.Add("06")
        Me.TextBox_send_date_month.Items.Add("05")
        Me.TextBox_send_date_month.Items.Add("04")
        Me.TextBox_send_date_month.Items.Add("03")
        Me.TextBox_send_date_month.Items.Add("02")
        Me.TextBox_send_date_month.Items.Add("01")
        Me.TextBox_send_date_month.Location = New System.Drawing.Point(104, 48)
        Me.TextBox_send_date_month.Name = "TextBox_send_date_month"
        Me.TextBox_send_date_month.ReadOnly = True
        Me.TextBox_send_date_month.Size = New System.Drawing.Size(48, 20)
        Me.TextBox_send_date_month.TabIndex = 110
        '
        'TextBox_send_date_day
        '
        Me.TextBox_send_date_day.Items.Add("31")
        Me.TextBox_send_date_day.Items.Add("30")
        Me.TextBox_send_date_day.Items.Add("29")
        Me.TextBox_send_date_day.Items.Add("28")
        Me.TextBox_send_date_day.Items.Add("27")
        Me.TextBox_send_date_day.Items.Add("26")
        Me.TextBox_send_date_day.Items.Add("25")
        Me.TextBox_send_date_day.Items.Add("24")
        Me.TextBox_send_date_day.Items.Add("23")
        Me.TextBox_send_date_day.Items.Add("22")
        Me.TextBox_send_date_day.Items.Add("21")
        Me.TextBox_send_date_day.Items.Add("20")
        Me.TextBox_send_date_day.Items.Add("19")
        Me.TextBox_send_date_day.Items.Add("18")
        Me.TextBox_send_date_day.Items.Add("17")
        Me.TextBox_send_date_day.Items.Add("16")
        Me.TextBox_send_date_day.Items.Add("15")
        Me.TextBox_send_date_day.Items.Add("14")
        Me.TextBox_send_date_day.Items.Add("13")
        Me.TextBox_send_date_day.Items.Add("12")
        Me.TextBox_send_date_day.Items.Add("11")
        Me.TextBox_send_date_day.Items.Add("10")
        Me.TextBox_send_date_day.Items.Add("09")
        Me.TextBox_send_date_day.Items.Add("08")
        Me.TextBox_send_date_day.Items.Add("07")
        Me.TextBox_send_date_day.Items.Add("06")
        Me.TextBox_send_date_day.Items.Add("05")
        Me.TextBox_send_date_day.Items.Add("04")
        Me.TextBox_send_date_day.Items.Add("03")
        Me.TextBox_send_date_day.Items.Add("02")
        Me.TextBox_send_date_day.Items.Add("01")
        Me.TextBox_send_date_day.Location = New System.Drawing.Point(48, 48)
        Me.TextBox_send_date_day.Name = "TextBox_send_date_day"
        Me.TextBox_send_date_day.ReadOnly = True
        Me.TextBox_send_date_day.Size = New System.Drawing.Size(48, 20)
        Me.TextBox_send_date_day.TabIndex = 109
        '
        'Label82
        '
        Me.Label82.Location = New System.Drawing.Point(8, 48)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(32, 16)
        Me.Label82.TabIndex = 106
        Me.Label82.Text = "Date:"
        '
        'Label80
        '
        Me.Label80.Location = New System.Drawing.Point(8, 96)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(40, 16)
        Me.Label80.TabIndex = 105
        Me.Label80.Text = "Time:"
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(96, 56)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(8, 16)
        Me.Label38.TabIndex = 104
        Me.Label38.Text = "."
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(152, 56)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(8, 16)
        Me.Label36.TabIndex = 103
        Me.Label36.Text = "."
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(96, 96)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(8, 24)
        Me.Label16.TabIndex = 102
        Me.Label16.Text = ":"
        '
        'TextBox_send_time_hours
        '
        Me.TextBox_send_time_hours.Items.Add("23")
        Me.TextBox_send_time_hours.Items.Add("22")
        Me.TextBox_send_time_hours.Items.Add("21")
        Me.TextBox_send_time_hours.Items.Add("20")
        Me.TextBox_send_time_hours.Items.Add("19")
        Me.TextBox_send_time_hours.Items.Add("18")
        Me.TextBox_send_time_hours.Items.Add("17")
        Me.TextBox_send_time_hours.Items.Add("16")
        Me.TextBox_send_time_hours.Items.Add("15")
        Me.TextBox_send_time_hours.Items.Add("14")
        Me.TextBox_send_time_hours.Items.Add("13")
        Me.TextBox_send_time_hours.Items.Add("12")
        Me.TextBox_send_time_hours.Items.Add("11")
        Me.TextBox_send_time_hours.Items.Add("10")
        Me.TextBox_send_time_hours.Items.Add("09")
        Me.TextBox_send_time_hours.Items.Add("08")
        Me.TextBox_send_time_hours.Items.Add("07")
        Me.TextBox_send_time_hours.Items.Add("06")
        Me.TextBox_send_time_hours.Items.Add("05")
        Me.TextBox_send_time_hours.Items.Add("04")
        Me.TextBox_send_time_hours.Items.Add("03")
        Me.TextBox_send_time_hours.Items.Add("02")
        Me.TextBox_send_time_hours.Items.Add("01")
        Me.TextBox_send_time_hours.Items.Add("00")
        Me.TextBox_send_time_hours.Location = New System.Drawing.Point(48, 96)
        Me.TextBox_send_time_hours.Name = "TextBox_send_time_hours"
        Me.TextBox_send_time_hours.ReadOnly = True
        Me.TextBox_send_time_hours.Size = New System.Drawing.Size(48, 20)
        Me.TextBox_send_time_hours.TabIndex = 101
        '
        'TextBox_send_time_minutes
        '
        Me.TextBox_send_time_minutes.Items.Add("59")
        Me.TextBox_send_time_minutes.Items.Add("58")
        Me.TextBox_send_time_minutes.Items.Add("57")
        Me.TextBox_send_time_minutes.Items.Add("56")
        Me.TextBox_send_time_minutes.Items.Add("55")
        Me.TextBox_send_time_minutes.Items.Add("54")
        Me.TextBox_send_time_minutes.Items.Add("53")
        Me.TextBox_send_time_minutes.Items.Add("52")
        Me.TextBox_send_time_minutes.Items.Add("51")
        Me.TextBox_send_time_minutes.Items.Add("50")
        Me.TextBox_send_time_minutes.Items.Add("49")
        Me.TextBox_send_time_minutes.Items.Add("48")
        Me.TextBox_send_time_minutes.Items.Add("47")
        Me.TextBox_send_time_minutes.Items.Add("46")
        Me.TextBox_send_time_minutes.Items.Add("45")
        Me.TextBox_send_time_minutes.Items.Add("44")
        Me.TextBox_send_time_minutes.Items.Add("43")
        Me.TextBox_send_time_minutes.Items.Add("42")
        Me.TextBox_send_time_minutes.Items.Add("41")
        Me.TextBox_send_time_minutes.Items.Add("40")
        Me.TextBox_send_time_minutes.Items.Add("39")
        Me.TextBox_send_time_minutes.Items.Add("38")
        Me.TextBox_send_time_minutes.Items.Add("37")
        Me.TextBox_send_time_minutes.Items.Add("36")
        Me.TextBox_send_time_minutes.Items.Add("35")
        Me.TextBox_send_time_minutes.Items.Add("34")
        Me.TextBox_send_time_minutes.Items.Add("33")
        Me.TextBox_send_time_minutes.Items.Add("32")
        Me.TextBox_send_time_minutes.Items.Add("31")
        Me.TextBox_send_time_minutes.Items.Add("30")
        Me.TextBox_send_time_minutes.Items.Add("29")
        Me.TextBox_send_time_minutes.Items.Add("28")
        Me.TextBox_send_time_minutes.Items.Add("27")
        Me.TextBox_send_time_minutes.Items.Add("26")
        Me.TextBox_send_time_minutes.Items.Add("25")
        Me.TextBox_send_time_minutes.Items.Add("24")
        Me.TextBox_send_time_minutes.Items.Add("23")
        Me.TextBox_send_time_minutes.Items.Add("22")
        Me.TextBox_send_time_minutes.Items.Add("21")
        Me.TextBox_send_time_minutes.Items.Add("20")
        Me.TextBox_send_time_minutes.Items.Add("19")
        Me.TextBox_send_time_minutes.Items.Add("18")
        Me.TextBox_send_time_minutes.Items.Add("17")
        Me.TextBox_send_time_minutes.Items.Add("16")
        Me.TextBox_send_time_minutes.Items.Add("15")
        Me.TextBox_send_time_minutes.Items.Add("14")
        Me.TextBox_send_time_minutes.Items.Add("13")
        Me.TextBox_send_time_minutes.Items.Add("12")
        Me.TextBox_send_time_minutes.Items.Add("11")
        Me.TextBox_send_time_minutes.Items.Add("10")
        Me.TextBox_send_time_minutes.Items.Add("09")
        Me.TextBox_send_time_minutes.Items.Add("08")
        Me.TextBox_send_time_minutes.Items.Add("07")
        Me.TextBox_send_time_minutes.Items.Add("06")
        Me.TextBox_send_time_minutes.Items.Add("05")
        Me.TextBox_send_time_minutes.Items.Add("04")
        Me.TextBox_send_time_minutes.Items.Add("03")
        Me.TextBox_send_time_minutes.Items.Add("02")
        Me.TextBox_send_time_minutes.Items.Add("01")
        Me.TextBox_send_time_minutes.Items.Add("00")
        Me.TextBox_send_time_minutes.Location = New System.Drawing.Point(104, 96)
        Me.TextBox_send_time_minutes.Name = "TextBox_send_time_minutes"
        Me.TextBox_send_time_minutes.ReadOnly = True
        Me.TextBox_send_time_minutes.Size = New System.Drawing.Size(48, 20)
        Me.TextBox_send_time_minutes.TabIndex = 100
        '
        'Button_send_date_time_to_mcu
        '
        Me.Button_send_date_time_to_mcu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_send_date_time_to_mcu.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button_send_date_time_to_mcu.Location = New System.Drawing.Point(464, 96)
        Me.Button_send_date_time_to_mcu.Name = "Button_send_date_time_to_mcu"
        Me.Button_send_date_time_to_mcu.Size = New System.Drawing.Size(272, 24)
        Me.Button_send_date_time_to_mcu.TabIndex = 84
        Me.Button_send_date_time_to_mcu.Text = "Transmit Date and Time to MCU"
        '
        'Date_Time_setting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(761, 153)
        Me.Controls.Add(Me.GroupBox4)
        Me.Name = "Date_Time_setting"
        Me.Text = "Date Time Setting"
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label246 As System.Windows.Forms.Label
    Friend WithEvents Label245 As System.Windows.Forms.Label
    Friend WithEvents Label244 As System.Windows.Forms.Label
    Friend WithEvents Label243 As System.Windows.Forms.Label
    Friend WithEvents Label242 As System.Windows.Forms.Label
    Friend WithEvents Label188 As System.Windows.Forms.Label
    Friend WithEvents DomainUpDown_Uhr As System.Windows.Forms.DomainUpDown
    Friend WithEvents TextBox_send_date_year As System.Windows.Forms.DomainUpDown
    Friend WithEvents TextBox_send_date_month As System.Windows.Forms.DomainUpDown
    Friend WithEvents TextBox_send_date_day As System.Windows.Forms.DomainUpDown
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TextBox_send_time_hours As System.Windows.Forms.DomainUpDown
    Friend WithEvents TextBox_send_time_minutes As System.Windows.Forms.DomainUpDown
    Friend WithEvents Button_send_date_time_to_mcu As System.Windows.Forms.Button
End Class
