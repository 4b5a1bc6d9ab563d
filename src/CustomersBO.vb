' Maps the dbo.Customers table onto a StrataFrame BusinessLayer subclass. One typed property per
' column reads and writes that column of CurrentRow, and an enum of the same columns lets rule and
' security code name fields without string literals. Column metadata (order, .NET type, DbType,
' SqlDbType, length and permission key) lives in shared collections. The shared constructor fills
' them once, before the type is first used, and every instance hands them out through overridden
' read-only properties. Nested descriptor classes give data binding typed get and set access that
' routes back through the properties. Each instance constructor attaches the rule-checking and
' default-value handlers after InitializeComponent.
Imports System.Collections.Generic
Imports System.Data
Imports System.ComponentModel

Imports MicroFour.StrataFrame
Imports MicroFour.StrataFrame.Business
Imports MicroFour.StrataFrame.Data
Imports MicroFour.StrataFrame.UI.Windows.Forms


<Serializable()> _
Partial Public Class CustomersBO
    Inherits BusinessLayer

#Region " Constants "
    ''' <summary>
    ''' Members follow the same column order as CreateTableSchema, AllFieldNames and _AllFieldsList,
    ''' so cust_pk is 0, cust_city is 9 and cust_created is 18; the order must stay in step across
    ''' all of them when a column is added.
    ''' </summary>
    Public Enum CustomersBOFieldNames
        cust_pk
        cust_company
        cust_prefix
        cust_fname
        cust_mname
        cust_lname
        cust_suffix
        cust_address1
        cust_address2
        cust_city
        cust_state
        cust_postal
        cust_country
        cust_email
        cust_phoneday
        cust_phonedaytype
        cust_phonenight
        cust_phonenighttype
        cust_created
        ''' <summary>
        ''' CUSTOM_FIELD, value 19, has no DataColumn, property or descriptor; it is the one enum
        ''' member registered only in _FieldEnums, which is why that dictionary is sized for 20
        ''' entries rather than 19.
        ''' </summary>
        CUSTOM_FIELD
    End Enum
#End Region

#Region " Public interface variables "
    ''' <summary>
    ''' Hands back the shared array itself rather than a copy, so writing into the returned array
    ''' would change the key list seen by every CustomersBO instance.
    ''' </summary>
    Public Overrides ReadOnly Property PrimaryKeyFields() As String()
        Get
            Return _PrimaryKeyFields
        End Get
    End Property
    ''' <summary>
    ''' Single-column key; cust_pk is Integer in CreateTableSchema and Int32 / Int in the shared
    ''' type tables filled below.
    ''' </summary>
    Private Shared _PrimaryKeyFields() As String = New String() {"cust_pk"}

    ''' <summary>
    ''' A constant, so every instance reports the same database name regardless of where it was
    ''' created.
    ''' </summary>
    Public Overrides ReadOnly Property Database() As String
        Get
            Return "StrataFrameSample"
        End Get
    End Property

    Public Overrides ReadOnly Property TableName() As String
        Get
            ' Combined with TableSchema below, this names the table dbo.Customers.
            Return "Customers"
        End Get
    End Property

    Public Overrides ReadOnly Property TableSchema() As String
        Get
            Return "dbo"
        End Get
    End Property


    ''' <summary>
    ''' Bracketed, comma-joined list of the 19 columns in enum order; adding a column means
    ''' extending this string, CreateTableSchema, the enum, a property, a descriptor and each table
    ''' in the shared constructor together.
    ''' </summary>
    Protected Overrides ReadOnly Property AllFieldNames() As String
        Get
            Return "[cust_pk],[cust_company],[cust_prefix],[cust_fname],[cust_mname],[cust_lname],[cust_suffix],[cust_address1]," & _
                   "[cust_address2],[cust_city],[cust_state],[cust_postal],[cust_country],[cust_email],[cust_phoneday],[cust_phonedaytype]," & _
                   "[cust_phonenight],[cust_phonenighttype],[cust_created]"
        End Get
    End Property

    Protected Overrides Function CreateTableSchema() As System.Data.DataColumn()
        ' Fields(18) declares 19 slots, indices 0 through 18, one per column; a new column needs
        ' this bound raised by one or the extra assignment throws IndexOutOfRangeException.
        Dim Fields(18) As DataColumn

        ' Each slot index equals the column's CustomersBOFieldNames value, for example cust_email
        ' sits at index 13 and has enum value 13.
        Fields(0) = New DataColumn("cust_pk", GetType(Integer))
        Fields(1) = New DataColumn("cust_company", GetType(String))
        Fields(2) = New DataColumn("cust_prefix", GetType(String))
        Fields(3) = New DataColumn("cust_fname", GetType(String))
        Fields(4) = New DataColumn("cust_mname", GetType(String))
        Fields(5) = New DataColumn("cust_lname", GetType(String))
        Fields(6) = New DataColumn("cust_suffix", GetType(String))
        Fields(7) = New DataColumn("cust_address1", GetType(String))
        Fields(8) = New DataColumn("cust_address2", GetType(String))
        Fields(9) = New DataColumn("cust_city", GetType(String))
        Fields(10) = New DataColumn("cust_state", GetType(String))
        Fields(11) = New DataColumn("cust_postal", GetType(String))
        Fields(12) = New DataColumn("cust_country", GetType(String))
        Fields(13) = New DataColumn("cust_email", GetType(String))
        Fields(14) = New DataColumn("cust_phoneday", GetType(String))
        ' The two phone-type columns are Integer rather than String, matching Int32 in
        ' _FieldDbTypes and Int in _FieldNativeDbTypes.
        Fields(15) = New DataColumn("cust_phonedaytype", GetType(Integer))
        Fields(16) = New DataColumn("cust_phonenight", GetType(String))
        Fields(17) = New DataColumn("cust_phonenighttype", GetType(Integer))
        ' The only DateTime column; its 8 in _FieldLengths is the storage size of a SQL Server
        ' datetime.
        Fields(18) = New DataColumn("cust_created", GetType(DateTime))

        ' Returns a fresh array on each call, built in the same column order as _AllFieldsList.
        Return Fields

    End Function

    ''' <summary>
    ''' The enum overloads let rule code pass a CustomersBOFieldNames member instead of a literal
    ''' column name; all four methods forward their arguments unchanged to the base class.
    ''' </summary>
    Protected Sub AddBrokenRule(ByVal Field As CustomersBOFieldNames, ByVal ErrorMessage As String)
        MyBase.AddBrokenRule(Field, ErrorMessage)
    End Sub

    ''' <summary>
    ''' Forwards the name exactly as given; nothing here checks it against _AllFieldsList.
    ''' </summary>
    Protected Sub AddBrokenRule(ByVal FieldName As String, ByVal ErrorMessage As String)
        MyBase.AddBrokenRule(FieldName, ErrorMessage)
    End Sub

    ''' <summary>
    ''' Takes a message key rather than message text, and passes that key on untouched.
    ''' </summary>
    Protected Sub AddBrokenRuleByKey(ByVal Field As CustomersBOFieldNames, ByVal ErrorMessageKey As String)
        MyBase.AddBrokenRuleByKey(Field, ErrorMessageKey)
    End Sub

    Protected Sub AddBrokenRuleByKey(ByVal FieldName As String, ByVal ErrorMessageKey As String)
        MyBase.AddBrokenRuleByKey(FieldName, ErrorMessageKey)
    End Sub
#End Region

#Region " Constant Variables (performance) "
    ''' <summary>
    ''' Every instance returns the same shared list, filled once by the shared constructor in column
    ''' order.
    ''' </summary>
    Public Overrides ReadOnly Property AllFieldsList() As List(Of String)
        Get
            Return _AllFieldsList
        End Get
    End Property
    ''' <summary>
    ''' Initial capacity 19 matches the column count; the list still grows if more names are added.
    ''' </summary>
    Private Shared _AllFieldsList As New List(Of String)(19)

    ''' <summary>
    ''' Shared lookup of DbType by column name; text columns split into String and AnsiString as set
    ''' in the shared constructor.
    ''' </summary>
    Public Overrides ReadOnly Property FieldDbTypes() As Dictionary(Of String, System.Data.DbType)
        Get
            Return _FieldDbTypes
        End Get
    End Property
    Private Shared _FieldDbTypes As New Dictionary(Of String, System.Data.DbType)(19)

    Public Overrides ReadOnly Property FieldEnums() As BusinessLayerFieldEnumDictionary
        Get
            Return _FieldEnums
        End Get
    End Property
    ''' <summary>
    ''' Capacity 20 covers the 19 columns plus CUSTOM_FIELD.
    ''' </summary>
    Private Shared _FieldEnums As New BusinessLayerFieldEnumDictionary(20)

    ''' <summary>
    ''' Lengths come only from the shared constructor's table; the property setters do not compare
    ''' values against them.
    ''' </summary>
    Public Overrides ReadOnly Property FieldLengths() As Dictionary(Of String, Integer)
        Get
            Return _FieldLengths
        End Get
    End Property
    Private Shared _FieldLengths As New Dictionary(Of String, Integer)(19)

    Public Overrides ReadOnly Property FieldNativeDbTypes() As Dictionary(Of String, Integer)
        Get
            Return _FieldNativeDbTypes
        End Get
    End Property
    ''' <summary>
    ''' The values are SqlDbType members stored as their Integer values, which the enum-to-Integer
    ''' widening in the shared constructor allows.
    ''' </summary>
    Private Shared _FieldNativeDbTypes As New Dictionary(Of String, Integer)(19)

    Public Overrides ReadOnly Property FieldPermissionKeys() As Dictionary(Of String, String)
        Get
            Return _FieldPermissionKeys
        End Get
    End Property
    ''' <summary>
    ''' Filled with one entry per column, all String.Empty, in the shared constructor.
    ''' </summary>
    Private Shared _FieldPermissionKeys As New Dictionary(Of String, String)(19)
#End Region

#Region " Properties"
#Region " cust_pk "
    ''' <summary>
    ''' Primary key
    ''' </summary>
    <Description("Primary key")> _
    <BusinessFieldDisplayInEditorAttribute()> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property cust_pk() As Integer
        Get
            ' Unboxes the column from CurrentRow; a DBNull in cust_pk makes this CType throw
            ' InvalidCastException rather than return 0.
            Return CType(CurrentRow("cust_pk"), Integer)
        End Get
        Set(ByVal Value As Integer)
            ' The pk descriptor's SetValue reaches the row through this setter, so binding and
            ' direct code write the same column.
            CurrentRow("cust_pk") = Value
        End Set
    End Property
#End Region
#Region " cust_company "
    ''' <summary>
    ''' Customer company name
    ''' </summary>
    <Description("Customer company name")> _
    <BusinessFieldDisplayInEditorAttribute()> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property cust_company() As String
        Get
            ' A NULL company arrives as DBNull, and CType from DBNull to String throws
            ' InvalidCastException; an empty string converts normally.
            Return CType(CurrentRow("cust_company"), String)
        End Get
        Set(ByVal Value As String)
            ' No length check happens here, so a value longer than the 300 recorded in
            ' _FieldLengths is stored in the row as given.
            CurrentRow("cust_company") = Value
        End Set
    End Property
#End Region
#Region " cust_prefix "
    ''' <summary>
    ''' Customer name prefix
    ''' </summary>
    <Description("Customer name prefix")> _
    <BusinessFieldDisplayInEditorAttribute()> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property cust_prefix() As String
        Get
            ' Same DBNull rule as cust_company: a NULL prefix throws on read instead of returning
            ' Nothing.
            Return CType(CurrentRow("cust_prefix"), String)
        End Get
        Set(ByVal Value As String)
            CurrentRow("cust_prefix") = Value
        End Set
    End Property
#End Region
#Region " cust_fname "
    ''' <summary>
    ''' Customer first name
    ''' </summary>
    <Description("Customer first name")> _
    <BusinessFieldDisplayInEditorAttribute()> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property cust_fname() As String
        Get
            ' Reads through CurrentRow, so the value belongs to whichever row is current at the
            ' moment of the call, not to a row fixed when the object was created.
            Return CType(CurrentRow("cust_fname"), String)
        End Get
        Set(ByVal Value As String)
            CurrentRow("cust_fname") = Value
        End Set
    End Property
#End Region
#Region " cust_mname "
    ''' <summary>
    ''' Customer middle name
    ''' </summary>
    <Description("Customer middle name")> _
    <BusinessFieldDisplayInEditorAttribute()> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property cust_mname() As String
        Get
            ' Same DBNull rule as the other String getters applies to a NULL middle name.
            Return CType(CurrentRow("cust_mname"), String)
        End Get
        Set(ByVal Value As String)
            CurrentRow("cust_mname") = Value
        End Set
    End Property
#End Region
#Region " cust_lname "
    ''' <summary>
    ''' Customer last name
    ''' </summary>
    <Description("Customer last name")> _
    <BusinessFieldDisplayInEditorAttribute()> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property cust_lname() As String
        Get
            ' Reads the current row's cust_lname; a DBNull value throws InvalidCastException.
            Return CType(CurrentRow("cust_lname"), String)
        End Get
        Set(ByVal Value As String)
            CurrentRow("cust_lname") = Value
        End Set
    End Property
#End Region
#Region " cust_suffix "
    ''' <summary>
    ''' Customer name suffix
    ''' </summary>
    <Description("Customer name suffix")> _
    <BusinessFieldDisplayInEditorAttribute()> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property cust_suffix() As String
        Get
            ' Same DBNull rule as cust_prefix applies to the suffix.
            Return CType(CurrentRow("cust_suffix"), String)
        End Get
        Set(ByVal Value As String)
            CurrentRow("cust_suffix") = Value
        End Set
    End Property
#End Region
#Region " cust_address1 "
    ''' <summary>
    ''' Customer address line 1
    ''' </summary>
    <Description("Customer address line 1")> _
    <BusinessFieldDisplayInEditorAttribute()> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property cust_address1() As String
        Get
            Return CType(CurrentRow("cust_address1"), String)
        End Get
        Set(ByVal Value As String)
            CurrentRow("cust_address1") = Value
        End Set
    End Property
#End Region
#Region " cust_address2 "
    ''' <summary>
    ''' Customer address line 2
    ''' </summary>
    <Description("Customer address line 2")> _
    <BusinessFieldDisplayInEditorAttribute()> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property cust_address2() As String
        Get
            ' A NULL second address line throws on read like the other String columns.
            Return CType(CurrentRow("cust_address2"), String)
        End Get
        Set(ByVal Value As String)
            CurrentRow("cust_address2") = Value
        End Set
    End Property
#End Region
#Region " cust_city "
    ''' <summary>
    ''' Customer address city
    ''' </summary>
    <Description("Customer address city")> _
    <BusinessFieldDisplayInEditorAttribute()> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property cust_city() As String
        Get
            ' Reads cust_city from the current row; DBNull throws InvalidCastException.
            Return CType(CurrentRow("cust_city"), String)
        End Get
        Set(ByVal Value As String)
            CurrentRow("cust_city") = Value
        End Set
    End Property
#End Region
#Region " cust_state "
    ''' <summary>
    ''' Customer address state or region
    ''' </summary>
    <Description("Customer address state or region")> _
    <BusinessFieldDisplayInEditorAttribute()> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property cust_state() As String
        Get
            ' cust_state carries length 256 in _FieldLengths, the only text column not sized in
            ' multiples of 20.
            Return CType(CurrentRow("cust_state"), String)
        End Get
        Set(ByVal Value As String)
            CurrentRow("cust_state") = Value
        End Set
    End Property
#End Region
#Region " cust_postal "
    ''' <summary>
    ''' Customer address postal code
    ''' </summary>
    <Description("Customer address postal code")> _
    <BusinessFieldDisplayInEditorAttribute()> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property cust_postal() As String
        Get
            ' cust_postal is one of the four AnsiString / VarChar columns in the shared tables.
            Return CType(CurrentRow("cust_postal"), String)
        End Get
        Set(ByVal Value As String)
            CurrentRow("cust_postal") = Value
        End Set
    End Property
#End Region
#Region " cust_country "
    ''' <summary>
    ''' Customer country
    ''' </summary>
    <Description("Customer country")> _
    <BusinessFieldDisplayInEditorAttribute()> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property cust_country() As String
        Get
            ' Reads cust_country; DBNull throws InvalidCastException.
            Return CType(CurrentRow("cust_country"), String)
        End Get
        Set(ByVal Value As String)
            CurrentRow("cust_country") = Value
        End Set
    End Property
#End Region
#Region " cust_email "
    ''' <summary>
    ''' Customer email address
    ''' </summary>
    <Description("Customer email address")> _
    <BusinessFieldDisplayInEditorAttribute()> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property cust_email() As String
        Get
            ' cust_email is AnsiString / VarChar with length 100 in the shared tables.
            Return CType(CurrentRow("cust_email"), String)
        End Get
        Set(ByVal Value As String)
            CurrentRow("cust_email") = Value
        End Set
    End Property
#End Region
#Region " cust_phoneday "
    ''' <summary>
    ''' Customer daytime phone number
    ''' </summary>
    <Description("Customer daytime phone number")> _
    <BusinessFieldDisplayInEditorAttribute()> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property cust_phoneday() As String
        Get
            ' Day phone text is AnsiString / VarChar, length 20.
            Return CType(CurrentRow("cust_phoneday"), String)
        End Get
        Set(ByVal Value As String)
            CurrentRow("cust_phoneday") = Value
        End Set
    End Property
#End Region
#Region " cust_phonedaytype "
    ''' <summary>
    ''' Customer daytime phone number type
    ''' </summary>
    <Description("Customer daytime phone number type")> _
    <BusinessFieldDisplayInEditorAttribute()> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property cust_phonedaytype() As Integer
        Get
            ' CType to Integer throws InvalidCastException when the row holds DBNull for the phone
            ' type.
            Return CType(CurrentRow("cust_phonedaytype"), Integer)
        End Get
        Set(ByVal Value As Integer)
            ' Any Integer is accepted; no range or list of allowed types is enforced here.
            CurrentRow("cust_phonedaytype") = Value
        End Set
    End Property
#End Region
#Region " cust_phonenight "
    ''' <summary>
    ''' Customer nighttime phone number
    ''' </summary>
    <Description("Customer nighttime phone number")> _
    <BusinessFieldDisplayInEditorAttribute()> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property cust_phonenight() As String
        Get
            ' Night phone text is AnsiString / VarChar, length 20, like the day phone.
            Return CType(CurrentRow("cust_phonenight"), String)
        End Get
        Set(ByVal Value As String)
            CurrentRow("cust_phonenight") = Value
        End Set
    End Property
#End Region
#Region " cust_phonenighttype "
    ''' <summary>
    ''' Customer nighttime phone type
    ''' </summary>
    <Description("Customer nighttime phone type")> _
    <BusinessFieldDisplayInEditorAttribute()> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property cust_phonenighttype() As Integer
        Get
            ' Same DBNull rule as cust_phonedaytype applies.
            Return CType(CurrentRow("cust_phonenighttype"), Integer)
        End Get
        Set(ByVal Value As Integer)
            CurrentRow("cust_phonenighttype") = Value
        End Set
    End Property
#End Region
#Region " cust_created "
    ''' <summary>
    ''' Customer record creation timestamp
    ''' </summary>
    <Description("Customer record creation timestamp")> _
    <BusinessFieldDisplayInEditorAttribute()> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property cust_created() As DateTime
        Get
            ' A DBNull creation time throws InvalidCastException on read rather than giving
            ' DateTime.MinValue.
            Return CType(CurrentRow("cust_created"), DateTime)
        End Get
        Set(ByVal Value As DateTime)
            ' The setter stores whatever DateTime it is given; no default timestamp is assigned in
            ' this class.
            CurrentRow("cust_created") = Value
        End Set
    End Property
#End Region
#End Region

    ''' <summary>
    ''' Lets the base class learn which enum names this object's fields, so field lookups can use
    ''' CustomersBOFieldNames members.
    ''' </summary>
    Public Overrides Function GetFieldEnumType() As System.Type
        Return GetType(CustomersBOFieldNames)
    End Function

#Region " Custom Field Security "
    ''' <summary>
    ''' Builds the argument object typed to CustomersBOFieldNames, so handlers of the
    ''' CheckFieldSecurity event receive typed field values.
    ''' </summary>
    Protected Overrides Function CreateNewFieldSecurityEventArgs(ByVal Field As System.Enum, ByVal CustomField As String, ByVal Perm As MicroFour.StrataFrame.Security.Permission) As CheckFieldSecurityEventArgsBase
        Return New CheckFieldSecurityEventArgs(Of CustomersBOFieldNames)(Field, CustomField, Perm)
    End Function

    ''' <summary>
    ''' Typed event raised from OnCheckFieldSecurity; subscribers see this object as sender.
    ''' </summary>
    Public Event CheckFieldSecurity(ByVal sender As Object, ByVal e As CheckFieldSecurityEventArgs(Of CustomersBO.CustomersBOFieldNames))

    ''' <summary>
    ''' If no handler is subscribed, RaiseEvent does nothing and the call returns without effect.
    ''' </summary>
    Protected Overrides Sub OnCheckFieldSecurity(ByVal e As CheckFieldSecurityEventArgsBase)
        ' The DirectCast succeeds because this class's CreateNewFieldSecurityEventArgs above
        ' builds CheckFieldSecurityEventArgs(Of CustomersBOFieldNames). Any other argument
        ' type reaching this method throws InvalidCastException.
        RaiseEvent CheckFieldSecurity(Me, DirectCast(e, CheckFieldSecurityEventArgs(Of CustomersBOFieldNames)))
    End Sub
#End Region

#Region " Custom PropertyDescriptors "
    ''' <summary>
    ''' A test-and-set on a shared flag: the first read anywhere returns False and flips the flag,
    ''' and every later read, from any instance, returns True.
    ''' </summary>
    Protected Overrides ReadOnly Property AreCustomDescriptorsEvaluated() As Boolean
        Get
            ' Capture before setting; for example, the first call reads False, stores True and
            ' returns False, and the second call reads True and returns True.
            Dim Evaluated As Boolean = _AreCustomDescriptorsEvaluated
            _AreCustomDescriptorsEvaluated = True
            Return Evaluated
        End Get
    End Property
    ''' <summary>
    ''' Shared, so the first-time answer is given once per type, not once per instance.
    ''' </summary>
    Private Shared _AreCustomDescriptorsEvaluated As Boolean = False

    Protected Overrides ReadOnly Property PropertyDescriptors() As PropertyDescriptorDictionary
        Get
            ' Every instance returns the same dictionary of descriptors built in the shared
            ' constructor.
            Return _PropertyDescriptors
        End Get
    End Property
    ''' <summary>
    ''' Initial capacity 24, while the shared constructor adds 19 descriptors.
    ''' </summary>
    Private Shared _PropertyDescriptors As New PropertyDescriptorDictionary(24)
    ''' <summary>
    ''' Read by every nested descriptor's ComponentType, so all of them report CustomersBO as the
    ''' owning type.
    ''' </summary>
    Private Shared _ComponentType As Type = GetType(CustomersBO)
    ' Field declarations for Custom PropertyDescriptors
    Private Class Field_cust_pk_Descriptor
        ' Methods
        Inherits FieldPropertyDescriptor
        ''' <summary>
        ''' The name passed to FieldPropertyDescriptor matches the key this descriptor is stored
        ''' under in _PropertyDescriptors.
        ''' </summary>
        Public Sub New()
            MyBase.New("cust_pk")
        End Sub

        ''' <summary>
        ''' Casts the bound component to CustomersBO and reads the typed property; any other
        ''' component type throws InvalidCastException.
        ''' </summary>
        Public Overloads Overrides Function GetValue(ByVal component As Object) As Object
            Return (CType(component, CustomersBO).cust_pk)
        End Function

        Public Overloads Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            ' CType on Object uses Visual Basic conversion rules, so the string "42" sets 42 and
            ' Nothing sets 0 before the property setter stores it.
            CType(component, CustomersBO).cust_pk = CType(Value, Integer)
        End Sub


        ' Properties
        Public Overrides ReadOnly Property PropertyType() As Type
            Get
                Return _PropertyType
            End Get
        End Property
        ''' <summary>
        ''' Instance field, but the shared constructor creates one descriptor per column, so one
        ''' value exists per column.
        ''' </summary>
        Private _PropertyType As Type = GetType(Integer)

        Public Overrides ReadOnly Property ComponentType() As Type
            Get
                ' Nested classes can read the outer class's private shared field, so no
                ' per-descriptor copy of the type is kept.
                Return _ComponentType
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Same pattern as the cust_pk descriptor, with String as the value type; SetValue leaves
    ''' Nothing as Nothing.
    ''' </summary>
    Private Class Field_cust_company_Descriptor
        ' Methods
        Inherits FieldPropertyDescriptor
        Public Sub New()
            MyBase.New("cust_company")
        End Sub

        Public Overloads Overrides Function GetValue(ByVal component As Object) As Object
            Return (CType(component, CustomersBO).cust_company)
        End Function

        Public Overloads Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            CType(component, CustomersBO).cust_company = CType(Value, String)
        End Sub


        ' Properties
        Public Overrides ReadOnly Property PropertyType() As Type
            Get
                Return _PropertyType
            End Get
        End Property
        Private _PropertyType As Type = GetType(String)

        Public Overrides ReadOnly Property ComponentType() As Type
            Get
                Return _ComponentType
            End Get
        End Property
    End Class
    ''' <summary>
    ''' String descriptor for cust_prefix; GetValue throws if the component is not a CustomersBO.
    ''' </summary>
    Private Class Field_cust_prefix_Descriptor
        ' Methods
        Inherits FieldPropertyDescriptor
        Public Sub New()
            MyBase.New("cust_prefix")
        End Sub

        Public Overloads Overrides Function GetValue(ByVal component As Object) As Object
            Return (CType(component, CustomersBO).cust_prefix)
        End Function

        Public Overloads Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            CType(component, CustomersBO).cust_prefix = CType(Value, String)
        End Sub


        ' Properties
        Public Overrides ReadOnly Property PropertyType() As Type
            Get
                Return _PropertyType
            End Get
        End Property
        Private _PropertyType As Type = GetType(String)

        Public Overrides ReadOnly Property ComponentType() As Type
            Get
                Return _ComponentType
            End Get
        End Property
    End Class
    ''' <summary>
    ''' String descriptor for cust_fname, routed through the typed property so the getter's DBNull
    ''' rule applies to bound reads too.
    ''' </summary>
    Private Class Field_cust_fname_Descriptor
        ' Methods
        Inherits FieldPropertyDescriptor
        Public Sub New()
            MyBase.New("cust_fname")
        End Sub

        Public Overloads Overrides Function GetValue(ByVal component As Object) As Object
            Return (CType(component, CustomersBO).cust_fname)
        End Function

        Public Overloads Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            CType(component, CustomersBO).cust_fname = CType(Value, String)
        End Sub


        ' Properties
        Public Overrides ReadOnly Property PropertyType() As Type
            Get
                Return _PropertyType
            End Get
        End Property
        Private _PropertyType As Type = GetType(String)

        Public Overrides ReadOnly Property ComponentType() As Type
            Get
                Return _ComponentType
            End Get
        End Property
    End Class
    ''' <summary>
    ''' String descriptor for cust_mname.
    ''' </summary>
    Private Class Field_cust_mname_Descriptor
        ' Methods
        Inherits FieldPropertyDescriptor
        Public Sub New()
            MyBase.New("cust_mname")
        End Sub

        Public Overloads Overrides Function GetValue(ByVal component As Object) As Object
            Return (CType(component, CustomersBO).cust_mname)
        End Function

        Public Overloads Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            CType(component, CustomersBO).cust_mname = CType(Value, String)
        End Sub


        ' Properties
        Public Overrides ReadOnly Property PropertyType() As Type
            Get
                Return _PropertyType
            End Get
        End Property
        Private _PropertyType As Type = GetType(String)

        Public Overrides ReadOnly Property ComponentType() As Type
            Get
                Return _ComponentType
            End Get
        End Property
    End Class
    ''' <summary>
    ''' String descriptor for cust_lname.
    ''' </summary>
    Private Class Field_cust_lname_Descriptor
        ' Methods
        Inherits FieldPropertyDescriptor
        Public Sub New()
            MyBase.New("cust_lname")
        End Sub

        Public Overloads Overrides Function GetValue(ByVal component As Object) As Object
            Return (CType(component, CustomersBO).cust_lname)
        End Function

        Public Overloads Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            CType(component, CustomersBO).cust_lname = CType(Value, String)
        End Sub


        ' Properties
        Public Overrides ReadOnly Property PropertyType() As Type
            Get
                Return _PropertyType
            End Get
        End Property
        Private _PropertyType As Type = GetType(String)

        Public Overrides ReadOnly Property ComponentType() As Type
            Get
                Return _ComponentType
            End Get
        End Property
    End Class
    ''' <summary>
    ''' String descriptor for cust_suffix.
    ''' </summary>
    Private Class Field_cust_suffix_Descriptor
        ' Methods
        Inherits FieldPropertyDescriptor
        Public Sub New()
            MyBase.New("cust_suffix")
        End Sub

        Public Overloads Overrides Function GetValue(ByVal component As Object) As Object
            Return (CType(component, CustomersBO).cust_suffix)
        End Function

        Public Overloads Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            CType(component, CustomersBO).cust_suffix = CType(Value, String)
        End Sub


        ' Properties
        Public Overrides ReadOnly Property PropertyType() As Type
            Get
                Return _PropertyType
            End Get
        End Property
        Private _PropertyType As Type = GetType(String)

        Public Overrides ReadOnly Property ComponentType() As Type
            Get
                Return _ComponentType
            End Get
        End Property
    End Class
    ''' <summary>
    ''' String descriptor for cust_address1.
    ''' </summary>
    Private Class Field_cust_address1_Descriptor
        ' Methods
        Inherits FieldPropertyDescriptor
        Public Sub New()
            MyBase.New("cust_address1")
        End Sub

        Public Overloads Overrides Function GetValue(ByVal component As Object) As Object
            Return (CType(component, CustomersBO).cust_address1)
        End Function

        Public Overloads Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            CType(component, CustomersBO).cust_address1 = CType(Value, String)
        End Sub


        ' Properties
        Public Overrides ReadOnly Property PropertyType() As Type
            Get
                Return _PropertyType
            End Get
        End Property
        Private _PropertyType As Type = GetType(String)

        Public Overrides ReadOnly Property ComponentType() As Type
            Get
                Return _ComponentType
            End Get
        End Property
    End Class
    ''' <summary>
    ''' String descriptor for cust_address2.
    ''' </summary>
    Private Class Field_cust_address2_Descriptor
        ' Methods
        Inherits FieldPropertyDescriptor
        Public Sub New()
            MyBase.New("cust_address2")
        End Sub

        Public Overloads Overrides Function GetValue(ByVal component As Object) As Object
            Return (CType(component, CustomersBO).cust_address2)
        End Function

        Public Overloads Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            CType(component, CustomersBO).cust_address2 = CType(Value, String)
        End Sub


        ' Properties
        Public Overrides ReadOnly Property PropertyType() As Type
            Get
                Return _PropertyType
            End Get
        End Property
        Private _PropertyType As Type = GetType(String)

        Public Overrides ReadOnly Property ComponentType() As Type
            Get
                Return _ComponentType
            End Get
        End Property
    End Class
    ''' <summary>
    ''' String descriptor for cust_city.
    ''' </summary>
    Private Class Field_cust_city_Descriptor
        ' Methods
        Inherits FieldPropertyDescriptor
        Public Sub New()
            MyBase.New("cust_city")
        End Sub

        Public Overloads Overrides Function GetValue(ByVal component As Object) As Object
            Return (CType(component, CustomersBO).cust_city)
        End Function

        Public Overloads Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            CType(component, CustomersBO).cust_city = CType(Value, String)
        End Sub


        ' Properties
        Public Overrides ReadOnly Property PropertyType() As Type
            Get
                Return _PropertyType
            End Get
        End Property
        Private _PropertyType As Type = GetType(String)

        Public Overrides ReadOnly Property ComponentType() As Type
            Get
                Return _ComponentType
            End Get
        End Property
    End Class
    ''' <summary>
    ''' String descriptor for cust_state.
    ''' </summary>
    Private Class Field_cust_state_Descriptor
        ' Methods
        Inherits FieldPropertyDescriptor
        Public Sub New()
            MyBase.New("cust_state")
        End Sub

        Public Overloads Overrides Function GetValue(ByVal component As Object) As Object
            Return (CType(component, CustomersBO).cust_state)
        End Function

        Public Overloads Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            CType(component, CustomersBO).cust_state = CType(Value, String)
        End Sub


        ' Properties
        Public Overrides ReadOnly Property PropertyType() As Type
            Get
                Return _PropertyType
            End Get
        End Property
        Private _PropertyType As Type = GetType(String)

        Public Overrides ReadOnly Property ComponentType() As Type
            Get
                Return _ComponentType
            End Get
        End Property
    End Class
    ''' <summary>
    ''' String descriptor for cust_postal.
    ''' </summary>
    Private Class Field_cust_postal_Descriptor
        ' Methods
        Inherits FieldPropertyDescriptor
        Public Sub New()
            MyBase.New("cust_postal")
        End Sub

        Public Overloads Overrides Function GetValue(ByVal component As Object) As Object
            Return (CType(component, CustomersBO).cust_postal)
        End Function

        Public Overloads Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            CType(component, CustomersBO).cust_postal = CType(Value, String)
        End Sub


        ' Properties
        Public Overrides ReadOnly Property PropertyType() As Type
            Get
                Return _PropertyType
            End Get
        End Property
        Private _PropertyType As Type = GetType(String)

        Public Overrides ReadOnly Property ComponentType() As Type
            Get
                Return _ComponentType
            End Get
        End Property
    End Class
    ''' <summary>
    ''' String descriptor for cust_country.
    ''' </summary>
    Private Class Field_cust_country_Descriptor
        ' Methods
        Inherits FieldPropertyDescriptor
        Public Sub New()
            MyBase.New("cust_country")
        End Sub

        Public Overloads Overrides Function GetValue(ByVal component As Object) As Object
            Return (CType(component, CustomersBO).cust_country)
        End Function

        Public Overloads Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            CType(component, CustomersBO).cust_country = CType(Value, String)
        End Sub


        ' Properties
        Public Overrides ReadOnly Property PropertyType() As Type
            Get
                Return _PropertyType
            End Get
        End Property
        Private _PropertyType As Type = GetType(String)

        Public Overrides ReadOnly Property ComponentType() As Type
            Get
                Return _ComponentType
            End Get
        End Property
    End Class
    ''' <summary>
    ''' String descriptor for cust_email.
    ''' </summary>
    Private Class Field_cust_email_Descriptor
        ' Methods
        Inherits FieldPropertyDescriptor
        Public Sub New()
            MyBase.New("cust_email")
        End Sub

        Public Overloads Overrides Function GetValue(ByVal component As Object) As Object
            Return (CType(component, CustomersBO).cust_email)
        End Function

        Public Overloads Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            CType(component, CustomersBO).cust_email = CType(Value, String)
        End Sub


        ' Properties
        Public Overrides ReadOnly Property PropertyType() As Type
            Get
                Return _PropertyType
            End Get
        End Property
        Private _PropertyType As Type = GetType(String)

        Public Overrides ReadOnly Property ComponentType() As Type
            Get
                Return _ComponentType
            End Get
        End Property
    End Class
    ''' <summary>
    ''' String descriptor for cust_phoneday.
    ''' </summary>
    Private Class Field_cust_phoneday_Descriptor
        ' Methods
        Inherits FieldPropertyDescriptor
        Public Sub New()
            MyBase.New("cust_phoneday")
        End Sub

        Public Overloads Overrides Function GetValue(ByVal component As Object) As Object
            Return (CType(component, CustomersBO).cust_phoneday)
        End Function

        Public Overloads Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            CType(component, CustomersBO).cust_phoneday = CType(Value, String)
        End Sub


        ' Properties
        Public Overrides ReadOnly Property PropertyType() As Type
            Get
                Return _PropertyType
            End Get
        End Property
        Private _PropertyType As Type = GetType(String)

        Public Overrides ReadOnly Property ComponentType() As Type
            Get
                Return _ComponentType
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Integer descriptor, so PropertyType and the SetValue conversion use Integer, like the
    ''' cust_pk descriptor.
    ''' </summary>
    Private Class Field_cust_phonedaytype_Descriptor
        ' Methods
        Inherits FieldPropertyDescriptor
        Public Sub New()
            MyBase.New("cust_phonedaytype")
        End Sub

        Public Overloads Overrides Function GetValue(ByVal component As Object) As Object
            Return (CType(component, CustomersBO).cust_phonedaytype)
        End Function

        Public Overloads Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            ' A numeric string such as "3" converts to 3 here; a non-numeric string throws
            ' InvalidCastException.
            CType(component, CustomersBO).cust_phonedaytype = CType(Value, Integer)
        End Sub


        ' Properties
        Public Overrides ReadOnly Property PropertyType() As Type
            Get
                Return _PropertyType
            End Get
        End Property
        Private _PropertyType As Type = GetType(Integer)

        Public Overrides ReadOnly Property ComponentType() As Type
            Get
                Return _ComponentType
            End Get
        End Property
    End Class
    ''' <summary>
    ''' String descriptor for cust_phonenight.
    ''' </summary>
    Private Class Field_cust_phonenight_Descriptor
        ' Methods
        Inherits FieldPropertyDescriptor
        Public Sub New()
            MyBase.New("cust_phonenight")
        End Sub

        Public Overloads Overrides Function GetValue(ByVal component As Object) As Object
            Return (CType(component, CustomersBO).cust_phonenight)
        End Function

        Public Overloads Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            CType(component, CustomersBO).cust_phonenight = CType(Value, String)
        End Sub


        ' Properties
        Public Overrides ReadOnly Property PropertyType() As Type
            Get
                Return _PropertyType
            End Get
        End Property
        Private _PropertyType As Type = GetType(String)

        Public Overrides ReadOnly Property ComponentType() As Type
            Get
                Return _ComponentType
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Integer descriptor for cust_phonenighttype, built like the day-phone type one.
    ''' </summary>
    Private Class Field_cust_phonenighttype_Descriptor
        ' Methods
        Inherits FieldPropertyDescriptor
        Public Sub New()
            MyBase.New("cust_phonenighttype")
        End Sub

        Public Overloads Overrides Function GetValue(ByVal component As Object) As Object
            Return (CType(component, CustomersBO).cust_phonenighttype)
        End Function

        Public Overloads Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            CType(component, CustomersBO).cust_phonenighttype = CType(Value, Integer)
        End Sub


        ' Properties
        Public Overrides ReadOnly Property PropertyType() As Type
            Get
                Return _PropertyType
            End Get
        End Property
        Private _PropertyType As Type = GetType(Integer)

        Public Overrides ReadOnly Property ComponentType() As Type
            Get
                Return _ComponentType
            End Get
        End Property
    End Class
    ''' <summary>
    ''' The only DateTime descriptor.
    ''' </summary>
    Private Class Field_cust_created_Descriptor
        ' Methods
        Inherits FieldPropertyDescriptor
        Public Sub New()
            MyBase.New("cust_created")
        End Sub

        Public Overloads Overrides Function GetValue(ByVal component As Object) As Object
            Return (CType(component, CustomersBO).cust_created)
        End Function

        Public Overloads Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            ' CType to DateTime also accepts a date string that Visual Basic can parse; an
            ' unparsable string throws InvalidCastException.
            CType(component, CustomersBO).cust_created = CType(Value, DateTime)
        End Sub


        ' Properties
        Public Overrides ReadOnly Property PropertyType() As Type
            Get
                Return _PropertyType
            End Get
        End Property
        Private _PropertyType As Type = GetType(DateTime)

        Public Overrides ReadOnly Property ComponentType() As Type
            Get
                Return _ComponentType
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Shared field initializers run first, so every collection exists before these Adds. The body
    ''' runs once, before CustomersBO is first used. For the Dictionary fields, a repeated key makes
    ''' Add throw ArgumentException, which fails type initialization.
    ''' </summary>
    Shared Sub New()
        ' Add descriptor objects for each field
        _PropertyDescriptors.Add("cust_pk", New Field_cust_pk_Descriptor)
        ' One descriptor instance per column, keyed by the same name its constructor passes to the
        ' base class.
        _PropertyDescriptors.Add("cust_company", New Field_cust_company_Descriptor)
        _PropertyDescriptors.Add("cust_prefix", New Field_cust_prefix_Descriptor)
        _PropertyDescriptors.Add("cust_fname", New Field_cust_fname_Descriptor)
        _PropertyDescriptors.Add("cust_mname", New Field_cust_mname_Descriptor)
        _PropertyDescriptors.Add("cust_lname", New Field_cust_lname_Descriptor)
        _PropertyDescriptors.Add("cust_suffix", New Field_cust_suffix_Descriptor)
        _PropertyDescriptors.Add("cust_address1", New Field_cust_address1_Descriptor)
        _PropertyDescriptors.Add("cust_address2", New Field_cust_address2_Descriptor)
        _PropertyDescriptors.Add("cust_city", New Field_cust_city_Descriptor)
        _PropertyDescriptors.Add("cust_state", New Field_cust_state_Descriptor)
        _PropertyDescriptors.Add("cust_postal", New Field_cust_postal_Descriptor)
        _PropertyDescriptors.Add("cust_country", New Field_cust_country_Descriptor)
        _PropertyDescriptors.Add("cust_email", New Field_cust_email_Descriptor)
        _PropertyDescriptors.Add("cust_phoneday", New Field_cust_phoneday_Descriptor)
        _PropertyDescriptors.Add("cust_phonedaytype", New Field_cust_phonedaytype_Descriptor)
        _PropertyDescriptors.Add("cust_phonenight", New Field_cust_phonenight_Descriptor)
        _PropertyDescriptors.Add("cust_phonenighttype", New Field_cust_phonenighttype_Descriptor)
        _PropertyDescriptors.Add("cust_created", New Field_cust_created_Descriptor)

        ' The list keeps insertion order, which must match the enum and CreateTableSchema.
        _AllFieldsList.Add("cust_pk")
        _AllFieldsList.Add("cust_company")
        _AllFieldsList.Add("cust_prefix")
        _AllFieldsList.Add("cust_fname")
        _AllFieldsList.Add("cust_mname")
        _AllFieldsList.Add("cust_lname")
        _AllFieldsList.Add("cust_suffix")
        _AllFieldsList.Add("cust_address1")
        _AllFieldsList.Add("cust_address2")
        _AllFieldsList.Add("cust_city")
        _AllFieldsList.Add("cust_state")
        _AllFieldsList.Add("cust_postal")
        _AllFieldsList.Add("cust_country")
        _AllFieldsList.Add("cust_email")
        _AllFieldsList.Add("cust_phoneday")
        _AllFieldsList.Add("cust_phonedaytype")
        _AllFieldsList.Add("cust_phonenight")
        _AllFieldsList.Add("cust_phonenighttype")
        _AllFieldsList.Add("cust_created")

        ' Text columns split here: postal, email, phoneday and phonenight are AnsiString, and the
        ' other text columns are String.
        _FieldDbTypes.Add("cust_pk", System.Data.DbType.Int32)
        _FieldDbTypes.Add("cust_company", System.Data.DbType.String)
        _FieldDbTypes.Add("cust_prefix", System.Data.DbType.String)
        _FieldDbTypes.Add("cust_fname", System.Data.DbType.String)
        _FieldDbTypes.Add("cust_mname", System.Data.DbType.String)
        _FieldDbTypes.Add("cust_lname", System.Data.DbType.String)
        _FieldDbTypes.Add("cust_suffix", System.Data.DbType.String)
        _FieldDbTypes.Add("cust_address1", System.Data.DbType.String)
        _FieldDbTypes.Add("cust_address2", System.Data.DbType.String)
        _FieldDbTypes.Add("cust_city", System.Data.DbType.String)
        _FieldDbTypes.Add("cust_state", System.Data.DbType.String)
        _FieldDbTypes.Add("cust_postal", System.Data.DbType.AnsiString)
        _FieldDbTypes.Add("cust_country", System.Data.DbType.String)
        _FieldDbTypes.Add("cust_email", System.Data.DbType.AnsiString)
        _FieldDbTypes.Add("cust_phoneday", System.Data.DbType.AnsiString)
        _FieldDbTypes.Add("cust_phonedaytype", System.Data.DbType.Int32)
        _FieldDbTypes.Add("cust_phonenight", System.Data.DbType.AnsiString)
        _FieldDbTypes.Add("cust_phonenighttype", System.Data.DbType.Int32)
        _FieldDbTypes.Add("cust_created", System.Data.DbType.DateTime)

        ' Maps each column name to its enum member; CUSTOM_FIELD at the end is the one key with no
        ' column behind it.
        _FieldEnums.Add("cust_pk", CustomersBOFieldNames.cust_pk)
        _FieldEnums.Add("cust_company", CustomersBOFieldNames.cust_company)
        _FieldEnums.Add("cust_prefix", CustomersBOFieldNames.cust_prefix)
        _FieldEnums.Add("cust_fname", CustomersBOFieldNames.cust_fname)
        _FieldEnums.Add("cust_mname", CustomersBOFieldNames.cust_mname)
        _FieldEnums.Add("cust_lname", CustomersBOFieldNames.cust_lname)
        _FieldEnums.Add("cust_suffix", CustomersBOFieldNames.cust_suffix)
        _FieldEnums.Add("cust_address1", CustomersBOFieldNames.cust_address1)
        _FieldEnums.Add("cust_address2", CustomersBOFieldNames.cust_address2)
        _FieldEnums.Add("cust_city", CustomersBOFieldNames.cust_city)
        _FieldEnums.Add("cust_state", CustomersBOFieldNames.cust_state)
        _FieldEnums.Add("cust_postal", CustomersBOFieldNames.cust_postal)
        _FieldEnums.Add("cust_country", CustomersBOFieldNames.cust_country)
        _FieldEnums.Add("cust_email", CustomersBOFieldNames.cust_email)
        _FieldEnums.Add("cust_phoneday", CustomersBOFieldNames.cust_phoneday)
        _FieldEnums.Add("cust_phonedaytype", CustomersBOFieldNames.cust_phonedaytype)
        _FieldEnums.Add("cust_phonenight", CustomersBOFieldNames.cust_phonenight)
        _FieldEnums.Add("cust_phonenighttype", CustomersBOFieldNames.cust_phonenighttype)
        _FieldEnums.Add("cust_created", CustomersBOFieldNames.cust_created)
        _FieldEnums.Add("CUSTOM_FIELD", CustomersBOFieldNames.CUSTOM_FIELD)

        ' The Integer columns are 4 and cust_created is 8, the SQL Server storage sizes of int and
        ' datetime; text columns carry the values listed.
        _FieldLengths.Add("cust_pk", 4)
        _FieldLengths.Add("cust_company", 300)
        _FieldLengths.Add("cust_prefix", 40)
        _FieldLengths.Add("cust_fname", 120)
        _FieldLengths.Add("cust_mname", 120)
        _FieldLengths.Add("cust_lname", 120)
        _FieldLengths.Add("cust_suffix", 40)
        _FieldLengths.Add("cust_address1", 300)
        _FieldLengths.Add("cust_address2", 300)
        _FieldLengths.Add("cust_city", 120)
        _FieldLengths.Add("cust_state", 256)
        _FieldLengths.Add("cust_postal", 20)
        _FieldLengths.Add("cust_country", 240)
        _FieldLengths.Add("cust_email", 100)
        _FieldLengths.Add("cust_phoneday", 20)
        _FieldLengths.Add("cust_phonedaytype", 4)
        _FieldLengths.Add("cust_phonenight", 20)
        _FieldLengths.Add("cust_phonenighttype", 4)
        _FieldLengths.Add("cust_created", 8)

        ' The native types follow the DbType split above: NVarChar for each String column, VarChar
        ' for each AnsiString column, Int for the Int32 columns and DateTime for cust_created.
        _FieldNativeDbTypes.Add("cust_pk", SqlDbType.Int)
        _FieldNativeDbTypes.Add("cust_company", SqlDbType.NVarChar)
        _FieldNativeDbTypes.Add("cust_prefix", SqlDbType.NVarChar)
        _FieldNativeDbTypes.Add("cust_fname", SqlDbType.NVarChar)
        _FieldNativeDbTypes.Add("cust_mname", SqlDbType.NVarChar)
        _FieldNativeDbTypes.Add("cust_lname", SqlDbType.NVarChar)
        _FieldNativeDbTypes.Add("cust_suffix", SqlDbType.NVarChar)
        _FieldNativeDbTypes.Add("cust_address1", SqlDbType.NVarChar)
        _FieldNativeDbTypes.Add("cust_address2", SqlDbType.NVarChar)
        _FieldNativeDbTypes.Add("cust_city", SqlDbType.NVarChar)
        _FieldNativeDbTypes.Add("cust_state", SqlDbType.NVarChar)
        _FieldNativeDbTypes.Add("cust_postal", SqlDbType.VarChar)
        _FieldNativeDbTypes.Add("cust_country", SqlDbType.NVarChar)
        _FieldNativeDbTypes.Add("cust_email", SqlDbType.VarChar)
        _FieldNativeDbTypes.Add("cust_phoneday", SqlDbType.VarChar)
        _FieldNativeDbTypes.Add("cust_phonedaytype", SqlDbType.Int)
        _FieldNativeDbTypes.Add("cust_phonenight", SqlDbType.VarChar)
        _FieldNativeDbTypes.Add("cust_phonenighttype", SqlDbType.Int)
        _FieldNativeDbTypes.Add("cust_created", SqlDbType.DateTime)

        ' Each of the 19 columns gets String.Empty; no non-empty permission key is set anywhere in
        ' this class.
        _FieldPermissionKeys.Add("cust_pk", String.Empty)
        _FieldPermissionKeys.Add("cust_company", String.Empty)
        _FieldPermissionKeys.Add("cust_prefix", String.Empty)
        _FieldPermissionKeys.Add("cust_fname", String.Empty)
        _FieldPermissionKeys.Add("cust_mname", String.Empty)
        _FieldPermissionKeys.Add("cust_lname", String.Empty)
        _FieldPermissionKeys.Add("cust_suffix", String.Empty)
        _FieldPermissionKeys.Add("cust_address1", String.Empty)
        _FieldPermissionKeys.Add("cust_address2", String.Empty)
        _FieldPermissionKeys.Add("cust_city", String.Empty)
        _FieldPermissionKeys.Add("cust_state", String.Empty)
        _FieldPermissionKeys.Add("cust_postal", String.Empty)
        _FieldPermissionKeys.Add("cust_country", String.Empty)
        _FieldPermissionKeys.Add("cust_email", String.Empty)
        _FieldPermissionKeys.Add("cust_phoneday", String.Empty)
        _FieldPermissionKeys.Add("cust_phonedaytype", String.Empty)
        _FieldPermissionKeys.Add("cust_phonenight", String.Empty)
        _FieldPermissionKeys.Add("cust_phonenighttype", String.Empty)
        _FieldPermissionKeys.Add("cust_created", String.Empty)
    End Sub ' New
#End Region

#Region "Constructors"
    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger treat this constructor as non-user code when Just My
    ''' Code is on.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Runs after InitializeComponent, so the two event handlers are attached once per
        ' constructed instance.
        AddHandlers()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyBase.New()
        ' Registers this component with the container, which disposes it when the container is
        ' disposed; a Nothing container throws NullReferenceException here.
        Container.Add(Me)
        InitializeComponent()
        AddHandlers()
    End Sub

    ''' <summary>
    ''' Used when a serialized CustomersBO is rebuilt, which the Serializable attribute allows. The
    ''' base restores state from info, and the handlers are attached again because subscriptions are
    ''' made per instance.
    ''' </summary>
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
        InitializeComponent()
        AddHandlers()
    End Sub

    ''' <summary>
    ''' Each constructor calls this exactly once; calling it a second time would subscribe each
    ''' handler twice and run it twice per event.
    ''' </summary>
    Private Sub AddHandlers()
        AddHandler Me.CheckRulesOnCurrentRow, AddressOf CustomersBO_CheckRulesOnCurrentRow
        AddHandler Me.SetDefaultValues, AddressOf CustomersBO_SetDefaultValues
    End Sub
#End Region

#Region "Private event handlers"

    ''' <summary>
    ''' The handler receives CheckRulesEventArgs and its body is empty, so no broken rules come from
    ''' here for the current row.
    ''' </summary>
    Private Sub CustomersBO_CheckRulesOnCurrentRow(ByVal e As MicroFour.StrataFrame.Business.CheckRulesEventArgs)

    End Sub

    ''' <summary>
    ''' The body is empty, so handling SetDefaultValues assigns no field values in this class.
    ''' </summary>
    Private Sub CustomersBO_SetDefaultValues()

    End Sub

#End Region

End Class
