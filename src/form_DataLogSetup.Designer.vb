<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class form_DataLogSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(form_DataLogSetup))
        Me.lbl_Notice = New System.Windows.Forms.Label
        Me.lbl_DatalogTimeSliceElement = New System.Windows.Forms.Label
        Me.lbl_DatalogTimeSlice = New System.Windows.Forms.Label
        Me.NumUpDn_DatalogTimeSlice = New System.Windows.Forms.NumericUpDown
        Me.txtBox_FileLocation = New System.Windows.Forms.TextBox
        Me.lbl_DatalogFileLocation = New System.Windows.Forms.Label
        Me.btn_ChooseDatalogFileLocation = New System.Windows.Forms.Button
        Me.DatalogFolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog
        Me.btn_Finish = New System.Windows.Forms.Button
        Me.btn_Cancel = New System.Windows.Forms.Button
        CType(Me.NumUpDn_DatalogTimeSlice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_Notice
        '
        resources.ApplyResources(Me.lbl_Notice, "lbl_Notice")
        Me.lbl_Notice.Name = "lbl_Notice"
        '
        'lbl_DatalogTimeSliceElement
        '
        resources.ApplyResources(Me.lbl_DatalogTimeSliceElement, "lbl_DatalogTimeSliceElement")
        Me.lbl_DatalogTimeSliceElement.Name = "lbl_DatalogTimeSliceElement"
        '
        'lbl_DatalogTimeSlice
        '
        resources.ApplyResources(Me.lbl_DatalogTimeSlice, "lbl_DatalogTimeSlice")
        Me.lbl_DatalogTimeSlice.Name = "lbl_DatalogTimeSlice"
        '
        'NumUpDn_DatalogTimeSlice
        '
        resources.ApplyResources(Me.NumUpDn_DatalogTimeSlice, "NumUpDn_DatalogTimeSlice")
        Me.NumUpDn_DatalogTimeSlice.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumUpDn_DatalogTimeSlice.Name = "NumUpDn_DatalogTimeSlice"
        Me.NumUpDn_DatalogTimeSlice.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'txtBox_FileLocation
        '
        resources.ApplyResources(Me.txtBox_FileLocation, "txtBox_FileLocation")
        Me.txtBox_FileLocation.Name = "txtBox_FileLocation"
        Me.txtBox_FileLocation.ReadOnly = True
        '
        'lbl_DatalogFileLocation
        '
        resources.ApplyResources(Me.lbl_DatalogFileLocation, "lbl_DatalogFileLocation")
        Me.lbl_DatalogFileLocation.Name = "lbl_DatalogFileLocation"
        '
        'btn_ChooseDatalogFileLocation
        '
        resources.ApplyResources(Me.btn_ChooseDatalogFileLocation, "btn_ChooseDatalogFileLocation")
        Me.btn_ChooseDatalogFileLocation.Name = "btn_ChooseDatalogFileLocation"
        Me.btn_ChooseDatalogFileLocation.UseVisualStyleBackColor = True
        '
        'btn_Finish
        '
        resources.ApplyResources(Me.btn_Finish, "btn_Finish")
        Me.btn_Finish.Name = "btn_Finish"
        Me.btn_Finish.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        resources.ApplyResources(Me.btn_Cancel, "btn_Cancel")
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'form_DataLogSetup
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btn_Finish)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.lbl_Notice)
        Me.Controls.Add(Me.lbl_DatalogTimeSliceElement)
        Me.Controls.Add(Me.lbl_DatalogTimeSlice)
        Me.Controls.Add(Me.NumUpDn_DatalogTimeSlice)
        Me.Controls.Add(Me.txtBox_FileLocation)
        Me.Controls.Add(Me.lbl_DatalogFileLocation)
        Me.Controls.Add(Me.btn_ChooseDatalogFileLocation)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "form_DataLogSetup"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        CType(Me.NumUpDn_DatalogTimeSlice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_Notice As System.Windows.Forms.Label
    Friend WithEvents lbl_DatalogTimeSliceElement As System.Windows.Forms.Label
    Friend WithEvents lbl_DatalogTimeSlice As System.Windows.Forms.Label
    Friend WithEvents NumUpDn_DatalogTimeSlice As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtBox_FileLocation As System.Windows.Forms.TextBox
    Friend WithEvents lbl_DatalogFileLocation As System.Windows.Forms.Label
    Friend WithEvents btn_ChooseDatalogFileLocation As System.Windows.Forms.Button
    Friend WithEvents DatalogFolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btn_Finish As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
End Class
