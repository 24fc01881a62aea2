Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.WindowsMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.NewWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CascadeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TileVerticalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TileHorizontalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ArrangeIconsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.OpenDatalogResultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportResultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.CopyWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CopyAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.ResultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FundamentalResultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HarmonicTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HarmonicBarchartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TrendToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolsMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.RunToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.IntegratorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StartIntegratorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ResetIntegratorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StartDatalogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ResetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CommunicationWizardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InputWizardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ParameterWizardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TrendParameterWizardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DatalogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LanguageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnglishToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ChineseSimplifiedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.IndexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.RegistrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator_Print = New System.Windows.Forms.ToolStripSeparator
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator_Copy = New System.Windows.Forms.ToolStripSeparator
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.StatusStrip = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel_ConnectState = New System.Windows.Forms.ToolStripStatusLabel
        Me.progressBarStrip = New System.Windows.Forms.ToolStripProgressBar
        Me.NoParameterStrip = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton_CommunicationWizard = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton_InputWizard = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton_ParameterWizard = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator_ViewResults = New System.Windows.Forms.ToolStripSeparator
        Me.ResultsToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.FundamentalResultsToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.HarmonicsTableToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.HarmonicBarchartToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.TrendToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator_Run = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton_Run = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton_Stop = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton_StartDatalog = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator_Integrator = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton_IntegratorStart = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton_IntegratorReset = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator_File = New System.Windows.Forms.ToolStripSeparator
        Me.CopyToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator_Help = New System.Windows.Forms.ToolStripSeparator
        Me.MenuStrip = New System.Windows.Forms.MenuStrip
        Me.myTimer = New System.Windows.Forms.Timer(Me.components)
        Me.myHelpProviderCHM = New System.Windows.Forms.HelpProvider
        Me.NewToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.OpenToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.SaveToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.PrintToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
        Me.CutToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.CopyToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.PasteToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator
        Me.HelpToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UndoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.RedoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.CutToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.CopyToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.PasteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.SelectAllToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CustomizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OptionsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContentsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.IndexToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.SearchToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.AboutToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.FileToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.NewToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.SaveToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveAsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.PrintToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintPreviewToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.NewToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.myPrintDialog = New System.Windows.Forms.PrintDialog
        Me.myDatalogTimer = New System.Windows.Forms.Timer(Me.components)
        Me.myPrintDocument = New System.Drawing.Printing.PrintDocument
        Me.myPageSetupDialog = New System.Windows.Forms.PageSetupDialog
        Me.myPrintPreviewDialog = New System.Windows.Forms.PrintPreviewDialog
        Me.StatusStrip.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'WindowsMenu
        '
        Me.WindowsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewWindowToolStripMenuItem, Me.CascadeToolStripMenuItem, Me.TileVerticalToolStripMenuItem, Me.TileHorizontalToolStripMenuItem, Me.CloseAllToolStripMenuItem, Me.ArrangeIconsToolStripMenuItem})
        Me.WindowsMenu.Name = "WindowsMenu"
        resources.ApplyResources(Me.WindowsMenu, "WindowsMenu")
        '
        'NewWindowToolStripMenuItem
        '
        Me.NewWindowToolStripMenuItem.Name = "NewWindowToolStripMenuItem"
        resources.ApplyResources(Me.NewWindowToolStripMenuItem, "NewWindowToolStripMenuItem")
        '
        'CascadeToolStripMenuItem
        '
        Me.CascadeToolStripMenuItem.Image = My.Resources.Resources.CascadeWindowsHS
        Me.CascadeToolStripMenuItem.Name = "CascadeToolStripMenuItem"
        resources.ApplyResources(Me.CascadeToolStripMenuItem, "CascadeToolStripMenuItem")
        '
        'TileVerticalToolStripMenuItem
        '
        Me.TileVerticalToolStripMenuItem.Image = My.Resources.Resources.TileWindowsVerticallyHS
        Me.TileVerticalToolStripMenuItem.Name = "TileVerticalToolStripMenuItem"
        resources.ApplyResources(Me.TileVerticalToolStripMenuItem, "TileVerticalToolStripMenuItem")
        '
        'TileHorizontalToolStripMenuItem
        '
        Me.TileHorizontalToolStripMenuItem.Image = My.Resources.Resources.TileWindowsHorizontallyHS
        Me.TileHorizontalToolStripMenuItem.Name = "TileHorizontalToolStripMenuItem"
        resources.ApplyResources(Me.TileHorizontalToolStripMenuItem, "TileHorizontalToolStripMenuItem")
        '
        'CloseAllToolStripMenuItem
        '
        Me.CloseAllToolStripMenuItem.Name = "CloseAllToolStripMenuItem"
        resources.ApplyResources(Me.CloseAllToolStripMenuItem, "CloseAllToolStripMenuItem")
        '
        'ArrangeIconsToolStripMenuItem
        '
        Me.ArrangeIconsToolStripMenuItem.Name = "ArrangeIconsToolStripMenuItem"
        resources.ApplyResources(Me.ArrangeIconsToolStripMenuItem, "ArrangeIconsToolStripMenuItem")
        '
        'FileMenu
        '
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem, Me.ToolStripSeparator3, Me.OpenDatalogResultsToolStripMenuItem, Me.ExportResultsToolStripMenuItem, Me.ToolStripSeparator4, Me.PrintToolStripMenuItem, Me.PrintAllToolStripMenuItem, Me.ToolStripSeparator5, Me.ExitToolStripMenuItem})
        resources.ApplyResources(Me.FileMenu, "FileMenu")
        Me.FileMenu.Name = "FileMenu"
        '
        'OpenToolStripMenuItem
        '
        resources.ApplyResources(Me.OpenToolStripMenuItem, "OpenToolStripMenuItem")
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        '
        'SaveToolStripMenuItem
        '
        resources.ApplyResources(Me.SaveToolStripMenuItem, "SaveToolStripMenuItem")
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'OpenDatalogResultsToolStripMenuItem
        '
        Me.OpenDatalogResultsToolStripMenuItem.Name = "OpenDatalogResultsToolStripMenuItem"
        resources.ApplyResources(Me.OpenDatalogResultsToolStripMenuItem, "OpenDatalogResultsToolStripMenuItem")
        '
        'ExportResultsToolStripMenuItem
        '
        Me.ExportResultsToolStripMenuItem.Name = "ExportResultsToolStripMenuItem"
        resources.ApplyResources(Me.ExportResultsToolStripMenuItem, "ExportResultsToolStripMenuItem")
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'PrintToolStripMenuItem
        '
        resources.ApplyResources(Me.PrintToolStripMenuItem, "PrintToolStripMenuItem")
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        '
        'PrintAllToolStripMenuItem
        '
        Me.PrintAllToolStripMenuItem.Name = "PrintAllToolStripMenuItem"
        resources.ApplyResources(Me.PrintAllToolStripMenuItem, "PrintAllToolStripMenuItem")
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        resources.ApplyResources(Me.ExitToolStripMenuItem, "ExitToolStripMenuItem")
        '
        'EditMenu
        '
        Me.EditMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyWindowToolStripMenuItem, Me.CopyAllToolStripMenuItem})
        Me.EditMenu.Name = "EditMenu"
        resources.ApplyResources(Me.EditMenu, "EditMenu")
        '
        'CopyWindowToolStripMenuItem
        '
        resources.ApplyResources(Me.CopyWindowToolStripMenuItem, "CopyWindowToolStripMenuItem")
        Me.CopyWindowToolStripMenuItem.Name = "CopyWindowToolStripMenuItem"
        '
        'CopyAllToolStripMenuItem
        '
        Me.CopyAllToolStripMenuItem.Name = "CopyAllToolStripMenuItem"
        resources.ApplyResources(Me.CopyAllToolStripMenuItem, "CopyAllToolStripMenuItem")
        '
        'ViewMenu
        '
        Me.ViewMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarToolStripMenuItem, Me.StatusBarToolStripMenuItem, Me.ToolStripSeparator6, Me.ResultsToolStripMenuItem, Me.FundamentalResultsToolStripMenuItem, Me.HarmonicTableToolStripMenuItem, Me.HarmonicBarchartToolStripMenuItem, Me.TrendToolStripMenuItem})
        Me.ViewMenu.Name = "ViewMenu"
        resources.ApplyResources(Me.ViewMenu, "ViewMenu")
        '
        'ToolBarToolStripMenuItem
        '
        Me.ToolBarToolStripMenuItem.Checked = True
        Me.ToolBarToolStripMenuItem.CheckOnClick = True
        Me.ToolBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolBarToolStripMenuItem.Name = "ToolBarToolStripMenuItem"
        resources.ApplyResources(Me.ToolBarToolStripMenuItem, "ToolBarToolStripMenuItem")
        '
        'StatusBarToolStripMenuItem
        '
        Me.StatusBarToolStripMenuItem.Checked = True
        Me.StatusBarToolStripMenuItem.CheckOnClick = True
        Me.StatusBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.StatusBarToolStripMenuItem.Name = "StatusBarToolStripMenuItem"
        resources.ApplyResources(Me.StatusBarToolStripMenuItem, "StatusBarToolStripMenuItem")
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
        '
        'ResultsToolStripMenuItem
        '
        Me.ResultsToolStripMenuItem.CheckOnClick = True
        Me.ResultsToolStripMenuItem.Image = My.Resources.Resources.viewtable
        Me.ResultsToolStripMenuItem.Name = "ResultsToolStripMenuItem"
        resources.ApplyResources(Me.ResultsToolStripMenuItem, "ResultsToolStripMenuItem")
        '
        'FundamentalResultsToolStripMenuItem
        '
        Me.FundamentalResultsToolStripMenuItem.CheckOnClick = True
        resources.ApplyResources(Me.FundamentalResultsToolStripMenuItem, "FundamentalResultsToolStripMenuItem")
        Me.FundamentalResultsToolStripMenuItem.Name = "FundamentalResultsToolStripMenuItem"
        '
        'HarmonicTableToolStripMenuItem
        '
        Me.HarmonicTableToolStripMenuItem.CheckOnClick = True
        Me.HarmonicTableToolStripMenuItem.Image = My.Resources.Resources.TABLE
        Me.HarmonicTableToolStripMenuItem.Name = "HarmonicTableToolStripMenuItem"
        resources.ApplyResources(Me.HarmonicTableToolStripMenuItem, "HarmonicTableToolStripMenuItem")
        '
        'HarmonicBarchartToolStripMenuItem
        '
        Me.HarmonicBarchartToolStripMenuItem.CheckOnClick = True
        Me.HarmonicBarchartToolStripMenuItem.Image = My.Resources.Resources.histogram2
        Me.HarmonicBarchartToolStripMenuItem.Name = "HarmonicBarchartToolStripMenuItem"
        resources.ApplyResources(Me.HarmonicBarchartToolStripMenuItem, "HarmonicBarchartToolStripMenuItem")
        '
        'TrendToolStripMenuItem
        '
        Me.TrendToolStripMenuItem.CheckOnClick = True
        Me.TrendToolStripMenuItem.Image = My.Resources.Resources.analog
        Me.TrendToolStripMenuItem.Name = "TrendToolStripMenuItem"
        resources.ApplyResources(Me.TrendToolStripMenuItem, "TrendToolStripMenuItem")
        '
        'ToolsMenu
        '
        Me.ToolsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RunToolStripMenuItem, Me.IntegratorToolStripMenuItem, Me.StartDatalogToolStripMenuItem, Me.ResetToolStripMenuItem})
        Me.ToolsMenu.Name = "ToolsMenu"
        resources.ApplyResources(Me.ToolsMenu, "ToolsMenu")
        '
        'RunToolStripMenuItem
        '
        Me.RunToolStripMenuItem.Image = My.Resources.Resources.PlayHS
        Me.RunToolStripMenuItem.Name = "RunToolStripMenuItem"
        resources.ApplyResources(Me.RunToolStripMenuItem, "RunToolStripMenuItem")
        '
        'IntegratorToolStripMenuItem
        '
        Me.IntegratorToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StartIntegratorToolStripMenuItem, Me.ResetIntegratorToolStripMenuItem})
        resources.ApplyResources(Me.IntegratorToolStripMenuItem, "IntegratorToolStripMenuItem")
        Me.IntegratorToolStripMenuItem.Name = "IntegratorToolStripMenuItem"
        '
        'StartIntegratorToolStripMenuItem
        '
        Me.StartIntegratorToolStripMenuItem.Image = My.Resources.myResource.startInt
        Me.StartIntegratorToolStripMenuItem.Name = "StartIntegratorToolStripMenuItem"
        resources.ApplyResources(Me.StartIntegratorToolStripMenuItem, "StartIntegratorToolStripMenuItem")
        '
        'ResetIntegratorToolStripMenuItem
        '
        Me.ResetIntegratorToolStripMenuItem.Image = My.Resources.myResource.resetInt
        Me.ResetIntegratorToolStripMenuItem.Name = "ResetIntegratorToolStripMenuItem"
        resources.ApplyResources(Me.ResetIntegratorToolStripMenuItem, "ResetIntegratorToolStripMenuItem")
        '
        'StartDatalogToolStripMenuItem
        '
        resources.ApplyResources(Me.StartDatalogToolStripMenuItem, "StartDatalogToolStripMenuItem")
        Me.StartDatalogToolStripMenuItem.Image = My.Resources.Resources.RecordHS
        Me.StartDatalogToolStripMenuItem.Name = "StartDatalogToolStripMenuItem"
        '
        'ResetToolStripMenuItem
        '
        Me.ResetToolStripMenuItem.Image = My.Resources.Resources.CascadeWindowsHS
        Me.ResetToolStripMenuItem.Name = "ResetToolStripMenuItem"
        Me.ResetToolStripMenuItem.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        resources.ApplyResources(Me.ResetToolStripMenuItem, "ResetToolStripMenuItem")
        '
        'SetupToolStripMenuItem
        '
        Me.SetupToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CommunicationWizardToolStripMenuItem, Me.InputWizardToolStripMenuItem, Me.ParameterWizardToolStripMenuItem, Me.TrendParameterWizardToolStripMenuItem, Me.DatalogToolStripMenuItem, Me.LanguageToolStripMenuItem})
        Me.SetupToolStripMenuItem.Name = "SetupToolStripMenuItem"
        resources.ApplyResources(Me.SetupToolStripMenuItem, "SetupToolStripMenuItem")
        '
        'CommunicationWizardToolStripMenuItem
        '
        Me.CommunicationWizardToolStripMenuItem.Image = My.Resources.Resources.connection
        Me.CommunicationWizardToolStripMenuItem.Name = "CommunicationWizardToolStripMenuItem"
        resources.ApplyResources(Me.CommunicationWizardToolStripMenuItem, "CommunicationWizardToolStripMenuItem")
        '
        'InputWizardToolStripMenuItem
        '
        Me.InputWizardToolStripMenuItem.Image = My.Resources.Resources.List_BulletsHS
        Me.InputWizardToolStripMenuItem.Name = "InputWizardToolStripMenuItem"
        resources.ApplyResources(Me.InputWizardToolStripMenuItem, "InputWizardToolStripMenuItem")
        '
        'ParameterWizardToolStripMenuItem
        '
        Me.ParameterWizardToolStripMenuItem.Image = My.Resources.Resources.LegendHS
        Me.ParameterWizardToolStripMenuItem.Name = "ParameterWizardToolStripMenuItem"
        resources.ApplyResources(Me.ParameterWizardToolStripMenuItem, "ParameterWizardToolStripMenuItem")
        '
        'TrendParameterWizardToolStripMenuItem
        '
        Me.TrendParameterWizardToolStripMenuItem.Name = "TrendParameterWizardToolStripMenuItem"
        resources.ApplyResources(Me.TrendParameterWizardToolStripMenuItem, "TrendParameterWizardToolStripMenuItem")
        '
        'DatalogToolStripMenuItem
        '
        Me.DatalogToolStripMenuItem.Image = My.Resources.Resources.FillDownHS
        Me.DatalogToolStripMenuItem.Name = "DatalogToolStripMenuItem"
        resources.ApplyResources(Me.DatalogToolStripMenuItem, "DatalogToolStripMenuItem")
        '
        'LanguageToolStripMenuItem
        '
        Me.LanguageToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnglishToolStripMenuItem, Me.ChineseSimplifiedToolStripMenuItem})
        Me.LanguageToolStripMenuItem.Name = "LanguageToolStripMenuItem"
        resources.ApplyResources(Me.LanguageToolStripMenuItem, "LanguageToolStripMenuItem")
        '
        'EnglishToolStripMenuItem
        '
        Me.EnglishToolStripMenuItem.CheckOnClick = True
        Me.EnglishToolStripMenuItem.Name = "EnglishToolStripMenuItem"
        resources.ApplyResources(Me.EnglishToolStripMenuItem, "EnglishToolStripMenuItem")
        '
        'ChineseSimplifiedToolStripMenuItem
        '
        Me.ChineseSimplifiedToolStripMenuItem.CheckOnClick = True
        Me.ChineseSimplifiedToolStripMenuItem.Name = "ChineseSimplifiedToolStripMenuItem"
        resources.ApplyResources(Me.ChineseSimplifiedToolStripMenuItem, "ChineseSimplifiedToolStripMenuItem")
        '
        'HelpMenu
        '
        Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContentsToolStripMenuItem, Me.IndexToolStripMenuItem, Me.SearchToolStripMenuItem, Me.ToolStripSeparator8, Me.RegistrationToolStripMenuItem, Me.ToolStripSeparator7, Me.AboutToolStripMenuItem})
        Me.HelpMenu.Name = "HelpMenu"
        resources.ApplyResources(Me.HelpMenu, "HelpMenu")
        '
        'ContentsToolStripMenuItem
        '
        Me.ContentsToolStripMenuItem.Name = "ContentsToolStripMenuItem"
        resources.ApplyResources(Me.ContentsToolStripMenuItem, "ContentsToolStripMenuItem")
        '
        'IndexToolStripMenuItem
        '
        resources.ApplyResources(Me.IndexToolStripMenuItem, "IndexToolStripMenuItem")
        Me.IndexToolStripMenuItem.Name = "IndexToolStripMenuItem"
        '
        'SearchToolStripMenuItem
        '
        resources.ApplyResources(Me.SearchToolStripMenuItem, "SearchToolStripMenuItem")
        Me.SearchToolStripMenuItem.Name = "SearchToolStripMenuItem"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        resources.ApplyResources(Me.ToolStripSeparator8, "ToolStripSeparator8")
        '
        'RegistrationToolStripMenuItem
        '
        Me.RegistrationToolStripMenuItem.Name = "RegistrationToolStripMenuItem"
        resources.ApplyResources(Me.RegistrationToolStripMenuItem, "RegistrationToolStripMenuItem")
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        resources.ApplyResources(Me.ToolStripSeparator7, "ToolStripSeparator7")
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        resources.ApplyResources(Me.AboutToolStripMenuItem, "AboutToolStripMenuItem")
        '
        'OpenToolStripButton
        '
        Me.OpenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.OpenToolStripButton, "OpenToolStripButton")
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.SaveToolStripButton, "SaveToolStripButton")
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        '
        'ToolStripSeparator_Print
        '
        Me.ToolStripSeparator_Print.Name = "ToolStripSeparator_Print"
        resources.ApplyResources(Me.ToolStripSeparator_Print, "ToolStripSeparator_Print")
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.PrintToolStripButton, "PrintToolStripButton")
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        '
        'ToolStripSeparator_Copy
        '
        Me.ToolStripSeparator_Copy.Name = "ToolStripSeparator_Copy"
        resources.ApplyResources(Me.ToolStripSeparator_Copy, "ToolStripSeparator_Copy")
        '
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.HelpToolStripButton, "HelpToolStripButton")
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel_ConnectState, Me.progressBarStrip, Me.NoParameterStrip})
        resources.ApplyResources(Me.StatusStrip, "StatusStrip")
        Me.StatusStrip.Name = "StatusStrip"
        Me.myHelpProviderCHM.SetShowHelp(Me.StatusStrip, CType(resources.GetObject("StatusStrip.ShowHelp"), Boolean))
        '
        'ToolStripStatusLabel_ConnectState
        '
        Me.ToolStripStatusLabel_ConnectState.Image = My.Resources.Resources.info1
        resources.ApplyResources(Me.ToolStripStatusLabel_ConnectState, "ToolStripStatusLabel_ConnectState")
        Me.ToolStripStatusLabel_ConnectState.Name = "ToolStripStatusLabel_ConnectState"
        '
        'progressBarStrip
        '
        Me.progressBarStrip.Name = "progressBarStrip"
        resources.ApplyResources(Me.progressBarStrip, "progressBarStrip")
        Me.progressBarStrip.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        '
        'NoParameterStrip
        '
        Me.NoParameterStrip.Image = My.Resources.Resources.warning2
        Me.NoParameterStrip.Name = "NoParameterStrip"
        resources.ApplyResources(Me.NoParameterStrip, "NoParameterStrip")
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton_CommunicationWizard, Me.ToolStripButton_InputWizard, Me.ToolStripButton_ParameterWizard, Me.ToolStripSeparator_ViewResults, Me.ResultsToolStripButton, Me.FundamentalResultsToolStripButton, Me.HarmonicsTableToolStripButton, Me.HarmonicBarchartToolStripButton, Me.TrendToolStripButton, Me.ToolStripSeparator_Run, Me.ToolStripButton_Run, Me.ToolStripButton_Stop, Me.ToolStripButton_StartDatalog, Me.ToolStripSeparator_Integrator, Me.ToolStripButton_IntegratorStart, Me.ToolStripButton_IntegratorReset, Me.ToolStripSeparator_File, Me.OpenToolStripButton, Me.SaveToolStripButton, Me.ToolStripSeparator_Print, Me.PrintToolStripButton, Me.ToolStripSeparator_Copy, Me.CopyToolStripButton1, Me.toolStripSeparator_Help, Me.HelpToolStripButton})
        resources.ApplyResources(Me.ToolStrip, "ToolStrip")
        Me.ToolStrip.Name = "ToolStrip"
        Me.myHelpProviderCHM.SetShowHelp(Me.ToolStrip, CType(resources.GetObject("ToolStrip.ShowHelp"), Boolean))
        '
        'ToolStripButton_CommunicationWizard
        '
        Me.ToolStripButton_CommunicationWizard.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_CommunicationWizard.Image = My.Resources.Resources.connection
        resources.ApplyResources(Me.ToolStripButton_CommunicationWizard, "ToolStripButton_CommunicationWizard")
        Me.ToolStripButton_CommunicationWizard.Name = "ToolStripButton_CommunicationWizard"
        '
        'ToolStripButton_InputWizard
        '
        Me.ToolStripButton_InputWizard.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_InputWizard.Image = My.Resources.Resources.List_BulletsHS
        resources.ApplyResources(Me.ToolStripButton_InputWizard, "ToolStripButton_InputWizard")
        Me.ToolStripButton_InputWizard.Name = "ToolStripButton_InputWizard"
        '
        'ToolStripButton_ParameterWizard
        '
        Me.ToolStripButton_ParameterWizard.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_ParameterWizard.Image = My.Resources.Resources.LegendHS
        resources.ApplyResources(Me.ToolStripButton_ParameterWizard, "ToolStripButton_ParameterWizard")
        Me.ToolStripButton_ParameterWizard.Name = "ToolStripButton_ParameterWizard"
        '
        'ToolStripSeparator_ViewResults
        '
        Me.ToolStripSeparator_ViewResults.Name = "ToolStripSeparator_ViewResults"
        resources.ApplyResources(Me.ToolStripSeparator_ViewResults, "ToolStripSeparator_ViewResults")
        '
        'ResultsToolStripButton
        '
        Me.ResultsToolStripButton.CheckOnClick = True
        Me.ResultsToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ResultsToolStripButton.Image = My.Resources.Resources.viewtable
        resources.ApplyResources(Me.ResultsToolStripButton, "ResultsToolStripButton")
        Me.ResultsToolStripButton.Name = "ResultsToolStripButton"
        '
        'FundamentalResultsToolStripButton
        '
        Me.FundamentalResultsToolStripButton.CheckOnClick = True
        Me.FundamentalResultsToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FundamentalResultsToolStripButton.Image = My.Resources.Resources.viewfundamentaltable
        resources.ApplyResources(Me.FundamentalResultsToolStripButton, "FundamentalResultsToolStripButton")
        Me.FundamentalResultsToolStripButton.Name = "FundamentalResultsToolStripButton"
        '
        'HarmonicsTableToolStripButton
        '
        Me.HarmonicsTableToolStripButton.CheckOnClick = True
        Me.HarmonicsTableToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HarmonicsTableToolStripButton.Image = My.Resources.Resources.TABLE
        resources.ApplyResources(Me.HarmonicsTableToolStripButton, "HarmonicsTableToolStripButton")
        Me.HarmonicsTableToolStripButton.Name = "HarmonicsTableToolStripButton"
        '
        'HarmonicBarchartToolStripButton
        '
        Me.HarmonicBarchartToolStripButton.CheckOnClick = True
        Me.HarmonicBarchartToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HarmonicBarchartToolStripButton.Image = My.Resources.Resources.histogram2
        resources.ApplyResources(Me.HarmonicBarchartToolStripButton, "HarmonicBarchartToolStripButton")
        Me.HarmonicBarchartToolStripButton.Name = "HarmonicBarchartToolStripButton"
        '
        'TrendToolStripButton
        '
        Me.TrendToolStripButton.CheckOnClick = True
        Me.TrendToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TrendToolStripButton.Image = My.Resources.Resources.analog
        resources.ApplyResources(Me.TrendToolStripButton, "TrendToolStripButton")
        Me.TrendToolStripButton.Name = "TrendToolStripButton"
        '
        'ToolStripSeparator_Run
        '
        Me.ToolStripSeparator_Run.Name = "ToolStripSeparator_Run"
        resources.ApplyResources(Me.ToolStripSeparator_Run, "ToolStripSeparator_Run")
        '
        'ToolStripButton_Run
        '
        Me.ToolStripButton_Run.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_Run.Image = My.Resources.Resources.PlayHS
        resources.ApplyResources(Me.ToolStripButton_Run, "ToolStripButton_Run")
        Me.ToolStripButton_Run.Name = "ToolStripButton_Run"
        '
        'ToolStripButton_Stop
        '
        Me.ToolStripButton_Stop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton_Stop, "ToolStripButton_Stop")
        Me.ToolStripButton_Stop.Image = My.Resources.Resources.StopHS
        Me.ToolStripButton_Stop.Name = "ToolStripButton_Stop"
        '
        'ToolStripButton_StartDatalog
        '
        Me.ToolStripButton_StartDatalog.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton_StartDatalog, "ToolStripButton_StartDatalog")
        Me.ToolStripButton_StartDatalog.Image = My.Resources.Resources.RecordHS
        Me.ToolStripButton_StartDatalog.Name = "ToolStripButton_StartDatalog"
        '
        'ToolStripSeparator_Integrator
        '
        Me.ToolStripSeparator_Integrator.Name = "ToolStripSeparator_Integrator"
        resources.ApplyResources(Me.ToolStripSeparator_Integrator, "ToolStripSeparator_Integrator")
        '
        'ToolStripButton_IntegratorStart
        '
        Me.ToolStripButton_IntegratorStart.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton_IntegratorStart, "ToolStripButton_IntegratorStart")
        Me.ToolStripButton_IntegratorStart.Name = "ToolStripButton_IntegratorStart"
        '
        'ToolStripButton_IntegratorReset
        '
        Me.ToolStripButton_IntegratorReset.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_IntegratorReset.Image = My.Resources.myResource.resetInt
        resources.ApplyResources(Me.ToolStripButton_IntegratorReset, "ToolStripButton_IntegratorReset")
        Me.ToolStripButton_IntegratorReset.Name = "ToolStripButton_IntegratorReset"
        '
        'ToolStripSeparator_File
        '
        Me.ToolStripSeparator_File.Name = "ToolStripSeparator_File"
        resources.ApplyResources(Me.ToolStripSeparator_File, "ToolStripSeparator_File")
        '
        'CopyToolStripButton1
        '
        Me.CopyToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.CopyToolStripButton1, "CopyToolStripButton1")
        Me.CopyToolStripButton1.Name = "CopyToolStripButton1"
        '
        'toolStripSeparator_Help
        '
        Me.toolStripSeparator_Help.Name = "toolStripSeparator_Help"
        resources.ApplyResources(Me.toolStripSeparator_Help, "toolStripSeparator_Help")
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu, Me.EditMenu, Me.ViewMenu, Me.ToolsMenu, Me.SetupToolStripMenuItem, Me.WindowsMenu, Me.HelpMenu})
        resources.ApplyResources(Me.MenuStrip, "MenuStrip")
        Me.MenuStrip.MdiWindowListItem = Me.WindowsMenu
        Me.MenuStrip.Name = "MenuStrip"
        Me.myHelpProviderCHM.SetShowHelp(Me.MenuStrip, CType(resources.GetObject("MenuStrip.ShowHelp"), Boolean))
        '
        'myTimer
        '
        Me.myTimer.Interval = 500
        '
        'myHelpProviderCHM
        '
        resources.ApplyResources(Me.myHelpProviderCHM, "myHelpProviderCHM")
        '
        'NewToolStripButton1
        '
        Me.NewToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.NewToolStripButton1, "NewToolStripButton1")
        Me.NewToolStripButton1.Name = "NewToolStripButton1"
        '
        'OpenToolStripButton1
        '
        Me.OpenToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.OpenToolStripButton1, "OpenToolStripButton1")
        Me.OpenToolStripButton1.Name = "OpenToolStripButton1"
        '
        'SaveToolStripButton1
        '
        Me.SaveToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.SaveToolStripButton1, "SaveToolStripButton1")
        Me.SaveToolStripButton1.Name = "SaveToolStripButton1"
        '
        'PrintToolStripButton1
        '
        Me.PrintToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.PrintToolStripButton1, "PrintToolStripButton1")
        Me.PrintToolStripButton1.Name = "PrintToolStripButton1"
        '
        'toolStripSeparator14
        '
        Me.toolStripSeparator14.Name = "toolStripSeparator14"
        resources.ApplyResources(Me.toolStripSeparator14, "toolStripSeparator14")
        '
        'CutToolStripButton
        '
        Me.CutToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.CutToolStripButton, "CutToolStripButton")
        Me.CutToolStripButton.Name = "CutToolStripButton"
        '
        'CopyToolStripButton
        '
        Me.CopyToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.CopyToolStripButton, "CopyToolStripButton")
        Me.CopyToolStripButton.Name = "CopyToolStripButton"
        '
        'PasteToolStripButton
        '
        Me.PasteToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.PasteToolStripButton, "PasteToolStripButton")
        Me.PasteToolStripButton.Name = "PasteToolStripButton"
        '
        'toolStripSeparator15
        '
        Me.toolStripSeparator15.Name = "toolStripSeparator15"
        resources.ApplyResources(Me.toolStripSeparator15, "toolStripSeparator15")
        '
        'HelpToolStripButton1
        '
        Me.HelpToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.HelpToolStripButton1, "HelpToolStripButton1")
        Me.HelpToolStripButton1.Name = "HelpToolStripButton1"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoToolStripMenuItem1, Me.RedoToolStripMenuItem1, Me.toolStripSeparator11, Me.CutToolStripMenuItem1, Me.CopyToolStripMenuItem1, Me.PasteToolStripMenuItem1, Me.toolStripSeparator12, Me.SelectAllToolStripMenuItem1})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        resources.ApplyResources(Me.EditToolStripMenuItem, "EditToolStripMenuItem")
        '
        'UndoToolStripMenuItem1
        '
        Me.UndoToolStripMenuItem1.Name = "UndoToolStripMenuItem1"
        resources.ApplyResources(Me.UndoToolStripMenuItem1, "UndoToolStripMenuItem1")
        '
        'RedoToolStripMenuItem1
        '
        Me.RedoToolStripMenuItem1.Name = "RedoToolStripMenuItem1"
        resources.ApplyResources(Me.RedoToolStripMenuItem1, "RedoToolStripMenuItem1")
        '
        'toolStripSeparator11
        '
        Me.toolStripSeparator11.Name = "toolStripSeparator11"
        resources.ApplyResources(Me.toolStripSeparator11, "toolStripSeparator11")
        '
        'CutToolStripMenuItem1
        '
        resources.ApplyResources(Me.CutToolStripMenuItem1, "CutToolStripMenuItem1")
        Me.CutToolStripMenuItem1.Name = "CutToolStripMenuItem1"
        '
        'CopyToolStripMenuItem1
        '
        resources.ApplyResources(Me.CopyToolStripMenuItem1, "CopyToolStripMenuItem1")
        Me.CopyToolStripMenuItem1.Name = "CopyToolStripMenuItem1"
        '
        'PasteToolStripMenuItem1
        '
        resources.ApplyResources(Me.PasteToolStripMenuItem1, "PasteToolStripMenuItem1")
        Me.PasteToolStripMenuItem1.Name = "PasteToolStripMenuItem1"
        '
        'toolStripSeparator12
        '
        Me.toolStripSeparator12.Name = "toolStripSeparator12"
        resources.ApplyResources(Me.toolStripSeparator12, "toolStripSeparator12")
        '
        'SelectAllToolStripMenuItem1
        '
        Me.SelectAllToolStripMenuItem1.Name = "SelectAllToolStripMenuItem1"
        resources.ApplyResources(Me.SelectAllToolStripMenuItem1, "SelectAllToolStripMenuItem1")
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CustomizeToolStripMenuItem, Me.OptionsToolStripMenuItem1})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        resources.ApplyResources(Me.ToolsToolStripMenuItem, "ToolsToolStripMenuItem")
        '
        'CustomizeToolStripMenuItem
        '
        Me.CustomizeToolStripMenuItem.Name = "CustomizeToolStripMenuItem"
        resources.ApplyResources(Me.CustomizeToolStripMenuItem, "CustomizeToolStripMenuItem")
        '
        'OptionsToolStripMenuItem1
        '
        Me.OptionsToolStripMenuItem1.Name = "OptionsToolStripMenuItem1"
        resources.ApplyResources(Me.OptionsToolStripMenuItem1, "OptionsToolStripMenuItem1")
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContentsToolStripMenuItem1, Me.IndexToolStripMenuItem1, Me.SearchToolStripMenuItem1, Me.toolStripSeparator13, Me.AboutToolStripMenuItem1})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        resources.ApplyResources(Me.HelpToolStripMenuItem, "HelpToolStripMenuItem")
        '
        'ContentsToolStripMenuItem1
        '
        Me.ContentsToolStripMenuItem1.Name = "ContentsToolStripMenuItem1"
        resources.ApplyResources(Me.ContentsToolStripMenuItem1, "ContentsToolStripMenuItem1")
        '
        'IndexToolStripMenuItem1
        '
        Me.IndexToolStripMenuItem1.Name = "IndexToolStripMenuItem1"
        resources.ApplyResources(Me.IndexToolStripMenuItem1, "IndexToolStripMenuItem1")
        '
        'SearchToolStripMenuItem1
        '
        Me.SearchToolStripMenuItem1.Name = "SearchToolStripMenuItem1"
        resources.ApplyResources(Me.SearchToolStripMenuItem1, "SearchToolStripMenuItem1")
        '
        'toolStripSeparator13
        '
        Me.toolStripSeparator13.Name = "toolStripSeparator13"
        resources.ApplyResources(Me.toolStripSeparator13, "toolStripSeparator13")
        '
        'AboutToolStripMenuItem1
        '
        Me.AboutToolStripMenuItem1.Name = "AboutToolStripMenuItem1"
        resources.ApplyResources(Me.AboutToolStripMenuItem1, "AboutToolStripMenuItem1")
        '
        'FileToolStripMenuItem1
        '
        Me.FileToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem2, Me.OpenToolStripMenuItem1, Me.toolStripSeparator, Me.SaveToolStripMenuItem1, Me.SaveAsToolStripMenuItem1, Me.toolStripSeparator9, Me.PrintToolStripMenuItem1, Me.PrintPreviewToolStripMenuItem1, Me.toolStripSeparator10, Me.ExitToolStripMenuItem1})
        Me.FileToolStripMenuItem1.Name = "FileToolStripMenuItem1"
        resources.ApplyResources(Me.FileToolStripMenuItem1, "FileToolStripMenuItem1")
        '
        'NewToolStripMenuItem2
        '
        resources.ApplyResources(Me.NewToolStripMenuItem2, "NewToolStripMenuItem2")
        Me.NewToolStripMenuItem2.Name = "NewToolStripMenuItem2"
        '
        'OpenToolStripMenuItem1
        '
        resources.ApplyResources(Me.OpenToolStripMenuItem1, "OpenToolStripMenuItem1")
        Me.OpenToolStripMenuItem1.Name = "OpenToolStripMenuItem1"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        resources.ApplyResources(Me.toolStripSeparator, "toolStripSeparator")
        '
        'SaveToolStripMenuItem1
        '
        resources.ApplyResources(Me.SaveToolStripMenuItem1, "SaveToolStripMenuItem1")
        Me.SaveToolStripMenuItem1.Name = "SaveToolStripMenuItem1"
        '
        'SaveAsToolStripMenuItem1
        '
        Me.SaveAsToolStripMenuItem1.Name = "SaveAsToolStripMenuItem1"
        resources.ApplyResources(Me.SaveAsToolStripMenuItem1, "SaveAsToolStripMenuItem1")
        '
        'toolStripSeparator9
        '
        Me.toolStripSeparator9.Name = "toolStripSeparator9"
        resources.ApplyResources(Me.toolStripSeparator9, "toolStripSeparator9")
        '
        'PrintToolStripMenuItem1
        '
        resources.ApplyResources(Me.PrintToolStripMenuItem1, "PrintToolStripMenuItem1")
        Me.PrintToolStripMenuItem1.Name = "PrintToolStripMenuItem1"
        '
        'PrintPreviewToolStripMenuItem1
        '
        resources.ApplyResources(Me.PrintPreviewToolStripMenuItem1, "PrintPreviewToolStripMenuItem1")
        Me.PrintPreviewToolStripMenuItem1.Name = "PrintPreviewToolStripMenuItem1"
        '
        'toolStripSeparator10
        '
        Me.toolStripSeparator10.Name = "toolStripSeparator10"
        resources.ApplyResources(Me.toolStripSeparator10, "toolStripSeparator10")
        '
        'ExitToolStripMenuItem1
        '
        Me.ExitToolStripMenuItem1.Name = "ExitToolStripMenuItem1"
        resources.ApplyResources(Me.ExitToolStripMenuItem1, "ExitToolStripMenuItem1")
        '
        'NewToolStripMenuItem1
        '
        Me.NewToolStripMenuItem1.Name = "NewToolStripMenuItem1"
        resources.ApplyResources(Me.NewToolStripMenuItem1, "NewToolStripMenuItem1")
        '
        'myPrintDialog
        '
        Me.myPrintDialog.UseEXDialog = True
        '
        'myDatalogTimer
        '
        Me.myDatalogTimer.Interval = 5000
        '
        'myPrintPreviewDialog
        '
        resources.ApplyResources(Me.myPrintPreviewDialog, "myPrintPreviewDialog")
        Me.myPrintPreviewDialog.Name = "myPrintPreviewDialog"
        '
        'MainForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.StatusStrip)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "MainForm"
        Me.myHelpProviderCHM.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
