Imports MicroFour.StrataFrame.Security
Imports TestDevEx.CustomersBO

''' <summary>
''' The jobs of Form1, done as the user does them: through its radio group and its tool strip.
''' </summary>
Public Class Form1Tests

    ''' <summary>
    ''' Showing the form is what fills CustomersBO1 in these tests, so every test reads the business
    ''' object only after this returns; the field security test builds its own form instead, to
    ''' attach a handler before Show.
    ''' </summary>
    Private Shared Function Shown() As TestDevEx.Form1
        Dim Form As New TestDevEx.Form1()
        Form.Show()
        Return Form
    End Function

    ''' <summary>
    ''' Tool strip items are found by name, so "Next" finds cmdNext; PerformClick runs the same
    ''' Click handlers that a user's click would.
    ''' </summary>
    Private Shared Sub Click(ByVal Form As TestDevEx.Form1, ByVal Command As String)
        Form.MaintenanceFormToolStrip1.Items("cmd" & Command).PerformClick()
    End Sub

    ''' <summary>
    ''' The radio group's child controls are taken by position, and the tests expect position to
    ''' equal the day type value, so Pick(Form, 3) writes 3.
    ''' </summary>
    Private Shared Sub Pick(ByVal Form As TestDevEx.Form1, ByVal Index As Integer)
        CType(Form.RadioGroup1.Controls(Index), RadioButton).PerformClick()
    End Sub

    <Fact()> _
    Public Sub OpensOnAtMost100CustomersWithTheFirstCurrent()
        ' 101 rows of day type 1, one more than the expected count, so the assertion shows a cap
        ' of 100 rather than the table's size.
        Dim Keys As Integer() = Customers(Enumerable.Repeat(1, 101).ToArray())
        Using Form As TestDevEx.Form1 = Shown()
            Assert.Equal(100, Form.CustomersBO1.Count)
            Assert.Equal(Keys(0), Form.CustomersBO1.cust_pk)
            Assert.Equal("Customer 1", Form.CustomersBO1.cust_company)
        End Using
    End Sub

    <Fact()> _
    Public Sub OpensEmptyOnAnEmptyTable()
        ' With no day types this only truncates the table, leaving no current row to bind.
        Customers()
        Using Form As TestDevEx.Form1 = Shown()
            Assert.Null(Form.CustomersBO1.CurrentRow)
            Assert.Null(Form.RadioGroup1.EditValue)
        End Using
    End Sub

    <Fact()> _
    Public Sub RadioGroupShowsAndWritesTheDayPhoneTypeThroughItsDescriptor()
        Customers(2)
        Using Form As TestDevEx.Form1 = Shown()
            ' The descriptor's class name shows that binding goes through the generated field
            ' descriptor for cust_phonedaytype.
            Assert.Equal("Field_cust_phonedaytype_Descriptor", _
                         TypeDescriptor.GetProperties(Form.CustomersBO1)("cust_phonedaytype").GetType().Name)
            Assert.Equal(2, Form.RadioGroup1.EditValue)
            Assert.True(CType(Form.RadioGroup1.Controls(2), RadioButton).Checked)
            Pick(Form, 3)
            Assert.Equal(3, Form.CustomersBO1.cust_phonedaytype)
        End Using
    End Sub

    <Fact()> _
    Public Sub NavigatesWithinTheEndsAndTheRadioGroupFollows()
        Customers(0, 1, 2)
        Using Form As TestDevEx.Form1 = Shown()
            ' On the first row Previous leaves it current, so the value stays 0; likewise Next
            ' after Last stays on the third row.
            Click(Form, "Previous")
            Assert.Equal(0, Form.RadioGroup1.EditValue)
            Click(Form, "Next")
            Assert.Equal(1, Form.RadioGroup1.EditValue)
            Click(Form, "Last")
            Click(Form, "Next")
            Assert.Equal(2, Form.RadioGroup1.EditValue)
            Assert.Equal("Customer 3", Form.CustomersBO1.cust_company)
            Click(Form, "First")
            Assert.Equal(0, Form.RadioGroup1.EditValue)
        End Using
    End Sub

    <Fact()> _
    Public Sub NewRowGetsDefaultsAndSavesWithTheKeyTheDatabaseAssigns()
        Customers(1)
        Using Form As TestDevEx.Form1 = Shown()
            Dim Defaulted As Boolean = False
            ' The handler records what the new row holds when defaults are set: blank company and
            ' day type 0.
            AddHandler Form.CustomersBO1.SetDefaultValues, _
                Sub() Defaulted = Form.CustomersBO1.cust_company = String.Empty AndAlso Form.CustomersBO1.cust_phonedaytype = 0
            Click(Form, "New")
            Assert.True(Defaulted)
            Assert.Equal(0, Form.RadioGroup1.EditValue)
            Pick(Form, 3)
            Click(Form, "Save")
            Dim Key As Integer = Form.CustomersBO1.cust_pk
            ' The table was truncated first, so the newest row has the largest key and should
            ' match the key read back into the business object.
            Assert.Equal(Key, CInt(Execute("SELECT max(cust_pk) FROM dbo.customers")))
            Assert.Equal(3, DayType(Key))
        End Using
    End Sub

    <Fact()> _
    Public Sub SavesAChangeAndUndoesBackToTheSavedValue()
        Dim Keys As Integer() = Customers(1, 1)
        Using Form As TestDevEx.Form1 = Shown()
            Click(Form, "Next")
            Pick(Form, 2)
            Click(Form, "Save")
            Assert.Equal(2, DayType(Keys(1)))
            ' The first customer keeps 1, showing that Save wrote only the changed row.
            Assert.Equal(1, DayType(Keys(0)))
            ' Picking 0 without saving and then undoing must restore 2, the value last saved, in
            ' both the control and the field.
            Pick(Form, 0)
            Click(Form, "Undo")
            Assert.Equal(2, Form.RadioGroup1.EditValue)
            Assert.Equal(2, Form.CustomersBO1.cust_phonedaytype)
        End Using
    End Sub

    <Fact()> _
    Public Sub AnEmptyRequiredFieldStopsTheSaveAndIsShown()
        Dim Keys As Integer() = Customers(1)
        Using Form As TestDevEx.Form1 = Shown()
            ' The inserted rows have an empty e-mail, so requiring cust_email makes this save fail
            ' validation.
            Form.CustomersBO1.RequiredFields.Add("cust_email")
            Pick(Form, 3)
            Click(Form, "Save")
            Assert.Equal(1, DayType(Keys(0)))
            ' Single also checks that exactly one owned form, the error display, was opened.
            Assert.Contains("cust_email", Form.OwnedForms.Single().Controls(0).Text)
        End Using
    End Sub

    <Fact()> _
    Public Sub DeletesTheCurrentCustomerAndANeighbourBecomesCurrent()
        Dim Keys As Integer() = Customers(0, 1, 2)
        Using Form As TestDevEx.Form1 = Shown()
            Click(Form, "Next")
            Click(Form, "Delete")
            Assert.Null(DayType(Keys(1)))
            Assert.Equal(Keys(2), Form.CustomersBO1.cust_pk)
            Click(Form, "Delete")
            Assert.Equal(Keys(0), Form.CustomersBO1.cust_pk)
            ' count(*) comes back from PostgreSQL as a bigint, hence the Long literal.
            Assert.Equal(1L, Execute("SELECT count(*) FROM dbo.customers"))
        End Using
    End Sub

    <Fact()> _
    Public Sub FieldSecurityIsAskedWhenShownAndADenialStopsChanges()
        Customers(1)
        Using Form As New TestDevEx.Form1()
            ' CUSTOM_FIELD is only a starting value; the assertion after Show proves that the
            ' handler replaced it.
            Dim Asked As CustomersBOFieldNames = CustomersBOFieldNames.CUSTOM_FIELD
            AddHandler Form.CustomersBO1.CheckFieldSecurity, _
                Sub(sender, e)
                    Asked = e.Field
                    e.Perm = Permission.Deny
                End Sub
            Form.Show()
            Assert.Equal(CustomersBOFieldNames.cust_phonedaytype, Asked)
            Assert.False(Form.RadioGroup1.Enabled)
            ' With the group disabled by the denial, the click leaves the field at its loaded
            ' value of 1.
            Pick(Form, 3)
            Assert.Equal(1, Form.CustomersBO1.cust_phonedaytype)
        End Using
    End Sub

End Class
