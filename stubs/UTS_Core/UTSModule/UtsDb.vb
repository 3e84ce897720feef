' Stand-in for the maker's UTS_Core library: where the database is, read from App.config.

Namespace UTSModule
    ''' <summary>
    ''' The remote database: its kind, connection string and name (appSettings RemoteDbType,
    ''' RemoteConnString and RemotePrivateDb).
    ''' </summary>
    Public Class UtsDb
        Public Shared ReadOnly Property RemoteDbType As Database.DbExecutor.DbTypeEnum =
            [Enum].Parse(GetType(Database.DbExecutor.DbTypeEnum), ConfigurationManager.AppSettings("RemoteDbType"))

        Public Shared ReadOnly Property RemoteConnString As String = ConfigurationManager.AppSettings("RemoteConnString")

        Public Shared ReadOnly Property RemotePrivateDb As String = ConfigurationManager.AppSettings("RemotePrivateDb")
    End Class
End Namespace
