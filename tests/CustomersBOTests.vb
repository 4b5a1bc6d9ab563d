Imports System.Runtime.Serialization.Formatters.Binary
Imports MicroFour.StrataFrame.Business
Imports MicroFour.StrataFrame.Data
Imports TestDevEx.CustomersBO

''' <summary>
''' The rules, field security and serialization of CustomersBO, and the T-SQL turning they rest on.
''' </summary>
Public Class CustomersBOTests

    ''' <summary>
    ''' A customers business object with rules, reported through CustomersBO's own helpers.
    ''' </summary>
    Private Class RuledCustomersBO
        Inherits TestDevEx.CustomersBO

        Public Sub New()
            AddHandler Me.CheckRulesOnCurrentRow, _
                Sub(e)
                    Me.AddBrokenRule(CustomersBOFieldNames.cust_company, "Company")
                    Me.AddBrokenRuleByKey(CustomersBOFieldNames.cust_email, "EmailKey")
                    Me.AddBrokenRule("cust_city", "City")
                    Me.AddBrokenRuleByKey("cust_state", "StateKey")
                End Sub
        End Sub
    End Class

    <Fact()> _
    Public Sub BrokenRulesByFieldAndByNameStopTheSave()
        ' Keys(0) is the key of the row whose stored day type is checked after the failed save.
        Dim Keys As Integer() = Customers(1)
        Using BusinessObject As New RuledCustomersBO()
            ' FillDataTable makes the first row current, so that is the row Save checks.
            BusinessObject.FillDataTable("SELECT * FROM customers")
            BusinessObject.cust_phonedaytype = 3
            ' The handler added in the constructor breaks four rules, so Save returns False before
            ' it writes any row.
            Assert.False(BusinessObject.Save())
            ' The messages come in the order the handler adds them, and each enum field becomes
            ' its name. A key stands as its own message, for example "cust_email: EmailKey".
            Assert.Equal({"cust_company: Company", "cust_email: EmailKey", "cust_city: City", "cust_state: StateKey"}, _
                         BusinessObject.BrokenRules)
            ' No row was written, so the stored day type is still 1, not the 3 set above.
            Assert.Equal(1, DayType(Keys(0)))
        End Using
    End Sub

    <Fact()> _
    Public Sub AFieldWithoutAColumnIsAskedAsCustomField()
        Using BusinessObject As New TestDevEx.CustomersBO()
            Dim Asked As CheckFieldSecurityEventArgs(Of CustomersBOFieldNames) = Nothing
            AddHandler BusinessObject.CheckFieldSecurity, Sub(sender, e) Asked = e
            ' "full_name" is not in AllFieldsList, so the handler is asked with CUSTOM_FIELD and
            ' the name as CustomField.
            BusinessObject.GetFieldPermission("full_name")
            Assert.Equal(CustomersBOFieldNames.CUSTOM_FIELD, Asked.Field)
            Assert.Equal("full_name", Asked.CustomField)
        End Using
    End Sub

    <Fact()> _
    Public Sub SerializesWithItsRowsAndCurrentRow()
        Dim Keys As Integer() = Customers(0, 1, 2)
        Using BusinessObject As New TestDevEx.CustomersBO()
            BusinessObject.FillDataTable("SELECT * FROM customers")
            ' Moving to the second row makes GetObjectData write index 1. The deserializing
            ' constructor restores that index, so the copy's current row is Keys(1).
            BusinessObject.MoveNext()
            Dim Stream As New IO.MemoryStream()
            Dim Formatter As New BinaryFormatter()
            Formatter.Serialize(Stream, BusinessObject)
            Stream.Position = 0
            Dim Copy As TestDevEx.CustomersBO = CType(Formatter.Deserialize(Stream), TestDevEx.CustomersBO)
            Assert.Equal(3, Copy.Count)
            Assert.Equal(Keys(1), Copy.cust_pk)
            Assert.Equal("Customer 2", Copy.cust_company)
        End Using
    End Sub

    <Fact()> _
    Public Sub TurnsTSqlIntoPostgreSql()
        Assert.Equal("SELECT * FROM customers LIMIT 100", DataAccess.TranslateSql("SELECT TOP 100 * FROM customers"))
        ' IgnoreCase matches "top". The trailing semicolon is trimmed before LIMIT, and each
        ' bracketed name becomes a quoted one.
        Assert.Equal("select ""cust_pk"" from ""dbo"".""customers"" order by 1 LIMIT 5", _
                     DataAccess.TranslateSql("select top 5 [cust_pk] from [dbo].[customers] order by 1;"))
        ' The quoted literal matches the first alternative and is returned unchanged, so its
        ' brackets and TOP stay.
        Assert.Equal("SELECT * FROM t WHERE a = '[x] TOP 3 it''s'", DataAccess.TranslateSql("SELECT * FROM t WHERE a = '[x] TOP 3 it''s'"))
        ' \b finds no word start inside "stop", so nothing is taken as TOP.
        Assert.Equal("SELECT stop FROM t", DataAccess.TranslateSql("SELECT stop FROM t"))
    End Sub

End Class
