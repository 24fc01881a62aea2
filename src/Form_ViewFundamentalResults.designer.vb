<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class form_ViewFundamentalResults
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(form_ViewFundamentalResults))
        Me.ListView_Measurement = New PM1000__Software.OptimizedListView()
        Me.ColumnHeader_Type = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader_Value = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader_Element = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader1_Type = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader1_Value = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader1_Element = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.myTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'ListView_Measurement
        '
        Me.ListView_Measurement.BackColor = System.Drawing.Color.Black
        Me.ListView_Measurement.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader_Type, Me.ColumnHeader_Value, Me.ColumnHeader_Element, Me.ColumnHeader1_Type, Me.ColumnHeader1_Value, Me.ColumnHeader1_Element})
        resources.ApplyResources(Me.ListView_Measurement, "ListView_Measurement")
        Me.ListView_Measurement.ForeColor = System.Drawing.Color.Lime
        Me.ListView_Measurement.GridLines = True
        Me.ListView_Measurement.Items.AddRange(New System.Windows.Forms.ListViewItem() {CType(resources.GetObject("ListView_Measurement.Items"), System.Windows.Forms.ListViewItem), CType(resources.GetObject("ListView_Measurement.Items1"), System.Windows.Forms.ListViewItem), CType(resources.GetObject("ListView_Measurement.Items2"), System.Windows.Forms.ListViewItem)})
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
        'ColumnHeader1_Type
        '
        resources.ApplyResources(Me.ColumnHeader1_Type, "ColumnHeader1_Type")
        '
        'ColumnHeader1_Value
        '
        resources.ApplyResources(Me.ColumnHeader1_Value, "ColumnHeader1_Value")
        '
        'ColumnHeader1_Element
        '
        resources.ApplyResources(Me.ColumnHeader1_Element, "ColumnHeader1_Element")
        '
        'myTimer
        '
        Me.myTimer.Interval = 500
        '
        'form_ViewFundamentalResults
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ListView_Measurement)
        Me.Name = "form_ViewFundamentalResults"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListView_Measurement As OptimizedListView
    Friend WithEvents ColumnHeader_Type As System.Windows.Forms.ColumnHeader
    Friend WithEvents myTimer As System.Windows.Forms.Timer
    Friend WithEvents ColumnHeader_Value As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader_Element As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1_Type As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1_Value As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1_Element As System.Windows.Forms.ColumnHeader
End Class
