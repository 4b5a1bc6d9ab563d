Public Class Form1

 ''' <summary>
 ''' CustomersBO1 is filled only after InitializeComponent creates it, never before.
 ''' </summary>
 Public Sub New()
  MyBase.New()

  'This call is required by the Windows Form Designer.
  InitializeComponent()

  'Add any initialization after the InitializeComponent() call
  Me.CustomersBO1.FillDataTable("SELECT TOP 100 * FROM customers")
 End Sub

End Class
