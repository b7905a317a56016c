' Plays one chosen sound (a console beep, a Windows system sound, or a custom file or URL
' location), ignoring any error raised along the way.
Option Explicit On

Public Class MessageEffector

    Public Shared Sub PlaySound(ByRef intKind As SoundKind, ByRef strLocation As String)
        Dim soundPl As System.Media.SoundPlayer = Nothing
        Try
            ' Values without a case here play nothing, and strLocation is only read for CUSTOM.
            Select Case intKind
                Case SoundKind.CONSOLE_BEEP
                    Console.Beep()
                Case SoundKind.SYSTEM_BEEP
                    System.Media.SystemSounds.Beep.Play()
                Case SoundKind.SYSTEM_EXCLAMATION
                    System.Media.SystemSounds.Exclamation.Play()
                Case SoundKind.SYSTEM_ASTERISK
                    System.Media.SystemSounds.Asterisk.Play()
                Case SoundKind.SYSTEM_QUESTION
                    System.Media.SystemSounds.Question.Play()
                Case SoundKind.SYSTEM_HAND
                    System.Media.SystemSounds.Hand.Play()
                Case SoundKind.CUSTOM
                    soundPl = New System.Media.SoundPlayer(strLocation)
                    soundPl.Play()
            End Select
        Catch ex As Exception
        Finally
            ' soundPl is only assigned in the CUSTOM branch, so this cleanup applies only to
            ' custom sounds.
            If soundPl IsNot Nothing Then
                soundPl.Dispose()
                soundPl = Nothing
            End If
        End Try
    End Sub

End Class
