' Stand-ins for the small types of MicroFour.StrataFrame.Business, an outside library that no registry
' serves: the tables, descriptors, attributes and event arguments that a business object declares.
Imports MicroFour.StrataFrame.Security

Namespace MicroFour.StrataFrame.Business

    ''' <summary>
    ''' The enum value of each field, by field name.
    ''' </summary>
    Public Class BusinessLayerFieldEnumDictionary
        Inherits Dictionary(Of String, [Enum])

        Public Sub New(ByVal capacity As Integer)
            MyBase.New(capacity)
        End Sub
    End Class

    ''' <summary>
    ''' The property descriptor of each field, by field name.
    ''' </summary>
    Public Class PropertyDescriptorDictionary
        Inherits Dictionary(Of String, PropertyDescriptor)

        Public Sub New(ByVal capacity As Integer)
            MyBase.New(capacity)
        End Sub
    End Class

    ''' <summary>
    ''' The base of a business object's own field descriptors, which read and write the current row.
    ''' </summary>
    Public MustInherit Class FieldPropertyDescriptor
        Inherits PropertyDescriptor

        Public Sub New(ByVal name As String)
            MyBase.New(name, Nothing)
        End Sub

        Public Overrides ReadOnly Property IsReadOnly() As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides Function CanResetValue(ByVal component As Object) As Boolean
            Return False
        End Function

        Public Overrides Sub ResetValue(ByVal component As Object)
        End Sub

        Public Overrides Function ShouldSerializeValue(ByVal component As Object) As Boolean
            Return False
        End Function
    End Class

    <AttributeUsage(AttributeTargets.Property)> _
    Public Class BusinessFieldDisplayInEditorAttribute
        Inherits Attribute
    End Class

    ''' <summary>
    ''' The arguments of the field security event: the handler leaves its answer in Perm.
    ''' </summary>
    Public MustInherit Class CheckFieldSecurityEventArgsBase
        Inherits EventArgs

        Public Property CustomField() As String
        Public Property Perm() As Permission
    End Class

    ''' <summary>
    ''' The field security arguments typed to a business object's field enum T.
    ''' </summary>
    Public Class CheckFieldSecurityEventArgs(Of T)
        Inherits CheckFieldSecurityEventArgsBase

        Public Sub New(ByVal Field As [Enum], ByVal CustomField As String, ByVal Perm As Permission)
            Me.Field = DirectCast(CObj(Field), T)
            Me.CustomField = CustomField
            Me.Perm = Perm
        End Sub

        Public ReadOnly Property Field() As T
    End Class

    Public Class CheckRulesEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>
    ''' The names of the fields that may not be left empty.
    ''' </summary>
    Public Class RequiredFieldsCollection
        Inherits List(Of String)
    End Class

    Public Interface IBusinessParentRelationship
    End Interface

End Namespace
