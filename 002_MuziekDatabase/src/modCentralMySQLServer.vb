''' <summary>
''' Holds MySQL connection strings for a news database, its test copy and an accounts database.
''' </summary>
Module modCentralMySQLServer
    Public Const strNewsServerConnectionStringTest As String = "Database=T_NEWS;Data Source=db-server.example;User Id=app_reader;Password=<password>;Port=3306;Pooling=false;"
    ''' <summary>
    ''' Unlike the test string above, this is not a constant, so it can be reassigned at runtime.
    ''' </summary>
    Public strNewsServerConnectionString = "Database=DB_NEWS;Data Source=db-server.example;User Id=app_reader;Password=<password>;Port=3306;Pooling=false;"

    Public strAccountsServerConnectionString = "Database=DB_MD_MGMT;Data Source=db-server.example;User Id=app_client;Password=<password>;Port=3306;Pooling=false"
End Module
