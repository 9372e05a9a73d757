Imports System.Net
Imports System.Net.Sockets

' The program keeps its state in shared modules, so the tests run one after the other.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test set-up: a controller stand-in in this process on a free loopback port, the DLL stand-in
''' pointed at it, and the main window shown with its interface field set, as the program starts.
''' </summary>
Public Class StandIn
    Implements IDisposable

    Public ReadOnly Window As New Hauptfenster()
    Private ReadOnly device As ControllerStandin.Controller

    Public Sub New(ByVal port As String, ParamArray device_args() As String)
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim address As String = "127.0.0.1:" & CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Environment.SetEnvironmentVariable("DEVICE_STANDIN_ADDRESS", address)
        device = New ControllerStandin.Controller(device_args)
        device.Start(address)

        Current_Software_path = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)
        MCU_Serialnumber = 207
        Port_open_close_communication = True
        only_show_mode = False
        create_system_modus = False
        Window.Show()
        Window.TextBox_interface.Text = port
    End Sub

    ''' <summary>
    ''' Clicks a job's button and returns what the job wrote to the log.
    ''' </summary>
    Public Function Click(ByVal button As Button) As String
        Dim before As Integer = Window.TextBox_log.TextLength
        button.PerformClick()
        Return Window.TextBox_log.Text.Substring(before)
    End Function

    ''' <summary>
    ''' Stops the controller stand-in, so that nothing answers on the line.
    ''' </summary>
    Public Sub Unplug()
        device.Stop()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Window.Close()
        device.Stop()
    End Sub

End Class
