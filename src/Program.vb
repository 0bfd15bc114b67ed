''' <summary>
''' Starts the program by running the voucher import window until it closes.
''' </summary>
Module Program
    Sub Main()
        Application.Run(New CalmeraVoucherImportForm)
    End Sub
End Module
