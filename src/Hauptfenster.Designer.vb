<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Hauptfenster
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
        Me.Label_interface = New System.Windows.Forms.Label
        Me.TextBox_interface = New System.Windows.Forms.TextBox
        Me.Label_file = New System.Windows.Forms.Label
        Me.TextBox_file = New System.Windows.Forms.TextBox
        Me.Label_file_2 = New System.Windows.Forms.Label
        Me.TextBox_file_2 = New System.Windows.Forms.TextBox
        Me.Label_value = New System.Windows.Forms.Label
        Me.TextBox_value = New System.Windows.Forms.TextBox
        Me.Button_read_status = New System.Windows.Forms.Button
        Me.Button_compare_system = New System.Windows.Forms.Button
        Me.Button_scan_bus = New System.Windows.Forms.Button
        Me.Button_read_settings = New System.Windows.Forms.Button
        Me.Button_write_settings = New System.Windows.Forms.Button
        Me.Button_default_settings = New System.Windows.Forms.Button
        Me.Button_read_relay_settings = New System.Windows.Forms.Button
        Me.Button_write_relay_settings = New System.Windows.Forms.Button
        Me.Button_date_time = New System.Windows.Forms.Button
        Me.Button_relay_reset = New System.Windows.Forms.Button
        Me.Button_mcu_reset = New System.Windows.Forms.Button
        Me.Button_export_day_average = New System.Windows.Forms.Button
        Me.Button_export_detail = New System.Windows.Forms.Button
        Me.Button_export_months = New System.Windows.Forms.Button
        Me.Button_save_status = New System.Windows.Forms.Button
        Me.Button_import_file = New System.Windows.Forms.Button
        Me.Button_create_system = New System.Windows.Forms.Button
        Me.Button_print_system = New System.Windows.Forms.Button
        Me.Button_print_mps = New System.Windows.Forms.Button
        Me.Button_update_mcu = New System.Windows.Forms.Button
        Me.Button_update_mcu_bootmode = New System.Windows.Forms.Button
        Me.Button_update_mppt = New System.Windows.Forms.Button
        Me.Button_update_mps = New System.Windows.Forms.Button
        Me.Button_modem_command = New System.Windows.Forms.Button
        Me.Button_modem_file = New System.Windows.Forms.Button
        Me.Button_modem_dial = New System.Windows.Forms.Button
        Me.Button_modem_command_mode = New System.Windows.Forms.Button
        Me.Button_modem_hang_up = New System.Windows.Forms.Button
        Me.Button_mcu_info = New System.Windows.Forms.Button
        Me.Button_mcu_baudrate = New System.Windows.Forms.Button
        Me.Button_link_check = New System.Windows.Forms.Button
        Me.Button_version = New System.Windows.Forms.Button
        Me.TextBox_log = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'Label_interface
        '
        Me.Label_interface.Location = New System.Drawing.Point(8, 15)
        Me.Label_interface.Name = "Label_interface"
        Me.Label_interface.Size = New System.Drawing.Size(150, 16)
        Me.Label_interface.TabIndex = 0
        Me.Label_interface.Text = "Interface (USB or port)"
        '
        'TextBox_interface
        '
        Me.TextBox_interface.Location = New System.Drawing.Point(160, 12)
        Me.TextBox_interface.Name = "TextBox_interface"
        Me.TextBox_interface.Size = New System.Drawing.Size(620, 20)
        Me.TextBox_interface.TabIndex = 1
        '
        'Label_file
        '
        Me.Label_file.Location = New System.Drawing.Point(8, 41)
        Me.Label_file.Name = "Label_file"
        Me.Label_file.Size = New System.Drawing.Size(150, 16)
        Me.Label_file.TabIndex = 2
        Me.Label_file.Text = "File"
        '
        'TextBox_file
        '
        Me.TextBox_file.Location = New System.Drawing.Point(160, 38)
        Me.TextBox_file.Name = "TextBox_file"
        Me.TextBox_file.Size = New System.Drawing.Size(620, 20)
        Me.TextBox_file.TabIndex = 3
        '
        'Label_file_2
        '
        Me.Label_file_2.Location = New System.Drawing.Point(8, 67)
        Me.Label_file_2.Name = "Label_file_2"
        Me.Label_file_2.Size = New System.Drawing.Size(150, 16)
        Me.Label_file_2.TabIndex = 4
        Me.Label_file_2.Text = "Second file"
        '
        'TextBox_file_2
        '
        Me.TextBox_file_2.Location = New System.Drawing.Point(160, 64)
        Me.TextBox_file_2.Name = "TextBox_file_2"
        Me.TextBox_file_2.Size = New System.Drawing.Size(620, 20)
        Me.TextBox_file_2.TabIndex = 5
        '
        'Label_value
        '
        Me.Label_value.Location = New System.Drawing.Point(8, 93)
        Me.Label_value.Name = "Label_value"
        Me.Label_value.Size = New System.Drawing.Size(150, 16)
        Me.Label_value.TabIndex = 6
        Me.Label_value.Text = "Value"
        '
        'TextBox_value
        '
        Me.TextBox_value.Location = New System.Drawing.Point(160, 90)
        Me.TextBox_value.Name = "TextBox_value"
        Me.TextBox_value.Size = New System.Drawing.Size(620, 20)
        Me.TextBox_value.TabIndex = 7
        '
        'Button_read_status
        '
        Me.Button_read_status.Location = New System.Drawing.Point(8, 120)
        Me.Button_read_status.Name = "Button_read_status"
        Me.Button_read_status.Size = New System.Drawing.Size(188, 26)
        Me.Button_read_status.TabIndex = 8
        Me.Button_read_status.Text = "J1 Read status"
        Me.Button_read_status.UseVisualStyleBackColor = True
        '
        'Button_compare_system
        '
        Me.Button_compare_system.Location = New System.Drawing.Point(202, 120)
        Me.Button_compare_system.Name = "Button_compare_system"
        Me.Button_compare_system.Size = New System.Drawing.Size(188, 26)
        Me.Button_compare_system.TabIndex = 9
        Me.Button_compare_system.Text = "J2 Compare system"
        Me.Button_compare_system.UseVisualStyleBackColor = True
        '
        'Button_scan_bus
        '
        Me.Button_scan_bus.Location = New System.Drawing.Point(396, 120)
        Me.Button_scan_bus.Name = "Button_scan_bus"
        Me.Button_scan_bus.Size = New System.Drawing.Size(188, 26)
        Me.Button_scan_bus.TabIndex = 10
        Me.Button_scan_bus.Text = "J3 Scan bus"
        Me.Button_scan_bus.UseVisualStyleBackColor = True
        '
        'Button_read_settings
        '
        Me.Button_read_settings.Location = New System.Drawing.Point(590, 120)
        Me.Button_read_settings.Name = "Button_read_settings"
        Me.Button_read_settings.Size = New System.Drawing.Size(188, 26)
        Me.Button_read_settings.TabIndex = 11
        Me.Button_read_settings.Text = "J4 Read settings"
        Me.Button_read_settings.UseVisualStyleBackColor = True
        '
        'Button_write_settings
        '
        Me.Button_write_settings.Location = New System.Drawing.Point(8, 150)
        Me.Button_write_settings.Name = "Button_write_settings"
        Me.Button_write_settings.Size = New System.Drawing.Size(188, 26)
        Me.Button_write_settings.TabIndex = 12
        Me.Button_write_settings.Text = "J5 Write settings"
        Me.Button_write_settings.UseVisualStyleBackColor = True
        '
        'Button_default_settings
        '
        Me.Button_default_settings.Location = New System.Drawing.Point(202, 150)
        Me.Button_default_settings.Name = "Button_default_settings"
        Me.Button_default_settings.Size = New System.Drawing.Size(188, 26)
        Me.Button_default_settings.TabIndex = 13
        Me.Button_default_settings.Text = "J6 Default settings"
        Me.Button_default_settings.UseVisualStyleBackColor = True
        '
        'Button_read_relay_settings
        '
        Me.Button_read_relay_settings.Location = New System.Drawing.Point(396, 150)
        Me.Button_read_relay_settings.Name = "Button_read_relay_settings"
        Me.Button_read_relay_settings.Size = New System.Drawing.Size(188, 26)
        Me.Button_read_relay_settings.TabIndex = 14
        Me.Button_read_relay_settings.Text = "J7 Read relay settings"
        Me.Button_read_relay_settings.UseVisualStyleBackColor = True
        '
        'Button_write_relay_settings
        '
        Me.Button_write_relay_settings.Location = New System.Drawing.Point(590, 150)
        Me.Button_write_relay_settings.Name = "Button_write_relay_settings"
        Me.Button_write_relay_settings.Size = New System.Drawing.Size(188, 26)
        Me.Button_write_relay_settings.TabIndex = 15
        Me.Button_write_relay_settings.Text = "J8 Write relay settings"
        Me.Button_write_relay_settings.UseVisualStyleBackColor = True
        '
        'Button_date_time
        '
        Me.Button_date_time.Location = New System.Drawing.Point(8, 180)
        Me.Button_date_time.Name = "Button_date_time"
        Me.Button_date_time.Size = New System.Drawing.Size(188, 26)
        Me.Button_date_time.TabIndex = 16
        Me.Button_date_time.Text = "J9 Date and time"
        Me.Button_date_time.UseVisualStyleBackColor = True
        '
        'Button_relay_reset
        '
        Me.Button_relay_reset.Location = New System.Drawing.Point(202, 180)
        Me.Button_relay_reset.Name = "Button_relay_reset"
        Me.Button_relay_reset.Size = New System.Drawing.Size(188, 26)
        Me.Button_relay_reset.TabIndex = 17
        Me.Button_relay_reset.Text = "J10 Reset relay"
        Me.Button_relay_reset.UseVisualStyleBackColor = True
        '
        'Button_mcu_reset
        '
        Me.Button_mcu_reset.Location = New System.Drawing.Point(396, 180)
        Me.Button_mcu_reset.Name = "Button_mcu_reset"
        Me.Button_mcu_reset.Size = New System.Drawing.Size(188, 26)
        Me.Button_mcu_reset.TabIndex = 18
        Me.Button_mcu_reset.Text = "J11 Reset controller"
        Me.Button_mcu_reset.UseVisualStyleBackColor = True
        '
        'Button_export_day_average
        '
        Me.Button_export_day_average.Location = New System.Drawing.Point(590, 180)
        Me.Button_export_day_average.Name = "Button_export_day_average"
        Me.Button_export_day_average.Size = New System.Drawing.Size(188, 26)
        Me.Button_export_day_average.TabIndex = 19
        Me.Button_export_day_average.Text = "J12 Export day averages"
        Me.Button_export_day_average.UseVisualStyleBackColor = True
        '
        'Button_export_detail
        '
        Me.Button_export_detail.Location = New System.Drawing.Point(8, 210)
        Me.Button_export_detail.Name = "Button_export_detail"
        Me.Button_export_detail.Size = New System.Drawing.Size(188, 26)
        Me.Button_export_detail.TabIndex = 20
        Me.Button_export_detail.Text = "J13 Export 90 days"
        Me.Button_export_detail.UseVisualStyleBackColor = True
        '
        'Button_export_months
        '
        Me.Button_export_months.Location = New System.Drawing.Point(202, 210)
        Me.Button_export_months.Name = "Button_export_months"
        Me.Button_export_months.Size = New System.Drawing.Size(188, 26)
        Me.Button_export_months.TabIndex = 21
        Me.Button_export_months.Text = "J14 Export months"
        Me.Button_export_months.UseVisualStyleBackColor = True
        '
        'Button_save_status
        '
        Me.Button_save_status.Location = New System.Drawing.Point(396, 210)
        Me.Button_save_status.Name = "Button_save_status"
        Me.Button_save_status.Size = New System.Drawing.Size(188, 26)
        Me.Button_save_status.TabIndex = 22
        Me.Button_save_status.Text = "J15 Append status log"
        Me.Button_save_status.UseVisualStyleBackColor = True
        '
        'Button_import_file
        '
        Me.Button_import_file.Location = New System.Drawing.Point(590, 210)
        Me.Button_import_file.Name = "Button_import_file"
        Me.Button_import_file.Size = New System.Drawing.Size(188, 26)
        Me.Button_import_file.TabIndex = 23
        Me.Button_import_file.Text = "J16 Import data file"
        Me.Button_import_file.UseVisualStyleBackColor = True
        '
        'Button_create_system
        '
        Me.Button_create_system.Location = New System.Drawing.Point(8, 240)
        Me.Button_create_system.Name = "Button_create_system"
        Me.Button_create_system.Size = New System.Drawing.Size(188, 26)
        Me.Button_create_system.TabIndex = 24
        Me.Button_create_system.Text = "J17 Create system"
        Me.Button_create_system.UseVisualStyleBackColor = True
        '
        'Button_print_system
        '
        Me.Button_print_system.Location = New System.Drawing.Point(202, 240)
        Me.Button_print_system.Name = "Button_print_system"
        Me.Button_print_system.Size = New System.Drawing.Size(188, 26)
        Me.Button_print_system.TabIndex = 25
        Me.Button_print_system.Text = "J18 Print installation plan"
        Me.Button_print_system.UseVisualStyleBackColor = True
        '
        'Button_print_mps
        '
        Me.Button_print_mps.Location = New System.Drawing.Point(396, 240)
        Me.Button_print_mps.Name = "Button_print_mps"
        Me.Button_print_mps.Size = New System.Drawing.Size(188, 26)
        Me.Button_print_mps.TabIndex = 26
        Me.Button_print_mps.Text = "J19 Print charger sheet"
        Me.Button_print_mps.UseVisualStyleBackColor = True
        '
        'Button_update_mcu
        '
        Me.Button_update_mcu.Location = New System.Drawing.Point(590, 240)
        Me.Button_update_mcu.Name = "Button_update_mcu"
        Me.Button_update_mcu.Size = New System.Drawing.Size(188, 26)
        Me.Button_update_mcu.TabIndex = 27
        Me.Button_update_mcu.Text = "J20 Update controller"
        Me.Button_update_mcu.UseVisualStyleBackColor = True
        '
        'Button_update_mcu_bootmode
        '
        Me.Button_update_mcu_bootmode.Location = New System.Drawing.Point(8, 270)
        Me.Button_update_mcu_bootmode.Name = "Button_update_mcu_bootmode"
        Me.Button_update_mcu_bootmode.Size = New System.Drawing.Size(188, 26)
        Me.Button_update_mcu_bootmode.TabIndex = 28
        Me.Button_update_mcu_bootmode.Text = "J21 Finish update in boot mode"
        Me.Button_update_mcu_bootmode.UseVisualStyleBackColor = True
        '
        'Button_update_mppt
        '
        Me.Button_update_mppt.Location = New System.Drawing.Point(202, 270)
        Me.Button_update_mppt.Name = "Button_update_mppt"
        Me.Button_update_mppt.Size = New System.Drawing.Size(188, 26)
        Me.Button_update_mppt.TabIndex = 29
        Me.Button_update_mppt.Text = "J22 Update MPPT"
        Me.Button_update_mppt.UseVisualStyleBackColor = True
        '
        'Button_update_mps
        '
        Me.Button_update_mps.Location = New System.Drawing.Point(396, 270)
        Me.Button_update_mps.Name = "Button_update_mps"
        Me.Button_update_mps.Size = New System.Drawing.Size(188, 26)
        Me.Button_update_mps.TabIndex = 30
        Me.Button_update_mps.Text = "J23 Update MPS"
        Me.Button_update_mps.UseVisualStyleBackColor = True
        '
        'Button_modem_command
        '
        Me.Button_modem_command.Location = New System.Drawing.Point(590, 270)
        Me.Button_modem_command.Name = "Button_modem_command"
        Me.Button_modem_command.Size = New System.Drawing.Size(188, 26)
        Me.Button_modem_command.TabIndex = 31
        Me.Button_modem_command.Text = "J24 Modem command"
        Me.Button_modem_command.UseVisualStyleBackColor = True
        '
        'Button_modem_file
        '
        Me.Button_modem_file.Location = New System.Drawing.Point(8, 300)
        Me.Button_modem_file.Name = "Button_modem_file"
        Me.Button_modem_file.Size = New System.Drawing.Size(188, 26)
        Me.Button_modem_file.TabIndex = 32
        Me.Button_modem_file.Text = "J25 Modem command file"
        Me.Button_modem_file.UseVisualStyleBackColor = True
        '
        'Button_modem_dial
        '
        Me.Button_modem_dial.Location = New System.Drawing.Point(202, 300)
        Me.Button_modem_dial.Name = "Button_modem_dial"
        Me.Button_modem_dial.Size = New System.Drawing.Size(188, 26)
        Me.Button_modem_dial.TabIndex = 33
        Me.Button_modem_dial.Text = "J26 Dial"
        Me.Button_modem_dial.UseVisualStyleBackColor = True
        '
        'Button_modem_command_mode
        '
        Me.Button_modem_command_mode.Location = New System.Drawing.Point(396, 300)
        Me.Button_modem_command_mode.Name = "Button_modem_command_mode"
        Me.Button_modem_command_mode.Size = New System.Drawing.Size(188, 26)
        Me.Button_modem_command_mode.TabIndex = 34
        Me.Button_modem_command_mode.Text = "J27 Modem command mode"
        Me.Button_modem_command_mode.UseVisualStyleBackColor = True
        '
        'Button_modem_hang_up
        '
        Me.Button_modem_hang_up.Location = New System.Drawing.Point(590, 300)
        Me.Button_modem_hang_up.Name = "Button_modem_hang_up"
        Me.Button_modem_hang_up.Size = New System.Drawing.Size(188, 26)
        Me.Button_modem_hang_up.TabIndex = 35
        Me.Button_modem_hang_up.Text = "J28 Hang up"
        Me.Button_modem_hang_up.UseVisualStyleBackColor = True
        '
        'Button_mcu_info
        '
        Me.Button_mcu_info.Location = New System.Drawing.Point(8, 330)
        Me.Button_mcu_info.Name = "Button_mcu_info"
        Me.Button_mcu_info.Size = New System.Drawing.Size(188, 26)
        Me.Button_mcu_info.TabIndex = 36
        Me.Button_mcu_info.Text = "J29 Controller info"
        Me.Button_mcu_info.UseVisualStyleBackColor = True
        '
        'Button_mcu_baudrate
        '
        Me.Button_mcu_baudrate.Location = New System.Drawing.Point(202, 330)
        Me.Button_mcu_baudrate.Name = "Button_mcu_baudrate"
        Me.Button_mcu_baudrate.Size = New System.Drawing.Size(188, 26)
        Me.Button_mcu_baudrate.TabIndex = 37
        Me.Button_mcu_baudrate.Text = "J30 Controller baud rate"
        Me.Button_mcu_baudrate.UseVisualStyleBackColor = True
        '
        'Button_link_check
        '
        Me.Button_link_check.Location = New System.Drawing.Point(396, 330)
        Me.Button_link_check.Name = "Button_link_check"
        Me.Button_link_check.Size = New System.Drawing.Size(188, 26)
        Me.Button_link_check.TabIndex = 38
        Me.Button_link_check.Text = "J31 Link check"
        Me.Button_link_check.UseVisualStyleBackColor = True
        '
        'Button_version
        '
        Me.Button_version.Location = New System.Drawing.Point(590, 330)
        Me.Button_version.Name = "Button_version"
        Me.Button_version.Size = New System.Drawing.Size(188, 26)
        Me.Button_version.TabIndex = 39
        Me.Button_version.Text = "J32 Version"
        Me.Button_version.UseVisualStyleBackColor = True
        '
        'TextBox_log
        '
        Me.TextBox_log.Location = New System.Drawing.Point(8, 364)
        Me.TextBox_log.Multiline = True
        Me.TextBox_log.Name = "TextBox_log"
        Me.TextBox_log.ReadOnly = True
        Me.TextBox_log.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox_log.Size = New System.Drawing.Size(772, 290)
        Me.TextBox_log.TabIndex = 40
        Me.TextBox_log.WordWrap = False
        '
        'Hauptfenster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(788, 662)
        Me.Controls.Add(Me.Label_interface)
        Me.Controls.Add(Me.TextBox_interface)
        Me.Controls.Add(Me.Label_file)
        Me.Controls.Add(Me.TextBox_file)
        Me.Controls.Add(Me.Label_file_2)
        Me.Controls.Add(Me.TextBox_file_2)
        Me.Controls.Add(Me.Label_value)
        Me.Controls.Add(Me.TextBox_value)
        Me.Controls.Add(Me.Button_read_status)
        Me.Controls.Add(Me.Button_compare_system)
        Me.Controls.Add(Me.Button_scan_bus)
        Me.Controls.Add(Me.Button_read_settings)
        Me.Controls.Add(Me.Button_write_settings)
        Me.Controls.Add(Me.Button_default_settings)
        Me.Controls.Add(Me.Button_read_relay_settings)
        Me.Controls.Add(Me.Button_write_relay_settings)
        Me.Controls.Add(Me.Button_date_time)
        Me.Controls.Add(Me.Button_relay_reset)
        Me.Controls.Add(Me.Button_mcu_reset)
        Me.Controls.Add(Me.Button_export_day_average)
        Me.Controls.Add(Me.Button_export_detail)
        Me.Controls.Add(Me.Button_export_months)
        Me.Controls.Add(Me.Button_save_status)
        Me.Controls.Add(Me.Button_import_file)
        Me.Controls.Add(Me.Button_create_system)
        Me.Controls.Add(Me.Button_print_system)
        Me.Controls.Add(Me.Button_print_mps)
        Me.Controls.Add(Me.Button_update_mcu)
        Me.Controls.Add(Me.Button_update_mcu_bootmode)
        Me.Controls.Add(Me.Button_update_mppt)
        Me.Controls.Add(Me.Button_update_mps)
        Me.Controls.Add(Me.Button_modem_command)
        Me.Controls.Add(Me.Button_modem_file)
        Me.Controls.Add(Me.Button_modem_dial)
        Me.Controls.Add(Me.Button_modem_command_mode)
        Me.Controls.Add(Me.Button_modem_hang_up)
        Me.Controls.Add(Me.Button_mcu_info)
        Me.Controls.Add(Me.Button_mcu_baudrate)
        Me.Controls.Add(Me.Button_link_check)
        Me.Controls.Add(Me.Button_version)
        Me.Controls.Add(Me.TextBox_log)
        Me.Name = "Hauptfenster"
        Me.Text = "Controller"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label_interface As System.Windows.Forms.Label
    Friend WithEvents TextBox_interface As System.Windows.Forms.TextBox
    Friend WithEvents Label_file As System.Windows.Forms.Label
    Friend WithEvents TextBox_file As System.Windows.Forms.TextBox
    Friend WithEvents Label_file_2 As System.Windows.Forms.Label
    Friend WithEvents TextBox_file_2 As System.Windows.Forms.TextBox
    Friend WithEvents Label_value As System.Windows.Forms.Label
    Friend WithEvents TextBox_value As System.Windows.Forms.TextBox
    Friend WithEvents Button_read_status As System.Windows.Forms.Button
    Friend WithEvents Button_compare_system As System.Windows.Forms.Button
    Friend WithEvents Button_scan_bus As System.Windows.Forms.Button
    Friend WithEvents Button_read_settings As System.Windows.Forms.Button
    Friend WithEvents Button_write_settings As System.Windows.Forms.Button
    Friend WithEvents Button_default_settings As System.Windows.Forms.Button
    Friend WithEvents Button_read_relay_settings As System.Windows.Forms.Button
    Friend WithEvents Button_write_relay_settings As System.Windows.Forms.Button
    Friend WithEvents Button_date_time As System.Windows.Forms.Button
    Friend WithEvents Button_relay_reset As System.Windows.Forms.Button
    Friend WithEvents Button_mcu_reset As System.Windows.Forms.Button
    Friend WithEvents Button_export_day_average As System.Windows.Forms.Button
    Friend WithEvents Button_export_detail As System.Windows.Forms.Button
    Friend WithEvents Button_export_months As System.Windows.Forms.Button
    Friend WithEvents Button_save_status As System.Windows.Forms.Button
    Friend WithEvents Button_import_file As System.Windows.Forms.Button
    Friend WithEvents Button_create_system As System.Windows.Forms.Button
    Friend WithEvents Button_print_system As System.Windows.Forms.Button
    Friend WithEvents Button_print_mps As System.Windows.Forms.Button
    Friend WithEvents Button_update_mcu As System.Windows.Forms.Button
    Friend WithEvents Button_update_mcu_bootmode As System.Windows.Forms.Button
    Friend WithEvents Button_update_mppt As System.Windows.Forms.Button
    Friend WithEvents Button_update_mps As System.Windows.Forms.Button
    Friend WithEvents Button_modem_command As System.Windows.Forms.Button
    Friend WithEvents Button_modem_file As System.Windows.Forms.Button
    Friend WithEvents Button_modem_dial As System.Windows.Forms.Button
    Friend WithEvents Button_modem_command_mode As System.Windows.Forms.Button
    Friend WithEvents Button_modem_hang_up As System.Windows.Forms.Button
    Friend WithEvents Button_mcu_info As System.Windows.Forms.Button
    Friend WithEvents Button_mcu_baudrate As System.Windows.Forms.Button
    Friend WithEvents Button_link_check As System.Windows.Forms.Button
    Friend WithEvents Button_version As System.Windows.Forms.Button
    Friend WithEvents TextBox_log As System.Windows.Forms.TextBox
End Class
