' Saves the connection and speed settings as one fixed-column line to the settings file when the
' form closes, then starts the program again if a restart was requested.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Function VráťSekv(ByVal i As Integer) As String
        Return CStr(dgSekv.Item(0, i).Value)
    End Function

    Private Sub Form1_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' The padding gives room for the Mid writes below, which overwrite characters in place and
        ' never lengthen the string.
        Dim k As String = com + "                                                          "
        Mid(k, 8, 1) = CStr(stupeňrýchlosti) : Mid(k, 26, 1) = CStr(PoslednáRýchlosť) : Mid(k, 27) = CStr(Online)
        Mid(k, 33) = TypÚstredne : Mid(k, 10) = Ip : Mid(k, 37) = port : Mid(k, 7) = SpojenieLAN
        Try
            FileOpen(3, CestaNastavení, OpenMode.Output)
            PrintLine(3, k) : FileClose(3)
        Catch ex As Exception : FileClose(3) : End Try
        If Restart = True Then Process.Start("MonTime.exe")
    End Sub

End Class
