''' <summary>
''' Plots up to five live measurements as scrolling traces, one picture box each, with a scale and
''' labels for type, value and element. The Start button runs DrawGraph on a background thread.
''' About once a second GetTrendData picks, on the UI thread, the main form's items named in the
''' current mode's trend list; each slot's value is then pushed onto its Shared history, newest
''' first, and PlotTrend1 to PlotTrend5 rebuild the bitmaps. SetTrendHistoryDataValueCollection
''' turns a history into pixel rows and SetTrendScale picks the labels, while only PlotTrend1
''' advances the shared grid phase. Load draws empty grids, and resizing box 1 redraws all five.
''' </summary>
Public Class form_ViewTrend

    Private DataCollection As New Collection

    ''' <summary>
    ''' Left and Right in form_ViewTrend_KeyUp move it by one and keep it between 1 and 50; being
    ''' Shared, its value carries over to the next instance of the form.
    ''' </summary>
    Public Shared Harmonic_Currently_Selected As Integer = 1 '<- used to control the left and right arrow movement
    ''' <summary>
    ''' Items for the current pass, filled by GetTrendData in the order they appear in the main
    ''' form's data collection, not in the order of the trend name list; slot n of the display reads
    ''' item n. It is replaced only when the main form flags new data, so otherwise the same items
    ''' are read again on the next pass.
    ''' </summary>
    Private Shared TrendDataCollection As New Collection
    ''' <summary>
    ''' The Data item DrawGraph last took for each slot, read again by the matching PlotTrend method
    ''' for its labels.
    ''' </summary>
    Private Shared Trend1Data As Data
    Private Shared Trend2Data As Data
    Private Shared Trend3Data As Data
    Private Shared Trend4Data As Data
    Private Shared Trend5Data As Data
    ''' <summary>
    ''' Per-slot sample histories with the newest sample at index 1.
    ''' AddTrendDataToTrendHistoryDataCollection keeps only numeric samples of one Type, restarts
    ''' the list when the Type changes and trims it to 1000 entries; the plotting and scale methods
    ''' read only the newest entries that fit the box width.
    ''' </summary>
    Public Shared Trend1HistoryDataCollection As New Collection
    Public Shared Trend2HistoryDataCollection As New Collection
    Public Shared Trend3HistoryDataCollection As New Collection
    Public Shared Trend4HistoryDataCollection As New Collection
    Public Shared Trend5HistoryDataCollection As New Collection

    ''' <summary>
    ''' Label text chosen by SetTrendScale on the last redraw of each box; Top, Middle and Bottom
    ''' are drawn at the top, centre and bottom of the left margin.
    ''' </summary>
    Private Shared Trend1Scale As TrendScale
    Private Shared trend2scale As TrendScale
    Private Shared Trend3Scale As TrendScale
    Private Shared Trend4Scale As TrendScale
    Private Shared Trend5Scale As TrendScale

    ''' <summary>
    ''' The leading spaces are the same padding SetTrendScale gives its own 1000, 500 and 0 labels.
    ''' </summary>
    Private Shared Trend1ScalingTop As String = "1000"
    Private Shared Trend1ScalingMiddle As String = "  500"
    Private Shared Trend1ScalingBottom As String = "      0"
    Private Shared Trend2ScalingTop As String = "1000"
    Private Shared Trend2ScalingMiddle As String = "  500"
    Private Shared Trend2ScalingBottom As String = "      0"
    Private Shared Trend3ScalingTop As String = "1000"
    Private Shared Trend3ScalingMiddle As String = "  500"
    Private Shared Trend3ScalingBottom As String = "      0"
    Private Shared Trend4ScalingTop As String = "1000"
    Private Shared Trend4ScalingMiddle As String = "  500"
    Private Shared Trend4ScalingBottom As String = "      0"
    Private Shared Trend5ScalingTop As String = "1000"
    Private Shared Trend5ScalingMiddle As String = "  500"
    Private Shared Trend5ScalingBottom As String = "      0"

    ''' <summary>
    ''' Sampling thread running DrawGraph; Nothing means sampling is stopped. btn_Graph_Click uses
    ''' that to choose between start and stop, and DrawGraph's error path sets it back to Nothing on
    ''' the UI thread.
    ''' </summary>
    Private m_GraphThread As Threading.Thread
    ''' <summary>
    ''' Vertical distance in pixels between horizontal grid lines, counted up from the bottom edge.
    ''' </summary>
    Private Const GRID_STEP As Integer = 10
    ''' <summary>
    ''' Horizontal distance in pixels between vertical grid lines, and also the length of the
    ''' DrawVerticalLineInt cycle, so the scrolling grid pattern repeats every 6 samples.
    ''' </summary>
    Private Const GRID_STEP_HORIZONTAL As Integer = 6

    Private Shared Y_MaxCollection As New Collection
    Private Shared Y_Max As Double
    ''' <summary>
    ''' Filled by NewValue with the Value of each current trend item, in TrendDataCollection order.
    ''' </summary>
    Private Shared Y_Collection As New Collection
    ''' <summary>
    ''' Current holds a sample after DrawGraph maps it to 100 minus its magnitude; Previous keeps
    ''' the last mapped value, and a Previous of 0 is taken to mean there is no earlier sample.
    ''' </summary>
    Private Shared Y_Previous_Trend1 As Double
    Private Shared Y_Current_Trend1 As Double
    Private Shared Y_Previous_Trend2 As Double
    Private Shared Y_Current_Trend2 As Double
    Private Shared Y_Previous_Trend3 As Double
    Private Shared Y_Current_Trend3 As Double
    Private Shared Y_Previous_Trend4 As Double
    Private Shared Y_Current_Trend4 As Double
    Private Shared Y_Previous_Trend5 As Double
    Private Shared Y_Current_Trend5 As Double

    ''' <summary>
    ''' Set by PlotTrend1 to True on the step where DrawVerticalLineInt becomes 1 and to False on
    ''' every other step.
    ''' </summary>
    Private Shared DrawVerticalLine As Boolean = False
    ''' <summary>
    ''' Load and the resize handler set it to 1, which puts the first vertical line at the
    ''' right-most column, width - 1, matching the grid they draw.
    ''' </summary>
    Private Shared DrawVerticalLineInt As Integer = 0

    ''' <summary>
    ''' Maps the world rectangle left_x..right_x by top_y..bottom_y onto a gr_width by gr_height
    ''' drawing surface, replacing any earlier transform.
    ''' </summary>
    Private Sub SetScale(ByVal gr As Graphics, ByVal gr_width As Integer, ByVal gr_height As Integer, ByVal left_x As Single, ByVal right_x As Single, ByVal top_y As Single, ByVal bottom_y As Single)
        gr.ResetTransform()
        ' The factors are pixels per world unit. Example: width 200 over left 10 to right 110
        ' gives 2. A bottom_y smaller than top_y makes the y factor negative, which flips the y
        ' axis so larger values draw higher.
        gr.ScaleTransform(gr_width / (right_x - left_x), gr_height / (bottom_y - top_y))
        ' TranslateTransform prepends by default, so the shift is applied before the scale and a
        ' point x becomes (x - left_x) * factor; in the example above x = 10 lands on pixel 0 and
        ' x = 110 on pixel 200.
        gr.TranslateTransform(-left_x, -top_y)
    End Sub

    ''' <summary>
    ''' Smooth test waveform: each sine lies in -1 to 1, so their average times 45 stays within -45
    ''' to 45 and the result within 5 to 95. At x = 0 it returns 50.
    ''' </summary>
    Private Function F(ByVal x As Single) As Single
        Return 50 + 45 * (Math.Sin(x / 3) + Math.Sin(x / 7)) / 2
    End Function

    ''' <summary>
    ''' Runs only when the first trend box is resized, but rebuilds all five bitmaps in full, grid,
    ''' trace, scale and labels, from their current histories so the boxes follow the new size
    ''' together.
    ''' </summary>
    Private Sub PicBox_VoltsHarmAmplitude_SizeChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicBox_Trend1.SizeChanged

        Try

            ' A width of 0 occurs while the form is minimised, and a Bitmap cannot be created with
            ' width 0, so nothing is drawn until every box has a positive width.
            If PicBox_Trend1.ClientSize.Width > 0 And _
            PicBox_Trend2.ClientSize.Width > 0 And _
            PicBox_Trend3.ClientSize.Width > 0 And _
            PicBox_Trend4.ClientSize.Width > 0 And _
            PicBox_Trend5.ClientSize.Width > 0 Then

                'Trend 1 bitmap size
                Dim trend1_wid As Integer = PicBox_Trend1.ClientSize.Width
                Dim trend1_hgt As Integer = PicBox_Trend1.ClientSize.Height
                'Create the trend bitmap and its Graphics object.
                Dim trend1_bm As New Bitmap(trend1_wid, trend1_hgt)
                Dim trend1_gr As Graphics = Graphics.FromImage(trend1_bm)
                ' Horizontal grid lines begin at x = 50 so the 50-pixel label margin on the left
                ' stays empty.
                trend1_gr.Clear(Color.Black)

                ' Lines fall every GRID_STEP pixels up from y = height. Example: height 95 gives
                ' 95, 85, ..., 5; the line at y = height lies just outside the bitmap, whose last
                ' row is height - 1.
                For y As Integer = PicBox_Trend1.ClientSize.Height To 0 Step -GRID_STEP
                    trend1_gr.DrawLine(Pens.DarkGreen, 50, y, trend1_wid - 1, y)
                Next y

                ' Vertical lines run from the right edge leftward every 6 pixels and stop at x =
                ' 50 or just right of it. Example: width 300 gives 299, 293, ..., 53.
                For x As Integer = trend1_wid - 1 To 50 Step -GRID_STEP_HORIZONTAL
                    trend1_gr.DrawLine(Pens.DarkGreen, x, 1, x, trend1_hgt)
                Next x

                ' Resets the scroll phase so the next PlotTrend1 step continues from this grid,
                ' whose first line is at width - 1.
                DrawVerticalLineInt = 1

                Dim trend1_dataCollection As New Collection
                ' Pixel rows for the newest samples, item 1 being the newest; empty when the box
                ' is 50 pixels wide or less or the history is empty.
                trend1_dataCollection = SetTrendHistoryDataValueCollection(Trend1HistoryDataCollection, trend1_wid, trend1_hgt)

                If trend1_dataCollection.Count <> 0 Then
                    ' Draws the trace right to left, one pixel per sample: segment i joins sample
                    ' i + 1 at x = width - i - 1 to sample i at x = width - i, so the newest
                    ' sample sits at x = width - 1. A single sample draws nothing because the loop
                    ' needs two points.
                    For i As Integer = 1 To trend1_dataCollection.Count - 1
                        trend1_gr.DrawLine(Pens.Lime, trend1_wid - i - 1, CInt(trend1_dataCollection.Item(i + 1)), trend1_wid - i, CInt(trend1_dataCollection.Item(i)))
                    Next
                End If
                ' The scale is chosen from the same history after the trace is drawn; a failure
                ' there is rethrown and reaches the Catch below.
                Trend1Scale = SetTrendScale(Trend1HistoryDataCollection, trend1_wid)

                ' Yellow y axis at x = 50, the border between the label margin and the plot.
                trend1_gr.DrawLine(Pens.Yellow, 50, 1, 50, trend1_hgt - 1)

                Dim _font1 As New Font("Microsoft Sans Serif", 10, FontStyle.Regular, GraphicsUnit.Pixel)
                trend1_gr.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
                ' Labels sit at x = 5: the top one 2 pixels down, the middle one 7 pixels above
                ' centre and the bottom one 15 pixels above the lower edge. Example: height 100
                ' puts them at y = 2, 43 and 85.
                trend1_gr.DrawString(Trend1Scale.Top, _font1, Brushes.Yellow, 5, 2)
                trend1_gr.DrawString(Trend1Scale.Middle, _font1, Brushes.Yellow, 5, CSng((trend1_hgt / 2) - 7))
                trend1_gr.DrawString(Trend1Scale.Bottom, _font1, Brushes.Yellow, 5, trend1_hgt - 15)
                ' Assigning the new bitmap replaces the image shown in box 1.
                PicBox_Trend1.Image = trend1_bm

                'Trend 2 bitmap size
                Dim trend2_wid As Integer = PicBox_Trend2.ClientSize.Width
                ' Trend 2 repeats the trend 1 steps with its own box, history and scale, but
                ' leaves the grid phase alone; trends 3 to 5 follow the same pattern.
                Dim trend2_hgt As Integer = PicBox_Trend2.ClientSize.Height
                'Create the trend bitmap and its Graphics object.
                Dim trend2_bm As New Bitmap(trend2_wid, trend2_hgt)
                Dim trend2_gr As Graphics = Graphics.FromImage(trend2_bm)
                trend2_gr.Clear(Color.Black)

                For y As Integer = PicBox_Trend2.ClientSize.Height To 0 Step -GRID_STEP
                    trend2_gr.DrawLine(Pens.DarkGreen, 50, y, trend2_wid - 1, y)
                Next y

                For x As Integer = trend2_wid - 1 To 50 Step -GRID_STEP_HORIZONTAL
                    trend2_gr.DrawLine(Pens.DarkGreen, x, 1, x, trend2_hgt)
                Next x

                Dim trend2_dataCollection As New Collection
                trend2_dataCollection = SetTrendHistoryDataValueCollection(Trend2HistoryDataCollection, trend2_wid, trend2_hgt)

                If trend2_dataCollection.Count <> 0 Then
                    For i As Integer = 1 To trend2_dataCollection.Count - 1
                        trend2_gr.DrawLine(Pens.Lime, trend2_wid - i - 1, CInt(trend2_dataCollection.Item(i + 1)), trend2_wid - i, CInt(trend2_dataCollection.Item(i)))
                    Next
                End If
                trend2scale = SetTrendScale(Trend2HistoryDataCollection, trend2_wid)

                trend2_gr.DrawLine(Pens.Yellow, 50, 1, 50, trend2_hgt - 1)

                Dim _font2 As New Font("Microsoft Sans Serif", 10, FontStyle.Regular, GraphicsUnit.Pixel)
                trend2_gr.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
                trend2_gr.DrawString(trend2scale.Top, _font2, Brushes.Yellow, 5, 2)
                trend2_gr.DrawString(trend2scale.Middle, _font2, Brushes.Yellow, 5, CSng((trend2_hgt / 2) - 7))
                trend2_gr.DrawString(trend2scale.Bottom, _font2, Brushes.Yellow, 5, trend2_hgt - 15)
                PicBox_Trend2.Image = trend2_bm


                'Trend 3 bitmap size
                Dim trend3_wid As Integer = PicBox_Trend3.ClientSize.Width
                Dim trend3_hgt As Integer = PicBox_Trend3.ClientSize.Height
                'Create the trend bitmap and its Graphics object.
                Dim trend3_bm As New Bitmap(trend3_wid, trend3_hgt)
                Dim trend3_gr As Graphics = Graphics.FromImage(trend3_bm)
                trend3_gr.Clear(Color.Black)

                For y As Integer = PicBox_Trend3.ClientSize.Height To 0 Step -GRID_STEP
                    trend3_gr.DrawLine(Pens.DarkGreen, 50, y, trend3_wid - 1, y)
                Next y

                For x As Integer = trend3_wid - 1 To 50 Step -GRID_STEP_HORIZONTAL
                    trend3_gr.DrawLine(Pens.DarkGreen, x, 1, x, trend3_hgt)
                Next x


                Dim trend3_dataCollection As New Collection
                trend3_dataCollection = SetTrendHistoryDataValueCollection(Trend3HistoryDataCollection, trend3_wid, trend3_hgt)

                If trend3_dataCollection.Count <> 0 Then
                    For i As Integer = 1 To trend3_dataCollection.Count - 1
                        trend3_gr.DrawLine(Pens.Lime, trend3_wid - i - 1, CInt(trend3_dataCollection.Item(i + 1)), trend3_wid - i, CInt(trend3_dataCollection.Item(i)))
                    Next
                End If
                Trend3Scale = SetTrendScale(Trend3HistoryDataCollection, trend3_wid)

                trend3_gr.DrawLine(Pens.Yellow, 50, 1, 50, trend3_hgt - 1)
                Dim _font3 As New Font("Microsoft Sans Serif", 10, FontStyle.Regular, GraphicsUnit.Pixel)
                trend3_gr.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
                trend3_gr.DrawString(Trend3Scale.Top, _font3, Brushes.Yellow, 5, 2)
                trend3_gr.DrawString(Trend3Scale.Middle, _font3, Brushes.Yellow, 5, CSng((trend3_hgt / 2) - 7))
                trend3_gr.DrawString(Trend3Scale.Bottom, _font3, Brushes.Yellow, 5, trend3_hgt - 15)
                PicBox_Trend3.Image = trend3_bm

                'Trend 4 bitmap size
                Dim trend4_wid As Integer = PicBox_Trend4.ClientSize.Width
                Dim trend4_hgt As Integer = PicBox_Trend4.ClientSize.Height
                'Create the trend bitmap and its Graphics object.
                Dim trend4_bm As New Bitmap(trend4_wid, trend4_hgt)
                Dim trend4_gr As Graphics = Graphics.FromImage(trend4_bm)
                trend4_gr.Clear(Color.Black)


                For y As Integer = PicBox_Trend4.ClientSize.Height To 0 Step -GRID_STEP
                    trend4_gr.DrawLine(Pens.DarkGreen, 50, y, trend4_wid - 1, y)
                Next y

                For x As Integer = trend4_wid - 1 To 50 Step -GRID_STEP_HORIZONTAL
                    trend4_gr.DrawLine(Pens.DarkGreen, x, 1, x, trend4_hgt)
                Next x


                Dim trend4_dataCollection As New Collection

                trend4_dataCollection = SetTrendHistoryDataValueCollection(Trend4HistoryDataCollection, trend4_wid, trend4_hgt)

                If trend4_dataCollection.Count <> 0 Then
                    For i As Integer = 1 To trend4_dataCollection.Count - 1
                        trend4_gr.DrawLine(Pens.Lime, trend4_wid - i - 1, CInt(trend4_dataCollection.Item(i + 1)), trend4_wid - i, CInt(trend4_dataCollection.Item(i)))
                    Next
                End If
                Trend4Scale = SetTrendScale(Trend4HistoryDataCollection, trend4_wid)

                trend4_gr.DrawLine(Pens.Yellow, 50, 1, 50, trend4_hgt - 1)
                Dim _font4 As New Font("Microsoft Sans Serif", 10, FontStyle.Regular, GraphicsUnit.Pixel)
                trend4_gr.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
                trend4_gr.DrawString(Trend4Scale.Top, _font4, Brushes.Yellow, 5, 2)
                trend4_gr.DrawString(Trend4Scale.Middle, _font4, Brushes.Yellow, 5, CSng((trend4_hgt / 2) - 7))
                trend4_gr.DrawString(Trend4Scale.Bottom, _font4, Brushes.Yellow, 5, trend4_hgt - 15)
                PicBox_Trend4.Image = trend4_bm


                'Trend 5 bitmap size
                Dim trend5_wid As Integer = PicBox_Trend5.ClientSize.Width
                Dim trend5_hgt As Integer = PicBox_Trend5.ClientSize.Height
                'Create the trend bitmap and its Graphics object.
                Dim trend5_bm As New Bitmap(trend5_wid, trend5_hgt)
                Dim trend5_gr As Graphics = Graphics.FromImage(trend5_bm)
                trend5_gr.Clear(Color.Black)

                For y As Integer = PicBox_Trend5.ClientSize.Height To 0 Step -GRID_STEP
                    trend5_gr.DrawLine(Pens.DarkGreen, 50, y, trend5_wid - 1, y)
                Next y

                For x As Integer = trend5_wid - 1 To 50 Step -GRID_STEP_HORIZONTAL
                    trend5_gr.DrawLine(Pens.DarkGreen, x, 1, x, trend5_hgt)
                Next x

                Dim trend5_dataCollection As New Collection

                trend5_dataCollection = SetTrendHistoryDataValueCollection(Trend5HistoryDataCollection, trend5_wid, trend5_hgt)

                If trend5_dataCollection.Count <> 0 Then
                    For i As Integer = 1 To trend5_dataCollection.Count - 1
                        trend5_gr.DrawLine(Pens.Lime, trend5_wid - i - 1, CInt(trend5_dataCollection.Item(i + 1)), trend5_wid - i, CInt(trend5_dataCollection.Item(i)))
                    Next
                End If
                Trend5Scale = SetTrendScale(Trend5HistoryDataCollection, trend5_wid)

                trend5_gr.DrawLine(Pens.Yellow, 50, 1, 50, trend5_hgt - 1)
                Dim _font5 As New Font("Microsoft Sans Serif", 10, FontStyle.Regular, GraphicsUnit.Pixel)
                trend5_gr.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
                trend5_gr.DrawString(Trend5Scale.Top, _font5, Brushes.Yellow, 5, 2)
                trend5_gr.DrawString(Trend5Scale.Middle, _font5, Brushes.Yellow, 5, CSng((trend5_hgt / 2) - 7))
                trend5_gr.DrawString(Trend5Scale.Bottom, _font5, Brushes.Yellow, 5, trend5_hgt - 15)
                PicBox_Trend5.Image = trend5_bm
            End If

            ' Refresh invalidates and repaints each box at once; it runs even when the width check
            ' failed, then repainting the existing images.
            PicBox_Trend1.Refresh()
            PicBox_Trend2.Refresh()
            PicBox_Trend3.Refresh()
            PicBox_Trend4.Refresh()
            PicBox_Trend5.Refresh()

        Catch ex As Exception

            ' Any failure, including one rethrown by SetTrendScale, is shown here and leaves the
            ' remaining boxes undrawn for this resize.
            MessageBox.Show(ex.Message, "Function PicBox_VoltsHarmAmplitude_SizeChanged_1 Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' On disposal it unchecks the main form's menu item and toolbar button for this view, lowers
    ''' the main form's child form count, stops sampling and empties the Shared histories so the
    ''' next trend view starts blank.
    ''' </summary>
    Private Sub form_ViewTrend_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Try
            MainForm.TrendToolStripMenuItem.Checked = False
            MainForm.TrendToolStripButton.Checked = False

            MainForm.m_ChildFormNumber -= 1

            ' Abort raises ThreadAbortException inside DrawGraph, which that method catches
            ' without a message.
            If m_GraphThread IsNot Nothing Then
                m_GraphThread.Abort()
                m_GraphThread = Nothing
            End If
            'erase collected trend data so old data does not affect the new data measurement
            Trend1HistoryDataCollection.Clear()
            Trend2HistoryDataCollection.Clear()
            Trend3HistoryDataCollection.Clear()
            Trend4HistoryDataCollection.Clear()
            Trend5HistoryDataCollection.Clear()


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Function form_ViewTrend_Disposed Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Draws each box's empty grid, axis and default labels before any sample exists; unlike the
    ''' resize and plot paths it reads no history and draws no trace.
    ''' </summary>
    Private Sub form_ViewTrend_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Trend 1 bitmap size
        Dim trend1_wid As Integer = PicBox_Trend1.ClientSize.Width
        Dim trend1_hgt As Integer = PicBox_Trend1.ClientSize.Height
        'Create the trend bitmap and its Graphics object.
        Dim trend1_bm As New Bitmap(trend1_wid, trend1_hgt)
        Dim trend1_gr As Graphics = Graphics.FromImage(trend1_bm)
        trend1_gr.Clear(Color.Black)

        For y As Integer = PicBox_Trend1.ClientSize.Height To 0 Step -GRID_STEP
            trend1_gr.DrawLine(Pens.DarkGreen, 50, y, trend1_wid - 1, y)
        Next y

        For x As Integer = trend1_wid - 1 To 50 Step -GRID_STEP_HORIZONTAL
            trend1_gr.DrawLine(Pens.DarkGreen, x, 1, x, trend1_hgt)
        Next x

        ' Same phase reset as in the resize handler, so PlotTrend1's first step matches this grid.
        DrawVerticalLineInt = 1

        trend1_gr.DrawLine(Pens.Yellow, 50, 1, 50, trend1_hgt - 1)

        Dim _font1 As New Font("Microsoft Sans Serif", 10, FontStyle.Regular, GraphicsUnit.Pixel)
        trend1_gr.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
        ' These fixed labels equal the defaults SetTrendScale returns while a history is empty.
        trend1_gr.DrawString("100", _font1, Brushes.Yellow, 5, 2)
        trend1_gr.DrawString("  50", _font1, Brushes.Yellow, 5, CSng((trend1_hgt / 2) - 7))
        trend1_gr.DrawString("    0", _font1, Brushes.Yellow, 5, trend1_hgt - 15)
        PicBox_Trend1.Image = trend1_bm

        'Trend 2 bitmap size
        Dim trend2_wid As Integer = PicBox_Trend2.ClientSize.Width
        Dim trend2_hgt As Integer = PicBox_Trend2.ClientSize.Height
        'Create the trend bitmap and its Graphics object.
        Dim trend2_bm As New Bitmap(trend2_wid, trend2_hgt)
        Dim trend2_gr As Graphics = Graphics.FromImage(trend2_bm)
        trend2_gr.Clear(Color.Black)

        For y As Integer = PicBox_Trend2.ClientSize.Height To 0 Step -GRID_STEP
            trend2_gr.DrawLine(Pens.DarkGreen, 50, y, trend2_wid - 1, y)
        Next y

        For x As Integer = trend2_wid - 1 To 50 Step -GRID_STEP_HORIZONTAL
            trend2_gr.DrawLine(Pens.DarkGreen, x, 1, x, trend2_hgt)
        Next x

        trend2_gr.DrawLine(Pens.Yellow, 50, 1, 50, trend2_hgt - 1)

        Dim _font2 As New Font("Microsoft Sans Serif", 10, FontStyle.Regular, GraphicsUnit.Pixel)
        trend2_gr.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
        trend2_gr.DrawString("100", _font2, Brushes.Yellow, 5, 2)
        trend2_gr.DrawString("  50", _font2, Brushes.Yellow, 5, CSng((trend2_hgt / 2) - 7))
        trend2_gr.DrawString("    0", _font2, Brushes.Yellow, 5, trend2_hgt - 15)
        PicBox_Trend2.Image = trend2_bm


        'Trend 3 bitmap size
        Dim trend3_wid As Integer = PicBox_Trend3.ClientSize.Width
        Dim trend3_hgt As Integer = PicBox_Trend3.ClientSize.Height
        'Create the trend bitmap and its Graphics object.
        Dim trend3_bm As New Bitmap(trend3_wid, trend3_hgt)
        Dim trend3_gr As Graphics = Graphics.FromImage(trend3_bm)
        trend3_gr.Clear(Color.Black)

        For y As Integer = PicBox_Trend3.ClientSize.Height To 0 Step -GRID_STEP
            trend3_gr.DrawLine(Pens.DarkGreen, 50, y, trend3_wid - 1, y)
        Next y

        For x As Integer = trend3_wid - 1 To 50 Step -GRID_STEP_HORIZONTAL
            trend3_gr.DrawLine(Pens.DarkGreen, x, 1, x, trend3_hgt)
        Next x

        trend3_gr.DrawLine(Pens.Yellow, 50, 1, 50, trend3_hgt - 1)
        Dim _font3 As New Font("Microsoft Sans Serif", 10, FontStyle.Regular, GraphicsUnit.Pixel)
        trend3_gr.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
        trend3_gr.DrawString("100", _font3, Brushes.Yellow, 5, 2)
        trend3_gr.DrawString("  50", _font3, Brushes.Yellow, 5, CSng((trend3_hgt / 2) - 7))
        trend3_gr.DrawString("    0", _font3, Brushes.Yellow, 5, trend3_hgt - 15)
        PicBox_Trend3.Image = trend3_bm

        'Trend 4 bitmap size
        Dim trend4_wid As Integer = PicBox_Trend4.ClientSize.Width
        Dim trend4_hgt As Integer = PicBox_Trend4.ClientSize.Height
        'Create the trend bitmap and its Graphics object.
        Dim trend4_bm As New Bitmap(trend4_wid, trend4_hgt)
        Dim trend4_gr As Graphics = Graphics.FromImage(trend4_bm)
        trend4_gr.Clear(Color.Black)

        For y As Integer = PicBox_Trend4.ClientSize.Height To 0 Step -GRID_STEP
            trend4_gr.DrawLine(Pens.DarkGreen, 50, y, trend4_wid - 1, y)
        Next y

        For x As Integer = trend4_wid - 1 To 50 Step -GRID_STEP_HORIZONTAL
            trend4_gr.DrawLine(Pens.DarkGreen, x, 1, x, trend4_hgt)
        Next x

        trend4_gr.DrawLine(Pens.Yellow, 50, 1, 50, trend4_hgt - 1)
        Dim _font4 As New Font("Microsoft Sans Serif", 10, FontStyle.Regular, GraphicsUnit.Pixel)
        trend4_gr.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
        trend4_gr.DrawString("100", _font4, Brushes.Yellow, 5, 2)
        trend4_gr.DrawString("  50", _font4, Brushes.Yellow, 5, CSng((trend4_hgt / 2) - 7))
        trend4_gr.DrawString("    0", _font4, Brushes.Yellow, 5, trend4_hgt - 15)
        PicBox_Trend4.Image = trend4_bm


        'Trend 5 bitmap size
        Dim trend5_wid As Integer = PicBox_Trend5.ClientSize.Width
        Dim trend5_hgt As Integer = PicBox_Trend5.ClientSize.Height
        'Create the trend bitmap and its Graphics object.
        Dim trend5_bm As New Bitmap(trend5_wid, trend5_hgt)
        Dim trend5_gr As Graphics = Graphics.FromImage(trend5_bm)
        trend5_gr.Clear(Color.Black)

        For y As Integer = PicBox_Trend5.ClientSize.Height To 0 Step -GRID_STEP
            trend5_gr.DrawLine(Pens.DarkGreen, 50, y, trend5_wid - 1, y)
        Next y

        For x As Integer = trend5_wid - 1 To 50 Step -GRID_STEP_HORIZONTAL
            trend5_gr.DrawLine(Pens.DarkGreen, x, 1, x, trend5_hgt)
        Next x

        trend5_gr.DrawLine(Pens.Yellow, 50, 1, 50, trend5_hgt - 1)
        Dim _font5 As New Font("Microsoft Sans Serif", 10, FontStyle.Regular, GraphicsUnit.Pixel)
        trend5_gr.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
        trend5_gr.DrawString("100", _font5, Brushes.Yellow, 5, 2)
        trend5_gr.DrawString("  50", _font5, Brushes.Yellow, 5, CSng((trend5_hgt / 2) - 7))
        trend5_gr.DrawString("    0", _font5, Brushes.Yellow, 5, trend5_hgt - 15)
        PicBox_Trend5.Image = trend5_bm

    End Sub

    ''' <summary>
    ''' Moves the Shared selection with the arrow keys, then repaints trend boxes 1 to 4 from their
    ''' existing images; no bitmap is rebuilt here, so the drawn traces stay as they are.
    ''' </summary>
    Private Sub form_ViewTrend_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        ' Pressing Left at 1 or Right at 50 leaves the value unchanged.
        If e.KeyValue = Keys.Left Then
            If Harmonic_Currently_Selected > 1 Then
                Harmonic_Currently_Selected -= 1
            End If
        End If
        If e.KeyValue = Keys.Right Then
            If Harmonic_Currently_Selected < 50 Then
                Harmonic_Currently_Selected += 1
            End If
        End If

        ' Forces the trend pictures to be repainted.
        PicBox_Trend1.Refresh()
        PicBox_Trend2.Refresh()
        PicBox_Trend3.Refresh()
        PicBox_Trend4.Refresh()

    End Sub


    Private Sub form_ViewTrend_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        'tells main form this child form is the active one.
        MainForm.ChildFormActivated = Me
    End Sub

    Private Sub form_ViewTrend_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        'if this child form get minized, automatically tell main form to stop refreshing this form
        MainForm.ChildFormActivated = Nothing
    End Sub

    ''' <summary>
    ''' Body of the sampling thread. Each pass fetches the current trend items, waits about a
    ''' second, then for each of the five slots that has an item appends the sample to its history
    ''' and redraws that slot, looping until Abort or an exception ends it.
    ''' </summary>
    Private Sub DrawGraph()

        ' The ThreadAbortException raised by Abort ends the thread without a message. Any other
        ' exception, such as a reading that is not a number, ends sampling too: the button goes
        ' back to Start and the error is shown.
        Try

            While (1)
                ' The operating mode picks which list of measurement names filters the main form's
                ' data; a mode outside these five fetches nothing, so the items from the previous
                ' pass are used again.
                Select Case MainForm.OperatingMode
                    Case MainForm.Operating_Mode.Normal
                        GetTrendData(MainForm.DataCollection, MainForm.TrendMeasurementItems)

                    Case MainForm.Operating_Mode.Ballast
                        GetTrendData(MainForm.DataCollection, MainForm.TrendMeasurementItems_BallastMode)

                    Case MainForm.Operating_Mode.Inrush
                        GetTrendData(MainForm.DataCollection, MainForm.TrendMeasurementItems_InrushMode)

                    Case MainForm.Operating_Mode.Integrator
                        GetTrendData(MainForm.DataCollection, MainForm.TrendMeasurementItems_IntegratorMode)

                    Case MainForm.Operating_Mode.Standby
                        GetTrendData(MainForm.DataCollection, MainForm.TrendMeasurementItems_StandbyMode)

                End Select

                ' Waits by spinning on the clock rather than sleeping, so this thread stays busy
                ' for the whole second; the wait starts after the fetch, so a pass lasts one
                ' second plus the time spent fetching and drawing.
                Dim future As DateTime = Now.AddMilliseconds(1000)
                While (Now < future)
                End While

                ' A slot is handled only when the fetch yielded at least that many items; slots
                ' beyond the count keep their last bitmap and labels.
                If TrendDataCollection.Count >= 1 Then
                    Trend1Data = CType(TrendDataCollection.Item(1), Data)


                    Y_Current_Trend1 = CDbl(Trend1Data.Value)
                    ' The sample is appended on every pass, even when no new data arrived, so an
                    ' unchanged reading is added again each second.
                    AddTrendDataToTrendHistoryDataCollection(Trend1Data, Trend1HistoryDataCollection)

                    ' Readings from 100 to 1000 are divided by 10 and others keep their value,
                    ' then the result becomes 100 minus its magnitude. Examples: 450 gives 45 and
                    ' then 55; 50 gives 50; -20 gives 80; 1500 stays 1500 and gives -1400.
                    If (Y_Current_Trend1 <= 1000 And Y_Current_Trend1 >= 100) Then
                        Y_Current_Trend1 = Y_Current_Trend1 / 10
                    ElseIf (Y_Current_Trend1 < 100) Then

                    End If
                    Y_Current_Trend1 = 100 - Math.Abs(Y_Current_Trend1)
                    ' A Previous of 0 marks the first sample, so the first segment is flat at the
                    ' current value; a mapped value of exactly 0, from a reading of 1000 or -100,
                    ' is treated the same way on the next pass.
                    If Y_Previous_Trend1 = 0 Then
                        Y_Previous_Trend1 = Y_Current_Trend1
                    End If
                    ' PlotTrend1 reads the shared state rather than arguments, and its Invoke
                    ' blocks this thread until the UI thread has redrawn box 1.
                    PlotTrend1()
                    Y_Previous_Trend1 = Y_Current_Trend1
                End If

                If TrendDataCollection.Count >= 2 Then
                    Trend2Data = CType(TrendDataCollection.Item(2), Data)
                    Y_Current_Trend2 = CDbl(Trend2Data.Value)
                    AddTrendDataToTrendHistoryDataCollection(Trend2Data, Trend2HistoryDataCollection)
                    If (Y_Current_Trend2 <= 1000 And Y_Current_Trend2 >= 100) Then
                        Y_Current_Trend2 = Y_Current_Trend2 / 10
                    ElseIf (Y_Current_Trend2 < 100) Then

                    End If
                    Y_Current_Trend2 = 100 - Math.Abs(Y_Current_Trend2)
                    If Y_Previous_Trend2 = 0 Then
                        Y_Previous_Trend2 = Y_Current_Trend2
                    End If
                    ' The mapped previous and current values are passed as old_y and new_y, while
                    ' the trace itself is rebuilt from the history collection inside the plot
                    ' method.
                    PlotTrend2(CInt(Y_Previous_Trend2), CInt(Y_Current_Trend2))
                    Y_Previous_Trend2 = Y_Current_Trend2
                End If

                If TrendDataCollection.Count >= 3 Then
                    Trend3Data = CType(TrendDataCollection.Item(3), Data)
                    Y_Current_Trend3 = CDbl(Trend3Data.Value)
                    AddTrendDataToTrendHistoryDataCollection(Trend3Data, Trend3HistoryDataCollection)
                    If (Y_Current_Trend3 <= 1000 And Y_Current_Trend3 >= 100) Then
                        Y_Current_Trend3 = Y_Current_Trend3 / 10
                    ElseIf (Y_Current_Trend3 < 100) Then

                    End If
                    Y_Current_Trend3 = 100 - Math.Abs(Y_Current_Trend3)
                    If Y_Previous_Trend3 = 0 Then
                        Y_Previous_Trend3 = Y_Current_Trend3
                    End If
                    PlotTrend3(CInt(Y_Previous_Trend3), CInt(Y_Current_Trend3))
                    Y_Previous_Trend3 = Y_Current_Trend3
                End If

                If TrendDataCollection.Count >= 4 Then
                    Trend4Data = CType(TrendDataCollection.Item(4), Data)
                    Y_Current_Trend4 = CDbl(Trend4Data.Value)
                    AddTrendDataToTrendHistoryDataCollection(Trend4Data, Trend4HistoryDataCollection)
                    If (Y_Current_Trend4 <= 1000 And Y_Current_Trend4 >= 100) Then
                        Y_Current_Trend4 = Y_Current_Trend4 / 10
                    ElseIf (Y_Current_Trend4 < 100) Then

                    End If
                    Y_Current_Trend4 = 100 - Math.Abs(Y_Current_Trend4)
                    If Y_Previous_Trend4 = 0 Then
                        Y_Previous_Trend4 = Y_Current_Trend4
                    End If
                    PlotTrend4(CInt(Y_Previous_Trend4), CInt(Y_Current_Trend4))
                    Y_Previous_Trend4 = Y_Current_Trend4
                End If

                If TrendDataCollection.Count >= 5 Then
                    Trend5Data = CType(TrendDataCollection.Item(5), Data)
                    Y_Current_Trend5 = CDbl(Trend5Data.Value)
                    AddTrendDataToTrendHistoryDataCollection(Trend5Data, Trend5HistoryDataCollection)
                    If (Y_Current_Trend5 <= 1000 And Y_Current_Trend5 >= 100) Then
                        Y_Current_Trend5 = Y_Current_Trend5 / 10
                    ElseIf (Y_Current_Trend5 < 100) Then

                    End If
                    Y_Current_Trend5 = 100 - Math.Abs(Y_Current_Trend5)
                    If Y_Previous_Trend5 = 0 Then
                        Y_Previous_Trend5 = Y_Current_Trend5
                    End If
                    PlotTrend5(CInt(Y_Previous_Trend5), CInt(Y_Current_Trend5))
                    Y_Previous_Trend5 = Y_Current_Trend5
                End If


            End While

        Catch ex As Threading.ThreadAbortException
        Catch ex As Exception
            ' BeginInvoke queues the reset on the UI thread without waiting, so this thread can
            ' end; the button then shows Start and a second click creates a new thread.
            Me.BeginInvoke(New MethodInvoker(Sub()
                                                 m_GraphThread = Nothing
                                                 btn_Graph.Text = "Start"
                                                 MessageBox.Show(ex.Message, "DrawGraph Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                             End Sub))
        End Try

    End Sub
    Private Delegate Sub GetTrendDataDelegate(ByVal _dataCollection As Collection, ByVal _trendItems As Collection)
    ''' <summary>
    ''' Replaces TrendDataCollection with the items of _dataCollection whose Type text equals any
    ''' name in _trendItems, but only when the main form has flagged new data. Called from the
    ''' sampling thread, it first moves itself to the UI thread, so the main form's collection and
    ''' flag are read and reset there.
    ''' </summary>
    Public Sub GetTrendData(ByVal _dataCollection As Collection, ByVal _trendItems As Collection)
        If Me.InvokeRequired Then
            Dim args() As Object = {_dataCollection, _trendItems}
            Dim d As New GetTrendDataDelegate(AddressOf GetTrendData)
            ' Invoke blocks until the UI thread has run this method with the same two arguments.
            Me.Invoke(d, args)
        Else
            Dim _trendData As Data = Nothing

            Dim head As New Object
            ' Without the flag the previous items stay in place and the caller plots them again.
            If MainForm.NewTrendDataAvailable Then
                If _dataCollection.Count <> 0 Then

                    TrendDataCollection.Clear()

                    ' The outer loop runs over the data, so matches keep the data collection's
                    ' order; a name listed twice in _trendItems adds the same item twice and takes
                    ' two slots.
                    For Each _trendData In _dataCollection
                        For Each head In _trendItems
                            If _trendData.Type.ToString = head.ToString Then
                                TrendDataCollection.Add(_trendData)
                            End If
                        Next
                    Next

                End If
                ' The flag is cleared even when the data collection was empty, so that data set is
                ' never read again.
                MainForm.NewTrendDataAvailable = False
            End If
        End If
    End Sub

    Private Delegate Sub NewValueDelegate()
    ''' <summary>
    ''' Copies the Value of each current trend item into Y_Collection on the UI thread; with no
    ''' current items Y_Collection keeps its previous contents.
    ''' </summary>
    Private Sub NewValue()
        If Me.InvokeRequired Then
            Dim args() As Object = {}
            Dim d As New NewValueDelegate(AddressOf NewValue)
            Me.Invoke(d, args)
        Else
            If TrendDataCollection.Count <> 0 Then
                Y_Collection.Clear()
                Dim _data As Data = Nothing
                For Each _data In TrendDataCollection
                    Y_Collection.Add(_data.Value)
                Next
            End If
        End If
    End Sub

    Private Delegate Sub PlotTrend1Delegate()
    ''' <summary>
    ''' Rebuilds box 1 from Trend1HistoryDataCollection with the grid shifted by one step, then
    ''' updates the type, value and element labels from the first current trend item. Called from
    ''' the sampling thread, it redirects itself to the UI thread with a blocking Invoke.
    ''' </summary>
    Private Sub PlotTrend1()
        If Me.InvokeRequired Then
            Dim d As New PlotTrend1Delegate(AddressOf PlotTrend1)
            Me.Invoke(d)
        Else
            Try

                ' A zero width, as when minimised, skips the bitmap but still updates the labels
                ' below.
                If PicBox_Trend1.ClientSize.Width > 0 Then

                    'Trend 1 bitmap size
                    Dim trend1_wid As Integer = PicBox_Trend1.ClientSize.Width
                    Dim trend1_hgt As Integer = PicBox_Trend1.ClientSize.Height
                    'Create the trend bitmap and its Graphics object.
                    Dim trend1_bm As New Bitmap(trend1_wid, trend1_hgt)
                    Dim trend1_gr As Graphics = Graphics.FromImage(trend1_bm)
                    trend1_gr.Clear(Color.Black)

                    ' DrawVerticalLineInt steps 1, 2, 3, 4, 5, 0 and repeats, one step per sample.
                    ' It offsets the vertical grid lines from the right edge, so the grid scrolls
                    ' left one pixel per sample along with the trace. Its period is
                    ' GRID_STEP_HORIZONTAL. Only PlotTrend1 advances it; PlotTrend2 to PlotTrend5
                    ' only read it. Their grids therefore keep the same phase only while trend 1
                    ' is plotted first in each pass.
                    DrawVerticalLineInt += 1
                    ' The flag is True only on the step that brings the phase back to 1.
                    If DrawVerticalLineInt = GRID_STEP_HORIZONTAL Then
                        DrawVerticalLineInt = 0
                        DrawVerticalLine = False
                    ElseIf DrawVerticalLineInt = 1 Then
                        DrawVerticalLine = True
                    Else
                        DrawVerticalLine = False
                    End If

                    ' Example: width 300 and phase 3 give lines at 297, 291, ..., 51; each step
                    ' moves them one pixel left, in step with the trace.
                    For x As Integer = trend1_wid - DrawVerticalLineInt To 50 Step -GRID_STEP_HORIZONTAL
                        trend1_gr.DrawLine(Pens.DarkGreen, x, 1, x, trend1_hgt)
                    Next x

                    ' Unlike Load, these lines run from x = 0; the margin is blacked out again
                    ' further down.
                    For y As Integer = trend1_hgt To 0 Step -GRID_STEP
                        trend1_gr.DrawLine(Pens.DarkGreen, 0, y, trend1_wid - 1, y)
                    Next y


                    Dim trend1_dataCollection As New Collection
                    ' The trace uses the same right-to-left layout as the resize handler and
                    ' already includes the sample DrawGraph just appended.
                    trend1_dataCollection = SetTrendHistoryDataValueCollection(Trend1HistoryDataCollection, trend1_wid, trend1_hgt)

                    If trend1_dataCollection.Count <> 0 Then
                        For i As Integer = 1 To trend1_dataCollection.Count - 1
                            trend1_gr.DrawLine(Pens.Lime, trend1_wid - i - 1, CInt(trend1_dataCollection.Item(i + 1)), trend1_wid - i, CInt(trend1_dataCollection.Item(i)))
                        Next
                    End If
                    Trend1Scale = SetTrendScale(Trend1HistoryDataCollection, trend1_wid)

                    ' Paints columns 0 to 50 black to clear the grid from the label margin; the
                    ' yellow axis is then drawn over column 50.
                    For x As Integer = 0 To 50
                        trend1_gr.DrawLine(Pens.Black, x, 0, x, trend1_hgt)
                    Next

                    trend1_gr.DrawLine(Pens.Yellow, 50, 1, 50, trend1_hgt - 1)

                    Dim _font1 As New Font("Microsoft Sans Serif", 10, FontStyle.Regular, GraphicsUnit.Pixel)
                    trend1_gr.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
                    trend1_gr.DrawString(Trend1Scale.Top, _font1, Brushes.Yellow, 5, 2)
                    trend1_gr.DrawString(Trend1Scale.Middle, _font1, Brushes.Yellow, 5, CSng((trend1_hgt / 2) - 7))
                    trend1_gr.DrawString(Trend1Scale.Bottom, _font1, Brushes.Yellow, 5, trend1_hgt - 15)
                    ' Refresh repaints right away, while the sampling thread is still waiting
                    ' inside Invoke.
                    PicBox_Trend1.Image = trend1_bm
                    PicBox_Trend1.Refresh()
                    ' Only the Graphics is disposed; the bitmap stays in use as the box's Image.
                    trend1_gr.Dispose()
                End If

                ' Item 1 exists because DrawGraph calls this only when TrendDataCollection holds
                ' at least one item.
                Trend1Data = CType(TrendDataCollection.Item(1), Data)

                lbl_Trend1Type.Text = Trend1Data.Type.ToString
                ' The pattern ##0.### shows at least one integer digit and up to three rounded
                ' decimals: 12.34567 becomes 12.346 and 0.5 becomes 0.5. Double.Parse follows the
                ' current culture, as CDbl in DrawGraph does.
                lbl_Trend1Value.Text = Format(Double.Parse(Trend1Data.Value), "##0.###")

                lbl_Trend1Element.Text = Trend1Data.Element.ToString

            Catch ex As Exception

                ' Errors are shown and the method returns normally, so DrawGraph keeps sampling.
                MessageBox.Show(ex.Message, "Function PlotTrend1 Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try
        End If
    End Sub

    Private Delegate Sub PlotTrend2Delegate(ByVal old_y As Integer, ByVal new_y As Integer)
    ''' <summary>
    ''' Same steps as PlotTrend1 for box 2 and the second trend item, except that it only reads
    ''' DrawVerticalLineInt.
    ''' </summary>
    Private Sub PlotTrend2(ByVal old_y As Integer, ByVal new_y As Integer)
        If Me.InvokeRequired Then
            Dim args() As Object = {old_y, new_y}
            Dim d As New PlotTrend2Delegate(AddressOf PlotTrend2)
            Me.Invoke(d, args)
        Else
            Try

                If PicBox_Trend2.ClientSize.Width > 0 Then

                    'Trend 2 bitmap size
                    Dim trend2_wid As Integer = PicBox_Trend2.ClientSize.Width
                    Dim trend2_hgt As Integer = PicBox_Trend2.ClientSize.Height
                    'Create the trend bitmap and its Graphics object.
                    Dim trend2_bm As New Bitmap(trend2_wid, trend2_hgt)
                    Dim trend2_gr As Graphics = Graphics.FromImage(trend2_bm)
                    trend2_gr.Clear(Color.Black)

                    ' Uses the phase PlotTrend1 set earlier in the same pass.
                    For x As Integer = trend2_wid - DrawVerticalLineInt To 50 Step -GRID_STEP_HORIZONTAL
                        trend2_gr.DrawLine(Pens.DarkGreen, x, 1, x, trend2_hgt)
                    Next x

                    For y As Integer = trend2_hgt To 0 Step -GRID_STEP
                        trend2_gr.DrawLine(Pens.DarkGreen, 0, y, trend2_wid - 1, y)
                    Next y

                    Dim trend2_dataCollection As New Collection
                    trend2_dataCollection = SetTrendHistoryDataValueCollection(Trend2HistoryDataCollection, trend2_wid, trend2_hgt)

                    If trend2_dataCollection.Count <> 0 Then
                        For i As Integer = 1 To trend2_dataCollection.Count - 1
                            trend2_gr.DrawLine(Pens.Lime, trend2_wid - i - 1, CInt(trend2_dataCollection.Item(i + 1)), trend2_wid - i, CInt(trend2_dataCollection.Item(i)))
                        Next
                    End If

                    trend2scale = SetTrendScale(Trend2HistoryDataCollection, trend2_wid)

                    For x As Integer = 0 To 50
                        trend2_gr.DrawLine(Pens.Black, x, 0, x, trend2_hgt)
                    Next

                    trend2_gr.DrawLine(Pens.Yellow, 50, 1, 50, trend2_hgt - 1)
                    Dim _font2 As New Font("Microsoft Sans Serif", 10, FontStyle.Regular, GraphicsUnit.Pixel)
                    trend2_gr.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
                    trend2_gr.DrawString(trend2scale.Top, _font2, Brushes.Yellow, 5, 2)
                    trend2_gr.DrawString(trend2scale.Middle, _font2, Brushes.Yellow, 5, CSng((trend2_hgt / 2) - 7))
                    trend2_gr.DrawString(trend2scale.Bottom, _font2, Brushes.Yellow, 5, trend2_hgt - 15)
                    PicBox_Trend2.Image = trend2_bm
                    PicBox_Trend2.Refresh()
                    trend2_gr.Dispose()
                End If

                ' The second item exists because DrawGraph calls this only when at least two were
                ' fetched.
                Trend2Data = CType(TrendDataCollection.Item(2), Data)
                lbl_Trend2Type.Text = Trend2Data.Type.ToString
                lbl_Trend2Value.Text = Format(Double.Parse(Trend2Data.Value), "##0.###")
                lbl_Trend2Element.Text = Trend2Data.Element.ToString

            Catch ex As Exception

                MessageBox.Show(ex.Message, "Function PlotTrend2 Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try
        End If
    End Sub

    Private Delegate Sub PlotTrend3Delegate(ByVal old_y As Integer, ByVal new_y As Integer)
    ''' <summary>
    ''' Same pattern as PlotTrend2 for box 3 and the third trend item.
    ''' </summary>
    Private Sub PlotTrend3(ByVal old_y As Integer, ByVal new_y As Integer)
        If Me.InvokeRequired Then
            Dim args() As Object = {old_y, new_y}
            Dim d As New PlotTrend3Delegate(AddressOf PlotTrend3)
            Me.Invoke(d, args)
        Else
            Try

                If PicBox_Trend3.ClientSize.Width > 0 Then

                    'Trend 3 bitmap size
                    Dim trend3_wid As Integer = PicBox_Trend3.ClientSize.Width
                    Dim trend3_hgt As Integer = PicBox_Trend3.ClientSize.Height
                    'Create the trend bitmap and its Graphics object.
                    Dim trend3_bm As New Bitmap(trend3_wid, trend3_hgt)
                    Dim trend3_gr As Graphics = Graphics.FromImage(trend3_bm)
                    trend3_gr.Clear(Color.Black)

                    For x As Integer = trend3_wid - DrawVerticalLineInt To 50 Step -GRID_STEP_HORIZONTAL
                        trend3_gr.DrawLine(Pens.DarkGreen, x, 1, x, trend3_hgt)
                    Next x

                    For y As Integer = trend3_hgt To 0 Step -GRID_STEP
                        trend3_gr.DrawLine(Pens.DarkGreen, 0, y, trend3_wid - 1, y)
                    Next y
                    Dim trend3_dataCollection As New Collection
                    trend3_dataCollection = SetTrendHistoryDataValueCollection(Trend3HistoryDataCollection, trend3_wid, trend3_hgt)

                    If trend3_dataCollection.Count <> 0 Then
                        For i As Integer = 1 To trend3_dataCollection.Count - 1
                            trend3_gr.DrawLine(Pens.Lime, trend3_wid - i - 1, CInt(trend3_dataCollection.Item(i + 1)), trend3_wid - i, CInt(trend3_dataCollection.Item(i)))
                        Next
                    End If
                    Trend3Scale = SetTrendScale(Trend3HistoryDataCollection, trend3_wid)

                    For x As Integer = 0 To 50
                        trend3_gr.DrawLine(Pens.Black, x, 0, x, trend3_hgt)
                    Next
                    trend3_gr.DrawLine(Pens.Yellow, 50, 1, 50, trend3_hgt - 1)
                    Dim _font3 As New Font("Microsoft Sans Serif", 10, FontStyle.Regular, GraphicsUnit.Pixel)
                    trend3_gr.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
                    trend3_gr.DrawString(Trend3Scale.Top, _font3, Brushes.Yellow, 5, 2)
                    trend3_gr.DrawString(Trend3Scale.Middle, _font3, Brushes.Yellow, 5, CSng((trend3_hgt / 2) - 7))
                    trend3_gr.DrawString(Trend3Scale.Bottom, _font3, Brushes.Yellow, 5, trend3_hgt - 15)
                    PicBox_Trend3.Image = trend3_bm
                    PicBox_Trend3.Refresh()
                    trend3_gr.Dispose()
                End If

                Trend3Data = CType(TrendDataCollection.Item(3), Data)
                lbl_Trend3Type.Text = Trend3Data.Type.ToString
                lbl_Trend3Value.Text = Format(Double.Parse(Trend3Data.Value), "##0.###")

                lbl_Trend3Element.Text = Trend3Data.Element.ToString

            Catch ex As Exception

                MessageBox.Show(ex.Message, "Function PlotTrend3 Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try
        End If
    End Sub

    Private Delegate Sub PlotTrend4Delegate(ByVal old_y As Integer, ByVal new_y As Integer)
    ''' <summary>
    ''' Same pattern as PlotTrend2 for box 4 and the fourth trend item.
    ''' </summary>
    Private Sub PlotTrend4(ByVal old_y As Integer, ByVal new_y As Integer)
        If Me.InvokeRequired Then
            Dim args() As Object = {old_y, new_y}
            Dim d As New PlotTrend4Delegate(AddressOf PlotTrend4)
            Me.Invoke(d, args)
        Else
            Try

                If PicBox_Trend4.ClientSize.Width > 0 Then

                    'Trend 4 bitmap size
                    Dim trend4_wid As Integer = PicBox_Trend4.ClientSize.Width
                    Dim trend4_hgt As Integer = PicBox_Trend4.ClientSize.Height
                    'Create the trend bitmap and its Graphics object.
                    Dim trend4_bm As New Bitmap(trend4_wid, trend4_hgt)
                    Dim trend4_gr As Graphics = Graphics.FromImage(trend4_bm)
                    trend4_gr.Clear(Color.Black)


                    For x As Integer = trend4_wid - DrawVerticalLineInt To 50 Step -GRID_STEP_HORIZONTAL
                        trend4_gr.DrawLine(Pens.DarkGreen, x, 1, x, trend4_hgt)
                    Next x

                    For y As Integer = trend4_hgt To 0 Step -GRID_STEP
                        trend4_gr.DrawLine(Pens.DarkGreen, 0, y, trend4_wid - 1, y)
                    Next y


                    Dim trend4_dataCollection As New Collection

                    trend4_dataCollection = SetTrendHistoryDataValueCollection(Trend4HistoryDataCollection, trend4_wid, trend4_hgt)

                    If trend4_dataCollection.Count <> 0 Then
                        For i As Integer = 1 To trend4_dataCollection.Count - 1
                            trend4_gr.DrawLine(Pens.Lime, trend4_wid - i - 1, CInt(trend4_dataCollection.Item(i + 1)), trend4_wid - i, CInt(trend4_dataCollection.Item(i)))
                        Next
                    End If
                    Trend4Scale = SetTrendScale(Trend4HistoryDataCollection, trend4_wid)
                    For x As Integer = 0 To 50
                        trend4_gr.DrawLine(Pens.Black, x, 0, x, trend4_hgt)
                    Next
                    trend4_gr.DrawLine(Pens.Yellow, 50, 1, 50, trend4_hgt - 1)
                    Dim _font4 As New Font("Microsoft Sans Serif", 10, FontStyle.Regular, GraphicsUnit.Pixel)
                    trend4_gr.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
                    trend4_gr.DrawString(Trend4Scale.Top, _font4, Brushes.Yellow, 5, 2)
                    trend4_gr.DrawString(Trend4Scale.Middle, _font4, Brushes.Yellow, 5, CSng((trend4_hgt / 2) - 7))
                    trend4_gr.DrawString(Trend4Scale.Bottom, _font4, Brushes.Yellow, 5, trend4_hgt - 15)
                    PicBox_Trend4.Image = trend4_bm
                    PicBox_Trend4.Refresh()
                    trend4_gr.Dispose()
                End If

                Trend4Data = CType(TrendDataCollection.Item(4), Data)
                lbl_Trend4Type.Text = Trend4Data.Type.ToString
                lbl_Trend4Value.Text = Format(Double.Parse(Trend4Data.Value), "##0.###")

                lbl_Trend4Element.Text = Trend4Data.Element.ToString

            Catch ex As Exception

                MessageBox.Show(ex.Message, "Function PlotTrend4 Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try
        End If

    End Sub


    Private Delegate Sub PlotTrend5Delegate(ByVal old_y As Integer, ByVal new_y As Integer)
    ''' <summary>
    ''' Same pattern as PlotTrend2 for box 5 and the fifth trend item.
    ''' </summary>
    Private Sub PlotTrend5(ByVal old_y As Integer, ByVal new_y As Integer)
        If Me.InvokeRequired Then
            Dim args() As Object = {old_y, new_y}
            Dim d As New PlotTrend5Delegate(AddressOf PlotTrend5)
            Me.Invoke(d, args)
        Else
            Try

                If PicBox_Trend5.ClientSize.Width > 0 Then

                    'Trend 5 bitmap size
                    Dim trend5_wid As Integer = PicBox_Trend5.ClientSize.Width
                    Dim trend5_hgt As Integer = PicBox_Trend5.ClientSize.Height
                    'Create the trend bitmap and its Graphics object.
                    Dim trend5_bm As New Bitmap(trend5_wid, trend5_hgt)
                    Dim trend5_gr As Graphics = Graphics.FromImage(trend5_bm)
                    trend5_gr.Clear(Color.Black)


                    For x As Integer = trend5_wid - DrawVerticalLineInt To 50 Step -GRID_STEP_HORIZONTAL
                        trend5_gr.DrawLine(Pens.DarkGreen, x, 1, x, trend5_hgt)
                    Next x

                    For y As Integer = trend5_hgt To 0 Step -GRID_STEP
                        trend5_gr.DrawLine(Pens.DarkGreen, 0, y, trend5_wid - 1, y)
                    Next y

                    Dim trend5_dataCollection As New Collection
                    trend5_dataCollection = SetTrendHistoryDataValueCollection(Trend5HistoryDataCollection, trend5_wid, trend5_hgt)

                    If trend5_dataCollection.Count <> 0 Then
                        For i As Integer = 1 To trend5_dataCollection.Count - 1
                            trend5_gr.DrawLine(Pens.Lime, trend5_wid - i - 1, CInt(trend5_dataCollection.Item(i + 1)), trend5_wid - i, CInt(trend5_dataCollection.Item(i)))
                        Next
                    End If

                    Trend5Scale = SetTrendScale(Trend5HistoryDataCollection, trend5_wid)

                    For x As Integer = 0 To 50
                        trend5_gr.DrawLine(Pens.Black, x, 0, x, trend5_hgt)
                    Next

                    trend5_gr.DrawLine(Pens.Yellow, 50, 1, 50, trend5_hgt - 1)
                    Dim _font5 As New Font("Microsoft Sans Serif", 10, FontStyle.Regular, GraphicsUnit.Pixel)
                    trend5_gr.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
                    trend5_gr.DrawString(Trend5Scale.Top, _font5, Brushes.Yellow, 5, 2)
                    trend5_gr.DrawString(Trend5Scale.Middle, _font5, Brushes.Yellow, 5, CSng((trend5_hgt / 2) - 7))
                    trend5_gr.DrawString(Trend5Scale.Bottom, _font5, Brushes.Yellow, 5, trend5_hgt - 15)
                    PicBox_Trend5.Image = trend5_bm
                    PicBox_Trend5.Refresh()
                    trend5_gr.Dispose()
                End If

                Trend5Data = CType(TrendDataCollection.Item(5), Data)
                lbl_Trend5Type.Text = Trend5Data.Type.ToString
                lbl_Trend5Value.Text = Format(Double.Parse(Trend5Data.Value), "##0.###")
                lbl_Trend5Element.Text = Trend5Data.Element.ToString

            Catch ex As Exception

                MessageBox.Show(ex.Message, "Function PlotTrend5 Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try
        End If

    End Sub


    Private Delegate Function MapValueDelegate(ByVal _value As Double) As Double
    ''' <summary>
    ''' Maps 100 to 1000 into 50 to 100 in three bands: 500 to 1000 divided by 10, 200 up to 500 by
    ''' 5, 100 up to 200 by 2. Examples: 800 gives 80, 300 gives 60, 150 gives 75. Anything below
    ''' 100, negatives included, or above 1000 gives 0.
    ''' </summary>
    Private Function MapValue(ByVal _value As Double) As Double
        If Me.InvokeRequired Then
            Dim args() As Object = {_value}
            Dim d As New MapValueDelegate(AddressOf MapValue)
            Me.Invoke(d, args)
        Else
            Dim _temp As Double = 0
            If (_value <= 1000 And _value >= 500) Then
                _temp = _value / 10
            ElseIf (_value < 500 And _value >= 200) Then
                _temp = _value / 5
            ElseIf (_value < 200 And _value >= 100) Then
                _temp = _value / 2
            ElseIf (_value < 100) Then

            End If
            Return _temp
        End If
    End Function

    ''' <summary>
    ''' Toggles sampling: with no thread it starts DrawGraph and shows Stop, otherwise it aborts the
    ''' thread and shows Start. A normal stop keeps the histories, so a restart continues the same
    ''' traces.
    ''' </summary>
    Private Sub btn_Graph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Graph.Click
        Try

            If m_GraphThread Is Nothing Then

                m_GraphThread = New Threading.Thread(AddressOf DrawGraph)
                ' The thread yields to normal-priority threads such as the UI thread, and as a
                ' background thread it does not keep the process running once the foreground
                ' threads end.
                m_GraphThread.Priority = Threading.ThreadPriority.BelowNormal
                m_GraphThread.IsBackground = True
                m_GraphThread.Start()

                btn_Graph.Text = "Stop"
            Else
                m_GraphThread.Abort()
                m_GraphThread = Nothing
                btn_Graph.Text = "Start"
            End If
        Catch ex As Exception
            If m_GraphThread IsNot Nothing Then
                m_GraphThread.Abort()
                m_GraphThread = Nothing
            End If
            'erase collected trend data so old data does not affect the new data measurement
            Trend1HistoryDataCollection.Clear()
            Trend2HistoryDataCollection.Clear()
            Trend3HistoryDataCollection.Clear()
            Trend4HistoryDataCollection.Clear()
            Trend5HistoryDataCollection.Clear()
            MessageBox.Show(ex.Message, "btn_Graph_Click Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a numeric sample at the front of a history and returns the same collection it
    ''' changed in place. DrawGraph calls it directly on the sampling thread.
    ''' </summary>
    Private Function AddTrendDataToTrendHistoryDataCollection(ByVal _data As Data, ByVal _trendHistoryDataCollection As Collection) As Collection
        Try
            ' Samples whose Value is not numeric are dropped, leaving the history unchanged.
            If IsNumeric(_data.Value) = True Then

                ' The newest entry, item 1, stands for the Type of the whole history.
                If _trendHistoryDataCollection.Count >= 1 Then

                    'copy the current trend value first into the variable compareData (data type)
                    Dim compareData As Data = CType(_trendHistoryDataCollection.Item(1), Data)

                    ' Example: 300 samples of one Type followed by a sample of another Type leave
                    ' a one-entry history, so both the trace and the scale start over.
                    If compareData.Type <> _data.Type Then
                        ' if the incoming new measurement type is different from the trend type, erase first one and replace by a new value
                        ' this is done to avoid data pile up in the collection with different trend types
                        _trendHistoryDataCollection.Clear()
                        _trendHistoryDataCollection.Add(_data)

                    ElseIf compareData.Type = _data.Type Then
                        ' if the trend type is the same, insert new measurement value
                        _trendHistoryDataCollection.Add(_data, Before:=1)

                        ' Entries are inserted one at a time, so the count reaches at most 1001
                        ' here and the loop removes only index 1001, the oldest: 1000 entries,
                        ' insert, 1001, remove, back to 1000.
                        If _trendHistoryDataCollection.Count > 1000 Then
                            Dim removeCount As Integer = 0
                            For removeCount = 1001 To _trendHistoryDataCollection.Count
                                _trendHistoryDataCollection.Remove(removeCount)
                            Next
                        End If

                    End If

                ElseIf _trendHistoryDataCollection.Count = 0 Then
                    'add the first measurement into the collection
                    _trendHistoryDataCollection.Add(_data)
                End If

            End If

        Catch ex As Exception
            ex.Source = "Function AddTrendDataToTrendHistoryDataCollection Error!"
            ' Sets Source to name this method and rethrows; in DrawGraph that reaches the general
            ' Catch and stops sampling.
            Throw ex
        End Try
        Return _trendHistoryDataCollection
    End Function
    ''' <summary>
    ''' Chooses the scale labels from the largest magnitude among the newest entries. An empty
    ''' history, a width below 1, or a largest magnitude after GetElement of 0 or above 1000 returns
    ''' 100, 50 and 0 with no element text.
    ''' </summary>
    Private Function SetTrendScale(ByVal trendHistoryDataCollection As Collection, ByVal width As Integer) As TrendScale
        Dim _trendScale As New TrendScale
        _trendScale.Top = "100"
        _trendScale.Middle = "  50"
        _trendScale.Bottom = "    0"
        Try
            If width >= 1 Then
                ' make sure the trendHistoryDataCollection has something before doing anything
                If trendHistoryDataCollection.Count > 0 Then
                    Dim maxIndex As Integer = 0
                    Dim _maxOfTrend As New Data
                    Dim _tempData As New Data
                    Dim i As Integer = 1
                    _maxOfTrend.Value = 0

                    ' Scans the newest min(width, count) entries; width 300 with 1000 entries
                    ' scans 300.
                    maxIndex = System.Math.Min(width, trendHistoryDataCollection.Count)
                    For i = 1 To maxIndex
                        _tempData.Type = CType(trendHistoryDataCollection.Item(i), Data).Type
                        _tempData.Value = CType(trendHistoryDataCollection.Item(i), Data).Value
                        _tempData.Element = CType(trendHistoryDataCollection.Item(i), Data).Element
                        ' Each entry is copied into _tempData and passed through
                        ' MainForm.RestoreElement before its Value is compared; values that are
                        ' then not numeric are skipped.
                        _tempData = MainForm.RestoreElement(_tempData)
                        If IsNumeric(_tempData.Value) = True Then
                            ' Uses <=, so among equal magnitudes the later, older entry wins and
                            ' keeps its Type and Element with the value. Signs are ignored: -250
                            ' beats 200.
                            If (Math.Abs(CDbl(_maxOfTrend.Value)) <= Math.Abs(CDbl(_tempData.Value))) Then
                                _maxOfTrend.Type = _tempData.Type
                                _maxOfTrend.Value = _tempData.Value
                                _maxOfTrend.Element = _tempData.Element
                            End If
                        End If
                    Next

                    ' GetElement is applied only to the winner, and the band test below uses its
                    ' result.
                    _maxOfTrend = MainForm.GetElement(_maxOfTrend)

                    ' Bands by magnitude: over 100 up to 1000 gives 1000/500/0, over 10 up to 100
                    ' gives 100/50/0, over 0 up to 10 gives 10/5/0, each label followed by the
                    ' winner's Element text. Example: a winner of 230 gives 1000, 500 and 0.
                    If Math.Abs(CDbl(_maxOfTrend.Value)) <= 1000 And Math.Abs(CDbl(_maxOfTrend.Value)) > 100 Then
                        _trendScale.Top = "1000" & _maxOfTrend.Element
                        _trendScale.Middle = "  500" & _maxOfTrend.Element
                        _trendScale.Bottom = "      0" & _maxOfTrend.Element
                    ElseIf Math.Abs(CDbl(_maxOfTrend.Value)) <= 100 And Math.Abs(CDbl(_maxOfTrend.Value)) > 10 Then
                        _trendScale.Top = "100" & _maxOfTrend.Element
                        _trendScale.Middle = "  50" & _maxOfTrend.Element
                        _trendScale.Bottom = "    0" & _maxOfTrend.Element
                    ElseIf Math.Abs(CDbl(_maxOfTrend.Value)) <= 10 And Math.Abs(CDbl(_maxOfTrend.Value)) > 0 Then
                        _trendScale.Top = "10" & _maxOfTrend.Element
                        _trendScale.Middle = "  5" & _maxOfTrend.Element
                        _trendScale.Bottom = "  0" & _maxOfTrend.Element
                    End If
                End If
            End If
        Catch ex As Exception
            ' Rethrown with Source set; the caller's own Catch shows it.
            ex.Source = "SetTrendScale Function Error!"
            Throw ex
        End Try
        Return _trendScale
    End Function

    ''' <summary>
    ''' Turns the newest history entries into pixel rows, item 1 for the newest, one entry per pixel
    ''' column right of the 50-pixel margin. Each value is scaled against a full scale chosen from
    ''' the largest magnitude among those entries and then flipped so 0 lands on the bottom edge.
    ''' </summary>
    Private Function SetTrendHistoryDataValueCollection(ByVal trendHistoryDataCollection As Collection, ByVal width As Integer, ByVal height As Integer) As Collection
        Dim _dataCollection As New Collection
        Dim data_pixel As Integer = 0
        Try
            ' A width of 50 or less leaves no plot columns, so an empty collection is returned.
            If width > 50 Then
                ' make sure the trendHistoryDataCollection has something before doing anything
                If trendHistoryDataCollection.Count >= 1 Then
                    Dim maxIndex As Integer = 0
                    Dim _maxOfTrend As New Data
                    Dim _tempData As New Data
                    Dim i As Integer = 1
                    _maxOfTrend.Value = 0

                    ' Example: width 300 with 1000 entries uses the newest 250, matching the
                    ' columns from 299 down to 50.
                    maxIndex = System.Math.Min(width - 50, trendHistoryDataCollection.Count)
                    For i = 1 To maxIndex
                        _tempData.Type = CType(trendHistoryDataCollection.Item(i), Data).Type
                        _tempData.Value = CType(trendHistoryDataCollection.Item(i), Data).Value
                        _tempData.Element = CType(trendHistoryDataCollection.Item(i), Data).Element
                        _tempData = MainForm.RestoreElement(_tempData)
                        If IsNumeric(_tempData.Value) = True Then
                            ' Same largest-magnitude search as SetTrendScale: the later, older
                            ' entry wins ties and non-numeric values are skipped.
                            If (Math.Abs(CDbl(_maxOfTrend.Value)) <= Math.Abs(CDbl(_tempData.Value))) Then
                                _maxOfTrend.Type = _tempData.Type
                                _maxOfTrend.Value = _tempData.Value
                                _maxOfTrend.Element = _tempData.Element
                            End If
                        End If
                    Next

                    ' start_range records the winner's band before GetElement: 1000 to 1000000 is
                    ' 3, 1 up to 1000 is 2, above 0.001 and below 1 is 1, above 0.000001 up to
                    ' 0.001 is 0; anything else, such as 0 or over a million, keeps 2. Exactly 1
                    ' meets the second test first and gets 2.
                    Dim start_range As Integer = 2
                    If Math.Abs(CDbl(_maxOfTrend.Value)) <= 1000000 And Math.Abs(CDbl(_maxOfTrend.Value)) >= 1000 Then
                        start_range = 3
                    ElseIf Math.Abs(CDbl(_maxOfTrend.Value)) < 1000 And Math.Abs(CDbl(_maxOfTrend.Value)) >= 1 Then
                        start_range = 2
                    ElseIf Math.Abs(CDbl(_maxOfTrend.Value)) <= 1 And Math.Abs(CDbl(_maxOfTrend.Value)) > 0.001 Then
                        start_range = 1
                    ElseIf Math.Abs(CDbl(_maxOfTrend.Value)) <= 0.001 And Math.Abs(CDbl(_maxOfTrend.Value)) > 0.000001 Then
                        start_range = 0
                    End If

                    ' The winner is converted once, and its converted Value picks the full scale
                    ' below.
                    _maxOfTrend = MainForm.GetElement(_maxOfTrend)

                    ' Each sample gets its own end_range from the same bands, then its own
                    ' GetElement conversion.
                    For i = 1 To maxIndex
                        _tempData = MainForm.RestoreElement(CType(trendHistoryDataCollection.Item(i), Data))
                        Dim end_range As Integer = 2
                        If Math.Abs(CDbl(_tempData.Value)) <= 1000000 And Math.Abs(CDbl(_tempData.Value)) >= 1000 Then
                            end_range = 3
                        ElseIf Math.Abs(CDbl(_tempData.Value)) < 1000 And Math.Abs(CDbl(_tempData.Value)) >= 1 Then
                            end_range = 2
                        ElseIf Math.Abs(CDbl(_tempData.Value)) <= 1 And Math.Abs(CDbl(_tempData.Value)) > 0.001 Then
                            end_range = 1
                        ElseIf Math.Abs(CDbl(_tempData.Value)) <= 0.001 And Math.Abs(CDbl(_tempData.Value)) > 0.000001 Then
                            end_range = 0
                        End If

                        _tempData = MainForm.GetElement(_tempData)

                        ' A maximum outside the three bands below, such as a history of zeros,
                        ' puts the sample on the bottom line.
                        data_pixel = 0
                        ' The factor 1000 ^ (end_range - start_range) rescales a sample by 1000
                        ' for each band it differs from the winner; a sample one band below is
                        ' multiplied by 0.001. Full scale is 1000, 100 or 10 by the winner's
                        ' converted magnitude. Example: height 100, winner 250, sample 50 in the
                        ' same band gives 50 * 1 / 1000 * 100 = 5, so the row is 95.
                        If Math.Abs(CDbl(_maxOfTrend.Value)) <= 1000 And Math.Abs(CDbl(_maxOfTrend.Value)) > 100 Then

                            ' Assigning the Double to the Integer data_pixel rounds to the nearest
                            ' whole pixel, with halves going to the even number.
                            data_pixel = Math.Abs(CDbl(_tempData.Value)) * (1000 ^ (end_range - start_range)) / 1000 * height
                        ElseIf Math.Abs(CDbl(_maxOfTrend.Value)) <= 100 And Math.Abs(CDbl(_maxOfTrend.Value)) > 10 Then

                            data_pixel = Math.Abs(CDbl(_tempData.Value)) * (1000 ^ (end_range - start_range)) / 100 * height
                        ElseIf Math.Abs(CDbl(_maxOfTrend.Value)) <= 10 And Math.Abs(CDbl(_maxOfTrend.Value)) > 0 Then

                            ' Full scale of 10 for a maximum in (0, 10].
                            data_pixel = Math.Abs(CDbl(_tempData.Value)) * (1000 ^ (end_range - start_range)) / 10 * height
                        End If

                        ' Flips the axis: a height of 0 becomes y = height, just below the last
                        ' row, full scale becomes y = 0, and a sample above full scale gives a
                        ' negative y that GDI+ clips at the top.
                        data_pixel = height - data_pixel
                        _dataCollection.Add(data_pixel)
                    Next

                End If
            End If
        Catch ex As Exception
            ' On error the message is shown here and the rows gathered so far are returned, so the
            ' caller draws a shorter trace instead of failing.
            MessageBox.Show(ex.Message, "Function SetTrendHistoryDataValueCollection Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return _dataCollection
    End Function


End Class
