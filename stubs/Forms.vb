' Stand-ins for MicroFour.StrataFrame.UI.Windows.Forms, an outside library that no registry serves: the
' maintenance form, its tool strip, and the radio group that binds to a business object's field.
Imports MicroFour.StrataFrame.Business
Imports MicroFour.StrataFrame.Security

Namespace MicroFour.StrataFrame.UI.Windows.Forms

    ''' <summary>
    ''' A form that maintains the rows of its PrimaryBusinessObject.
    ''' </summary>
    Public Class StandardForm
        Inherits Form

        Public Property PrimaryBusinessObject() As BusinessLayer
    End Class

    ''' <summary>
    ''' Moves through, adds, saves, undoes and deletes the rows of the PrimaryBusinessObject of the
    ''' StandardForm that is its ParentContainer. Rules that stop a save are shown in a window of
    ''' that form.
    ''' </summary>
    Public Class MaintenanceFormToolStrip
        Inherits ToolStrip

        Public Sub New()
            MyBase.New()
            Me.AddButton("First", Sub(BusinessObject) BusinessObject.MoveFirst())
            Me.AddButton("Previous", Sub(BusinessObject) BusinessObject.MovePrevious())
            Me.AddButton("Next", Sub(BusinessObject) BusinessObject.MoveNext())
            Me.AddButton("Last", Sub(BusinessObject) BusinessObject.MoveLast())
            Me.AddButton("New", Sub(BusinessObject) BusinessObject.Add())
            Me.AddButton("Save", AddressOf Me.Save)
            Me.AddButton("Undo", Sub(BusinessObject) BusinessObject.Undo())
            Me.AddButton("Delete", Sub(BusinessObject) BusinessObject.DeleteCurrentRow())
        End Sub

        Public Property ParentContainer() As ContainerControl

        ''' <summary>
        ''' Adds the button cmdText, whose click does Action on the form's PrimaryBusinessObject.
        ''' </summary>
        Private Sub AddButton(ByVal Text As String, ByVal Action As Action(Of BusinessLayer))
            Dim Button As New ToolStripButton(Text)
            Button.Name = "cmd" & Text
            AddHandler Button.Click, Sub() Action(CType(Me.ParentContainer, StandardForm).PrimaryBusinessObject)
            Me.Items.Add(Button)
        End Sub

        Private Sub Save(ByVal BusinessObject As BusinessLayer)
            If BusinessObject.Save() Then Return
            Dim Rules As New Form()
            Rules.Text = "Broken Rules"
            Rules.Controls.Add(New Label() With {.Dock = DockStyle.Fill, .Text = String.Join(Environment.NewLine, BusinessObject.BrokenRules)})
            Rules.Show(CType(Me.ParentContainer, Form))
        End Sub
    End Class

End Namespace

Namespace MicroFour.StrataFrame.UI.Windows.Forms.DevEx

    ''' <summary>
    ''' A radio group bound to the field BindingField of BusinessObject through the business object's
    ''' property descriptors: it shows the current row's value and writes a picked value back. When it
    ''' is shown, the business object's field security decides whether the field may be changed.
    ''' </summary>
    Public Class RadioGroup
        Inherits DevExpress.XtraEditors.RadioGroup

        Private _BusinessObject As BusinessLayer
        ''' <summary>
        ''' True while the value shown is the business object's own, not the user's pick.
        ''' </summary>
        Private _Showing As Boolean

        Public Property BindingField() As String
        Public Property BusinessObjectEvaluated() As Boolean

        Public Property BusinessObject() As BusinessLayer
            Get
                Return Me._BusinessObject
            End Get
            Set(ByVal value As BusinessLayer)
                If Me._BusinessObject IsNot Nothing Then RemoveHandler Me._BusinessObject.CurrentRowChanged, AddressOf Me.ShowField
                Me._BusinessObject = value
                If value IsNot Nothing Then AddHandler value.CurrentRowChanged, AddressOf Me.ShowField
            End Set
        End Property

        Private ReadOnly Property Field() As PropertyDescriptor
            Get
                Return TypeDescriptor.GetProperties(Me._BusinessObject)(Me.BindingField)
            End Get
        End Property

        Private Sub ShowField(ByVal sender As Object, ByVal e As EventArgs)
            Me._Showing = True
            If Me._BusinessObject.CurrentRow Is Nothing Then
                Me.EditValue = Nothing
            Else
                Me.EditValue = Me.Field.GetValue(Me._BusinessObject)
            End If
            Me._Showing = False
        End Sub

        Protected Overrides Sub OnEditValueChanged(ByVal e As EventArgs)
            MyBase.OnEditValueChanged(e)
            If Me._Showing OrElse Me._BusinessObject Is Nothing OrElse Me._BusinessObject.CurrentRow Is Nothing Then Return
            Me.Field.SetValue(Me._BusinessObject, Me.EditValue)
        End Sub

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            If Me._BusinessObject Is Nothing Then Return
            Dim Perm As Permission = Me._BusinessObject.GetFieldPermission(Me.BindingField)
            Me.Properties.ReadOnly = Perm <> Permission.Grant
            Me.Enabled = Perm <> Permission.Deny
            Me.ShowField(Me, EventArgs.Empty)
        End Sub
    End Class

End Namespace
