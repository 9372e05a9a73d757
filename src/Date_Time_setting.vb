''' <summary>
''' A dialog lets the user enter a date and time, sends it to the MCU, and prefills its fields from
''' the system clock on load. Sending validates the fields and converts a 12-hour value with an
''' am/pm suffix to 24-hour form. On a non-USB interface, the port is opened before the export and
''' closed in a Finally block afterwards. For MCU serial numbers from 109 up, a baudrate command
''' follows, and the form then closes. Invalid input shows a message and leaves the form open.
''' </summary>
Public Class Date_Time_setting
    Private Sub Button_send_date_time_to_mcu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_send_date_time_to_mcu.Click


        Dim value() As Byte

        Dim help_hours As Integer

        ' Message 9 is shown if any field is empty, the hour is one or two spaces, a field is not
        ' numeric, or the hour does not parse as an Integer.
        If TextBox_send_date_day.Text = "" Or _
            TextBox_send_date_month.Text = "" Or _
            TextBox_send_date_year.Text = "" Or _
            TextBox_send_time_hours.Text = "" Or _
            TextBox_send_time_hours.Text = " " Or _
            TextBox_send_time_hours.Text = "  " Or _
            TextBox_send_time_minutes.Text = "" Or _
            DomainUpDown_Uhr.Text = "" Or _
            Not IsNumeric(TextBox_send_date_day.Text) Or _
            Not IsNumeric(TextBox_send_date_month.Text) Or _
            Not IsNumeric(TextBox_send_date_year.Text) Or _
            Not IsNumeric(TextBox_send_time_minutes.Text) Or _
            Not Integer.TryParse(TextBox_send_time_hours.Text, help_hours) Then
            Call Message_function(9, number)
        Else
            '1 bis 12 eingeben erlaubt, wenn am, pm angegeben
            '1 bis 24 eingeben erlaubt, wenn nicht am, pm angegeben bzw nur "Uhr" als anhang steht
            If (DomainUpDown_Uhr.Text = "am" Or _
                DomainUpDown_Uhr.Text = "pm" Or _
                DomainUpDown_Uhr.Text = "AM" Or _
                DomainUpDown_Uhr.Text = "PM") And _
                (Convert.ToInt32(TextBox_send_time_hours.Text) > 12 Or _
                    Convert.ToInt32(TextBox_send_time_hours.Text) = 0) Then
                ' With an am/pm suffix, only hours 1 to 12 are accepted. For example, 13 pm or 0
                ' am is rejected with message 33.
                Call Message_function(33, number)
            Else
                help_hours = 0
                If TextBox_send_date_day.Text = "" Or _
                    TextBox_send_date_month.Text = "" Or _
                    TextBox_send_date_year.Text = "" Or _
                    TextBox_send_time_hours.Text = "" Or _
                    TextBox_send_time_hours.Text = " " Or _
                    TextBox_send_time_hours.Text = "  " Or _
                    TextBox_send_time_minutes.Text = "" Or _
                    DomainUpDown_Uhr.Text = "" Then
                    Call Message_function(9, number)
                Else
                    ' The hour is converted using the suffix. For example, 12 am gives 0, 3 pm
                    ' gives 15, and "Uhr" passes the hour through unchanged.
                    help_hours = time_hours_calculation_send_to_MCU_time_setting_window(Convert.ToInt32(TextBox_send_time_hours.Text), DomainUpDown_Uhr.Text)

                    ' Only non-USB interfaces need the com port opened here. The Finally block
                    ' closes it even if the export throws.
                    If interface_port <> "USB" Then
                        Call interface_open_comport(interface_port, handlenumber)
                    End If
                    Try
                        Call mainexport_time_date(interface_port, CInt(TextBox_send_date_year.Text), CInt(TextBox_send_date_month.Text), CInt(TextBox_send_date_day.Text), help_hours, CInt(TextBox_send_time_minutes.Text), Port_open_close_communication)
                    Finally
                        If (interface_port <> "USB") Then
                            Call interface_close_comport(handlenumber)
                        End If
                    End Try
                    ' value becomes an 11-element buffer for the baudrate call.
                    ReDim value(10)

                    ' Only MCUs with serial number 109 or higher get the baudrate command. A
                    ' nonzero result jumps to Error1, which also closes the form, so the form
                    ' closes on either outcome.
                    If MCU_Serialnumber >= 109 Then


                        If maincall_interface_change_MCU_baudrate(interface_port, "baudrate 19200", value, Port_open_close_communication) <> 0 Then
                            GoTo Error1
                        End If
                    End If
Error1:
                    Me.Close()

                End If
            End If
        End If

        ' This runs on every path, so the form stays in front after an error message too.
        Me.BringToFront()
    End Sub

    Private Sub DomainUpDown_Uhr_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DomainUpDown_Uhr.SelectedItemChanged

    End Sub

    Private Sub Date_Time_setting_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        Me.BringToFront()
    End Sub

    Private Sub Date_Time_setting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Format "tt" is empty when the culture has no AM/PM designator. In that case the suffix
        ' becomes "Uhr" and the 24-hour "HH" hour is used.
        If Format(Now, "tt") = "" Then
            DomainUpDown_Uhr.Text = "Uhr"
        Else
            DomainUpDown_Uhr.Text = Format(Now, "tt")
        End If

        TextBox_send_date_day.Text = Format(Now, "dd")
        TextBox_send_date_month.Text = Format(Now, "MM")
        TextBox_send_date_year.Text = Format(Now, "yyyy")
        ' The 12-hour "hh" form is used only for the exact designators "AM" or "PM". Any other
        ' non-empty designator leaves the hour field unset.
        If Format(Now, "tt") = "PM" Or Format(Now, "tt") = "AM" Then
            TextBox_send_time_hours.Text = Format(Now, "hh")
        End If
        If Format(Now, "tt") = "" Then
            TextBox_send_time_hours.Text = Format(Now, "HH")
        End If
        TextBox_send_time_minutes.Text = Format(Now, "mm")
        Me.BringToFront()
    End Sub
    ''' <summary>
    ''' With "am", 12 becomes 0 and other hours are unchanged. With "pm", hours up to 11 get 12
    ''' added, while 12 and above become 12. Any other suffix returns the hour unchanged.
    ''' </summary>
    Public Function time_hours_calculation_send_to_MCU_time_setting_window(ByVal hours As Integer, ByVal Anhang As String) As Integer

        Dim return_hours As Integer

        Select Case Anhang
            Case "am", "AM"
                return_hours = hours
                If hours = 12 Then
                    return_hours = 0
                End If
            Case "pm", "PM"
                If hours <= 11 Then

                    return_hours = hours + 12

                End If
                If hours > 11 Then
                    return_hours = 12

                End If

            Case Else
                return_hours = hours
        End Select



        Return return_hours

    End Function

End Class
