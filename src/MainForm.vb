' Builds a maximized window offering six geometric-optics calculators chosen by tab, plus the
' startup module that shows a splash screen before it. Switching tabs runs SelectCalculator, which
' discards the previous input rows, sets the formula text and creates text boxes registered in the
' fields dictionary under short ids. Calculate then reads those same ids through GetValue,
' validates them, writes the formatted result to the output box and keeps a copy for the clipboard
' button. The selected tab index is the shared key: the cases array and the Select Case blocks in
' SelectCalculator, Calculate and DrawDiagram all assume the same order of six entries. Validation
' failures are raised as ArgumentException and their message is shown in the output box.
Imports System.Globalization
Imports System.Drawing.Drawing2D

Public Class MainForm

    Private ReadOnly navy As Color = Color.FromArgb(8, 24, 44)
    Private ReadOnly blue As Color = Color.FromArgb(16, 49, 78)
    Private ReadOnly gold As Color = Color.FromArgb(230, 188, 109)
    Private ReadOnly pale As Color = Color.FromArgb(232, 242, 255)
    ''' <summary>
    ''' Maps each field id of the active calculator to its text box and is rebuilt on every tab
    ''' switch; ordinal comparison means the ids must match the strings passed to GetValue in
    ''' Calculate exactly.
    ''' </summary>
    Private ReadOnly fields As New Dictionary(Of String, TextBox)(StringComparer.Ordinal)
    ''' <summary>
    ''' Tab captions in index order; Calculate also prefixes the copied text with the entry at the
    ''' selected index, so this order must stay aligned with every Select Case on
    ''' tabs.SelectedIndex.
    ''' </summary>
    Private ReadOnly cases() As String = {
        "Velocità della luce",
        "Riflessione",
        "Legge di Snell",
        "Angolo critico",
        "Specchi e lenti",
        "Potenza ottica"
    }
    ''' <summary>
    ''' Text for the copy button, where empty means nothing to copy; it is emptied on each tab
    ''' change and on any calculation error, so a stale or failed result is never placed on the
    ''' clipboard.
    ''' </summary>
    Private currentResult As String = ""

    Public Sub New()
        MyBase.New()
        Me.Text = "Optics Calculator 1.3 - Ing. Marco Ferrante"
        StartPosition = FormStartPosition.CenterScreen
        WindowState = FormWindowState.Maximized
        MinimumSize = New Size(920, 650)
        BackColor = navy
        ForeColor = pale
        Font = New Font("Segoe UI", 11)

        Dim header As New Panel() With {.Dock = DockStyle.Top, .Height = 90, .BackColor = blue}
        Dim title As New Label() With {.Text = "OPTICS CALCULATOR 1.3", .Font = New Font("Segoe UI", 23, FontStyle.Bold), .ForeColor = gold, .Location = New Point(24, 9), .AutoSize = True}
        Dim subtitle As New Label() With {.Text = "Ottica geometrica • Calcolatori didattici • Ing. Marco Ferrante", .ForeColor = pale, .Location = New Point(27, 55), .AutoSize = True}
        header.Controls.Add(title)
        header.Controls.Add(subtitle)
        Controls.Add(header)

        tabs.Dock = DockStyle.Top
        tabs.Height = 44
        tabs.Font = New Font("Segoe UI", 10, FontStyle.Bold)
        For Each item As String In cases
            tabs.TabPages.Add(New TabPage(item))
        Next
        ' Every tab change rebuilds the inputs and resets the output, so values typed on one tab
        ' are not carried to another.
        AddHandler tabs.SelectedIndexChanged, AddressOf SelectCalculator
        Controls.Add(tabs)

        Dim footer As New Panel() With {.Dock = DockStyle.Bottom, .Height = 52, .BackColor = blue}
        Dim copyButton = MakeButton("Copia risultato", 18, 8, 175)
        AddHandler copyButton.Click, Sub(sender, e)
                                         If currentResult <> "" Then
                                             Clipboard.SetText(currentResult)
                                         End If
                                     End Sub
        Dim exitButton = MakeButton("Esci", 205, 8, 100)
        AddHandler exitButton.Click, Sub(sender, e) Close()
        footer.Controls.Add(copyButton)
        footer.Controls.Add(exitButton)

        Dim creator As New Label() With {.Text = "Autore e sviluppatore: Ing. Marco Ferrante  |  © 2026", .ForeColor = pale, .AutoSize = True, .Anchor = AnchorStyles.Right Or AnchorStyles.Top}
        footer.Controls.Add(creator)
        ' Keeps the credit label right-aligned while the footer resizes, but never left of x=320,
        ' so it cannot overlap the exit button, which ends at x=305.
        AddHandler footer.Resize, Sub(sender, e) creator.Location = New Point(Math.Max(320, footer.ClientSize.Width - creator.PreferredWidth - 18), 16)
        ' Sets the initial position as well, because the Resize handler only runs on later size
        ' changes.
        creator.Location = New Point(Math.Max(320, footer.ClientSize.Width - creator.PreferredWidth - 18), 16)
        Controls.Add(footer)

        Dim layout As New TableLayoutPanel() With {.Dock = DockStyle.Fill, .ColumnCount = 2, .RowCount = 1, .Padding = New Padding(18), .BackColor = navy}
        layout.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 46.0F))
        layout.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 54.0F))
        Controls.Add(layout)
        ' Bringing the Fill panel to the front makes it dock last, so it takes only the space left
        ' between the top-docked bars and the footer instead of lying underneath them.
        layout.BringToFront()

        Dim inputBlock As New TableLayoutPanel() With {
            .Dock = DockStyle.Fill,
            .BackColor = blue,
            .Padding = New Padding(18),
            .ColumnCount = 1,
            .RowCount = 3
        }
        inputBlock.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
        inputBlock.RowStyles.Add(New RowStyle(SizeType.Absolute, 45))
        inputBlock.RowStyles.Add(New RowStyle(SizeType.Percent, 100))
        inputBlock.RowStyles.Add(New RowStyle(SizeType.Absolute, 60))

        Dim resultBlock As New TableLayoutPanel() With {
            .Dock = DockStyle.Fill,
            .BackColor = blue,
            .Padding = New Padding(18),
            .ColumnCount = 1,
            .RowCount = 4
        }
        resultBlock.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
        resultBlock.RowStyles.Add(New RowStyle(SizeType.Absolute, 45))
        resultBlock.RowStyles.Add(New RowStyle(SizeType.Absolute, 55))
        ' Result column rows: title 45 px, formula 55 px, text output 180 px, and the diagram
        ' takes all remaining height.
        resultBlock.RowStyles.Add(New RowStyle(SizeType.Absolute, 180))
        resultBlock.RowStyles.Add(New RowStyle(SizeType.Percent, 100))

        layout.Controls.Add(inputBlock, 0, 0)
        layout.Controls.Add(resultBlock, 1, 0)

        Dim inputTitle As New Label() With {.Text = "DATI DI INGRESSO", .ForeColor = gold, .Font = New Font("Segoe UI", 15, FontStyle.Bold), .Dock = DockStyle.Fill}
        inputBlock.Controls.Add(inputTitle, 0, 0)

        inputPanel.Name = "Inputs"
        inputPanel.FlowDirection = FlowDirection.TopDown
        inputPanel.WrapContents = False
        inputPanel.AutoScroll = True
        inputPanel.Dock = DockStyle.Fill
        inputPanel.Padding = New Padding(4)
        inputBlock.Controls.Add(inputPanel, 0, 1)

        Dim calculateButton = MakeButton("CALCOLA", 0, 0, 200)
        calculateButton.Dock = DockStyle.Fill
        AddHandler calculateButton.Click, AddressOf Calculate
        inputBlock.Controls.Add(calculateButton, 0, 2)

        Dim resultTitle As New Label() With {.Text = "RISULTATI E FORMULE", .ForeColor = gold, .Font = New Font("Segoe UI", 15, FontStyle.Bold), .Dock = DockStyle.Fill}
        resultBlock.Controls.Add(resultTitle, 0, 0)

        formula.Dock = DockStyle.Fill
        formula.ForeColor = gold
        formula.Font = New Font("Segoe UI", 14, FontStyle.Bold)
        resultBlock.Controls.Add(formula, 0, 1)

        output.Dock = DockStyle.Fill
        output.Multiline = True
        output.ReadOnly = True
        output.ScrollBars = ScrollBars.Vertical
        output.BackColor = Color.FromArgb(5, 19, 35)
        output.ForeColor = pale
        output.BorderStyle = BorderStyle.FixedSingle
        output.Font = New Font("Consolas", 12)
        resultBlock.Controls.Add(output, 0, 2)

        picture.Dock = DockStyle.Fill
        picture.BackColor = Color.FromArgb(240, 248, 255)
        picture.Margin = New Padding(8)
        AddHandler picture.Paint, AddressOf DrawDiagram
        resultBlock.Controls.Add(picture, 0, 3)

        ' Input rows are built only once the form is visible; until then fields is empty, a state
        ' Calculate also guards against.
        AddHandler Shown, AddressOf InitializeFirstCalculator
    End Sub

    Private Sub InitializeFirstCalculator(sender As Object, e As EventArgs)
        If tabs.SelectedIndex <> 0 Then
            ' Changing the index raises SelectedIndexChanged, which already builds the rows; the
            ' explicit call below then rebuilds them once more, which is harmless because
            ' SelectCalculator starts by clearing everything.
            tabs.SelectedIndex = 0
        End If
        SelectCalculator(Nothing, EventArgs.Empty)
    End Sub

    Private Function MakeButton(label As String, x As Integer, y As Integer, buttonWidth As Integer) As Button
        Return New Button() With {
            .Text = label,
            .Location = New Point(x, y),
            .Size = New Size(buttonWidth, 37),
            .BackColor = gold,
            .ForeColor = navy,
            .FlatStyle = FlatStyle.Flat,
            .Font = New Font("Segoe UI", 10, FontStyle.Bold),
            .Cursor = Cursors.Hand
        }
    End Function

    ''' <summary>
    ''' Adds one labelled text box row to the container and registers the box under id; a repeated
    ''' id overwrites the dictionary entry, so only the last box with that id is read.
    ''' </summary>
    Private Sub AddField(container As FlowLayoutPanel, id As String, label As String, defaultValue As String)
        Dim rowPanel As New Panel() With {.Width = 370, .Height = 86}
        Dim labelControl As New Label() With {.Text = label, .ForeColor = pale, .Location = New Point(0, 4), .Size = New Size(360, 30)}
        Dim input As New TextBox() With {.Text = defaultValue, .Location = New Point(0, 37), .Width = 340, .Font = New Font("Segoe UI", 12)}
        rowPanel.Controls.Add(labelControl)
        rowPanel.Controls.Add(input)
        container.Controls.Add(rowPanel)
        fields(id) = input
    End Sub

    ''' <summary>
    ''' Rebuilds the input area for the selected tab: removes and disposes the old rows, resets
    ''' output and the copy text, then adds the fields whose ids Calculate expects for the same
    ''' index. Layout is suspended for the whole rebuild so the panel reflows once at the end.
    ''' </summary>
    Private Sub SelectCalculator(sender As Object, e As EventArgs)
        inputPanel.SuspendLayout()
        ' The boxes are copied out before the dictionary is cleared, because after the panel's
        ' controls are removed they are the only remaining reference to the old rows.
        Dim oldInputs As New List(Of TextBox)(fields.Values)
        fields.Clear()
        inputPanel.Controls.Clear()
        ' Each removed row holds one input with its own font; both are released here.
        For Each oldInput As TextBox In oldInputs
            ' The font is captured before the parent row is disposed, since disposing the row also
            ' disposes the text box.
            Dim oldFont = oldInput.Font
            oldInput.Parent.Dispose()
            oldFont.Dispose()
        Next
        output.Text = "Inserisci i dati e premi CALCOLA."
        currentResult = ""

        ' Field ids here must match Calculate: tab 0 uses n, 1 uses theta, 2 uses n1, n2 and
        ' theta, 3 uses n1 and n2, 4 uses f and p, 5 uses f.
        Select Case tabs.SelectedIndex
            Case 0
                formula.Text = "v = c / n"
                AddField(inputPanel, "n", "Indice di rifrazione n", "1,5")
            Case 1
                formula.Text = "θ riflesso = θ incidente"
                AddField(inputPanel, "theta", "Angolo incidente rispetto alla normale (°)", "35")
            Case 2
                formula.Text = "n₁ sin(θ₁) = n₂ sin(θ₂)"
                AddField(inputPanel, "n1", "Indice del primo mezzo n₁", "1")
                AddField(inputPanel, "n2", "Indice del secondo mezzo n₂", "1,5")
                AddField(inputPanel, "theta", "Angolo incidente (°)", "30")
            Case 3
                formula.Text = "θc = arcsin(n₂ / n₁)"
                AddField(inputPanel, "n1", "Indice del mezzo iniziale n₁", "1,5")
                AddField(inputPanel, "n2", "Indice del mezzo finale n₂", "1")
            Case 4
                formula.Text = "1/f = 1/p + 1/q    M = −q/p"
                AddField(inputPanel, "f", "Distanza focale f (cm, con segno)", "12")
                AddField(inputPanel, "p", "Distanza oggetto p (cm)", "36")
            Case 5
                formula.Text = "P = 1/f  (f in metri)"
                AddField(inputPanel, "f", "Distanza focale f (cm, con segno)", "25")
        End Select

        ' Resuming with a forced layout followed by PerformLayout makes the new rows appear at
        ' once, and the diagram is repainted for the new tab.
        inputPanel.ResumeLayout(True)
        inputPanel.PerformLayout()
        picture.Invalidate()
    End Sub

    ''' <summary>
    ''' Reads a field as a finite double, throwing ArgumentException with an Italian message if the
    ''' id is not registered or the text cannot be parsed.
    ''' </summary>
    Private Function GetValue(id As String) As Double
        If Not fields.ContainsKey(id) Then
            Throw New ArgumentException("Campo " & id & " non disponibile. Selezionare nuovamente la scheda.")
        End If

        Dim inputText = fields(id).Text.Trim()
        Dim value As Double
        ' Cultures are tried in order: current, Italian, then invariant. NumberStyles.Float
        ' permits no group separators, so under an English current culture "1,5" fails first and
        ' is then read by it-IT as 1.5, while under an Italian current culture "1.5" fails first
        ' and is then read by the invariant culture as 1.5.
        If Double.TryParse(inputText, NumberStyles.Float, CultureInfo.CurrentCulture, value) _
           OrElse Double.TryParse(inputText, NumberStyles.Float, CultureInfo.GetCultureInfo("it-IT"), value) _
           OrElse Double.TryParse(inputText, NumberStyles.Float, CultureInfo.InvariantCulture, value) Then
            ' Parsing can succeed with a non-finite result, for example the infinity or NaN
            ' symbols, so those are rejected separately.
            If Double.IsNaN(value) OrElse Double.IsInfinity(value) Then
                Throw New ArgumentException("Valore numerico non valido: " & id)
            End If
            Return value
        End If
        Throw New ArgumentException("Valore numerico non valido: " & id)
    End Function

    ''' <summary>
    ''' Four decimals with Italian separators, e.g. 18 gives "18,0000" and -0.5 gives "-0,5000".
    ''' </summary>
    Private Shared Function FormatValue(value As Double) As String
        Return value.ToString("N4", CultureInfo.GetCultureInfo("it-IT"))
    End Function

    Private Shared Sub RequirePositive(value As Double, name As String)
        If value <= 0 Then
            Throw New ArgumentException(name & " deve essere maggiore di zero.")
        End If
    End Sub

    ''' <summary>
    ''' Validates the inputs of the active tab, computes the result and shows it; any exception,
    ''' from GetValue or the range checks, is caught and shown as a warning instead.
    ''' </summary>
    Private Sub Calculate(sender As Object, e As EventArgs)
        Try
            ' Rebuilds the fields if the button is pressed before any tab has populated them, so
            ' GetValue finds the ids.
            If fields.Count = 0 Then
                SelectCalculator(Nothing, EventArgs.Empty)
            End If

            Dim result = ""
            Select Case tabs.SelectedIndex
                Case 0
                    Dim n = GetValue("n")
                    If n < 1 Then Throw New ArgumentException("Per questo modello inserisci n ≥ 1.")
                    ' The speed of light in m/s is divided by n; the default n = 1.5 gives
                    ' 199861638.6667 m/s.
                    result = "Indice n = " & FormatValue(n) & Environment.NewLine &
                             "Velocità v = " & FormatValue(299792458.0 / n) & " m/s"
                Case 1
                    Dim angle = GetValue("theta")
                    CheckAngle(angle)
                    result = "Angolo incidente = " & FormatValue(angle) & "°" & Environment.NewLine &
                             "Angolo riflesso = " & FormatValue(angle) & "°"
                Case 2
                    Dim n1 = GetValue("n1")
                    Dim n2 = GetValue("n2")
                    Dim theta1 = GetValue("theta")
                    If n1 < 1 OrElse n2 < 1 Then Throw New ArgumentException("Inserisci indici n ≥ 1.")
                    CheckAngle(theta1)

                    ' Snell's law solved for sin θ₂; the defaults n₁=1, n₂=1.5, θ₁=30° give
                    ' 0.5/1.5 = 0.3333 and θ₂ ≈ 19.4712°. With n₁=1.5, n₂=1, θ₁=60° it gives about
                    ' 1.299, which means total internal reflection.
                    Dim sinTheta2 = n1 * Math.Sin(theta1 * Math.PI / 180) / n2
                    ' The small tolerance keeps values a hair above 1 from rounding out of total
                    ' reflection; they are clamped to 1 before Asin, which would otherwise return
                    ' NaN.
                    If sinTheta2 > 1.000000000001 Then
                        result = "Riflessione totale interna." & Environment.NewLine &
                                 "Non esiste un angolo rifratto reale."
                    Else
                        Dim theta2 = Math.Asin(Math.Min(1.0, sinTheta2)) * 180 / Math.PI
                        result = "n₁ = " & FormatValue(n1) & "    n₂ = " & FormatValue(n2) & Environment.NewLine &
                                 "θ₁ = " & FormatValue(theta1) & "°" & Environment.NewLine &
                                 "θ₂ = " & FormatValue(theta2) & "°"
                    End If
                Case 3
                    Dim n1 = GetValue("n1")
                    Dim n2 = GetValue("n2")
                    If n1 < 1 OrElse n2 < 1 Then Throw New ArgumentException("Inserisci indici n ≥ 1.")
                    ' A critical angle exists only when light passes into a lower index; equal
                    ' indices also report none.
                    If n1 <= n2 Then
                        result = "Nessun angolo critico: occorre n₁ > n₂."
                    Else
                        ' The defaults n₁=1.5 and n₂=1 give asin(0.6667) ≈ 41.8103°.
                        Dim critical = Math.Asin(n2 / n1) * 180 / Math.PI
                        result = "Angolo critico θc = " & FormatValue(critical) & "°"
                    End If
                Case 4
                    Dim focal = GetValue("f")
                    Dim p = GetValue("p")
                    If focal = 0 Then Throw New ArgumentException("La distanza focale non può essere zero.")
                    RequirePositive(p, "La distanza oggetto")

                    ' Thin-lens equation solved for 1/q; the defaults f=12, p=36 give 1/12 − 1/36
                    ' = 1/18, so q=18 cm and M=−0.5, which is reported as a real, inverted image.
                    Dim den = 1 / focal - 1 / p
                    ' A near-zero denominator means p equals f, where 1/den would overflow, so an
                    ' image at infinity is reported instead.
                    If Math.Abs(den) < 0.000000000001 Then
                        result = "Immagine all'infinito: oggetto nel piano focale."
                    Else
                        Dim q = 1 / den
                        Dim magnification = -q / p
                        ' A positive q is called real and a negative one virtual; the sign of M
                        ' decides inverted or upright.
                        result = "Distanza immagine q = " & FormatValue(q) & " cm" & Environment.NewLine &
                                 "Ingrandimento M = " & FormatValue(magnification) & Environment.NewLine &
                                 If(q > 0, "Immagine reale", "Immagine virtuale") & ", " &
                                 If(magnification < 0, "capovolta", "diritta") & "."
                    End If
                Case 5
                    Dim focal = GetValue("f")
                    If focal = 0 Then Throw New ArgumentException("La distanza focale non può essere zero.")
                    ' Power in dioptres requires f in metres, hence 100 divided by f in
                    ' centimetres; the default 25 cm gives 4 D.
                    result = "Distanza focale = " & FormatValue(focal) & " cm" & Environment.NewLine &
                             "Potenza P = " & FormatValue(100 / focal) & " diottrie (D)"
            End Select

            output.Text = result
            ' The copied text is the tab caption followed by the same lines shown in the output
            ' box.
            currentResult = cases(tabs.SelectedIndex) & Environment.NewLine & result
            picture.Invalidate()
        Catch ex As Exception
            ' Clearing the copy text here stops the button from copying the previous successful
            ' result after a failure.
            output.Text = "ATTENZIONE: " & ex.Message
            currentResult = ""
        End Try
    End Sub

    ''' <summary>
    ''' Both ends are inclusive, so 0° and 90° are accepted.
    ''' </summary>
    Private Shared Sub CheckAngle(angle As Double)
        If angle < 0 OrElse angle > 90 Then
            Throw New ArgumentException("L'angolo deve essere compreso tra 0° e 90°.")
        End If
    End Sub

    ''' <summary>
    ''' Paints a fixed schematic for the active tab; the figures do not depend on the entered
    ''' values.
    ''' </summary>
    Private Sub DrawDiagram(sender As Object, e As PaintEventArgs)
        Dim g = e.Graphics
        g.SmoothingMode = SmoothingMode.AntiAlias

        Dim panelWidth = CSng(picture.ClientSize.Width)
        Dim panelHeight = CSng(picture.ClientSize.Height)
        ' Below 100 px in either direction nothing is drawn, which keeps the clamped ray lengths
        ' below from becoming negative.
        If panelWidth < 100 OrElse panelHeight < 100 Then Return

        Dim cx = panelWidth / 2
        Dim cy = panelHeight / 2
        Using axis As New Pen(Color.FromArgb(75, 96, 115), 2), ray As New Pen(Color.FromArgb(218, 125, 37), 4), refracted As New Pen(Color.FromArgb(22, 120, 180), 4), dash As New Pen(Color.Gray, 2)
            dash.DashStyle = DashStyle.Dash

            Select Case tabs.SelectedIndex
                Case 1, 2, 3
                    ' Raggio, normale e superficie sono disegnati insieme: la posizione relativa porta informazione fisica immediata.
                    g.DrawLine(axis, 30, cy, panelWidth - 30, cy)
                    g.DrawLine(dash, cx, 20, cx, panelHeight - 20)
                    ' Math.Min shortens the rays on small panels so their ends stay at least 20 px
                    ' inside the centre lines.
                    g.DrawLine(ray, cx - Math.Min(140, cx - 20), cy - Math.Min(115, cy - 20), cx, cy)
                    If tabs.SelectedIndex = 1 Then
                        g.DrawLine(refracted, cx, cy, cx + Math.Min(140, cx - 20), cy - Math.Min(115, cy - 20))
                    Else
                        ' Tabs 2 and 3 draw the second ray below the surface, bent toward the
                        ' normal; tab 1 mirrors the incoming ray above it.
                        g.DrawLine(refracted, cx, cy, cx + Math.Min(65, cx - 20), cy + Math.Min(135, cy - 20))
                    End If
                    g.DrawString("Normale", Font, Brushes.DarkSlateGray, cx + 10, 14)
                    g.DrawString(If(tabs.SelectedIndex = 1, "Riflessione (schema)", "Rifrazione (schema)"), Font, Brushes.DarkSlateGray, 18, panelHeight - 30)
                Case 4
                    g.DrawLine(axis, 20, cy, panelWidth - 20, cy)
                    ' A narrow ellipse centred on the axis stands for the lens, with an object
                    ' arrow on the left and one ray through it.
                    g.DrawEllipse(refracted, cx - 12, cy - 95, 24, 190)
                    g.DrawLine(ray, cx - 150, cy - 85, cx - 150, cy)
                    g.DrawLine(ray, cx - 150, cy - 85, cx, cy - 85)
                    g.DrawLine(refracted, cx, cy - 85, cx + 150, cy + 70)
                    g.DrawString("Lente sottile (schema non in scala)", Font, Brushes.DarkSlateGray, 18, panelHeight - 30)
                ' Tabs 0 and 5 have no diagram and show a title and prompt instead.
                Case Else
                    Using titleFont As New Font("Segoe UI", 19, FontStyle.Bold)
                        g.DrawString("Optics Calculator", titleFont, Brushes.SteelBlue, 20, 30)
                    End Using
                    g.DrawString("Seleziona una sezione e premi CALCOLA.", Font, Brushes.DarkSlateGray, 20, 85)
            End Select
        End Using
    End Sub
End Class

Module Program
    <STAThread> _
    Public Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        ' The splash is shown modally, so the main form is created only after the splash closes
        ' itself.
        Using splash As New SplashForm()
            splash.ShowDialog()
        End Using
        Application.Run(New MainForm())
    End Sub
End Module
