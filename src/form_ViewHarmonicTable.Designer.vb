<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class form_ViewHarmonicTable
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(form_ViewHarmonicTable))
        Me.myTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ListView_Harmonics = New PM1000__Software.OptimizedListView()
        Me.ColumnHeader_Order = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader_Vmag = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader_VmagElement = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader_Vphase = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader_VphaseElement = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader_Amag = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader_AmagElement = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader_Aphase = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader_AphaseElement = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader_Wmag = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader_WmagElement = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SuspendLayout()
        '
        'myTimer
        '
        Me.myTimer.Interval = 500
        '
        'ListView_Harmonics
        '
        Me.ListView_Harmonics.BackColor = System.Drawing.Color.Black
        Me.ListView_Harmonics.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader_Order, Me.ColumnHeader_Vmag, Me.ColumnHeader_VmagElement, Me.ColumnHeader_Vphase, Me.ColumnHeader_VphaseElement, Me.ColumnHeader_Amag, Me.ColumnHeader_AmagElement, Me.ColumnHeader_Aphase, Me.ColumnHeader_AphaseElement, Me.ColumnHeader_Wmag, Me.ColumnHeader_WmagElement})
        resources.ApplyResources(Me.ListView_Harmonics, "ListView_Harmonics")
        Me.ListView_Harmonics.ForeColor = System.Drawing.Color.Lime
        Me.ListView_Harmonics.GridLines = True
        Me.ListView_Harmonics.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListView_Harmonics.Items.AddRange(New System.Windows.Forms.ListViewItem() {CType(resources.GetObject("ListView_Harmonics.Items"), System.Windows.Forms.ListViewItem), CType(resources.GetObject("ListView_Harmonics.Items1"), System.Windows.Forms.ListViewItem)})
        Me.ListView_Harmonics.Name = "ListView_Harmonics"
        Me.ListView_Harmonics.UseCompatibleStateImageBehavior = False
        Me.ListView_Harmonics.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader_Order
        '
        resources.ApplyResources(Me.ColumnHeader_Order, "ColumnHeader_Order")
        '
        'ColumnHeader_Vmag
        '
        resources.ApplyResources(Me.ColumnHeader_Vmag, "ColumnHeader_Vmag")
        '
        'ColumnHeader_VmagElement
        '
        resources.ApplyResources(Me.ColumnHeader_VmagElement, "ColumnHeader_VmagElement")
        '
        'ColumnHeader_Vphase
        '
        resources.ApplyResources(Me.ColumnHeader_Vphase, "ColumnHeader_Vphase")
        '
        'ColumnHeader_VphaseElement
        '
        resources.ApplyResources(Me.ColumnHeader_VphaseElement, "ColumnHeader_VphaseElement")
        '
        'ColumnHeader_Amag
        '
        resources.ApplyResources(Me.ColumnHeader_Amag, "ColumnHeader_Amag")
        '
        'ColumnHeader_AmagElement
        '
        resources.ApplyResources(Me.ColumnHeader_AmagElement, "ColumnHeader_AmagElement")
        '
        'ColumnHeader_Aphase
        '
        resources.ApplyResources(Me.ColumnHeader_Aphase, "ColumnHeader_Aphase")
        '
        'ColumnHeader_AphaseElement
        '
        resources.ApplyResources(Me.ColumnHeader_AphaseElement, "ColumnHeader_AphaseElement")
        '
        'ColumnHeader_Wmag
        '
        resources.ApplyResources(Me.ColumnHeader_Wmag, "ColumnHeader_Wmag")
        '
        'ColumnHeader_WmagElement
        '
        resources.ApplyResources(Me.ColumnHeader_WmagElement, "ColumnHeader_WmagElement")
        '
        'form_ViewHarmonicTable
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ListView_Harmonics)
        Me.Name = "form_ViewHarmonicTable"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents myTimer As System.Windows.Forms.Timer
    Friend WithEvents ListView_Harmonics As PM1000__Software.OptimizedListView
    Friend WithEvents ColumnHeader_Order As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader_Vmag As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader_VmagElement As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader_Amag As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader_AmagElement As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader_Vphase As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader_VphaseElement As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader_Aphase As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader_AphaseElement As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader_Wmag As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader_WmagElement As System.Windows.Forms.ColumnHeader
End Class
