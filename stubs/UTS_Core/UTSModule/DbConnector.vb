' Stand-in for the maker's UTS_Core library: the parameterized look-ups of a barcode's records.

Imports MySqlConnector
Imports UTS_Core.UTSModule.DbTableModel.Customer

Namespace UTSModule.DbConnect
    Public Class DbConnector
        ''' <summary>
        ''' The barcode's SnList row: ProductId, CreateDate, S1 to S12 and Result1 to Result12.
        ''' </summary>
        Public Shared Function GetRemoteBarcode(barcode As String) As DataTable
            Return Query($"SELECT * FROM `{UtsDb.RemotePrivateDb}`.`{SnListTable.TableName}` WHERE `BarCode` = @p0", barcode)
        End Function

        ''' <summary>
        ''' The station's test log rows for the barcode, oldest first.
        ''' </summary>
        Public Shared Function GetTestResult(productId As Integer, stationId As Integer, barcode As String) As DataTable
            Return Query($"SELECT * FROM `{UtsDb.RemotePrivateDb}`.`{TestLogTable.TableName(productId, stationId)}` WHERE `{TestLogTable.ColNames.DUT_SN}` = @p0 ORDER BY `ID`", barcode)
        End Function

        ''' <summary>
        ''' The barcode's repair log rows, newest first.
        ''' </summary>
        Public Shared Function GetBarcodeRepairLog(barcode As String) As DataTable
            Return Query($"SELECT * FROM `{UtsDb.RemotePrivateDb}`.`{RepairLogTable.TableName}` WHERE `{RepairLogTable.ColNames.SN}` = @p0 ORDER BY `ID` DESC", barcode)
        End Function

        ''' <summary>
        ''' Runs a query whose values @p0, @p1… are given in order.
        ''' </summary>
        Friend Shared Function Query(commandText As String, ParamArray values() As Object) As DataTable
            Using connection As New MySqlConnection(UtsDb.RemoteConnString), cmd As New MySqlCommand(commandText, connection)
                For idx = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue($"@p{idx}", values(idx))
                Next
                connection.Open()
                Using reader = cmd.ExecuteReader()
                    Return Database.DbExecutor.ReadTable(reader)
                End Using
            End Using
        End Function
    End Class
End Namespace
