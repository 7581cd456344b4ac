''' <summary>
''' Basic Features: what the toolbar's tools do. Shown at a first start and at each later start
''' until "Don't show this again" turned it off (the Flash option), and from the toolbar without
''' that check box.
''' </summary>
Public Class Welcome

    Private Sub lblClose_Click(sender As Object, e As EventArgs) Handles lblClose.Click
        Close()
    End Sub

    Private Sub Welcome_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If ChkDontShow.Visible Then
                ConfigOpt.SetOption("Flash", IIf(ChkDontShow.Checked, "0", "1"))
                ConfigOpt.Store()
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
End Class
