''' <summary>
''' Shows the voltage and current harmonic magnitudes (V&lt;n&gt;m and A&lt;n&gt;m in
''' MainForm.DataCollection) as two bar charts by order. Left and Right select an order, whose
''' values are shown as text above the charts.
''' </summary>
Public Class form_ViewHarmonicBarchart
    Inherits System.Windows.Forms.Form

    Private WithEvents myTimer As New System.Windows.Forms.Timer

    ' Magnitudes in base units (V, A) by order 1 to 50; NaN where the analyzer sent none.
    Private VoltsMag(50) As Double
    Private AmpsMag(50) As Double
    ' The same values as text with their unit, as the harmonic table shows them.
    Private VoltsText(50) As String
    Private AmpsText(50) As String
    ' Highest order found in the last reading; 0 until data arrives.
    Private MaxOrder As Integer = 0
    Private Harmonic_Currently_Selected As Integer = 1

    Private Const TEXT_HEIGHT As Integer = 20
    Private Const LEFT_MARGIN As Integer = 50

    Public Sub New()
        Me.Text = "Harmonic Barchart"
        Me.ClientSize = New Size(640, 480)
        Me.BackColor = Color.Black
        Me.DoubleBuffered = True
        Me.ResizeRedraw = True
        Me.KeyPreview = True
        ClearHarmonics()
    End Sub

    Private Sub form_ViewHarmonicBarchart_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        myTimer.Interval = 500
        myTimer.Start()
    End Sub

    Private Sub form_ViewHarmonicBarchart_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        myTimer.Stop()
        MainForm.HarmonicBarchartToolStripMenuItem.Checked = False
        MainForm.HarmonicBarchartToolStripButton.Checked = False

        ' Closing this form lowers the main form's count of open child forms.
        MainForm.m_ChildFormNumber -= 1
    End Sub

    Private Sub myTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myTimer.Tick
        Try
            If MainForm.NewHarmGraphicDataAvailable = True Then
                ReadHarmonics()
                MainForm.NewHarmGraphicDataAvailable = False
                Me.Invalidate()
            End If
        Catch ex As Exception
            ' Stop first, so a failing tick does not open one message box after another.
            myTimer.Stop()
            MessageBox.Show(ex.Message, "Function myTimer_Tick Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ClearHarmonics()
        For n As Integer = 1 To 50
            VoltsMag(n) = Double.NaN
            AmpsMag(n) = Double.NaN
            VoltsText(n) = "---"
            AmpsText(n) = "---"
        Next
        MaxOrder = 0
    End Sub

    ''' <summary>
    ''' Copies the V&lt;n&gt;m and A&lt;n&gt;m results of orders 1 to 50 out of MainForm.DataCollection.
    ''' </summary>
    Private Sub ReadHarmonics()
        ClearHarmonics()
        For Each D1 As Data In MainForm.DataCollection
            If D1.Type Is Nothing OrElse D1.Type.Length < 3 OrElse Not D1.Type.EndsWith("m") Then Continue For
            Dim IsVolts As Boolean = D1.Type.StartsWith("V")
            If Not (IsVolts Or D1.Type.StartsWith("A")) Then Continue For
            Dim n As Integer
            If Not Integer.TryParse(D1.Type.Substring(1, D1.Type.Length - 2), n) OrElse n < 1 OrElse n > 50 Then Continue For

            Dim Mag As Double = Double.NaN
            Dim ValueText As String = D1.Value & " " & D1.Element
            If IsNumeric(D1.Value) Then
                ValueText = Format(CDbl(D1.Value), "##0.###") & " " & D1.Element
                ' Bar heights use base units, so 500 mV and 2 V compare correctly.
                If D1.Element Is Nothing Then
                    Mag = CDbl(D1.Value)
                Else
                    Mag = CDbl(MainForm.RestoreElement(D1).Value)
                End If
            End If
            If IsVolts Then
                VoltsMag(n) = Mag
                VoltsText(n) = ValueText
            Else
                AmpsMag(n) = Mag
                AmpsText(n) = ValueText
            End If
            If n > MaxOrder Then MaxOrder = n
        Next
        If MaxOrder > 0 And Harmonic_Currently_Selected > MaxOrder Then Harmonic_Currently_Selected = MaxOrder
    End Sub

    Private Function OrderCount() As Integer
        Return If(MaxOrder > 0, MaxOrder, 50)
    End Function

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        Dim n As Integer = Harmonic_Currently_Selected
        g.DrawString("Order " & n & ":   V = " & VoltsText(n) & "   A = " & AmpsText(n) & "      (Left/Right: select order)", _
                     Me.Font, Brushes.White, 5, 4)

        Dim ChartHeight As Integer = (Me.ClientSize.Height - TEXT_HEIGHT) \ 2
        DrawChart(g, New Rectangle(0, TEXT_HEIGHT, Me.ClientSize.Width, ChartHeight), "Voltage", "V", VoltsMag, Brushes.Lime)
        DrawChart(g, New Rectangle(0, TEXT_HEIGHT + ChartHeight, Me.ClientSize.Width, ChartHeight), "Current", "A", AmpsMag, Brushes.Cyan)
    End Sub

    ''' <summary>
    ''' Draws one chart into Area: title, value scale, grid, one bar per order and the order numbers.
    ''' </summary>
    Private Sub DrawChart(ByVal g As Graphics, ByVal Area As Rectangle, ByVal Title As String, ByVal Unit As String, _
                          ByVal Mag() As Double, ByVal BarBrush As Brush)
        Dim Plot As New Rectangle(Area.X + LEFT_MARGIN, Area.Y + 18, Area.Width - LEFT_MARGIN - 10, Area.Height - 36)
        If Plot.Width < 10 Or Plot.Height < 10 Then Exit Sub
        Dim Orders As Integer = OrderCount()

        ' Scale top: the largest magnitude rounded up to 1, 2, 3, 4, 5, 6 or 8 times a power of ten.
        Dim ScaleTop As Double = 0
        For n As Integer = 1 To Orders
            If Mag(n) > ScaleTop Then ScaleTop = Mag(n)
        Next
        If ScaleTop > 0 Then
            Dim Decade As Double = 10 ^ Math.Floor(Math.Log10(ScaleTop))
            For Each Factor As Double In New Double() {1, 2, 3, 4, 5, 6, 8, 10}
                If Factor * Decade >= ScaleTop Then
                    ScaleTop = Factor * Decade
                    Exit For
                End If
            Next
        Else
            ScaleTop = 1
        End If

        ' Unit prefix for the scale labels.
        Dim Prefix As String = ""
        Dim LabelFactor As Double = 1
        If ScaleTop >= 1000 Then
            Prefix = "k" : LabelFactor = 0.001
        ElseIf ScaleTop < 0.001 Then
            Prefix = "u" : LabelFactor = 1000000
        ElseIf ScaleTop < 1 Then
            Prefix = "m" : LabelFactor = 1000
        End If

        Dim LabelFont As New Font("Microsoft Sans Serif", 10, FontStyle.Regular, GraphicsUnit.Pixel)
        Dim RightAlign As New StringFormat With {.Alignment = StringAlignment.Far}
        Dim CenterAlign As New StringFormat With {.Alignment = StringAlignment.Center}
        g.DrawString(Title & " harmonics [" & Prefix & Unit & "]", Me.Font, Brushes.Yellow, Plot.X + 5, Area.Y + 2)

        ' Grid lines and value labels at quarters of the scale.
        For i As Integer = 0 To 4
            Dim y As Single = Plot.Bottom - CSng(i * Plot.Height / 4)
            If i > 0 Then g.DrawLine(Pens.DarkGreen, Plot.X, y, Plot.Right, y)
            g.DrawString(Format(ScaleTop * LabelFactor * i / 4, "##0.###"), LabelFont, Brushes.Yellow, Plot.X - 3, y - 6, RightAlign)
        Next

        ' One slot per order. Every order is numbered when there is room, else every other one
        ' (1, 3, 5, ...) or 1 and every 5th or 10th.
        Dim SlotWidth As Single = CSng(Plot.Width / Orders)
        Dim k As Integer = 10
        For Each StepSize As Integer In New Integer() {1, 2, 5, 10}
            If SlotWidth * StepSize >= 18 Then
                k = StepSize
                Exit For
            End If
        Next
        For n As Integer = 1 To Orders
            Dim x As Single = Plot.X + (n - 1) * SlotWidth
            Dim Selected As Boolean = (n = Harmonic_Currently_Selected)
            If Selected Then
                Using SelBrush As New SolidBrush(Color.FromArgb(60, 60, 60))
                    g.FillRectangle(SelBrush, x, Plot.Y, SlotWidth, Plot.Height)
                End Using
            End If
            If Mag(n) > 0 Then
                Dim h As Single = CSng(Math.Min(Mag(n) / ScaleTop, 1) * Plot.Height)
                g.FillRectangle(If(Selected, Brushes.White, BarBrush), x + SlotWidth * 0.15F, Plot.Bottom - h, _
                                Math.Max(SlotWidth * 0.7F, 1), h)
            End If
            If n = 1 Or (k <= 2 And (n - 1) Mod k = 0) Or (k > 2 And n Mod k = 0) Then
                g.DrawString(n.ToString, LabelFont, If(Selected, Brushes.White, Brushes.Yellow), x + SlotWidth / 2, Plot.Bottom + 2, CenterAlign)
            End If
        Next

        ' Axes.
        g.DrawLine(Pens.Yellow, Plot.X, Plot.Y, Plot.X, Plot.Bottom)
        g.DrawLine(Pens.Yellow, Plot.X, Plot.Bottom, Plot.Right, Plot.Bottom)
        LabelFont.Dispose()
    End Sub

    ''' <summary>
    ''' Left and Right move the selected order within 1 and the highest order shown.
    ''' </summary>
    Private Sub form_ViewHarmonicBarchart_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Left And Harmonic_Currently_Selected > 1 Then
            Harmonic_Currently_Selected -= 1
        End If
        If e.KeyCode = Keys.Right And Harmonic_Currently_Selected < OrderCount() Then
            Harmonic_Currently_Selected += 1
        End If
        Me.Invalidate()
    End Sub

    Private Sub form_ViewHarmonicBarchart_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        'tells main form this child form is the active one.
        MainForm.ChildFormActivated = Me
    End Sub

    Private Sub form_ViewHarmonicBarchart_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        MainForm.ChildFormActivated = Nothing
    End Sub
End Class
