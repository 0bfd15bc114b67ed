''' <summary>
''' The program's wait form: a caption over a description, shown by SplashScreenManager while work runs.
''' </summary>
Public Class GeneralWaitForm
    Inherits DevExpress.XtraWaitForm.WaitForm

    Private ReadOnly CaptionLabel As New Label With {.Dock = DockStyle.Top, .Font = New Font(Font, FontStyle.Bold)}
    Private ReadOnly DescriptionLabel As New Label With {.Dock = DockStyle.Fill}

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
        ClientSize = New Size(280, 60)
        Controls.AddRange({DescriptionLabel, CaptionLabel})
    End Sub

    Public Overrides Sub SetCaption(caption As String)
        CaptionLabel.Text = caption
    End Sub

    Public Overrides Sub SetDescription(description As String)
        DescriptionLabel.Text = description
    End Sub
End Class
