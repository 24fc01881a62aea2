<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class form_ViewResults
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(form_ViewResults))
        Me.ListView_Measurement = New PM1000__Software.OptimizedListView
        Me.ColumnHeader_Type = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader_Value = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader_Element = New System.Windows.Forms.ColumnHeader
        Me.myTimer = New System.Windows.Forms.Timer(Me.components)
        Me.myBackgroundWorker = New System.ComponentModel.BackgroundWorker
        Me.SuspendLayout()
        '
        'ListView_Measurement
        '
        Me.ListView_Measurement.BackColor = System.Drawing.Color.Black
        Me.ListView_Measurement.CausesValidation = False
        Me.ListView_Measurement.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader_Type, Me.ColumnHeader_Value, Me.ColumnHeader_Element})
        resources.ApplyResources(Me.ListView_Measurement, "ListView_Measurement")
        Me.ListView_Measurement.ForeColor = System.Drawing.Color.Lime
        Me.ListView_Measurement.FullRowSelect = True
        Me.ListView_Measurement.GridLines = True
        Me.ListView_Measurement.Items.AddRange(New System.Windows.Forms.ListViewItem() {CType(resources.GetObject("ListView_Measurement.Items"), System.Windows.Forms.ListViewItem), CType(resources.GetObject("ListView_Measurement.Items1"), System.Windows.Forms.ListViewItem)})
        Me.ListView_Measurement.Name = "ListView_Measurement"
        Me.ListView_Measurement.UseCompatibleStateImageBehavior = False
        Me.ListView_Measurement.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader_Type
        '
        resources.ApplyResources(Me.ColumnHeader_Type, "ColumnHeader_Type")
        '
        'ColumnHeader_Value
        '
        resources.ApplyResources(Me.ColumnHeader_Value, "ColumnHeader_Value")
        '
        'ColumnHeader_Element
        '
        resources.ApplyResources(Me.ColumnHeader_Element, "ColumnHeader_Element")
        '
        'myTimer
        '
        Me.myTimer.Interval = 1000
        '
        'form_ViewResults
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.Controls.Add(Me.ListView_Measurement)
        Me.DoubleBuffered = True
        Me.Name = "form_ViewResults"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListView_Measurement As OptimizedListView
    Friend WithEvents ColumnHeader_Type As System.Windows.Forms.ColumnHeader
    Friend WithEvents myTimer As System.Windows.Forms.Timer
    Friend WithEvents ColumnHeader_Value As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader_Element As System.Windows.Forms.ColumnHeader
    Friend WithEvents myBackgroundWorker As System.ComponentModel.BackgroundWorker
End Class
