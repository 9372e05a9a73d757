Imports System.Collections.Generic

''' <summary>
''' Files the tests hand to the program: a firmware image and a saved data file.
''' </summary>
Friend Module TestFiles

    Friend Function temp_folder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "brivinor-tests-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>
    ''' A firmware text file as the boot loaders read it: 4225 record lines, each with a 9-character
    ''' head and 16 data bytes in lower-case hex.
    ''' </summary>
    Friend Function firmware_file(ByVal folder As String) As String
        Dim file As String = Path.Combine(folder, "firmware.hex")
        Dim lines As New List(Of String)
        For line As Integer = 0 To 4224
            Dim data As String = ""
            For k As Integer = 0 To 15
                data = data & ((line * 7 + k * 13) Mod 256).ToString("x2")
            Next
            lines.Add(":10" & (line * 16 Mod 65536).ToString("x4") & "00" & data & "00")
        Next
        IO.File.WriteAllLines(file, lines)
        Return file
    End Function

    ''' <summary>
    ''' A saved data file of format 5, laid out as maincall_textfile reads it.
    ''' </summary>
    Friend Sub saved_data_file(ByVal file As String, ByVal firmware As Integer, ByVal adresses() As Byte, ByVal status() As Byte, ByVal days() As Byte)
        Dim lines As New List(Of String) From {CStr(firmware), "Save Format Version:", "5"}
        For i As Integer = 1 To 9
            lines.Add("")
        Next
        For i As Integer = 1 To 15
            lines.Add("PV")
        Next
        lines.Add("")
        lines.Add("")
        add_values(lines, {CByte(adresses.Length)}, 0, 1, 1)
        lines.Add("")
        add_values(lines, adresses, 0, 60, 20)
        lines.Add("")
        add_values(lines, status, 0, 2500, 20)
        lines.Add("")
        add_values(lines, {}, 0, 600, 20)
        lines.Add("")
        add_values(lines, {}, 0, 600, 20)
        lines.Add("")
        add_values(lines, {}, 0, 21, 21)
        lines.Add("")
        add_values(lines, {}, 0, 2, 2)
        add_values(lines, {}, 2, 228 * 22, 22)
        lines.Add("")
        add_values(lines, days, 0, 1, 1)
        add_values(lines, days, 1, 1177 * 51, 51)
        For day As Integer = 0 To 91
            lines.Add("")
            add_values(lines, {}, 0, 1, 1)
            add_values(lines, {}, 1, 385 * 32, 32)
        Next
        IO.File.WriteAllLines(file, lines)
    End Sub

    ''' <summary>
    ''' Lines of per_line values "v;" from data(first ..), 0 past the end of data.
    ''' </summary>
    Private Sub add_values(ByVal lines As List(Of String), ByVal data() As Byte, ByVal first As Integer, ByVal count As Integer, ByVal per_line As Integer)
        Dim line As New Text.StringBuilder()
        For i As Integer = first To first + count - 1
            line.Append(If(i < data.Length, data(i), 0)).Append(";")
            If (i - first + 1) Mod per_line = 0 Then
                lines.Add(line.ToString())
                line.Clear()
            End If
        Next
    End Sub

End Module
