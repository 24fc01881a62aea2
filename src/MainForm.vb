' Declares the controls and shared state of a main window that holds a VISA serial session, a
' Windows Forms timer with a stream writer and file-path fields for data logging, and print
' objects with a bitmap field. Menu, toolbar, print, timer and wizard fields are declared
' WithEvents, so handlers in any part of this partial class can attach to them with Handles
' clauses. Public fields give the serial, scaling and datalog settings starting values that other
' classes in the program can read or replace. The writer, the date string and the bitmap stay
' private to this class.
Imports NationalInstruments.VisaNS
Imports System.IO
Imports System.Drawing.Printing



<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'Form 覆写 Dispose 以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call. components stays Nothing when the
        ' designer adds no container-owned components, so the check keeps the call from failing on
        ' Nothing.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This runs on both the explicit and the finalizer path, so the base form can always
        ' release its window handle.
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these are WithEvents, assigning a new instance to one detaches Handles-clause
    ''' handlers from the old object and attaches them to the new one without extra code.
    ''' </summary>
    Friend WithEvents ChineseSimplifiedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents myHelpProviderCHM As System.Windows.Forms.HelpProvider
    Friend WithEvents NewToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintPreviewToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RedoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CutToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SelectAllToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CustomizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContentsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IndexToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SearchToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CutToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CopyToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PasteToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator_Help As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Dialogs act on whatever PrintDocument or settings they are given when shown; declaring them
    ''' here only keeps one instance per form.
    ''' </summary>
    Friend WithEvents myPrintDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents CopyWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can touch controls and
    ''' the writer below without locking, but a slow handler blocks the window.
    ''' </summary>
    Friend WithEvents myDatalogTimer As System.Windows.Forms.Timer
    Friend WithEvents ResetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RegistrationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents StartIntegratorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResetIntegratorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrendParameterWizardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator_Run As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator_File As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator_ViewResults As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' PrintPage is raised once per page until HasMorePages is left False, and the preview dialog
    ''' raises the same events to draw on screen.
    ''' </summary>
    Friend WithEvents myPrintDocument As System.Drawing.Printing.PrintDocument
    Friend WithEvents myPageSetupDialog As System.Windows.Forms.PageSetupDialog
    Friend WithEvents myPrintPreviewDialog As System.Windows.Forms.PrintPreviewDialog


    ''' <summary>
    ''' Stays Nothing until a session is opened, so any use before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Public mySerialSession As SerialSession
    ''' <summary>
    ''' Baud rate and data bits are held as text, so each use as a number needs a conversion, and a
    ''' non-numeric value fails at that point.
    ''' </summary>
    Public BaudRate As String = "9600"
    Public DataBits As String = "8"
    Public FlowControl As NationalInstruments.VisaNS.FlowControlTypes = FlowControlTypes.None
    Public ParityBit As NationalInstruments.VisaNS.Parity = Parity.None
    Public StopBits As NationalInstruments.VisaNS.StopBitType = StopBitType.One
    Public BallastModeFrequency As Integer = 50
    Public StandbyModeTimeWindow As Integer = 10
    Public FrequencySource As Frequency_Source
    ''' <summary>
    ''' Both scalings start at 1, so multiplying a reading by them leaves it unchanged until another
    ''' value is set, for example 2.5 V times 1 stays 2.5 V.
    ''' </summary>
    Public VoltageScaling As Double = 1
    Public CurrentScaling As Double = 1
    Public CurrentInput As ShuntMode
    Private WithEvents myform_CommunicationWizard As form_CommunicationWizard
    Private WithEvents myform_InputWizard As form_InputWizard
    Private WithEvents myform_ParameterWizard As form_ParameterWizard
    Private WithEvents myform_DataLogSetup As form_DataLogSetup
    ''' <summary>
    ''' Without WithEvents, Handles clauses cannot attach to this form's events, so any event
    ''' subscription needs AddHandler.
    ''' </summary>
    Private myform_Registration As form_Registration
    ''' <summary>
    ''' Starts as Nothing and keeps that value until code assigns a form to it.
    ''' </summary>
    Public ChildFormActivated As Form
    Public DatalogTimeSlice As Integer = 5
    ''' <summary>
    ''' This is evaluated once when the form is constructed. The trailing separator lets a file name
    ''' be appended directly, so a Documents path plus "\" plus "log.txt" gives
    ''' "...\Documents\log.txt".
    ''' </summary>
    Public DatalogFileLocation As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & IO.Path.DirectorySeparatorChar
    Public DatalogFileName As String
    Public DatalogFileFullPath As String
    ''' <summary>
    ''' Inside this class this field hides the Visual Basic Today property, so an unqualified Today
    ''' means this string and not the current date.
    ''' </summary>
    Private Today As String
    ''' <summary>
    ''' The Dispose override above releases only components, so the writer has to be closed on its
    ''' own path to flush buffered text and free the file handle.
    ''' </summary>
    Private sw As StreamWriter


    'Bitmap object for printing form
    ''' <summary>
    ''' Dim at class level makes this field Private. A Bitmap holds unmanaged GDI memory that
    ''' Dispose frees at once, while garbage collection alone may keep it much longer.
    ''' </summary>
    Dim myPrintBitmap As System.Drawing.Bitmap

End Class
