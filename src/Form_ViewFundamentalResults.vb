''' <summary>
''' Shows a grid of measurements taken from MainForm.DataCollection and, beside selected rows,
''' fundamental values that are either read from that collection or computed from it. A 500 ms timer
''' started in Load calls fillthelist, which acts only while MainForm.NewFundDataAvailable is True
''' and clears that flag when it is done. The first pass after loading, or after the collection
''' count changes, clears and rebuilds every row; later passes find rows by their Type key and
''' rewrite only cells whose text differs. Power factor is derived from the voltage and current
''' phase angles first; the apparent power helper uses the magnitudes alone, while the active and
''' reactive power helpers also use that power factor. Shared fields keep the collection reference,
''' its last seen count and the filled flag across all instances of the form.
''' </summary>
Public Class form_ViewFundamentalResults
    ''' <summary>
    ''' Per-form holders for the entries picked or computed on each pass; fillthelist replaces all
    ''' eight with new Data objects at its start, so nothing found in an earlier pass carries over.
    ''' </summary>
    Private VoltsFundamental As Data
    Private AmpsFundamental As Data
    Private WattsFundamental As Data
    Private VAFundamental As Data
    Private VArFundamental As Data
    Private PFFundamental As Data
    Private VoltsFundamentalPhase As Data
    Private AmpsFundamentalPhase As Data

    ''' <summary>
    ''' Shared across every instance of this form. fillthelist points it at MainForm.DataCollection
    ''' whenever that is non-empty; Collection is a class, so this is the same object, not a
    ''' snapshot, and later additions there are seen here.
    ''' </summary>
    Private Shared DataCollection As New Collection
    ''' <summary>
    ''' Count seen on the last pass that had new data; a different count forces a full rebuild
    ''' because rows may have been added or removed. It starts at 0 and the collection is only read
    ''' when non-empty, so the first such pass always differs and rebuilds.
    ''' </summary>
    Private Shared DataCollectionCount As Integer = 0
    ''' <summary>
    ''' False means the next pass with new data clears and rebuilds the ListView; True means cells
    ''' are updated in place by Type key. Load, a count change and a Type with no row all set it
    ''' back to False.
    ''' </summary>
    Private Shared ListFilled As Boolean = False

    ''' <summary>
    ''' Runs when the form is disposed: stops the refresh timer so no further tick calls
    ''' fillthelist, unchecks the menu item and toolbar button tied to this view, and lowers
    ''' MainForm's open child counter.
    ''' </summary>
    Private Sub form_ViewFundamentalResults_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        myTimer.Stop()
        MainForm.FundamentalResultsToolStripMenuItem.Checked = False
        MainForm.FundamentalResultsToolStripButton.Checked = False
        MainForm.m_ChildFormNumber -= 1          'Child Form Closed - decrease variable
    End Sub

    Private Sub form_ViewFundamentalResults_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Sets up a dark, bold, grid-lined details view and marks the list for a full rebuild.
        ' Because ListFilled is shared, resetting it here also makes any other open instance
        ' rebuild on its next pass with new data.
        ListView_Measurement.Items.Clear()

        ListView_Measurement.BackColor = Color.Black
        ListView_Measurement.ForeColor = Color.Lime
        ListView_Measurement.View = View.Details
        ListView_Measurement.FullRowSelect = True
        ListView_Measurement.GridLines = True
        ListView_Measurement.HeaderStyle = ColumnHeaderStyle.Nonclickable
        ListView_Measurement.Font = New Font(Me.Font, FontStyle.Bold)
        ListFilled = False                       'Mark to fill the List

        ' Twice a second; fillthelist returns at once when MainForm has no new data, so most ticks
        ' change nothing.
        myTimer.Interval = 500
        myTimer.Start()
     
    End Sub
    ' Fill the List 
    Public Sub fillthelist()
        ' Each pass starts from fresh Data objects; the checks below treat a Type of Nothing as
        ' not found, so a quantity whose source entries are absent in this pass gets no
        ' second-column cells.
        VoltsFundamental = New Data
        AmpsFundamental = New Data
        WattsFundamental = New Data
        VAFundamental = New Data
        VArFundamental = New Data
        PFFundamental = New Data
        AmpsFundamentalPhase = New Data
        VoltsFundamentalPhase = New Data

        Dim myData As Data


        ' Nothing happens until MainForm raises this flag; it is cleared at the end of this block
        ' whichever path was taken, so each batch of new data is handled by the first tick of the
        ' first instance that sees it.
        If MainForm.NewFundDataAvailable = True Then

            ' An empty collection leaves the ListView as it is, yet the flag is still cleared
            ' below.
            If MainForm.DataCollection.Count <> 0 Then
                DataCollection = MainForm.DataCollection            'erlaubt noch zu jeder Zeit die Einträge anzugucken

                ' Example: 12 entries last time and 14 now, so 14 is stored and the list is
                ' rebuilt from scratch.
                If DataCollectionCount <> DataCollection.Count Then    'If more Elements in Collection than 
                    DataCollectionCount = DataCollection.Count
                    ListFilled = False
                End If

                If ListFilled = False Then
                    ' Full rebuild path: existing rows are dropped before the header row and one
                    ' row per kept collection entry are added.
                    ListView_Measurement.Items.Clear()

                    ' Collect the Measurement Data
                    For Each myData In DataCollection
                        ' Entries are matched by substring, so a Type containing V1m anywhere
                        ' qualifies; when several match, the last one in collection order wins.
                        If myData.Type.Contains("V1m") Then VoltsFundamental = myData
                        If myData.Type.Contains("A1m") Then AmpsFundamental = myData
                        If myData.Type.Contains("A1p") Then AmpsFundamentalPhase = myData
                        If myData.Type.Contains("V1p") Then VoltsFundamentalPhase = myData
                    Next
                    ' calculate values
                    If AmpsFundamentalPhase.Type IsNot Nothing And VoltsFundamentalPhase.Type IsNot Nothing Then PFFundamental = calculatePFFundamental(VoltsFundamentalPhase, AmpsFundamentalPhase)
                    ' VA needs only the two magnitudes. Watts and VAr below also need
                    ' PFFundamental, which is filled only when both phase entries were found, so
                    ' missing phase data leaves those two empty even when both magnitudes exist.
                    If VoltsFundamental.Type IsNot Nothing And AmpsFundamental.Type IsNot Nothing Then VAFundamental = calculateVAFundamental(VoltsFundamental, AmpsFundamental)
                    If VoltsFundamental.Type IsNot Nothing And AmpsFundamental.Type IsNot Nothing And PFFundamental.Type IsNot Nothing Then VArFundamental = calculateVArFundamental(VoltsFundamental, AmpsFundamental, PFFundamental)
                    If VoltsFundamental.Type IsNot Nothing And AmpsFundamental.Type IsNot Nothing And PFFundamental.Type IsNot Nothing Then WattsFundamental = calculateWattsFundamental(VoltsFundamental, AmpsFundamental, PFFundamental)
                    ' Autofill columns needs a row in order to define the number of columns
                    Dim AddRow1 As New ListViewItem
                    ' Header row: its six texts fix the column layout, and with
                    ' UseItemStyleForSubItems True every cell takes the row's white colour. It has
                    ' no Name, so the keyed lookups in the update path never match it.
                    AddRow1.ForeColor = Color.White
                    AddRow1.UseItemStyleForSubItems = True
                    AddRow1.Text = "Type"
                    AddRow1.SubItems.Add("Value")
                    AddRow1.SubItems.Add("Element")

                    AddRow1.SubItems.Add("Type")
                    AddRow1.SubItems.Add("Value")
                    AddRow1.SubItems.Add("Element")

                    ListView_Measurement.Items.Add(AddRow1)

                    ' Write the measured values in the ListView matrix
                    For Each myData In DataCollection
                        ' One row per collection entry: Type in lime, Value in white, Element in
                        ' yellow, and for six Types a second trio in the same colours holding the
                        ' matching fundamental value.
                        Dim AddRow As New ListViewItem

                        AddRow.ForeColor = Color.Lime
                        ' False lets each sub-item keep the ForeColor set on it below instead of
                        ' the row's lime.
                        AddRow.UseItemStyleForSubItems = False


                        Dim AddRowSubItemValue As New ListViewItem.ListViewSubItem
                        AddRowSubItemValue.ForeColor = Color.White

                        Dim AddRowSubItemElement As New ListViewItem.ListViewSubItem
                        AddRowSubItemElement.ForeColor = Color.Yellow

                        Dim AddRowSubItemType2 As New ListViewItem.ListViewSubItem
                        AddRowSubItemType2.ForeColor = Color.Lime

                        Dim AddRowSubItemValue2 As New ListViewItem.ListViewSubItem
                        AddRowSubItemValue2.ForeColor = Color.White

                        Dim AddRowSubItemElement2 As New ListViewItem.ListViewSubItem
                        AddRowSubItemElement2.ForeColor = Color.Yellow
                        ' The row Name is the key the update path uses with ContainsKey and
                        ' Items(key); two entries with the same Type would give two rows sharing a
                        ' key, and keyed lookups then reach only the first of them.
                        AddRow.Name = myData.Type.ToString
                        AddRow.Text = myData.Type.ToString
                        ' Numeric values are shown with up to three decimals and at least one
                        ' integer digit, e.g. 230.12345 becomes 230.123 and 0.5 stays 0.5; any
                        ' other text is shown unchanged.
                        If IsNumeric(myData.Value) = True Then
                            AddRowSubItemValue.Text = Format(Double.Parse(myData.Value), "##0.###")
                        ElseIf IsNumeric(myData.Value) = False Then
                            AddRowSubItemValue.Text = myData.Value
                        End If
                        AddRowSubItemElement.Text = myData.Element.ToString()

                        ' These become sub-items 1 and 2; the optional second trio becomes
                        ' sub-items 3 to 5, which is why the update path checks for a count of 6.
                        AddRow.SubItems.Add(AddRowSubItemValue)
                        AddRow.SubItems.Add(AddRowSubItemElement)

                        ' Second Column
                        If myData.Type = "Vrms" Then
                            ' Vrms rows get the V1m entry from the collection beside them; if none
                            ' was found, the row keeps only three cells.
                            If VoltsFundamental.Type IsNot Nothing Then
                                AddRowSubItemType2.Text = VoltsFundamental.Type
                                If IsNumeric(VoltsFundamental.Value) = True Then
                                    AddRowSubItemValue2.Text = Format(Double.Parse(VoltsFundamental.Value), "##0.###")
                                ElseIf IsNumeric(VoltsFundamental.Value) = False Then
                                    AddRowSubItemValue2.Text = VoltsFundamental.Value
                                End If
                                AddRowSubItemElement2.Text = VoltsFundamental.Element
                                ' Add dataelement to list
                                AddRow.SubItems.Add(AddRowSubItemType2)
                                AddRow.SubItems.Add(AddRowSubItemValue2)
                                AddRow.SubItems.Add(AddRowSubItemElement2)
                            End If
                        End If
                        If myData.Type = "Arms" Then
                            ' Arms rows get the A1m entry in the same three extra cells.
                            If AmpsFundamental.Type IsNot Nothing Then
                                AddRowSubItemType2.Text = AmpsFundamental.Type
                                If IsNumeric(AmpsFundamental.Value) = True Then
                                    AddRowSubItemValue2.Text = Format(Double.Parse(AmpsFundamental.Value), "##0.###")
                                ElseIf IsNumeric(AmpsFundamental.Value) = False Then
                                    AddRowSubItemValue2.Text = AmpsFundamental.Value
                                End If
                                AddRowSubItemElement2.Text = AmpsFundamental.Element
                                ' Add dataelement to list
                                AddRow.SubItems.Add(AddRowSubItemType2)
                                AddRow.SubItems.Add(AddRowSubItemValue2)
                                AddRow.SubItems.Add(AddRowSubItemElement2)
                            End If
                        End If
                        If myData.Type = "Watt" Then
                            ' Watt rows get the computed W1m value, which exists only when both
                            ' magnitudes and the power factor were available.
                            If WattsFundamental.Type IsNot Nothing Then
                                AddRowSubItemType2.Text = WattsFundamental.Type
                                If IsNumeric(WattsFundamental.Value) = True Then
                                    AddRowSubItemValue2.Text = Format(Double.Parse(WattsFundamental.Value), "##0.###")
                                ElseIf IsNumeric(WattsFundamental.Value) = False Then
                                    AddRowSubItemValue2.Text = WattsFundamental.Value
                                End If
                                AddRowSubItemElement2.Text = WattsFundamental.Element
                                ' Add dataelement to list
                                AddRow.SubItems.Add(AddRowSubItemType2)
                                AddRow.SubItems.Add(AddRowSubItemValue2)
                                AddRow.SubItems.Add(AddRowSubItemElement2)
                            End If
                        End If
                        If myData.Type = "VA" Then
                            ' VA rows get the computed VAfund value from the two magnitudes.
                            If VAFundamental.Type IsNot Nothing Then
                                AddRowSubItemType2.Text = VAFundamental.Type
                                If IsNumeric(VAFundamental.Value) = True Then
                                AddRowSubItemValue2.Text = Format(Double.Parse(VAFundamental.Value), "##0.###")
                            ElseIf IsNumeric(VAFundamental.Value) = False Then
                                AddRowSubItemValue2.Text = VAFundamental.Value
                                End If
                                AddRowSubItemElement2.Text = VAFundamental.Element
                                ' Add dataelement to list
                                AddRow.SubItems.Add(AddRowSubItemType2)
                                AddRow.SubItems.Add(AddRowSubItemValue2)
                                AddRow.SubItems.Add(AddRowSubItemElement2)
                            End If
                        End If
                        If myData.Type = "VAr" Then
                            ' VAr rows get the computed VArfund value, with the same preconditions
                            ' as W1m.
                            If VArFundamental.Type IsNot Nothing Then
                                AddRowSubItemType2.Text = VArFundamental.Type
                                If IsNumeric(VArFundamental.Value) = True Then
                                    AddRowSubItemValue2.Text = Format(Double.Parse(VArFundamental.Value), "##0.###")
                                ElseIf IsNumeric(VArFundamental.Value) = False Then
                                    AddRowSubItemValue2.Text = VArFundamental.Value
                                End If
                                AddRowSubItemElement2.Text = VArFundamental.Element
                                ' Add dataelement to list
                                AddRow.SubItems.Add(AddRowSubItemType2)
                                AddRow.SubItems.Add(AddRowSubItemValue2)
                                AddRow.SubItems.Add(AddRowSubItemElement2)
                            End If
                        End If
                        If myData.Type = "PF" Then
                            ' PF rows get the PFfund value derived from the phase angles; its
                            ' Element is empty, so the last cell stays blank.
                            If PFFundamental.Type IsNot Nothing Then
                                AddRowSubItemType2.Text = PFFundamental.Type
                                If IsNumeric(PFFundamental.Value) = True Then
                                    AddRowSubItemValue2.Text = Format(Double.Parse(PFFundamental.Value), "##0.###")
                                ElseIf IsNumeric(PFFundamental.Value) = False Then
                                    AddRowSubItemValue2.Text = PFFundamental.Value
                                End If
                                AddRowSubItemElement2.Text = PFFundamental.Element
                                ' Add dataelement to list
                                AddRow.SubItems.Add(AddRowSubItemType2)
                                AddRow.SubItems.Add(AddRowSubItemValue2)
                                AddRow.SubItems.Add(AddRowSubItemElement2)
                            End If
                        End If
                        ' add Value to the matrix
                        If (AddRow.Text.Length >= 3 And (AddRow.Text.EndsWith("m") Or AddRow.Text.EndsWith("p"))) Then
                            ' do not add the current values
                        Else
                            ' Reached only for Types shorter than three characters or not ending
                            ' in m or p, so entries such as V1m or A1p appear only as
                            ' second-column values, while Vrms, Arms, Watt, VA, VAr and PF each
                            ' get a row of their own.
                            ListView_Measurement.Items.Add(AddRow)
                        End If
                    Next
                    ' Set only after the whole loop completes; if an exception escapes mid-loop
                    ' the flag stays False and the Tick handler stops the timer.
                    ListFilled = True
                Else
                    ' update data without empty and refill ListView--
                    If ListFilled = True Then                               ' If the ListView is filled


                        ' In-place path: the same lookup and calculations as the rebuild run
                        ' again, then existing rows are located by Type key and changed cells are
                        ' rewritten.
                        For Each myData In DataCollection           ' get the Fundamental Data
                            If myData.Type.Contains("V1m") Then VoltsFundamental = myData
                            If myData.Type.Contains("V1p") Then VoltsFundamentalPhase = myData
                            If myData.Type.Contains("A1m") Then AmpsFundamental = myData
                            If myData.Type.Contains("A1p") Then AmpsFundamentalPhase = myData
                        Next
                        ' calculate values
                        If AmpsFundamentalPhase.Type IsNot Nothing And VoltsFundamentalPhase.Type IsNot Nothing Then PFFundamental = calculatePFFundamental(VoltsFundamentalPhase, AmpsFundamentalPhase)
                        ' Watts is computed before VAr here, the reverse of the rebuild path; both
                        ' read only PFFundamental and the magnitudes, so their mutual order does
                        ' not matter, but PF must already be computed.
                        If VoltsFundamental.Type IsNot Nothing And AmpsFundamental.Type IsNot Nothing Then VAFundamental = calculateVAFundamental(VoltsFundamental, AmpsFundamental)
                        If VoltsFundamental.Type IsNot Nothing And AmpsFundamental.Type IsNot Nothing And PFFundamental.Type IsNot Nothing Then WattsFundamental = calculateWattsFundamental(VoltsFundamental, AmpsFundamental, PFFundamental)
                        If VoltsFundamental.Type IsNot Nothing And AmpsFundamental.Type IsNot Nothing And PFFundamental.Type IsNot Nothing Then VArFundamental = calculateVArFundamental(VoltsFundamental, AmpsFundamental, PFFundamental)
                        ' fill the List with numbers

                        For Each myData In DataCollection
                            ' do not add the current values
                            If (myData.Type.ToString.Length >= 3 And (myData.Type.ToString.EndsWith("m") Or myData.Type.ToString.EndsWith("p"))) Then
                            Else
                                ' Only rows already present can be updated; a Type with no row
                                ' goes to the Else branch, which forces a rebuild.
                                If ListView_Measurement.Items.ContainsKey(myData.Type.ToString) Then

                                    ' Value and Element in sub-items 1 and 2 are refreshed only
                                    ' when Value is numeric; a non-numeric value leaves both cells
                                    ' showing what was last written.
                                    If IsNumeric(myData.Value) = True Then
                                        ' Each cell is compared with its new formatted text and
                                        ' assigned only when different, so unchanged cells are not
                                        ' written on every pass.
                                        If ListView_Measurement.Items(myData.Type.ToString).SubItems(1).Text <> Format(Double.Parse(myData.Value), "##0.###") Then
                                            ListView_Measurement.Items(myData.Type.ToString).SubItems(1).Text = Format(Double.Parse(myData.Value), "##0.###")
                                        End If
                                        If ListView_Measurement.Items(myData.Type.ToString).SubItems(2).Text <> myData.Element.ToString() Then
                                            ListView_Measurement.Items(myData.Type.ToString).SubItems(2).Text = myData.Element.ToString()
                                        End If
                                    End If
                                    ' Second Column
                                    If myData.Type = "Vrms" Then
                                        ' A count of 6 means the row was built with the second
                                        ' trio; rows built while the fundamental entry was missing
                                        ' have 3 sub-items and are skipped, as indexing 4 or 5 on
                                        ' them would throw. Sub-item 3, the second Type text, is
                                        ' never rewritten.
                                        If ListView_Measurement.Items(myData.Type.ToString).SubItems.Count = 6 And VoltsFundamental.Type IsNot Nothing Then

                                            If IsNumeric(VoltsFundamental.Value) = True Then
                                                If ListView_Measurement.Items(myData.Type.ToString).SubItems(4).Text <> Format(Double.Parse(VoltsFundamental.Value), "##0.###") Then
                                                    ListView_Measurement.Items(myData.Type.ToString).SubItems(4).Text = Format(Double.Parse(VoltsFundamental.Value), "##0.###")
                                                End If
                                                If ListView_Measurement.Items(myData.Type.ToString).SubItems(5).Text <> VoltsFundamental.Element.ToString() Then
                                                    ListView_Measurement.Items(myData.Type.ToString).SubItems(5).Text = VoltsFundamental.Element.ToString()
                                                End If
                                            End If
                                        End If

                                    End If
                                    If myData.Type = "Arms" Then
                                        If ListView_Measurement.Items(myData.Type.ToString).SubItems.Count = 6 And AmpsFundamental.Type IsNot Nothing Then
                                            If IsNumeric(AmpsFundamental.Value) = True Then
                                                If ListView_Measurement.Items(myData.Type.ToString).SubItems(4).Text <> Format(Double.Parse(AmpsFundamental.Value), "##0.###") Then
                                                    ListView_Measurement.Items(myData.Type.ToString).SubItems(4).Text = Format(Double.Parse(AmpsFundamental.Value), "##0.###")
                                                End If
                                                If ListView_Measurement.Items(myData.Type.ToString).SubItems(5).Text <> AmpsFundamental.Element.ToString() Then
                                                    ListView_Measurement.Items(myData.Type.ToString).SubItems(5).Text = AmpsFundamental.Element.ToString()
                                                End If
                                            End If
                                        End If

                                    End If
                                    ' Watt, VA, VAr and PF follow the same pattern with their
                                    ' computed values; a computed value of --- is not numeric, so
                                    ' those cells keep the last number shown.
                                    If myData.Type = "Watt" Then
                                        If ListView_Measurement.Items(myData.Type.ToString).SubItems.Count = 6 And WattsFundamental.Type IsNot Nothing Then
                                            If IsNumeric(WattsFundamental.Value) = True Then
                                                If ListView_Measurement.Items(myData.Type.ToString).SubItems(4).Text <> Format(Double.Parse(WattsFundamental.Value), "##0.###") Then
                                                    ListView_Measurement.Items(myData.Type.ToString).SubItems(4).Text = Format(Double.Parse(WattsFundamental.Value), "##0.###")
                                                End If
                                                If ListView_Measurement.Items(myData.Type.ToString).SubItems(5).Text <> WattsFundamental.Element.ToString() Then
                                                    ListView_Measurement.Items(myData.Type.ToString).SubItems(5).Text = WattsFundamental.Element.ToString()
                                                End If
                                            End If
                                        End If
                                    End If
                                    If myData.Type = "VA" Then
                                        If ListView_Measurement.Items(myData.Type.ToString).SubItems.Count = 6 And VAFundamental.Type IsNot Nothing Then
                                            If IsNumeric(VAFundamental.Value) = True Then
                                                If ListView_Measurement.Items(myData.Type.ToString).SubItems(4).Text <> Format(Double.Parse(VAFundamental.Value), "##0.###") Then
                                                    ListView_Measurement.Items(myData.Type.ToString).SubItems(4).Text = Format(Double.Parse(VAFundamental.Value), "##0.###")
                                                End If
                                                If ListView_Measurement.Items(myData.Type.ToString).SubItems(5).Text <> VAFundamental.Element.ToString() Then
                                                    ListView_Measurement.Items(myData.Type.ToString).SubItems(5).Text = VAFundamental.Element.ToString()
                                                End If
                                            End If
                                        End If
                                    End If
                                    If myData.Type = "VAr" Then
                                        If ListView_Measurement.Items(myData.Type.ToString).SubItems.Count = 6 And VArFundamental.Type IsNot Nothing Then
                                            If IsNumeric(VArFundamental.Value) = True Then
                                                If ListView_Measurement.Items(myData.Type.ToString).SubItems(4).Text <> Format(Double.Parse(VArFundamental.Value), "##0.###") Then
                                                    ListView_Measurement.Items(myData.Type.ToString).SubItems(4).Text = Format(Double.Parse(VArFundamental.Value), "##0.###")
                                                End If
                                                If ListView_Measurement.Items(myData.Type.ToString).SubItems(5).Text <> VArFundamental.Element.ToString() Then
                                                    ListView_Measurement.Items(myData.Type.ToString).SubItems(5).Text = VArFundamental.Element.ToString()
                                                End If
                                            End If
                                        End If
                                    End If
                                    If myData.Type = "PF" Then
                                        If ListView_Measurement.Items(myData.Type.ToString).SubItems.Count = 6 And PFFundamental.Type IsNot Nothing Then
                                            If IsNumeric(PFFundamental.Value) = True Then
                                                If ListView_Measurement.Items(myData.Type.ToString).SubItems(4).Text <> Format(Double.Parse(PFFundamental.Value), "##0.###") Then
                                                    ListView_Measurement.Items(myData.Type.ToString).SubItems(4).Text = Format(Double.Parse(PFFundamental.Value), "##0.###")
                                                End If
                                                If ListView_Measurement.Items(myData.Type.ToString).SubItems(5).Text <> PFFundamental.Element.ToString() Then
                                                    ListView_Measurement.Items(myData.Type.ToString).SubItems(5).Text = PFFundamental.Element.ToString()
                                                End If
                                            End If
                                        End If
                                    End If
                                Else
                                    If ListView_Measurement.Items.ContainsKey(myData.Type.ToString) = False Then
                                        ' A new Type without a row marks the list for a full
                                        ' rebuild; since the flag below is cleared in this same
                                        ' pass, the rebuild waits for the next tick on which
                                        ' NewFundDataAvailable is True again.
                                        ListFilled = False
                                    End If
                                End If
                            End If
                            ' Asks the ListView to repaint its invalidated areas immediately, once
                            ' after every entry rather than once at the end.
                            ListView_Measurement.Update()
                        Next
                    End If

                End If
            End If
            MainForm.NewFundDataAvailable = False
        End If

    End Sub

    ''' <summary>
    ''' Each tick runs one pass. Any exception stops the timer and shows the full exception text;
    ''' the list then stays frozen, and Load is the only place in this form that starts the timer
    ''' again.
    ''' </summary>
    Private Sub myTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myTimer.Tick
        Try
            fillthelist()
        Catch ex As Exception
            myTimer.Stop()
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ' Child Form activated
    Private Sub form_ViewFundamentalResults_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Registers this form as MainForm's active child while it has focus; Deactivate sets it
        ' back to Nothing.
        MainForm.ChildFormActivated = Me

    End Sub
    ' no child form active
    Private Sub form_ViewFundamentalResults_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        MainForm.ChildFormActivated = Nothing
    End Sub

    '-------------------------------------------------------------------------------
    ' Calculate values
    Private Function calculateWattsFundamental(ByVal v1m As Data, ByVal a1m As Data, ByVal pff As Data) As Data
        ' Active power as V·A·cos(acos(PF)), which equals V·A·PF for a PF between -1 and 1;
        ' outside that range Acos returns NaN. Example: 230 V, 2 A and PF 0.5 give 230. Each input
        ' goes through MainForm.RestoreElement before its Value is read, and any non-numeric input
        ' yields ---.
        Dim LocalWattsFundamental As New Data
        v1m = MainForm.RestoreElement(v1m)
        a1m = MainForm.RestoreElement(a1m)
        pff = MainForm.RestoreElement(pff)

        If IsNumeric(a1m.Value) = True And IsNumeric(v1m.Value) = True And IsNumeric(pff.Value) = True Then
            LocalWattsFundamental.Value = CDbl(v1m.Value) * CDbl(a1m.Value) * Math.Cos(Math.Acos(CDbl(pff.Value)))
        ElseIf IsNumeric(a1m.Value) = False Or IsNumeric(v1m.Value) = False Or IsNumeric(pff.Value) = False Then
            LocalWattsFundamental.Value = "---"
        End If
        ' Fixed Type and Element for the Watt row's second trio; the result is passed through
        ' MainForm.GetElement before being returned.
        LocalWattsFundamental.Type = "W1m"
        LocalWattsFundamental.Element = "W"
        LocalWattsFundamental = MainForm.GetElement(LocalWattsFundamental)
        v1m = MainForm.GetElement(v1m)
        a1m = MainForm.GetElement(a1m)
        pff = MainForm.GetElement(pff)
        Return LocalWattsFundamental
    End Function
    Private Function calculateVAFundamental(ByVal v1m As Data, ByVal a1m As Data) As Data
        ' Apparent power as the product of the two magnitudes, e.g. 230 V and 2 A give 460; any
        ' non-numeric input yields ---.
        Dim LocalVAFundamental As New Data
        v1m = MainForm.RestoreElement(v1m)
        a1m = MainForm.RestoreElement(a1m)

        If IsNumeric(a1m.Value) = True And IsNumeric(v1m.Value) = True Then
            LocalVAFundamental.Value = CDbl(v1m.Value) * CDbl(a1m.Value)
        ElseIf IsNumeric(a1m.Value) = False Or IsNumeric(v1m.Value) = False Then
            LocalVAFundamental.Value = "---"
        End If
        LocalVAFundamental.Type = "VAfund"
        LocalVAFundamental.Element = "VA"
        LocalVAFundamental = MainForm.GetElement(LocalVAFundamental)
        v1m = MainForm.GetElement(v1m)
        a1m = MainForm.GetElement(a1m)
        Return LocalVAFundamental
    End Function
    Private Function calculateVArFundamental(ByVal v1m As Data, ByVal a1m As Data, ByVal pff As Data) As Data
        ' Reactive power as V·A·sin(acos(PF)). Acos returns 0 to π, where sine is never negative,
        ' so the result never drops below zero whatever the sign of PF. Example: 230 V, 2 A and PF
        ' 0.5 give 460 × sin 60° ≈ 398.372.
        Dim LocalVArFundamental As New Data
        v1m = MainForm.RestoreElement(v1m)
        a1m = MainForm.RestoreElement(a1m)
        pff = MainForm.RestoreElement(pff)
        If IsNumeric(a1m.Value) = True And IsNumeric(v1m.Value) = True And IsNumeric(pff.Value) = True Then
            LocalVArFundamental.Value = CDbl(v1m.Value) * CDbl(a1m.Value) * Math.Sin(Math.Acos(CDbl(pff.Value)))
        ElseIf IsNumeric(a1m.Value) = False Or IsNumeric(v1m.Value) = False Or IsNumeric(pff.Value) = False Then
            LocalVArFundamental.Value = "---"
        End If
        LocalVArFundamental.Type = "VArfund"
        LocalVArFundamental.Element = "VAr"
        LocalVArFundamental = MainForm.GetElement(LocalVArFundamental)
        v1m = MainForm.GetElement(v1m)
        a1m = MainForm.GetElement(a1m)
        pff = MainForm.GetElement(pff)
        Return LocalVArFundamental
    End Function
    Private Function calculatePFFundamental(ByVal v1p As Data, ByVal a1p As Data) As Data
        ' Cosine is even, so swapping the two angles gives the same PF, and a difference of 90°
        ' gives a tiny floating-point residue rather than exactly 0, which the ##0.### format then
        ' displays as 0.
        Dim LocalPFFundamental As New Data

        a1p = MainForm.RestoreElement(a1p)
        If IsNumeric(a1p.Value) = True And IsNumeric(v1p.Value) = True Then
            ' The power factor is the cosine of the angle between voltage and current. Angles are
            ' in degrees and converted to radians by /180*π. Example: voltage angle 30° and
            ' current angle -30° give cos 60 = 0.5.
            LocalPFFundamental.Value = Math.Cos((CDbl(v1p.Value) - CDbl(a1p.Value)) / 180 * Math.PI) 'cosphi = Korrelation
        ElseIf IsNumeric(a1p.Value) = False Or IsNumeric(v1p.Value) = False Then
            LocalPFFundamental.Value = "---"
        End If
        LocalPFFundamental.Type = "PFfund"
        LocalPFFundamental.Element = ""
        a1p = MainForm.GetElement(a1p)
        Return LocalPFFundamental
    End Function

End Class
