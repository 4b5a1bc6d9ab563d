Imports Npgsql

<Assembly: CollectionBehavior(DisableTestParallelization:=True)> 

''' <summary>
''' The tests' own way to the customers table, through the connection string that the program uses.
''' </summary>
Friend Module Database

    Private ReadOnly ConnectionString As String = _
        System.Configuration.ConfigurationManager.ConnectionStrings("StrataFrameSample").ConnectionString

    ''' <summary>
    ''' Runs Sql with Values as @p0, @p1, ... and returns the first column of its first row.
    ''' </summary>
    Friend Function Execute(ByVal Sql As String, ByVal ParamArray Values() As Object) As Object
        Using Connection As New NpgsqlConnection(ConnectionString), Command As New NpgsqlCommand(Sql, Connection)
            For Index As Integer = 0 To Values.Length - 1
                Command.Parameters.AddWithValue("p" & Index, Values(Index))
            Next
            Connection.Open()
            Return Command.ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' Empties the table, then adds one customer for each day phone type given, named "Customer 1",
    ''' "Customer 2" and so on, and returns their keys.
    ''' </summary>
    Friend Function Customers(ByVal ParamArray DayTypes() As Integer) As Integer()
        Execute("TRUNCATE dbo.customers")
        Return DayTypes.Select(Function(DayType, Index) CInt(Execute( _
            "INSERT INTO dbo.customers (cust_company, cust_prefix, cust_fname, cust_mname, cust_lname, cust_suffix, " & _
            "cust_address1, cust_address2, cust_city, cust_state, cust_postal, cust_country, cust_email, cust_phoneday, " & _
            "cust_phonedaytype, cust_phonenight, cust_phonenighttype, cust_created) " & _
            "VALUES (@p0, '', '', '', '', '', '', '', '', '', '', '', '', '', @p1, '', 0, now()) RETURNING cust_pk", _
            "Customer " & (Index + 1), DayType))).ToArray()
    End Function

    ''' <summary>
    ''' The day phone type that the table holds for a customer.
    ''' </summary>
    Friend Function DayType(ByVal Key As Integer) As Object
        Return Execute("SELECT cust_phonedaytype FROM dbo.customers WHERE cust_pk = @p0", Key)
    End Function

End Module
