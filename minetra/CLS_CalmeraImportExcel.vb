Imports LORVAVEX.MINETRA.CoreFoundation
Imports LORVAVEX.MINETRA.Satelites.GuardataCalmera.Core.EntityObjects
Imports Npgsql

Namespace LORVAVEX.MINETRA.Satelites.GuardataCalmera.Core.EntityObjects

    ''' <summary>
    ''' One voucher: its internal folio, its capture date and its UUID.
    ''' </summary>
    Public Class CLS_CalmeraImportExcel_Info
        Public Property FolioInterno As String
        Public Property FechaCaptura As Date
        Public Property UUID As String
    End Class

End Namespace

Namespace LORVAVEX.MINETRA.Satelites.GuardataCalmera.Core.BusinessLayer

    Public Class CLS_CalmeraImportExcel_BAL

        ''' <summary>
        ''' The stored vouchers, with the columns FolioInterno, FechaCaptura and UUID.
        ''' </summary>
        Public Function GetInfoCalmera() As DataTable
            Return GetTable("SELECT folio_interno AS ""FolioInterno"", fecha_captura AS ""FechaCaptura"", uuid AS ""UUID"" FROM calmera_vouchers")
        End Function

        Public Sub Save(info As CLS_CalmeraImportExcel_Info)
            Execute("INSERT INTO calmera_vouchers (folio_interno, fecha_captura, uuid) VALUES (@folio, @fecha, @uuid)",
                    New NpgsqlParameter("folio", info.FolioInterno), New NpgsqlParameter("fecha", info.FechaCaptura), New NpgsqlParameter("uuid", info.UUID))
        End Sub
    End Class

End Namespace
