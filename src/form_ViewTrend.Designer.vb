<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class form_ViewTrend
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(form_ViewTrend))
        Me.PicBox_Trend4 = New System.Windows.Forms.PictureBox
        Me.PicBox_Trend3 = New System.Windows.Forms.PictureBox
        Me.PicBox_Trend2 = New System.Windows.Forms.PictureBox
        Me.PicBox_Trend1 = New System.Windows.Forms.PictureBox
        Me.lbl_Trend4Value = New System.Windows.Forms.Label
        Me.lbl_Trend3Value = New System.Windows.Forms.Label
        Me.lbl_Trend2Value = New System.Windows.Forms.Label
        Me.lbl_Trend1Value = New System.Windows.Forms.Label
        Me.lbl_Trend2Type = New System.Windows.Forms.Label
        Me.lbl_Trend1Type = New System.Windows.Forms.Label
        Me.lbl_Trend4Type = New System.Windows.Forms.Label
        Me.lbl_Trend3Type = New System.Windows.Forms.Label
        Me.PicBox_Trend5 = New System.Windows.Forms.PictureBox
        Me.lbl_Trend5Type = New System.Windows.Forms.Label
        Me.lbl_Trend5Value = New System.Windows.Forms.Label
        Me.lbl_Trend1Element = New System.Windows.Forms.Label
        Me.lbl_Trend2Element = New System.Windows.Forms.Label
        Me.lbl_Trend3Element = New System.Windows.Forms.Label
        Me.lbl_Trend4Element = New System.Windows.Forms.Label
        Me.lbl_Trend5Element = New System.Windows.Forms.Label
        Me.btn_Graph = New System.Windows.Forms.Button
        CType(Me.PicBox_Trend4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicBox_Trend3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicBox_Trend2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicBox_Trend1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicBox_Trend5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PicBox_Trend4
        '
        resources.ApplyResources(Me.PicBox_Trend4, "PicBox_Trend4")
        Me.PicBox_Trend4.BackColor = System.Drawing.SystemColors.Control
        Me.PicBox_Trend4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicBox_Trend4.Name = "PicBox_Trend4"
        Me.PicBox_Trend4.TabStop = False
        '
        'PicBox_Trend3
        '
        resources.ApplyResources(Me.PicBox_Trend3, "PicBox_Trend3")
        Me.PicBox_Trend3.BackColor = System.Drawing.SystemColors.Control
        Me.PicBox_Trend3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicBox_Trend3.Name = "PicBox_Trend3"
        Me.PicBox_Trend3.TabStop = False
        '
        'PicBox_Trend2
        '
        resources.ApplyResources(Me.PicBox_Trend2, "PicBox_Trend2")
        Me.PicBox_Trend2.BackColor = System.Drawing.SystemColors.Control
        Me.PicBox_Trend2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicBox_Trend2.Name = "PicBox_Trend2"
        Me.PicBox_Trend2.TabStop = False
        '
        'PicBox_Trend1
        '
        resources.ApplyResources(Me.PicBox_Trend1, "PicBox_Trend1")
        Me.PicBox_Trend1.BackColor = System.Drawing.SystemColors.Control
        Me.PicBox_Trend1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicBox_Trend1.Name = "PicBox_Trend1"
        Me.PicBox_Trend1.TabStop = False
        '
        'lbl_Trend4Value
        '
        resources.ApplyResources(Me.lbl_Trend4Value, "lbl_Trend4Value")
        Me.lbl_Trend4Value.Name = "lbl_Trend4Value"
        '
        'lbl_Trend3Value
        '
        resources.ApplyResources(Me.lbl_Trend3Value, "lbl_Trend3Value")
        Me.lbl_Trend3Value.Name = "lbl_Trend3Value"
        '
        'lbl_Trend2Value
        '
        resources.ApplyResources(Me.lbl_Trend2Value, "lbl_Trend2Value")
        Me.lbl_Trend2Value.Name = "lbl_Trend2Value"
        '
        'lbl_Trend1Value
        '
        resources.ApplyResources(Me.lbl_Trend1Value, "lbl_Trend1Value")
        Me.lbl_Trend1Value.Name = "lbl_Trend1Value"
        '
        'lbl_Trend2Type
        '
        resources.ApplyResources(Me.lbl_Trend2Type, "lbl_Trend2Type")
        Me.lbl_Trend2Type.Name = "lbl_Trend2Type"
        '
        'lbl_Trend1Type
        '
        resources.ApplyResources(Me.lbl_Trend1Type, "lbl_Trend1Type")
        Me.lbl_Trend1Type.Name = "lbl_Trend1Type"
        '
        'lbl_Trend4Type
        '
        resources.ApplyResources(Me.lbl_Trend4Type, "lbl_Trend4Type")
        Me.lbl_Trend4Type.Name = "lbl_Trend4Type"
        '
        'lbl_Trend3Type
        '
        resources.ApplyResources(Me.lbl_Trend3Type, "lbl_Trend3Type")
        Me.lbl_Trend3Type.Name = "lbl_Trend3Type"
        '
        'PicBox_Trend5
        '
        resources.ApplyResources(Me.PicBox_Trend5, "PicBox_Trend5")
        Me.PicBox_Trend5.BackColor = System.Drawing.SystemColors.Control
        Me.PicBox_Trend5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicBox_Trend5.Name = "PicBox_Trend5"
        Me.PicBox_Trend5.TabStop = False
        '
        'lbl_Trend5Type
        '
        resources.ApplyResources(Me.lbl_Trend5Type, "lbl_Trend5Type")
        Me.lbl_Trend5Type.Name = "lbl_Trend5Type"
        '
        'lbl_Trend5Value
        '
        resources.ApplyResources(Me.lbl_Trend5Value, "lbl_Trend5Value")
        Me.lbl_Trend5Value.Name = "lbl_Trend5Value"
        '
        'lbl_Trend1Element
        '
        resources.ApplyResources(Me.lbl_Trend1Element, "lbl_Trend1Element")
        Me.lbl_Trend1Element.Name = "lbl_Trend1Element"
        '
        'lbl_Trend2Element
        '
        resources.ApplyResources(Me.lbl_Trend2Element, "lbl_Trend2Element")
        Me.lbl_Trend2Element.Name = "lbl_Trend2Element"
        '
        'lbl_Trend3Element
        '
        resources.ApplyResources(Me.lbl_Trend3Element, "lbl_Trend3Element")
        Me.lbl_Trend3Element.Name = "lbl_Trend3Element"
        '
        'lbl_Trend4Element
        '
        resources.ApplyResources(Me.lbl_Trend4Element, "lbl_Trend4Element")
        Me.lbl_Trend4Element.Name = "lbl_Trend4Element"
        '
        'lbl_Trend5Element
        '
        resources.ApplyResources(Me.lbl_Trend5Element, "lbl_Trend5Element")
        Me.lbl_Trend5Element.Name = "lbl_Trend5Element"
        '
        'btn_Graph
        '
        resources.ApplyResources(Me.btn_Graph, "btn_Graph")
        Me.btn_Graph.Name = "btn_Graph"
        Me.btn_Graph.UseVisualStyleBackColor = True
        '
        'form_ViewTrend
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btn_Graph)
        Me.Controls.Add(Me.lbl_Trend5Value)
        Me.Controls.Add(Me.lbl_Trend4Value)
        Me.Controls.Add(Me.lbl_Trend3Value)
        Me.Controls.Add(Me.lbl_Trend2Value)
        Me.Controls.Add(Me.lbl_Trend5Element)
        Me.Controls.Add(Me.lbl_Trend4Element)
        Me.Controls.Add(Me.lbl_Trend3Element)
        Me.Controls.Add(Me.lbl_Trend2Element)
        Me.Controls.Add(Me.lbl_Trend1Element)
        Me.Controls.Add(Me.lbl_Trend1Value)
        Me.Controls.Add(Me.lbl_Trend2Type)
        Me.Controls.Add(Me.lbl_Trend1Type)
        Me.Controls.Add(Me.lbl_Trend5Type)
        Me.Controls.Add(Me.lbl_Trend4Type)
        Me.Controls.Add(Me.lbl_Trend3Type)
        Me.Controls.Add(Me.PicBox_Trend1)
        Me.Controls.Add(Me.PicBox_Trend2)
        Me.Controls.Add(Me.PicBox_Trend4)
        Me.Controls.Add(Me.PicBox_Trend3)
        Me.Controls.Add(Me.PicBox_Trend5)
        Me.Name = "form_ViewTrend"
        Me.ShowInTaskbar = False
        CType(Me.PicBox_Trend4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicBox_Trend3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicBox_Trend2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicBox_Trend1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicBox_Trend5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PicBox_Trend4 As System.Windows.Forms.PictureBox
    Friend WithEvents PicBox_Trend3 As System.Windows.Forms.PictureBox
    Friend WithEvents PicBox_Trend2 As System.Windows.Forms.PictureBox
    Friend WithEvents PicBox_Trend1 As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_Trend4Value As System.Windows.Forms.Label
    Friend WithEvents lbl_Trend3Value As System.Windows.Forms.Label
    Friend WithEvents lbl_Trend2Value As System.Windows.Forms.Label
    Friend WithEvents lbl_Trend1Value As System.Windows.Forms.Label
    Friend WithEvents lbl_Trend2Type As System.Windows.Forms.Label
    Friend WithEvents lbl_Trend1Type As System.Windows.Forms.Label
    Friend WithEvents lbl_Trend4Type As System.Windows.Forms.Label
    Friend WithEvents lbl_Trend3Type As System.Windows.Forms.Label
    Friend WithEvents PicBox_Trend5 As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_Trend5Type As System.Windows.Forms.Label
    Friend WithEvents lbl_Trend5Value As System.Windows.Forms.Label
    Friend WithEvents lbl_Trend1Element As System.Windows.Forms.Label
    Friend WithEvents lbl_Trend2Element As System.Windows.Forms.Label
    Friend WithEvents lbl_Trend3Element As System.Windows.Forms.Label
    Friend WithEvents lbl_Trend4Element As System.Windows.Forms.Label
    Friend WithEvents lbl_Trend5Element As System.Windows.Forms.Label
    Friend WithEvents btn_Graph As System.Windows.Forms.Button
End Class
