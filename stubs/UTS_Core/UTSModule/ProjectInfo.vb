' Stand-in for the maker's UTS_Core library: a product's name and stations, read from the database.

Namespace UTSModule.Project
    Public Class ProjectInfo
        ''' <summary>
        ''' Where the project is read from.
        ''' </summary>
        Public Enum InitializeModeEnum
            Local
        End Enum

        ''' <summary>
        ''' One station of the project.
        ''' </summary>
        Public Class StationInfo
            Public Property StationID As Integer
            Public Property Name As String
        End Class

        Public ReadOnly Property Name As String

        ''' <summary>
        ''' The stations in station order.
        ''' </summary>
        Public ReadOnly Property Station As New List(Of StationInfo)

        Public Sub New(userId As Integer, userName As String, productId As Integer, mode As InitializeModeEnum)
            Dim project = DbConnect.DbConnector.Query($"SELECT `ProjectName` FROM `{UtsDb.RemotePrivateDb}`.`ProjectList` WHERE `ID` = @p0", productId)
            If project.Rows.Count > 0 Then Name = project.Rows(0)("ProjectName").ToString
            Dim stations = DbConnect.DbConnector.Query($"SELECT `StationID`, `StationName` FROM `{UtsDb.RemotePrivateDb}`.`ProjectStation` WHERE `ProductID` = @p0 ORDER BY `StationIndex`", productId)
            For Each row As DataRow In stations.Rows
                Station.Add(New StationInfo With {.StationID = CInt(row("StationID")), .Name = row("StationName").ToString})
            Next
        End Sub
    End Class
End Namespace
