' Keeps the instrument, harmonics, measurement and trend settings in Public Shared fields, so
' there is one copy for the whole program rather than one per form instance, and handles the File,
' Edit, View and Window menu commands. Opening a setup file calls OpenSetup and then rebuilds
' MeasurementIndices from MeasurementItems with ItemsToIndices. Saving calls SaveSetup, and any
' failure is reported as an instrument that has not been set up. Datalog CSV results are opened
' with the program the shell associates with the file. The copy commands put form images on the
' clipboard, the window commands arrange the MDI children, and disposing the form stops myTimer.
Imports NationalInstruments.VisaNS
Imports Microsoft.VisualBasic
Imports System.IO
Imports System.Collections.ObjectModel
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'Instrument Setup
    Public Shared PM1000plusInfo As New InstrumentsInfo()
    ''' <summary>
    ''' The language starts as English until something else assigns it.
    ''' </summary>
    Public Shared ChosenLanguage As Language = Language.English

    ''' <summary>
    ''' The mode starts as NotSet, so code that reads it must allow for no mode having been chosen
    ''' yet.
    ''' </summary>
    Public Shared OperatingMode As Operating_Mode = Operating_Mode.NotSet

    ''' <summary>
    ''' Blanking and auto zero both start enabled.
    ''' </summary>
    Public Shared Blanking As Boolean = True
    Public Shared AutoZero As Boolean = True
    ''' <summary>
    ''' The general harmonics settings start with range 7 and odd and even sequence for both volts
    ''' and amps; the ballast and standby copies below start with the same values.
    ''' </summary>
    Public Shared VltsHarmRange As Integer = 7
    Public Shared AmpsHarmRange As Integer = 7
    Public Shared VltsHarmSequence As Harmonic_Sequence = Harmonic_Sequence.Odd_and_Even
    Public Shared AmpsHarmSequence As Harmonic_Sequence = Harmonic_Sequence.Odd_and_Even
    'Harmonics default configure for Ballast mode
    Public Shared VltsHarmRange_BallastMode As Integer = 7
    Public Shared AmpsHarmRange_BallastMode As Integer = 7
    Public Shared VltsHarmSequence_BallastMode As Harmonic_Sequence = Harmonic_Sequence.Odd_and_Even
    Public Shared AmpsHarmSequence_BallastMode As Harmonic_Sequence = Harmonic_Sequence.Odd_and_Even
    'Harmonics default configure for Standby mode
    Public Shared VltsHarmRange_StandbyMode As Integer = 7
    Public Shared AmpsHarmRange_StandbyMode As Integer = 7
    Public Shared VltsHarmSequence_StandbyMode As Harmonic_Sequence = Harmonic_Sequence.Odd_and_Even
    Public Shared AmpsHarmSequence_StandbyMode As Harmonic_Sequence = Harmonic_Sequence.Odd_and_Even

    'Communications
    Public Shared ConnectStatus As Connect_Status = Connect_Status.NotConnected
    'Measurement setup
    'Query indices for each measurement mode
    Public Shared MeasurementIndices As New Collection
    ''' <summary>
    ''' Measurement items and indices are kept as a pair of collections for each mode. OpenFile
    ''' rebuilds only the general MeasurementIndices from MeasurementItems, and the per-mode pairs
    ''' are left as they are.
    ''' </summary>
    Public Shared MeasurementItems As New Collection
    'Ballast Mode setup
    Public Shared MeasurementIndices_BallastMode As New Collection
    Public Shared MeasurementItems_BallastMode As New Collection
    'Inrush Mode setup
    Public Shared MeasurementIndices_InrushMode As New Collection
    Public Shared MeasurementItems_InrushMode As New Collection
    'Integrator Mode setup
    Public Shared MeasurementIndices_IntegratorMode As New Collection
    Public Shared MeasurementItems_IntegratorMode As New Collection
    'Standby Mode setup
    Public Shared MeasurementIndices_StandbyMode As New Collection
    Public Shared MeasurementItems_StandbyMode As New Collection

    'Trend Measurement setup
    'Query indices for each measurement mode
    Public Shared TrendMeasurementIndices As New Collection
    ''' <summary>
    ''' The trend collections follow the same items and indices pairing as the measurement
    ''' collections above, one pair for each mode.
    ''' </summary>
    Public Shared TrendMeasurementItems As New Collection
    'Ballast Mode Trend setup
    Public Shared TrendMeasurementIndices_BallastMode As New Collection
    Public Shared TrendMeasurementItems_BallastMode As New Collection
    'Inrush Mode Trend setup
    Public Shared TrendMeasurementIndices_InrushMode As New Collection
    Public Shared TrendMeasurementItems_InrushMode As New Collection
    'Integrator Mode Trend setup
    Public Shared TrendMeasurementIndices_IntegratorMode As New Collection
    Public Shared TrendMeasurementItems_IntegratorMode As New Collection
    'Standby Mode Trend setup
    Public Shared TrendMeasurementIndices_StandbyMode As New Collection
    Public Shared TrendMeasurementItems_StandbyMode As New Collection

    ''' <summary>
    ''' The default trend duration is 0 minutes plus 30 seconds, which is 30 seconds in total.
    ''' </summary>
    Public Shared TrendDuration_Minute As Integer = 0
    Public Shared TrendDuration_Second As Integer = 30
    Public Shared myData As New Data
    Public Shared DataCollection As New Collection
    ''' <summary>
    ''' All six new-data flags start False, so nothing counts as available until a flag is set.
    ''' </summary>
    Public Shared NewDataAvailable As Boolean = False
    Public Shared NewHarmDataAvailable As Boolean = False
    Public Shared NewFundDataAvailable As Boolean = False
    Public Shared NewDatalogDataAvailable As Boolean = False
    Public Shared NewHarmGraphicDataAvailable As Boolean = False
    Public Shared NewTrendDataAvailable As Boolean = False
    ''' <summary>
    ''' The run state starts as Stoped, so nothing is running at startup.
    ''' </summary>
    Public Shared RunStatus As Run_Status = Run_Status.Stoped


    'Handle ShowNewForm Event: Add a NewWindow.
    Private Sub ShowNewForm(ByVal sender As Object, ByVal e As EventArgs) Handles NewWindowToolStripMenuItem.Click

        ' Create a new instance of the form and make it a Multiple Document Interface (MDI) child of this form.
        Dim ChildForm As New System.Windows.Forms.Form
        ' Setting MdiParent to this form makes the new window open inside this form's client area
        ' instead of as a top-level window.
        ChildForm.MdiParent = Me

        ' Keep track of how many children this parent form has.

        m_ChildFormNumber += 1
        ' The counter is incremented before it is used, so each new window gets the next number in
        ' its title. Nothing here decrements it, so numbers are not reused after windows close.
        ChildForm.Text = "Window " & m_ChildFormNumber

        ChildForm.Show()

    End Sub
    ' Handles Open Event: Add a Open File
    Private Sub OpenFile(ByVal sender As Object, ByVal e As EventArgs) Handles OpenToolStripMenuItem.Click, OpenToolStripButton.Click
        ' Pending window messages are processed first, so the menu finishes repainting before the
        ' modal dialog opens.
        Application.DoEvents()
        Dim myOpenFileDialog As New OpenFileDialog()
        myOpenFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        myOpenFileDialog.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"

        If myOpenFileDialog.ShowDialog(Me) = DialogResult.OK Then
            Dim SetupFileName As String = myOpenFileDialog.FileName
            Try
                ' The order matters: the indices are derived from the items that OpenSetup has
                ' just loaded. If ItemsToIndices throws after OpenSetup succeeds, the new items
                ' stay loaded while MeasurementIndices keeps its old contents.
                OpenSetup(SetupFileName)
                MeasurementIndices = ItemsToIndices(MeasurementItems)
            Catch Ex As Exception
                ' Any failure from loading or conversion is shown using the exception's own
                ' message.
                MessageBox.Show(Ex.Message)
            End Try

        End If


    End Sub
    ' Handles Save As Event: Save as name of data file to save
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveToolStripMenuItem.Click, SaveToolStripButton.Click
        Application.DoEvents()
        Dim mySaveFileDialog As New SaveFileDialog()
        mySaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        mySaveFileDialog.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        ' The dialog suggests this default name in My Documents, with text files as the first
        ' filter.
        mySaveFileDialog.FileName = "PM1000+Setup.txt"
        If mySaveFileDialog.ShowDialog(Me) = DialogResult.OK Then
            Dim Filename As String = mySaveFileDialog.FileName
            Try
                SaveSetup(Filename)
            Catch Ex As Exception
                ' Every exception from SaveSetup, whatever its cause, gets this same "not set up"
                ' message, and the exception's own text is not shown.
                MessageBox.Show("PM1000+ hasn't been setted up yet." & vbNewLine &
                                "Please run setup wizards from menu [Set-up] or" & vbNewLine &
                                "Open Setup file from menu [File]->[Open Setup].", "Can not save Setup File!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If

    End Sub

    Private Sub OpenDatalogResultsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OpenDatalogResultsToolStripMenuItem.Click
        Application.DoEvents()
        Dim myOpenFileDialog As New OpenFileDialog()
        ' Datalog results are browsed from the form's DatalogFileLocation rather than from My
        ' Documents, with CSV as the first filter.
        myOpenFileDialog.InitialDirectory = Me.DatalogFileLocation
        myOpenFileDialog.Filter = "CSV (MS-DOS) (*.csv)|*.csv|All Files (*.*)|*.*"

        If myOpenFileDialog.ShowDialog(Me) = DialogResult.OK Then
            Try
                OpenDocument(myOpenFileDialog.FileName)
            Catch Ex As Exception
                MessageBox.Show(Ex.Message)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Process.Start with a file path opens the file in the program associated with its extension.
    ''' Any exception is turned into a False result instead of being passed to the caller.
    ''' </summary>
    Public Function OpenDocument(ByVal DocName As String) As Boolean
        Try
            Process.Start(DocName)
            Return True
        Catch
            Return False
        End Try
    End Function


    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExitToolStripMenuItem.Click
        ' Application.Exit closes every open form and ends the message loop.
        Application.Exit()
    End Sub
    Private Sub CutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CopyToolStripButton1.Click, CopyWindowToolStripMenuItem.Click
        'Copy Active Window
        Application.DoEvents()
        ' Nothing is copied when no child form is active.
        If ChildFormActivated IsNot Nothing Then
            My.Computer.Clipboard.SetImage(PrintFormStuff.GetFormImage(ChildFormActivated, True))
        End If

    End Sub
    Private Sub CopyAllToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CopyAllToolStripMenuItem.Click
        Application.DoEvents()
        ' The image is taken of the main form itself, so it includes whatever child windows are
        ' shown inside it.
        My.Computer.Clipboard.SetImage(PrintFormStuff.GetFormImage(Me, True))
    End Sub
    Private Sub PasteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
    Private Sub ToolBarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolBarToolStripMenuItem.Click
        ' The toolbar's visibility follows the menu item's Checked state as it stands when the
        ' click is handled.
        ToolStrip.Visible = ToolBarToolStripMenuItem.Checked
    End Sub
    Private Sub StatusBarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StatusBarToolStripMenuItem.Click
        ' The status bar's visibility follows the Checked state of its menu item in the same way.
        StatusStrip.Visible = StatusBarToolStripMenuItem.Checked
    End Sub
    Private Sub CascadeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CascadeToolStripMenuItem.Click
        ' LayoutMdi rearranges only the MDI children, and the parent's own size stays the same.
        LayoutMdi(MdiLayout.Cascade)
    End Sub
    Private Sub TileVerticalToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TileVerticalToolStripMenuItem.Click
        LayoutMdi(MdiLayout.TileVertical)
    End Sub
    Private Sub TileHorizontalToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TileHorizontalToolStripMenuItem.Click
        LayoutMdi(MdiLayout.TileHorizontal)
    End Sub
    Private Sub ArrangeIconsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ArrangeIconsToolStripMenuItem.Click
        LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub
    Private Sub CloseAllToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseAllToolStripMenuItem.Click
        ' Close all child forms of the parent.
        For Each ChildForm As Form In Me.MdiChildren
            ' MdiChildren returns an array snapshot, so closing each child during the loop does
            ' not disturb the enumeration.
            ChildForm.Close()
        Next
    End Sub
    Private Sub MainForm_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        ' The timer is stopped so it does not keep ticking after the form it works with has been
        ' disposed.
        myTimer.Stop()
    End Sub


End Class
