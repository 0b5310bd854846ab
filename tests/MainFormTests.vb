<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the real MainForm through its controls, the way a user does: pick a tab, type into the
''' "Inputs" fields, click the buttons and read what the form shows.
''' </summary>
Public Class MainFormTests

    ''' <summary>
    ''' Walks the whole control tree depth-first, adding each match before searching its children,
    ''' so controls nested in panels and tab pages are found and come back in tree order.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(root As Control) As List(Of T)
        Dim found As New List(Of T)
        For Each child As Control In root.Controls
            If TypeOf child Is T Then found.Add(DirectCast(child, T))
            found.AddRange(Find(Of T)(child))
        Next
        Return found
    End Function

    ''' <summary>
    ''' Showing the form and pumping messages with DoEvents lets load-time layout and handlers run
    ''' before the tab is switched; Single requires exactly one TabControl on the form.
    ''' </summary>
    Private Shared Function Open(tab As Integer) As MainForm
        Dim form As New MainForm()
        form.Show()
        Application.DoEvents()
        Find(Of TabControl)(form).Single().SelectedIndex = tab
        Return form
    End Function

    ''' <summary>
    ''' Calculate relies on the tree order Find returns to match the "|"-separated values to the
    ''' fields.
    ''' </summary>
    Private Shared Function Inputs(form As MainForm) As List(Of TextBox)
        Return Find(Of TextBox)(form.Controls.Find("Inputs", True).Single())
    End Function

    ''' <summary>
    ''' The output is recognised as the only multiline TextBox on the form; a second multiline box
    ''' would make Single throw.
    ''' </summary>
    Private Shared Function Output(form As MainForm) As TextBox
        Return Find(Of TextBox)(form).Single(Function(box) box.Multiline)
    End Function

    ''' <summary>The result column holds title, formula, output and diagram in rows 0 to 3.</summary>
    Private Shared Function ResultRow(form As MainForm, row As Integer) As Control
        ' Works only while the output box sits directly inside the result TableLayoutPanel; any
        ' other parent makes the cast fail.
        Return DirectCast(Output(form).Parent, TableLayoutPanel).GetControlFromPosition(0, row)
    End Function

    Private Shared Sub Click(form As MainForm, label As String)
        ' Buttons are matched by their exact caption, so changing the caption text breaks the
        ' lookup.
        Find(Of Button)(form).Single(Function(button) button.Text = label).PerformClick()
    End Sub

    ''' <summary>Types the values separated by "|" into the fields in order (Nothing keeps the defaults), then clicks CALCOLA.</summary>
    Private Shared Function Calculate(form As MainForm, values As String) As String
        If values IsNot Nothing Then
            Dim boxes = Inputs(form)
            ' Fewer parts than fields leaves the remaining fields at their defaults, while more
            ' parts than fields makes the index go out of range; for example "12|6" on tab 4 fills
            ' only the first two fields.
            Dim parts = values.Split("|"c)
            For i = 0 To parts.Length - 1
                boxes(i).Text = parts(i)
            Next
        End If
        Click(form, "CALCOLA")
        Return Output(form).Text
    End Function

    <Fact>
    Public Sub ShownFillsFirstCalculator()
        ' The first tab's single field defaults to "1,5", written with a comma as the decimal
        ' separator.
        Using form = Open(0)
            Assert.Equal("Velocità della luce", Find(Of TabControl)(form).Single().SelectedTab.Text)
            Assert.Equal({"1,5"}, Inputs(form).Select(Function(box) box.Text))
            Assert.Equal("v = c / n", ResultRow(form, 1).Text)
        End Using
    End Sub

    ''' <summary>
    ''' An expected string may hold several lines joined by "|"; each one only has to appear
    ''' somewhere in the output, in any order.
    ''' </summary>
    <Theory>
    <InlineData(0, Nothing, "Velocità v = 199.861.638,6667 m/s")>
    <InlineData(1, Nothing, "Angolo riflesso = 35,0000°")>
    <InlineData(2, Nothing, "θ₂ = 19,4712°")>
    <InlineData(2, "1,5|1|60", "Riflessione totale interna.")>
    <InlineData(3, Nothing, "Angolo critico θc = 41,8103°")>
    <InlineData(3, "1|1,5", "Nessun angolo critico: occorre n₁ > n₂.")>
    <InlineData(4, Nothing, "Distanza immagine q = 18,0000 cm|Ingrandimento M = -0,5000|Immagine reale, capovolta.")>
    <InlineData(4, "12|6", "Distanza immagine q = -12,0000 cm|Immagine virtuale, diritta.")>
    <InlineData(4, "12|12", "Immagine all'infinito: oggetto nel piano focale.")>
    <InlineData(5, Nothing, "Potenza P = 4,0000 diottrie (D)")>
    Public Sub CalculatorsShowTheirResults(tab As Integer, values As String, expected As String)
        Using form = Open(tab)
            Dim result = Calculate(form, values)
            Assert.All(expected.Split("|"c), Sub(line) Assert.Contains(line, result))
        End Using
    End Sub

    ''' <summary>
    ''' Output uses "." for grouping and "," for decimals; the "1.5" case gives the same result as
    ''' the default "1,5", so both separators are accepted, while an empty field and "NaN" both give
    ''' the invalid-number warning.
    ''' </summary>
    <Theory>
    <InlineData(0, "1.5", "Velocità v = 199.861.638,6667 m/s")>
    <InlineData(0, "", "ATTENZIONE: Valore numerico non valido: n")>
    <InlineData(0, "NaN", "ATTENZIONE: Valore numerico non valido: n")>
    <InlineData(0, "0,5", "ATTENZIONE: Per questo modello inserisci n ≥ 1.")>
    <InlineData(1, "95", "ATTENZIONE: L'angolo deve essere compreso tra 0° e 90°.")>
    <InlineData(4, "12|0", "ATTENZIONE: La distanza oggetto deve essere maggiore di zero.")>
    <InlineData(5, "0", "ATTENZIONE: La distanza focale non può essere zero.")>
    Public Sub InputRulesAcceptBothSeparatorsAndWarnOnBadValues(tab As Integer, values As String, expected As String)
        Using form = Open(tab)
            Assert.Contains(expected, Calculate(form, values))
        End Using
    End Sub

    <Fact>
    Public Sub CopyPutsTitleAndResultOnClipboardOnlyAfterSuccess()
        Using form = Open(0)
            Dim result = Calculate(form, Nothing)
            Click(form, "Copia risultato")
            Assert.Equal("Velocità della luce" & Environment.NewLine & result, Clipboard.GetText())

            ' Putting a known text on the clipboard first proves that copying after a failed
            ' calculation leaves the clipboard unchanged.
            Clipboard.SetText("prima")
            Calculate(form, "abc")
            Click(form, "Copia risultato")
            Assert.Equal("prima", Clipboard.GetText())
        End Using
    End Sub

    <Fact>
    Public Sub TabChangeRebuildsFieldsWithDefaultsAndClearsResult()
        Using form = Open(4)
            Calculate(form, "20|30")
            ' The tab is switched directly rather than through Open, so the form's own tab-change
            ' handling must rebuild the fields and reset the output.
            Find(Of TabControl)(form).Single().SelectedIndex = 5
            Assert.Equal({"25"}, Inputs(form).Select(Function(box) box.Text))
            Assert.Equal("P = 1/f  (f in metri)", ResultRow(form, 1).Text)
            Assert.Equal("Inserisci i dati e premi CALCOLA.", Output(form).Text)
        End Using
    End Sub

    <Fact>
    Public Sub ExitClosesMainWindow()
        Using form = Open(0)
            Click(form, "Esci")
            Assert.False(form.Visible)
        End Using
    End Sub

    ''' <summary>Placeholder title in SteelBlue, the orange ray of the schemas, the blue lens.</summary>
    <Theory>
    <InlineData(0, 70, 130, 180)>
    <InlineData(2, 218, 125, 37)>
    <InlineData(4, 22, 120, 180)>
    Public Sub DiagramPaintsForSelectedCalculator(tab As Integer, red As Integer, green As Integer, blue As Integer)
        Using form = Open(tab)
            ' The window is returned to Normal before resizing so the new Size applies; DoEvents
            ' then lets layout finish, so the diagram row has a real height, which must be between
            ' 100 and 1000.
            form.WindowState = FormWindowState.Normal
            form.Size = New Size(1200, 1000)
            Application.DoEvents()
            Dim picture = ResultRow(form, 3)
            Assert.InRange(picture.Height, 100, 1000)
            Using image As New Bitmap(picture.Width, picture.Height)
                picture.DrawToBitmap(image, New Rectangle(Point.Empty, image.Size))
                ' Pixel index i maps to column i Mod width and row i \ width, and Any stops at the
                ' first exact ARGB match; Color.FromArgb with three values is fully opaque.
                Dim found = Enumerable.Range(0, image.Width * image.Height).Any(
                    Function(i) image.GetPixel(i Mod image.Width, i \ image.Width).ToArgb() = Color.FromArgb(red, green, blue).ToArgb())
                Assert.True(found)
            End Using
        End Using
    End Sub
End Class
