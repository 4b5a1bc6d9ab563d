Imports MicroFour.StrataFrame.Business
Imports MicroFour.StrataFrame.UI.Windows.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1

    Inherits StandardForm

#Region " Windows Form Designer generated code "

 'Form overrides dispose to clean up the component list.
 <System.Diagnostics.DebuggerNonUserCode()> _
 Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
  If disposing Then
   If Not (components Is Nothing) Then
    components.Dispose()
   End If
  End If
  MyBase.Dispose(disposing)
 End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
  Me.components = New System.ComponentModel.Container()
  Me.CustomersBO1 = New TestDevEx.CustomersBO(Me.components)
  Me.RadioGroup1 = New MicroFour.StrataFrame.UI.Windows.Forms.DevEx.RadioGroup()
  Me.MaintenanceFormToolStrip1 = New MicroFour.StrataFrame.UI.Windows.Forms.MaintenanceFormToolStrip()
  CType(Me.RadioGroup1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
  Me.SuspendLayout()
  '
  'CustomersBO1
  '
  Me.CustomersBO1.ParentContainer = Me
  Me.CustomersBO1.SynchronizingObject = Me
  '
  'RadioGroup1
  '
  Me.RadioGroup1.BindingField = "cust_phonedaytype"
  Me.RadioGroup1.BusinessObject = Me.CustomersBO1
  Me.RadioGroup1.BusinessObjectEvaluated = True
  Me.RadioGroup1.Location = New System.Drawing.Point(36, 159)
  Me.RadioGroup1.Name = "RadioGroup1"
  Me.RadioGroup1.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(0, "Home"), New DevExpress.XtraEditors.Controls.RadioGroupItem(1, "Work"), New DevExpress.XtraEditors.Controls.RadioGroupItem(2, "Pager"), New DevExpress.XtraEditors.Controls.RadioGroupItem(3, "Mobile")})
  Me.RadioGroup1.Size = New System.Drawing.Size(100, 96)
  Me.RadioGroup1.TabIndex = 0
  '
  'MaintenanceFormToolStrip1
  '
  Me.MaintenanceFormToolStrip1.AllowMerge = False
  Me.MaintenanceFormToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
  Me.MaintenanceFormToolStrip1.Location = New System.Drawing.Point(0, 0)
  Me.MaintenanceFormToolStrip1.Name = "MaintenanceFormToolStrip1"
  Me.MaintenanceFormToolStrip1.ParentContainer = Me
  Me.MaintenanceFormToolStrip1.Size = New System.Drawing.Size(474, 25)
  Me.MaintenanceFormToolStrip1.TabIndex = 1
  Me.MaintenanceFormToolStrip1.Text = "MaintenanceFormToolStrip1"
  '
  'Form1
  '
  Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
  Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
  Me.ClientSize = New System.Drawing.Size(474, 389)
  Me.Controls.Add(Me.MaintenanceFormToolStrip1)
  Me.Controls.Add(Me.RadioGroup1)
  Me.Name = "Form1"
  Me.PrimaryBusinessObject = Me.CustomersBO1
  Me.Text = "Form1"
  CType(Me.RadioGroup1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
  Me.ResumeLayout(False)
  Me.PerformLayout()

 End Sub
    Friend WithEvents CustomersBO1 As TestDevEx.CustomersBO
 Friend WithEvents RadioGroup1 As MicroFour.StrataFrame.UI.Windows.Forms.DevEx.RadioGroup
 Friend WithEvents MaintenanceFormToolStrip1 As MicroFour.StrataFrame.UI.Windows.Forms.MaintenanceFormToolStrip

#End Region

End Class
