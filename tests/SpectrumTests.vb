' Calculate spectrum and Export CSV through Form1 with libSPEPL.so loaded, then the computation.
Public Class SpectrumTests
    ''' <summary>
    ''' Single fails unless the calculation left exactly one curve.
    ''' </summary>
    Private Shared Function Spectrum(form As Form1) As ZedGraph.IPointList
        form.calcb.PerformClick()
        Return form.zgc1.GraphPane.CurveList.Single().Points
    End Function

    <Fact>
    Public Sub CalculatePlotsTheElasticSpectrumOnlyAfterOpen()
        Using form = FormTests.Shown()
            ' Without an opened record, Calculate draws nothing.
            form.calcb.PerformClick()
            Assert.Empty(form.zgc1.GraphPane.CurveList)

            Dim record = FormTests.Record(501)
            FormTests.ClickWithFile(form, form.opentxt, record, form.openb)
            Dim points = Spectrum(form)
            Dim pane = form.zgc1.GraphPane
            Assert.Equal({"Spectrum", "Period T", "Pseudo-acc. Sa"}, {pane.Title.Text, pane.XAxis.Title.Text, pane.YAxis.Title.Text})
            ' 501 samples span 5 s. The spectrum has 400 periods, the last being 4.0 and index 199
            ' being 2 s.
            Assert.Equal(400, points.Count)
            Assert.Equal(4.0, points(399).X, 6)

            pane.XAxis.Scale.Max = 1
            form.resetb.PerformClick()
            Assert.Equal("Spectrum", pane.Title.Text)
            ' Reset refits the spectrum too: 4.0 × 1.2 = 4.8.
            Assert.Equal(4.8, pane.XAxis.Scale.Max, 4)

            ' A trailing blank line holds no sample, so the spectrum stays the same.
            Dim atTwoSeconds = points(199).Y
            File.AppendAllText(record, Environment.NewLine)
            FormTests.ClickWithFile(form, form.opentxt, record, form.openb)
            Assert.Equal(atTwoSeconds, Spectrum(form)(199).Y)
        End Using
    End Sub

    <Fact>
    Public Sub CalculatePlotsTheConstantDuctilitySpectrumBelowTheElastic()
        Using form = FormTests.Opened(501)
            ' The elastic values are cloned before the next calculation replaces the curve.
            Dim elastic = DirectCast(Spectrum(form).Clone(), ZedGraph.IPointList)
            form.plast.Checked = True
            form.duct.Value = 4
            Dim plastic = Spectrum(form)
            Assert.Equal("Spectrum", form.zgc1.GraphPane.Title.Text)
            Assert.Equal(400, plastic.Count)
            For k = 0 To 399
                ' Every plastic ordinate must be non-negative and at least 1% below the elastic
                ' one.
                Assert.InRange(plastic(k).Y, 0.0, elastic(k).Y * 0.99)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub ExportWritesOneLinePerPeriod()
        Using form = FormTests.Opened(501)
            Dim points = Spectrum(form)
            Dim path = FormTests.NewFile("spectrum.csv")
            FormTests.ClickWithFile(form, form.savecsv, path, form.expb)
            Dim lines = File.ReadAllLines(path)
            Assert.Equal(400, lines.Length)
            ' Fields are separated by semicolons, with Sa in the second field, written as CStr
            ' writes it in the current culture. Each line ends with a semicolon, as the last line
            ' shows.
            Assert.Equal(CStr(points(0).Y), lines(0).Split(";"c)(1))
            Assert.Equal("4;" & CStr(points(399).Y) & ";", lines(399))
            File.Delete(path)
            FormTests.ClickWithFile(form, form.savecsv, path, form.expb, DialogResult.Cancel)
            Assert.False(File.Exists(path))
        End Using
    End Sub

    ' Sa of each period of the table for a sine ground acceleration of amplitude 1 and period 1 s.
    Private Shared Function SineSpectrum(ductility As Double) As Double()
        ' 3001 samples at 0.01 s give 30 s, which is 30 cycles of the 1 Hz sine.
        Dim n = 3001
        ' ta and sa have 401 elements while 400 periods are computed. The untouched last element
        ' is checked to remain 0.
        Dim at(n - 1), aa(n - 1), ta(400), sa(400) As Double
        For k = 0 To n - 1
            at(k) = 0.01 * k
            aa(k) = Math.Sin(2 * Math.PI * at(k))
        Next
        ' The arrays are passed by their first elements. The damping ratio is 0.05, which the
        ' resonance check below relies on: 1 / (2 × 0.05) = 10.
        Form1.SPEPL(at(0), aa(0), ta(0), sa(0), n, 10, 0.05, ductility)
        Assert.Equal(0.0, ta(400))
        Return sa
    End Function

    <Fact>
    Public Sub SpectrumOfASineMatchesTheOscillatorTheory()
        Dim elastic = SineSpectrum(1)
        ' Resonance at T = 1 s: A / (2 * damping ratio); a very short period: the peak ground acceleration.
        Assert.InRange(elastic(99), 9.5, 10.5)
        ' Index 0 is the shortest period, 0.01 s.
        Assert.InRange(elastic(0), 0.97, 1.03)
        Dim plastic = SineSpectrum(3)
        ' These indices are the periods 0.01, 0.5, 1, 2 and 4 s.
        For Each k In {0, 49, 99, 199, 399}
            Assert.InRange(plastic(k), 0.0, elastic(k) * 0.99)
        Next
    End Sub
End Class
