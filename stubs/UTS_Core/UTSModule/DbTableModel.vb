' Stand-in for the maker's UTS_Core library: the tables of db/schema.sql and the column names this
' project uses. Each name is its column's name.

Namespace UTSModule.DbTableModel.Customer
    Public Class RepairTypesTable
        Public Const TableName As String = "RepairTypes"

        Public Enum ColNames
            ID
            TypeName
        End Enum
    End Class

    Public Class RepairReasonTable
        Public Const TableName As String = "RepairReason"

        Public Enum ColNames
            ID
            TypeId
            Keys
        End Enum
    End Class

    Public Class RepairResultTable
        Public Const TableName As String = "RepairResult"

        Public Enum ColNames
            ID
            TypeName
        End Enum
    End Class

    Public Class RepairLogTable
        Public Const TableName As String = "RepairLog"

        Public Enum ColNames
            ID
            ProductId
            ProjectStationIndex
            OrderID
            TestLogID
            SN
            TestPlan
            FailSteps
            FailMsg
            ErrCode
            RepairDate
            RepairType
            RepairReason
            RepairSource
            DocuNumber
            RepairComment
            RepairResult
        End Enum
    End Class

    Public Class RepairRequestTable
        Public Const TableName As String = "RepairRequest"

        Public Enum ColNames
            ProductID
            Barcode
            DocuNumber
            FaultSource
            ErrName
            ErrDesc
            CreateDate
            Progress
            RepairResult
            RepairDoneLogId
            RepairUserId
        End Enum
    End Class

    ''' <summary>
    ''' One row for each barcode, with S1 to S12 and Result1 to Result12 for its stations.
    ''' </summary>
    Public Class SnListTable
        Public Const TableName As String = "SnList"

        Public Enum ColNames
            ProductId
            CreateDate
        End Enum
    End Class

    ''' <summary>
    ''' Each product and station has its own test log table, shaped as TestLogTemplate.
    ''' </summary>
    Public Class TestLogTable
        Public Shared Function TableName(productId As Integer, stationId As Integer) As String
            Return $"TestLog_{productId}_{stationId}"
        End Function

        Public Enum ColNames
            DUT_SN
            TestTime
            FinalResult
            ErrCode
        End Enum
    End Class
End Namespace
