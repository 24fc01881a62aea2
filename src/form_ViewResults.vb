''' <summary>
''' Shows the records in MainForm.DataCollection in a three-column list view (type, value, element)
''' and keeps the list current. A 500 ms timer calls fillthelist on the UI thread. On each pass it
''' either rebuilds every row or rewrites only the cells whose text changed, then clears
''' MainForm.NewDataAvailable so the same batch is not handled twice. The Shared fields hold the
''' last collection seen, its count and whether the rows match it, and every open instance of this
''' form uses the same copies. fillthe_list, RefillTheList and UpdateTheList do the same work from
''' the background worker, using Invoke to run the list view code on the list view's own thread.
''' </summary>
Public Class form_ViewResults


    ''' <summary>
    ''' Points at MainForm.DataCollection once new data arrives; until then it is an empty
    ''' collection of its own.
    ''' </summary>
    Private Shared DataCollection As New Microsoft.VisualBasic.Collection
    ''' <summary>
    ''' Record count from the last pass. A change, for example from 8 to 9, forces a full rebuild
    ''' because rows may have been added or removed.
    ''' </summary>
    Private Shared DataCollectionCount As Integer = 0
    ''' <summary>
    ''' True while the list view rows match DataCollection. While it is True only cell texts are
    ''' patched; setting it to False makes the next pass with new data rebuild every row.
    ''' </summary>
    Private Shared ListFilled As Boolean = False

    'This code occurs when the form closes.
    Private Sub form_ViewResults_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' The timer is stopped first so no tick runs against the list view while the form is being
        ' torn down.
        Me.myTimer.Stop()
        MainForm.ResultsToolStripMenuItem.Checked = False
        MainForm.ResultsToolStripButton.Checked = False
        MainForm.m_ChildFormNumber -= 1 'Reduces the value of currently open windows
        myBackgroundWorker.Dispose()
    End Sub
    'This code occurs when the form loads
    Private Sub form_ViewResults_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Double buffering cuts the flicker from the cell invalidations that happen every half
        ' second.
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.DoubleBuffered = True
        Me.ListView_Measurement.Items.Clear()
        Me.ListView_Measurement.BackColor = Color.Black
        Me.ListView_Measurement.ForeColor = Color.Lime
        Me.ListView_Measurement.View = View.Details
        Me.ListView_Measurement.FullRowSelect = True
        Me.ListView_Measurement.GridLines = True
        Me.ListView_Measurement.HeaderStyle = ColumnHeaderStyle.Nonclickable
        Me.ListView_Measurement.Font = New Font(Me.Font, FontStyle.Bold)

        ' Because the flag is Shared, it may still be True from an earlier instance of this form;
        ' resetting it makes the first tick rebuild the rows.
        ListFilled = False
        Me.myTimer.Interval = 500
        Me.myTimer.Start()
    End Sub
    Public Sub fillthelist()

        ' Nothing happens until MainForm sets this flag. It is cleared at the end of the block,
        ' even when the collection was empty.
        If MainForm.NewDataAvailable = True Then
            If MainForm.DataCollection.Count <> 0 Then
                DataCollection = MainForm.DataCollection
                If DataCollectionCount <> DataCollection.Count Then
                    DataCollectionCount = DataCollection.Count
                    ListFilled = False
                End If


                ' Full rebuild: one row per record. Each row's Name is set to its type text so the
                ' update branch can find it with ContainsKey.
                If Not ListFilled Then
                    Dim d As Data
                    Me.ListView_Measurement.Items.Clear()
                    For Each d In DataCollection
                        Dim LSV As New ListViewItem
                        LSV.ForeColor = Color.Lime
                        ' Without this, the sub-items would take the lime colour of the item
                        ' instead of their own white and yellow.
                        LSV.UseItemStyleForSubItems = False
                        Dim LSV_Sub1 As New ListViewItem.ListViewSubItem
                        LSV_Sub1.ForeColor = Color.White

                        Dim LSV_Sub2 As New ListViewItem.ListViewSubItem
                        LSV_Sub2.ForeColor = Color.Yellow
                        LSV.Name = d.Type.ToString
                        LSV.Text = d.Type.ToString
                        ' Non-numeric values are shown as they are. Numeric ones are rounded to at
                        ' most three decimals, e.g. "12.34567" becomes "12.346" and "0.5000"
                        ' becomes "0.5".
                        If Not IsNumeric(d.Value) Then
                            LSV_Sub1.Text = d.Value
                        ElseIf IsNumeric(d.Value) Then
                            LSV_Sub1.Text = Format(Double.Parse(d.Value), "##0.###")
                        End If

                        LSV_Sub2.Text = d.Element.ToString
                        LSV.SubItems.Add(LSV_Sub1)
                        LSV.SubItems.Add(LSV_Sub2)
                        ' Types of three or more characters ending in "m" or "p" are never shown;
                        ' a shorter type such as "m" is still listed.
                        If LSV.Text.Length >= 3 And (LSV.Text.EndsWith("m") Or LSV.Text.EndsWith("p")) Then
                        Else
                            Me.ListView_Measurement.Items.Add(LSV)
                        End If
                    Next
                    ListFilled = True
                ElseIf ListFilled Then


                    ' Update path: only cells whose text differs are rewritten, and only their
                    ' bounds are invalidated, so unchanged rows are not redrawn.
                    Dim d As Data


                    For Each d In DataCollection
                        Me.ListView_Measurement.Update()
                        If d.Type.ToString.Length >= 3 And (d.Type.ToString.EndsWith("m") Or d.Type.ToString.EndsWith("p")) Then
                        Else
                            If Me.ListView_Measurement.Items.ContainsKey(d.Type.ToString) Then
                                If Not IsNumeric(d.Value) Then
                                    If Me.ListView_Measurement.Items.Item(d.Type.ToString).SubItems(1).Text <> d.Value Then
                                        Me.ListView_Measurement.Items.Item(d.Type.ToString).SubItems(1).Text = d.Value
                                        Me.ListView_Measurement.Invalidate(Me.ListView_Measurement.Items.Item(d.Type.ToString).SubItems(1).Bounds)
                                        Me.ListView_Measurement.Update()
                                    End If
                                    If Me.ListView_Measurement.Items.Item(d.Type.ToString).SubItems(2).Text <> d.Element.ToString Then
                                        Me.ListView_Measurement.Items.Item(d.Type.ToString).SubItems(2).Text = d.Element.ToString
                                        Me.ListView_Measurement.Invalidate(Me.ListView_Measurement.Items.Item(d.Type.ToString).SubItems(2).Bounds)
                                        Me.ListView_Measurement.Update()
                                    End If
                                ElseIf IsNumeric(d.Value) Then
                                    If Me.ListView_Measurement.Items.Item(d.Type.ToString).SubItems(1).Text <> Format(Double.Parse(d.Value), "##0.###") Then
                                        Me.ListView_Measurement.Items.Item(d.Type.ToString).SubItems(1).Text = Format(Double.Parse(d.Value), "##0.###")
                                        Me.ListView_Measurement.Invalidate(Me.ListView_Measurement.Items.Item(d.Type.ToString).SubItems(1).Bounds)
                                        Me.ListView_Measurement.Update()
                                    End If
                                    If Me.ListView_Measurement.Items.Item(d.Type.ToString).SubItems(2).Text <> d.Element.ToString Then
                                        Me.ListView_Measurement.Items.Item(d.Type.ToString).SubItems(2).Text = d.Element.ToString
                                        Me.ListView_Measurement.Invalidate(Me.ListView_Measurement.Items.Item(d.Type.ToString).SubItems(2).Bounds)
                                        Me.ListView_Measurement.Update()
                                    End If
                                End If
                            Else
                                ' A displayable type without a row means the set of types changed
                                ' while the count stayed the same, so the next pass with new data
                                ' rebuilds every row.
                                ListFilled = False
                            End If
                        End If

                        Me.ListView_Measurement.Update()
                    Next

                End If
            End If
            ' Marks this batch as consumed; MainForm has to set the flag again before the list
            ' changes.
            MainForm.NewDataAvailable = False
        End If


    End Sub
    ''' <summary>
    ''' Worker-thread version of fillthelist. It makes the same rebuild-or-patch decision, but hands
    ''' the list view work to RefillTheList or UpdateTheList through Invoke, which waits until that
    ''' work finishes on the list view's thread.
    ''' </summary>
    Public Sub fillthe_list()

        If MainForm.NewDataAvailable = True Then
            If MainForm.DataCollection.Count <> 0 Then
                DataCollection = MainForm.DataCollection
                If DataCollectionCount <> DataCollection.Count Then
                    DataCollectionCount = DataCollection.Count
                    ListFilled = False
                End If


                If Not ListFilled Then

                    ' The delegate is invoked only when InvokeRequired is True, that is, when the
                    ' call comes from a thread other than the one owning the list view.
                    If Me.ListView_Measurement.InvokeRequired Then
                        Me.ListView_Measurement.Invoke(RefillTheList_td)
                    End If
                Else

                    If Me.ListView_Measurement.InvokeRequired Then
                        Me.ListView_Measurement.Invoke(UpdateTheList_td)
                    End If
                End If
            End If
            MainForm.NewDataAvailable = False
        End If


    End Sub
    ''' <summary>
    ''' Any exception from a refresh stops the timer before the message box appears, so the error is
    ''' reported once instead of on every tick.
    ''' </summary>
    Private Sub myTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myTimer.Tick

        Try

            fillthelist()

        Catch ex As Exception

            Me.myTimer.Stop()

            MessageBox.Show(ex.Message)

        End Try

    End Sub

    Private Sub form_ViewResults_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Tells MainForm which child window is in front; Deactivate clears the reference again.
        MainForm.ChildFormActivated = Me
    End Sub

    Private Sub form_ViewResults_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        MainForm.ChildFormActivated = Nothing
    End Sub
    ''' <summary>
    ''' Parameterless delegate that lets Control.Invoke call RefillTheList and UpdateTheList.
    ''' </summary>
    Delegate Sub ListviewHandleDelegate()

    ''' <summary>
    ''' Built per instance, so Invoke calls back into this form's own list view.
    ''' </summary>
    Private RefillTheList_td As New ListviewHandleDelegate(AddressOf RefillTheList)
    Private UpdateTheList_td As New ListviewHandleDelegate(AddressOf UpdateTheList)

    ''' <summary>
    ''' Same rebuild as in fillthelist, except that a missing value shows "---" and every other
    ''' value goes through Double.Parse and the "##0.###" format.
    ''' </summary>
    Private Sub RefillTheList()

        Dim d As Data

        Me.ListView_Measurement.Items.Clear()

        For Each d In DataCollection
            Dim LSV As New ListViewItem
            LSV.ForeColor = Color.Lime
            LSV.UseItemStyleForSubItems = False
            Dim LSV_Sub1 As New ListViewItem.ListViewSubItem
            LSV_Sub1.ForeColor = Color.White

            Dim LSV_Sub2 As New ListViewItem.ListViewSubItem
            LSV_Sub2.ForeColor = Color.Yellow
            LSV.Name = d.Type.ToString
            LSV.Text = d.Type.ToString
            ' A record with no value still gets a row, so later updates can find it by key.
            If d.Value = Nothing Then
                LSV_Sub1.Text = "---"
            ElseIf d.Value <> Nothing Then
                LSV_Sub1.Text = Format(Double.Parse(d.Value), "##0.###")
            End If

            LSV_Sub2.Text = d.Element.ToString
            LSV.SubItems.Add(LSV_Sub1)
            LSV.SubItems.Add(LSV_Sub2)
            If LSV.Text.Length >= 3 And (LSV.Text.EndsWith("m") Or LSV.Text.EndsWith("p")) Then
            Else
                Me.ListView_Measurement.Items.Add(LSV)
            End If
        Next
        ListFilled = True

    End Sub
    ''' <summary>
    ''' Same cell patching as the update branch of fillthelist. Records without a value keep their
    ''' current cells, and Update is called before and after each record to repaint the invalidated
    ''' regions.
    ''' </summary>
    Private Sub UpdateTheList()

        Dim d As Data


        For Each d In DataCollection
            Me.ListView_Measurement.Update()
            If d.Type.ToString.Length >= 3 And (d.Type.ToString.EndsWith("m") Or d.Type.ToString.EndsWith("p")) Then
            Else
                If Me.ListView_Measurement.Items.ContainsKey(d.Type.ToString) Then
                    If d.Value = Nothing Then

                    ElseIf d.Value <> Nothing Then
                        If Me.ListView_Measurement.Items.Item(d.Type.ToString).SubItems(1).Text <> Format(Double.Parse(d.Value), "##0.###") Then
                            Me.ListView_Measurement.Items.Item(d.Type.ToString).SubItems(1).Text = Format(Double.Parse(d.Value), "##0.###")
                            Me.ListView_Measurement.Invalidate(Me.ListView_Measurement.Items.Item(d.Type.ToString).SubItems(1).Bounds)
                        End If

                        If Me.ListView_Measurement.Items.Item(d.Type.ToString).SubItems(2).Text <> d.Element.ToString Then
                            Me.ListView_Measurement.Items.Item(d.Type.ToString).SubItems(2).Text = d.Element.ToString
                            Me.ListView_Measurement.Invalidate(Me.ListView_Measurement.Items.Item(d.Type.ToString).SubItems(2).Bounds)

                        End If
                    End If
                Else
                    ' Forces a full rebuild on the next pass with new data, as in fillthelist.
                    ListFilled = False
                End If
            End If

            Me.ListView_Measurement.Update()
        Next
    End Sub

    ''' <summary>
    ''' Runs on a background thread: one refresh pass, then a 500 ms pause before the DoWork handler
    ''' returns.
    ''' </summary>
    Private Sub myBackgroundWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles myBackgroundWorker.DoWork
        fillthe_list()
        System.Threading.Thread.Sleep(500)
    End Sub


End Class
