Public Class frmAbout

    Public Sub UpdateForm()
        ' The same registration check that frmMain makes at start and when a photograph is opened.
        If GetSetting("Sepia", "rg", "cd", "").ToLower <> mdlAppSettings.RegCode.ToString.ToLower Then
            Label2.Text = "Unregistered trial copy: each opened photograph is watermarked."
        Else
            Label2.Text = "Registered copy."
        End If
    End Sub

End Class
