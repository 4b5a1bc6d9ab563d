' Stand-in for DevExpress.XtraEditors, an outside editor library that no registry serves: a plain
' Windows Forms radio group and its items.
Namespace DevExpress.XtraEditors

    ''' <summary>
    ''' One radio button per item of Properties.Items; EditValue is the value of the checked one.
    ''' </summary>
    Public Class RadioGroup
        Inherits Control

        Private _EditValue As Object

        Public Sub New()
            MyBase.New()
            Me.Properties = New RadioGroupProperties(Me)
        End Sub

        Public ReadOnly Property Properties() As RadioGroupProperties

        Public Event EditValueChanged As EventHandler

        Public Property EditValue() As Object
            Get
                Return Me._EditValue
            End Get
            Set(ByVal value As Object)
                If Object.Equals(value, Me._EditValue) Then Return
                Me._EditValue = value
                For Each Button As RadioButton In Me.Controls
                    Button.Checked = Object.Equals(Button.Tag, value)
                Next
                Me.OnEditValueChanged(EventArgs.Empty)
            End Set
        End Property

        Protected Overridable Sub OnEditValueChanged(ByVal e As EventArgs)
            RaiseEvent EditValueChanged(Me, e)
        End Sub

        ''' <summary>
        ''' Makes the buttons anew, one under the other; a click picks the button's item unless the
        ''' group is read-only.
        ''' </summary>
        Friend Sub CreateButtons()
            Me.Controls.Clear()
            For Each Item In Me.Properties.Items
                Dim Button As New RadioButton()
                Button.AutoCheck = False
                Button.Text = Item.Description
                Button.Tag = Item.Value
                Button.Checked = Object.Equals(Item.Value, Me._EditValue)
                Button.SetBounds(4, Me.Controls.Count * 24, Me.Width - 8, 24)
                AddHandler Button.Click, Sub(sender As Object, e As EventArgs)
                                             If Not Me.Properties.ReadOnly Then Me.EditValue = CType(sender, RadioButton).Tag
                                         End Sub
                Me.Controls.Add(Button)
            Next
        End Sub
    End Class

    ''' <summary>
    ''' The radio group's items, and whether the user may change its value. The buttons are made
    ''' when the initialization of these settings ends.
    ''' </summary>
    Public Class RadioGroupProperties
        Implements ISupportInitialize

        Private ReadOnly _Owner As RadioGroup

        Friend Sub New(ByVal Owner As RadioGroup)
            Me._Owner = Owner
        End Sub

        Public ReadOnly Property Items() As New List(Of Controls.RadioGroupItem)()
        Public Property [ReadOnly]() As Boolean

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Me._Owner.CreateButtons()
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Controls

    Public Class RadioGroupItem

        Public Sub New(ByVal Value As Object, ByVal Description As String)
            Me.Value = Value
            Me.Description = Description
        End Sub

        Public ReadOnly Property Value() As Object
        Public ReadOnly Property Description() As String
    End Class

End Namespace
