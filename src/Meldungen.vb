''' <summary>
''' Shows the message that belongs to a return code and hands the code on.
''' </summary>
Module Meldungen

    ''' <summary>
    ''' Sets number to code and returns code. For a code other than 0 it shows message_text_code
    ''' with the caption message_text_caption_code (Variablen_Language_modul) while the program's
    ''' window runs; without a running window (no message loop) it shows nothing.
    ''' </summary>
    Public Function Message_function(ByVal code As Integer, ByRef number As Integer) As Integer
        number = code
        If code <> 0 And Application.MessageLoop Then
            Dim text As Reflection.FieldInfo = GetType(Variablen_Language_modul).GetField("message_text_" & code)
            Dim caption As Reflection.FieldInfo = GetType(Variablen_Language_modul).GetField("message_text_caption_" & code)
            If text IsNot Nothing And caption IsNot Nothing Then
                MessageBox.Show(text.GetValue(Nothing), caption.GetValue(Nothing))
            End If
        End If
        Return code
    End Function

End Module
