Imports LORVAVEX.MINETRA.WinForms

Namespace LORVAVEX.MINETRA.Common.Messanging

    Public Class MinetraMessageStatic

        ''' <summary>
        ''' Shows message in the status bar of the open program windows; "" clears it.
        ''' </summary>
        Public Shared Sub SetProgramMessage(message As String)
            For Each form As eBookGeneralRibbonForm In Application.OpenForms.OfType(Of eBookGeneralRibbonForm)()
                form.MessageBarStaticItem.Caption = message
            Next
        End Sub
    End Class

End Namespace
