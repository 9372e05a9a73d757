' Reads the setup file software_values.txt in the setup_files folder under Current_Software_path.
' The read routine opens the file if it exists and steps through it one line at a time. It
' discards every line it reads, so calling it changes no program state. System.IO supplies the
' FileStream and StreamReader used for this.
Imports System.IO


Module Installation_speichern_laden

#Region "Installation speichern und laden"


    Public Function startwerte_einlesen() As Boolean

        Dim Fstream As FileStream

        ' Einlesen des Fadenkreuzes und Reiter

        If IO.File.Exists(Current_Software_path & "\setup_files\software_values.txt") Then

            ' Opened only when the file exists; otherwise the whole block is skipped and nothing
            ' is read.
            Fstream = New FileStream(Current_Software_path & "\setup_files\software_values.txt", FileMode.Open, FileAccess.Read)
            Dim StreamR As New StreamReader(Fstream)

            ' There are 31 ReadLine calls in all, and each discards one line. A shorter file does
            ' not fail, because ReadLine returns Nothing at end of file.
            StreamR.ReadLine()

            StreamR.ReadLine()
            StreamR.ReadLine()
            ' Anzahl der Geräte
            StreamR.ReadLine()

            StreamR.ReadLine()

            StreamR.ReadLine()
            StreamR.ReadLine()
            StreamR.ReadLine()

            ' Geräteadresse
            StreamR.ReadLine()

            ' Installationsbezeichnung
            StreamR.ReadLine()

            StreamR.ReadLine()
            StreamR.ReadLine()

            StreamR.ReadLine()
            StreamR.ReadLine()
            StreamR.ReadLine()
            StreamR.ReadLine()

            StreamR.ReadLine()

            ' Datum der ersten Datenaufzeichnung
            StreamR.ReadLine()

            StreamR.ReadLine()
            StreamR.ReadLine()
            StreamR.ReadLine()
            StreamR.ReadLine()
            StreamR.ReadLine()
            StreamR.ReadLine()
            StreamR.ReadLine()
            StreamR.ReadLine()
            StreamR.ReadLine()
            StreamR.ReadLine()
            StreamR.ReadLine()
            StreamR.ReadLine()
            StreamR.ReadLine()

            ' Closing the StreamReader also closes the FileStream it wraps.
            StreamR.Close()

        End If

    End Function

    Public Function installationsvariablen_speichern() As Boolean

    End Function

#End Region



End Module
