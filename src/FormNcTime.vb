''' <summary>
''' Shows the results of the last GetNcTime. Callers fill LblFile; the times are read in Load, so
''' the form may be created before GetNcTime runs.
''' </summary>
Public Class FormNcTime

    Private Sub FormNcTime_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If English Then
            Me.Text = "NC Machining Time"
            Label1.Text = "NC File :"
            Label2.Text = "Cutting Time :"
            Label3.Text = "Cutting Length :"
            Label4.Text = "Rapid Time :"
            Label5.Text = "Rapid Length :"
            Label6.Text = "Total Time :"
            btnOK.Text = "OK"
        End If

        LblCutTime.Text = Hms(NcCutTime)
        LblCutLen.Text = Format(NcCutLen, "0.000") & " mm"
        LblRapidTime.Text = Hms(NcRapidTime)
        LblRapidLen.Text = Format(NcRapidLen, "0.000") & " mm"
        LblTotalTime.Text = Hms(NcTotalTime) & "  (" & Format(NcTotalTime, "0.00") & " min)"
    End Sub

    ' 分 → H:MM:SS (秒は四捨五入)
    Private Function Hms(ByVal Min As Double) As String
        Dim Sec As Long = CLng(Math.Round(Min * 60, MidpointRounding.AwayFromZero))
        Return (Sec \ 3600) & ":" & Format((Sec \ 60) Mod 60, "00") & ":" & Format(Sec Mod 60, "00")
    End Function

End Class
