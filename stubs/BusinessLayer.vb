' Stand-in for MicroFour.StrataFrame.Business.BusinessLayer, the base of the business objects, from an
' outside library that no registry serves: a Component that holds the rows of one table, describes its
' fields to data binding, checks its rules and saves through the data access stand-in (Data.vb).
Imports System.Runtime.Serialization
Imports MicroFour.StrataFrame.Data
Imports MicroFour.StrataFrame.Security

Namespace MicroFour.StrataFrame.Business

    <Serializable()> _
    Public MustInherit Class BusinessLayer
        Inherits Component
        Implements ICustomTypeDescriptor, ISerializable

#Region " Private Fields "
        Private _Table As DataTable
        ''' <summary>
        ''' -1 while there is no row.
        ''' </summary>
        Private _CurrentRowIndex As Integer = -1
        Private ReadOnly _BrokenRules As New List(Of String)()
#End Region

#Region " Constructors "
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Restores the rows and the current row that GetObjectData wrote.
        ''' </summary>
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New()
            Me._Table = CType(info.GetValue("Table", GetType(DataTable)), DataTable)
            Me._CurrentRowIndex = info.GetInt32("CurrentRowIndex")
        End Sub

        Public Overridable Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext) Implements ISerializable.GetObjectData
            info.AddValue("Table", Me._Table)
            info.AddValue("CurrentRowIndex", Me._CurrentRowIndex)
        End Sub
#End Region

#Region " What the business object tells of itself "
        Public MustOverride ReadOnly Property PrimaryKeyFields() As String()
        Public MustOverride ReadOnly Property Database() As String
        Public MustOverride ReadOnly Property TableName() As String
        Public MustOverride ReadOnly Property TableSchema() As String
        Protected MustOverride ReadOnly Property AllFieldNames() As String
        Protected MustOverride Function CreateTableSchema() As DataColumn()
        Public MustOverride ReadOnly Property AllFieldsList() As List(Of String)
        Public MustOverride ReadOnly Property FieldDbTypes() As Dictionary(Of String, DbType)
        Public MustOverride ReadOnly Property FieldEnums() As BusinessLayerFieldEnumDictionary
        Public MustOverride ReadOnly Property FieldLengths() As Dictionary(Of String, Integer)
        Public MustOverride ReadOnly Property FieldNativeDbTypes() As Dictionary(Of String, Integer)
        Public MustOverride ReadOnly Property FieldPermissionKeys() As Dictionary(Of String, String)
        Public MustOverride Function GetFieldEnumType() As Type
        Protected MustOverride Function CreateNewFieldSecurityEventArgs(ByVal Field As [Enum], ByVal CustomField As String, ByVal Perm As Permission) As CheckFieldSecurityEventArgsBase
        Protected MustOverride Sub OnCheckFieldSecurity(ByVal e As CheckFieldSecurityEventArgsBase)
        Protected MustOverride ReadOnly Property AreCustomDescriptorsEvaluated() As Boolean
        Protected MustOverride ReadOnly Property PropertyDescriptors() As PropertyDescriptorDictionary

        Public Overridable Property RequiredFields() As New RequiredFieldsCollection()
        Public Overridable Property ParentRelationship() As IBusinessParentRelationship
        Public Property ParentContainer() As ContainerControl
        Public Property SynchronizingObject() As ISynchronizeInvoke
#End Region

#Region " Events "
        Public Event CheckRulesOnCurrentRow(ByVal e As CheckRulesEventArgs)
        Public Event SetDefaultValues()
        ''' <summary>
        ''' Raised when another row becomes current; bound controls show it.
        ''' </summary>
        Public Event CurrentRowChanged As EventHandler
#End Region

#Region " Rows "
        ''' <summary>
        ''' Nothing while there is no row.
        ''' </summary>
        Public ReadOnly Property CurrentRow() As DataRow
            Get
                If Me._CurrentRowIndex < 0 Then Return Nothing
                Return Me._Table.Rows(Me._CurrentRowIndex)
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                If Me._Table Is Nothing Then Return 0
                Return Me._Table.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Replaces the rows with those that the SQL selects; the first becomes current.
        ''' </summary>
        Public Sub FillDataTable(ByVal Sql As String)
            Dim Table As DataTable = Me.NewTable()
            DataAccess.Fill(Me.Database, Sql, Table)
            Me._Table = Table
            Me.MoveTo(0)
        End Sub

        Public Sub MoveFirst()
            Me.MoveTo(0)
        End Sub

        Public Sub MovePrevious()
            Me.MoveTo(Me._CurrentRowIndex - 1)
        End Sub

        Public Sub MoveNext()
            Me.MoveTo(Me._CurrentRowIndex + 1)
        End Sub

        Public Sub MoveLast()
            Me.MoveTo(Me.Count - 1)
        End Sub

        ''' <summary>
        ''' Makes the row at Index current, held within the rows.
        ''' </summary>
        Private Sub MoveTo(ByVal Index As Integer)
            Me._CurrentRowIndex = Math.Min(Math.Max(Index, 0), Me.Count - 1)
            RaiseEvent CurrentRowChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' Adds a row with each column at the empty value of its type and makes it current, then
        ''' raises SetDefaultValues.
        ''' </summary>
        Public Sub Add()
            If Me._Table Is Nothing Then Me._Table = Me.NewTable()
            Dim Row As DataRow = Me._Table.NewRow()
            For Each Column As DataColumn In Me._Table.Columns
                Row(Column) = EmptyValue(Column)
            Next
            Me._Table.Rows.Add(Row)
            Me._CurrentRowIndex = Me._Table.Rows.Count - 1
            RaiseEvent SetDefaultValues()
            Me.MoveTo(Me._CurrentRowIndex)
        End Sub

        ''' <summary>
        ''' Puts the last saved values back.
        ''' </summary>
        Public Sub Undo()
            If Me._Table Is Nothing Then Return
            Me._Table.RejectChanges()
            Me.MoveTo(Me._CurrentRowIndex)
        End Sub

        ''' <summary>
        ''' Deletes the current row from the table; the row after it, or else the one before it,
        ''' becomes current.
        ''' </summary>
        Public Sub DeleteCurrentRow()
            Dim Row As DataRow = Me.CurrentRow
            If Row Is Nothing Then Return
            ' A row that was never saved leaves the table at once.
            Row.Delete()
            If Row.RowState = DataRowState.Deleted Then
                DataAccess.SaveRow(Me, Row)
                Row.AcceptChanges()
            End If
            Me.MoveTo(Me._CurrentRowIndex)
        End Sub

        Private Function NewTable() As DataTable
            Dim Table As New DataTable(Me.TableName)
            Table.Columns.AddRange(Me.CreateTableSchema())
            Return Table
        End Function

        Private Shared Function EmptyValue(ByVal Column As DataColumn) As Object
            If Column.DataType Is GetType(String) Then Return String.Empty
            Return Activator.CreateInstance(Column.DataType)
        End Function
#End Region

#Region " Rules and saving "
        ''' <summary>
        ''' The rules that stopped the last save, each as "field: message".
        ''' </summary>
        Public ReadOnly Property BrokenRules() As List(Of String)
            Get
                Return Me._BrokenRules
            End Get
        End Property

        Protected Sub AddBrokenRule(ByVal Field As [Enum], ByVal ErrorMessage As String)
            Me.AddBrokenRule(Field.ToString(), ErrorMessage)
        End Sub

        Protected Sub AddBrokenRule(ByVal FieldName As String, ByVal ErrorMessage As String)
            Me._BrokenRules.Add(FieldName & ": " & ErrorMessage)
        End Sub

        ''' <summary>
        ''' The key names a message in a store of localized messages; none exists here, so the key
        ''' itself is the message.
        ''' </summary>
        Protected Sub AddBrokenRuleByKey(ByVal Field As [Enum], ByVal ErrorMessageKey As String)
            Me.AddBrokenRule(Field.ToString(), ErrorMessageKey)
        End Sub

        Protected Sub AddBrokenRuleByKey(ByVal FieldName As String, ByVal ErrorMessageKey As String)
            Me.AddBrokenRule(FieldName, ErrorMessageKey)
        End Sub

        ''' <summary>
        ''' Checks the rules of the current row and its required fields; when none is broken, writes
        ''' every added and changed row and returns True. Else nothing is written, and BrokenRules
        ''' tells why.
        ''' </summary>
        Public Function Save() As Boolean
            Me._BrokenRules.Clear()
            If Me.CurrentRow Is Nothing Then Return True
            RaiseEvent CheckRulesOnCurrentRow(New CheckRulesEventArgs())
            For Each FieldName As String In Me.RequiredFields
                Dim Value As Object = Me.CurrentRow(FieldName)
                If IsDBNull(Value) OrElse Value.Equals(EmptyValue(Me._Table.Columns(FieldName))) Then
                    Me.AddBrokenRule(FieldName, "A value is required.")
                End If
            Next
            If Me._BrokenRules.Count > 0 Then Return False
            For Each Row As DataRow In Me._Table.Rows
                If Row.RowState <> DataRowState.Unchanged Then DataAccess.SaveRow(Me, Row)
            Next
            Me._Table.AcceptChanges()
            Return True
        End Function
#End Region

#Region " Field security "
        ''' <summary>
        ''' Asks the handlers of the field security event what the user may do with a field. The
        ''' answer starts at Grant: no field has a permission key, and no store of permissions exists
        ''' here. A name that has no column is asked as CUSTOM_FIELD.
        ''' </summary>
        Public Function GetFieldPermission(ByVal FieldName As String) As Permission
            Dim e As CheckFieldSecurityEventArgsBase
            If Me.AllFieldsList.Contains(FieldName) Then
                e = Me.CreateNewFieldSecurityEventArgs(Me.FieldEnums(FieldName), String.Empty, Permission.Grant)
            Else
                e = Me.CreateNewFieldSecurityEventArgs(Me.FieldEnums("CUSTOM_FIELD"), FieldName, Permission.Grant)
            End If
            Me.OnCheckFieldSecurity(e)
            Return e.Perm
        End Function
#End Region

#Region " ICustomTypeDescriptor "
        ''' <summary>
        ''' The business object's own field descriptors stand in place of the properties of the same
        ''' names, so that data binding reads and writes the fields through them.
        ''' </summary>
        Private Function GetProperties(ByVal attributes() As Attribute) As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
            Dim Properties As New PropertyDescriptorCollection(Nothing)
            For Each Reflected As PropertyDescriptor In TypeDescriptor.GetProperties(Me, attributes, True)
                If Not Me.PropertyDescriptors.ContainsKey(Reflected.Name) Then Properties.Add(Reflected)
            Next
            For Each Field As PropertyDescriptor In Me.PropertyDescriptors.Values
                Properties.Add(Field)
            Next
            Return Properties
        End Function

        Private Function GetProperties() As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
            Return Me.GetProperties(Nothing)
        End Function

        Private Function GetAttributes() As AttributeCollection Implements ICustomTypeDescriptor.GetAttributes
            Return TypeDescriptor.GetAttributes(Me, True)
        End Function

        Private Function GetClassName() As String Implements ICustomTypeDescriptor.GetClassName
            Return TypeDescriptor.GetClassName(Me, True)
        End Function

        Private Function GetComponentName() As String Implements ICustomTypeDescriptor.GetComponentName
            Return TypeDescriptor.GetComponentName(Me, True)
        End Function

        Private Function GetConverter() As TypeConverter Implements ICustomTypeDescriptor.GetConverter
            Return TypeDescriptor.GetConverter(Me, True)
        End Function

        Private Function GetDefaultEvent() As EventDescriptor Implements ICustomTypeDescriptor.GetDefaultEvent
            Return TypeDescriptor.GetDefaultEvent(Me, True)
        End Function

        Private Function GetDefaultProperty() As PropertyDescriptor Implements ICustomTypeDescriptor.GetDefaultProperty
            Return TypeDescriptor.GetDefaultProperty(Me, True)
        End Function

        Private Function GetEditor(ByVal editorBaseType As Type) As Object Implements ICustomTypeDescriptor.GetEditor
            Return TypeDescriptor.GetEditor(Me, editorBaseType, True)
        End Function

        Private Function GetEvents() As EventDescriptorCollection Implements ICustomTypeDescriptor.GetEvents
            Return TypeDescriptor.GetEvents(Me, True)
        End Function

        Private Function GetEvents(ByVal attributes() As Attribute) As EventDescriptorCollection Implements ICustomTypeDescriptor.GetEvents
            Return TypeDescriptor.GetEvents(Me, attributes, True)
        End Function

        Private Function GetPropertyOwner(ByVal pd As PropertyDescriptor) As Object Implements ICustomTypeDescriptor.GetPropertyOwner
            Return Me
        End Function
#End Region

    End Class

End Namespace
