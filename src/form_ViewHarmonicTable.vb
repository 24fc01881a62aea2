''' <summary>
''' Builds a live table of harmonic orders 1 to 50 from the main form's shared measurement
''' collection, showing voltage and current magnitude and phase with their element labels plus a
''' derived power value. A timer started on load calls fillthelist every half second. It acts only
''' when the main form has raised its new-data flag: it regroups the flat entries by their type
''' strings into one HarmonicData per order, computes power, and then either rebuilds the ListView
''' or patches only the cells that changed. The shared ListFilled flag chooses between rebuilding
''' and patching. Closing the form stops the timer and resets the main form's menu, toolbar and
''' child-form count, while the activation events report this form as the active child.
''' </summary>
Public Class form_ViewHarmonicTable
    ''' <summary>
    ''' Shared by every instance of this form; after each refresh it points at the main form's
    ''' collection itself rather than a copy of its entries.
    ''' </summary>
    Private Shared DataCollection As New Collection
    ''' <summary>
    ''' Entry count seen on the previous refresh; a different count means the set of types may have
    ''' changed, so the table is rebuilt instead of patched.
    ''' </summary>
    Private Shared DataCollectionCount As Integer = 0
    ''' <summary>
    ''' False makes fillthelist clear and rebuild every row; True lets it update existing rows in
    ''' place by their order key.
    ''' </summary>
    Private Shared ListFilled As Boolean = False

    ''' <summary>
    ''' One HarmonicData per order found in the current refresh, cleared and regrouped each time new
    ''' data arrives.
    ''' </summary>
    Private HarmonicsDataCollection As New Collection
    ''' <summary>
    ''' Only styles the grid and starts polling; rows appear on the first timer tick that finds new
    ''' data.
    ''' </summary>
    Private Sub form_ViewHarmonics_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
                                                                                    MyClass.Load
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        ListView_Harmonics.Items.Clear()
        ListView_Harmonics.BackColor = Color.Black
        ListView_Harmonics.ForeColor = Color.Lime
        ListView_Harmonics.View = View.Details
        ListView_Harmonics.FullRowSelect = True
        ListView_Harmonics.GridLines = True
        ListView_Harmonics.HeaderStyle = ColumnHeaderStyle.Nonclickable
        ListView_Harmonics.Font = New Font(Me.Font, FontStyle.Bold)

        ' Reset because the flag is shared: a fresh form has an empty list, so the first refresh
        ' must build the rows rather than look up rows that were never added.
        ListFilled = False

        ' Poll every 500 ms; a tick does nothing visible until the main form flags new harmonic
        ' data.
        myTimer.Interval = 500
        myTimer.Start()
    End Sub

    Private Sub form_ViewHarmonics_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
                                                                                    MyClass.Disposed
        ' The timer is stopped first so no later tick touches controls that are being disposed.
        myTimer.Stop()
        MainForm.HarmonicTableToolStripMenuItem.Checked = False
        MainForm.HarmonicsTableToolStripButton.Checked = False

        ' Keeps the main form's count of open child windows in step with this one closing.
        MainForm.m_ChildFormNumber -= 1 'MAINFORM
    End Sub

    ''' <summary>
    ''' Any exception from the refresh stops the timer, so after one error the table no longer
    ''' updates until the form is opened again.
    ''' </summary>
    Private Sub myTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myTimer.Tick
        Try
            fillthelist()

        Catch ex As Exception
            myTimer.Stop()
            MessageBox.Show(ex.Message, "Function myTimer_Tick Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Consumes one new-data notification: it regroups all entries by order, derives power, then
    ''' writes the ListView, and finally clears the main form's flag so the next tick waits for
    ''' fresh data.
    ''' </summary>
    Sub fillthelist()

        If MainForm.NewHarmDataAvailable = True Then  'MAINFORM
            If Not MainForm.DataCollection.Count = 0 Then 'MAINFORM
                DataCollection = MainForm.DataCollection 'MAINFORM
                ' When the count differs, for example 200 entries last time and 204 now,
                ' ListFilled is cleared so this refresh rebuilds the rows.
                If Not DataCollectionCount = DataCollection.Count Then
                    DataCollectionCount = DataCollection.Count
                    ListFilled = False
                End If

                ' Clearing here drops the previous refresh's objects; Wmag values are recomputed
                ' below rather than carried over.
                HarmonicsDataCollection.Clear()
                DataCollection = MainForm.DataCollection  'MAINFORM

                Dim D1 As New Data
                Dim n As Integer

                ' Type strings are a letter, the order and a suffix, so order 3 uses "V3m", "V3p",
                ' "A3m" and "A3p". Each of the four scans walks the whole collection without
                ' stopping, so if a type appears twice the later entry wins.
                For n = 1 To 50
                    Dim HarmData1 As New HarmonicData
                    For Each D1 In DataCollection
                        If D1.Type = "V" & CStr(n) & "m" Then
                            ' Order is set only from a magnitude entry, never from a phase entry.
                            HarmData1.Order = CStr(n)
                            HarmData1.Vmag = D1.Value
                            HarmData1.VmagElement = D1.Element
                        End If
                    Next
                    For Each D1 In DataCollection
                        If D1.Type = "V" & CStr(n) & "p" Then
                            HarmData1.Vphase = D1.Value
                            HarmData1.VphaseElement = D1.Element
                        End If
                    Next
                    For Each D1 In DataCollection
                        If D1.Type = "A" & CStr(n) & "m" Then
                            HarmData1.Order = CStr(n)
                            HarmData1.Amag = D1.Value
                            HarmData1.AmagElement = D1.Element
                        End If
                    Next
                    For Each D1 In DataCollection
                        If D1.Type = "A" & CStr(n) & "p" Then
                            HarmData1.Aphase = D1.Value
                            HarmData1.AphaseElement = D1.Element
                        End If
                    Next
                    ' The order is kept only when a V or A magnitude entry set Order to n; an
                    ' order that has only phase entries is dropped.
                    If HarmData1.Order = n Then
                        HarmonicsDataCollection.Add(HarmData1) 'One Harm Collection
                    End If
                Next

                If Not HarmonicsDataCollection.Count = 0 Then
                    Dim H1 As New HarmonicData
                    For Each H1 In HarmonicsDataCollection
                        ' Power is derived only when all four fields are present; otherwise Wmag
                        ' and WmagElement are left unset.
                        If (Not H1.Vmag Is Nothing) And (Not H1.Vphase Is Nothing) And (Not H1.Amag Is Nothing) And _
                                                             (Not H1.Aphase Is Nothing) Then
                            Dim DV1, DV2, DA1, DA2, DW As New Data
                            DV1.Type = "V" & H1.Order & "m"
                            DV1.Value = H1.Vmag
                            DV1.Element = H1.VmagElement
                            DV2.Type = "V" & H1.Order & "p"
                            DV2.Value = H1.Vphase
                            DV2.Element = H1.VphaseElement
                            DA1.Type = "A" & H1.Order & "m"
                            DA1.Value = H1.Amag
                            DA1.Element = H1.AmagElement
                            DA2.Type = "A" & H1.Order & "p"
                            DA2.Value = H1.Aphase
                            DA2.Element = H1.AphaseElement

                            ' The four entries pass through RestoreElement, and the product below
                            ' uses the values it returns rather than the raw fields.
                            DV1 = MainForm.RestoreElement(DV1)
                            DV2 = MainForm.RestoreElement(DV2)
                            DA1 = MainForm.RestoreElement(DA1)
                            DA2 = MainForm.RestoreElement(DA2)

                            DW.Type = "W" & H1.Order & "m"
                            ' The numeric test looks at the raw fields. Example: 230 V at 30
                            ' degrees and 2 A at 90 degrees gives 230 * 2 * cos(-60 degrees) = 460
                            ' * 0.5 = 230.
                            If IsNumeric(H1.Vmag) And IsNumeric(H1.Vphase) And IsNumeric(H1.Amag) And _
                            IsNumeric(H1.Aphase) Then
                                DW.Value = CStr(CDbl(DV1.Value) * CDbl(DA1.Value) * _
                                                      Math.Cos((CDbl(DV2.Value) - CDbl(DA2.Value)) / 180 * Math.PI))
                            ElseIf (Not IsNumeric(H1.Vmag)) Or (Not IsNumeric(H1.Vphase)) Or _
                                                                                  (Not IsNumeric(H1.Amag)) Or _
                                                                                  (Not IsNumeric(H1.Aphase)) Then
                                ' Any non-numeric input yields the text "---" instead of a number,
                                ' so the power cell shows the same kind of placeholder.
                                DW.Value = "---"
                            End If
                            DW.Element = "W"
                            ' The power entry, labelled "W", is passed through GetElement, and
                            ' whatever Value and Element it returns are stored on the harmonic.
                            DW = MainForm.GetElement(DW)
                            H1.Wmag = DW.Value
                            H1.WmagElement = DW.Element

                        End If
                    Next
                End If

                If Not HarmonicsDataCollection.Count = 0 Then
                    ' Rebuild path: every row and cell is recreated from the grouped data.
                    If ListFilled = False Then
                        ListView_Harmonics.Items.Clear()
                        Dim H1 As New HarmonicData
                        For Each H1 In HarmonicsDataCollection
                            Dim ListRow1 As New ListViewItem
                            ListRow1.ForeColor = Color.Lime
                            ' Without this the row's lime colour would override the white and
                            ' yellow set on each cell.
                            ListRow1.UseItemStyleForSubItems = False
                            Dim ListSubRowA, ListSubRowB, ListSubRowC, ListSubRowD As New ListViewItem.ListViewSubItem
                            Dim ListSubRowE, ListSubRowF, ListSubRowG, ListSubRowH As New ListViewItem.ListViewSubItem
                            Dim ListSubRowI, ListSubRowJ As New ListViewItem.ListViewSubItem
                            ListSubRowA.ForeColor = Color.White
                            ListSubRowB.ForeColor = Color.Yellow
                            ListSubRowC.ForeColor = Color.White
                            ListSubRowD.ForeColor = Color.Yellow
                            ListSubRowE.ForeColor = Color.White
                            ListSubRowF.ForeColor = Color.Yellow
                            ListSubRowG.ForeColor = Color.White
                            ListSubRowH.ForeColor = Color.Yellow
                            ListSubRowI.ForeColor = Color.White
                            ListSubRowJ.ForeColor = Color.Yellow
                            ' Name is the key that ContainsKey and Items.Item use on the patch
                            ' path, so it must match H1.Order exactly.
                            ListRow1.Name = H1.Order
                            ListRow1.Text = H1.Order
                            If IsNumeric(H1.Vmag) Then
                                ' "##0.###" rounds to at most three decimals, so 12.34567 shows as
                                ' "12.346" and 5 shows as "5".
                                ListSubRowA.Text = Format(Double.Parse(H1.Vmag), "##0.###")
                                ListSubRowB.Text = H1.VmagElement.ToString
                                ListSubRowC.Text = If(IsNumeric(H1.Vphase), Format(Double.Parse(H1.Vphase), "##0.###"), H1.Vphase)
                                ListSubRowD.Text = H1.VphaseElement
                            ElseIf H1.Vmag <> Nothing Then
                                ListSubRowA.Text = H1.Vmag
                                ListSubRowB.Text = H1.VmagElement.ToString
                                ListSubRowC.Text = H1.Vphase
                                ListSubRowD.Text = H1.VphaseElement.ToString
                            End If
                            If IsNumeric(H1.Amag) Then
                                ListSubRowE.Text = Format(Double.Parse(H1.Amag), "##0.###")
                                ListSubRowF.Text = H1.AmagElement.ToString
                                ListSubRowG.Text = If(IsNumeric(H1.Aphase), Format(Double.Parse(H1.Aphase), "##0.###"), H1.Aphase)
                                ListSubRowH.Text = H1.AphaseElement
                            ElseIf Not IsNumeric(H1.Amag) Then
                                ' A current magnitude of Nothing leaves the four current cells
                                ' blank.
                                If H1.Amag = Nothing Then
                                Else
                                    ListSubRowE.Text = H1.Amag
                                    ListSubRowF.Text = H1.AmagElement.ToString
                                    ListSubRowG.Text = H1.Aphase
                                    ListSubRowH.Text = H1.AphaseElement.ToString
                                End If
                            End If
                            If IsNumeric(H1.Wmag) Then
                                ListSubRowI.Text = Format(Double.Parse(H1.Wmag), "##0.###")
                                ListSubRowJ.Text = H1.WmagElement.ToString
                            ElseIf Not IsNumeric(H1.Wmag) Then
                                ' Without power, because one of the four inputs was missing, the
                                ' last two cells stay blank.
                                If H1.Wmag = Nothing Then
                                Else
                                    ListSubRowI.Text = H1.Wmag
                                    ListSubRowJ.Text = H1.WmagElement.ToString
                                End If
                            End If


                            ' The order of these adds fixes the SubItems indices used on the patch
                            ' path: index 0 is the order text, 1 to 4 are voltage, 5 to 8 are
                            ' current, and 9 to 10 are power.
                            ListRow1.SubItems.Add(ListSubRowA)
                            ListRow1.SubItems.Add(ListSubRowB)
                            ListRow1.SubItems.Add(ListSubRowC)
                            ListRow1.SubItems.Add(ListSubRowD)
                            ListRow1.SubItems.Add(ListSubRowE)
                            ListRow1.SubItems.Add(ListSubRowF)
                            ListRow1.SubItems.Add(ListSubRowG)
                            ListRow1.SubItems.Add(ListSubRowH)
                            ListRow1.SubItems.Add(ListSubRowI)
                            ListRow1.SubItems.Add(ListSubRowJ)

                            ListView_Harmonics.Items.Add(ListRow1)
                        Next
                        ListFilled = True

                    Else

                        ' Patch path: existing rows are found by order key and only their changed
                        ' cells are rewritten.
                        Dim H1 As New HarmonicData
                        For Each H1 In HarmonicsDataCollection
                            If ListView_Harmonics.Items.ContainsKey(H1.Order) Then
                                ' Only numeric values are written here; text such as "---" reaches
                                ' the grid only on a full rebuild.
                                If Not H1.Vmag = Nothing Then
                                    If IsNumeric(H1.Vmag) Then
                                        ' Comparing before assigning means unchanged cells are not
                                        ' written at all.
                                        If Not ListView_Harmonics.Items.Item(H1.Order).SubItems(1).Text = _
                                               Format(Double.Parse(H1.Vmag), "##0.###") Then
                                            ListView_Harmonics.Items.Item(H1.Order).SubItems(1).Text = _
                                                 Format(Double.Parse(H1.Vmag), "##0.###")
                                        End If
                                    End If
                                End If
                                ' Element labels are written as text whenever they are set, with
                                ' no numeric check.
                                If Not H1.VmagElement = Nothing Then
                                    If Not ListView_Harmonics.Items.Item(H1.Order).SubItems(2).Text = _
                                           H1.VmagElement.ToString Then
                                        ListView_Harmonics.Items.Item(H1.Order).SubItems(2).Text = _
                                             H1.VmagElement.ToString
                                    End If
                                End If
                                If Not H1.Vphase = Nothing Then
                                    If IsNumeric(H1.Vphase) Then
                                        If Not ListView_Harmonics.Items.Item(H1.Order).SubItems(3).Text = _
                                              Format(Double.Parse(H1.Vphase), "##0.###") Then
                                            ListView_Harmonics.Items.Item(H1.Order).SubItems(3).Text = _
                                               Format(Double.Parse(H1.Vphase), "##0.###")
                                        End If
                                    End If
                                End If
                                If Not H1.VphaseElement = Nothing Then
                                    If Not ListView_Harmonics.Items.Item(H1.Order).SubItems(4).Text = _
                                           H1.VphaseElement.ToString Then
                                        ListView_Harmonics.Items.Item(H1.Order).SubItems(4).Text = _
                                             H1.VphaseElement.ToString
                                    End If
                                End If
                                If Not H1.Amag = Nothing Then
                                    If IsNumeric(H1.Amag) Then
                                        If Not ListView_Harmonics.Items.Item(H1.Order).SubItems(5).Text = _
                                               Format(Double.Parse(H1.Amag), "##0.###") Then
                                            ListView_Harmonics.Items.Item(H1.Order).SubItems(5).Text = _
                                                 Format(Double.Parse(H1.Amag), "##0.###")
                                        End If
                                    End If
                                End If
                                If Not H1.AmagElement = Nothing Then
                                    If Not ListView_Harmonics.Items.Item(H1.Order).SubItems(6).Text = _
                                           H1.AmagElement.ToString Then
                                        ListView_Harmonics.Items.Item(H1.Order).SubItems(6).Text = _
                                             H1.AmagElement.ToString
                                    End If
                                End If
                                If Not H1.Aphase = Nothing Then
                                    If IsNumeric(H1.Aphase) Then
                                        If Not ListView_Harmonics.Items.Item(H1.Order).SubItems(7).Text = _
                                               Format(Double.Parse(H1.Aphase), "##0.###") Then
                                            ListView_Harmonics.Items.Item(H1.Order).SubItems(7).Text = _
                                                 Format(Double.Parse(H1.Aphase), "##0.###")
                                        End If
                                    End If
                                End If
                                If Not H1.AphaseElement = Nothing Then
                                    If Not ListView_Harmonics.Items.Item(H1.Order).SubItems(8).Text = _
                                           H1.AphaseElement.ToString Then
                                        ListView_Harmonics.Items.Item(H1.Order).SubItems(8).Text = _
                                             H1.AphaseElement.ToString
                                    End If
                                End If
                                ' Power follows the same rule: numeric values are updated and
                                ' non-numeric ones are left as shown.
                                If Not H1.Wmag = Nothing Then
                                    If IsNumeric(H1.Wmag) Then
                                        If Not ListView_Harmonics.Items.Item(H1.Order).SubItems(9).Text = _
                                               Format(Double.Parse(H1.Wmag), "##0.###") Then
                                            ListView_Harmonics.Items.Item(H1.Order).SubItems(9).Text = _
                                                 Format(Double.Parse(H1.Wmag), "##0.###")
                                        End If
                                    End If
                                End If
                                If Not H1.WmagElement = Nothing Then
                                    If Not ListView_Harmonics.Items.Item(H1.Order).SubItems(10).Text = _
                                           H1.WmagElement.ToString Then
                                        ListView_Harmonics.Items.Item(H1.Order).SubItems(10).Text = _
                                             H1.WmagElement.ToString
                                    End If
                                End If


                            Else
                                ' An order with no existing row clears the flag, so the next
                                ' refresh with new data rebuilds the whole table to include it.
                                ListFilled = False
                            End If
                            ' Forces a repaint after each harmonic is processed rather than once
                            ' at the end.
                            Me.ListView_Harmonics.Update()
                        Next
                    End If
                End If
            End If

            ' Cleared whenever it was set, even if the collection was empty, so that notification
            ' is consumed either way.
            MainForm.NewHarmDataAvailable = False 'MAINFORM
        End If
    End Sub

    Private Sub form_ViewHarmonics_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
                                                                                       MyClass.Activated
        ' Tells the main form which child window is active while this one has focus.
        MainForm.ChildFormActivated = Me 'MAINFORM
    End Sub

    Private Sub form_ViewHarmonics_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
                                                                                               MyClass.Deactivate
        ' Clears the main form's active-child reference once this form loses focus.
        MainForm.ChildFormActivated = Nothing 'MAINFORM
    End Sub
End Class
