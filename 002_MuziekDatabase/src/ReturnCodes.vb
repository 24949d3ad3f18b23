''' <summary>
''' Return codes compared with qryOutputDataSet.intReturnvalue and the other Short results of mod_Query:
''' 0 is success, 1 is a lost connection, 2 is another failure.
''' </summary>
Public Class clsDBConnectie
    Public Enum enmSQLReturnCode As Short
        Success = 0
        ConnectionLost = 1
        Failed = 2
        SuccessWithInfo = 3
    End Enum
End Class

Public Enum qryGetDataSetResult As Short
    Succes = 0
    ConnectToDBLost = 1
    Rejected = 2
End Enum

Public Enum enumReturnValue As Short
    OK = 0
    Succes = 0
    DATABASE_CONNECTION_LOST = 1
    LostConnection = 1
    NO_RESULTS = 2
    Failed = 2
End Enum
