<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' The record, plot and window jobs, through Form1 as the program creates it.
Public Class FormTests
    ' Writes a record of n samples, time t0 + 0.01*k and a 1 Hz sine of amplitude 0.3.
    Friend Shared Function Record(n As Integer, Optional t0 As Double = 0) As String
        ' Each call gets its own folder from NewFile, so repeated records with the same name never
        ' collide.
        Dim path = NewFile("record.txt")
        Dim lines As New List(Of String)
        For k = 0 To n - 1
            ' Times use the invariant culture, so they always have a decimal point. Even samples
            ' are separated by a space and odd ones by a tab and a semicolon, so the reader must
            ' accept both separators. The sine's argument ignores t0, so a shifted record keeps
            ' the same values.
            lines.Add(String.Format(Globalization.CultureInfo.InvariantCulture, "{0}{1}{2}", t0 + 0.01 * k, If(k Mod 2 = 0, " ", ControlChars.Tab & ";"), 0.3 * Math.Sin(2 * Math.PI * 0.01 * k)))
        Next
        File.WriteAllLines(path, lines)
        Return path
    End Function

    ' Sets the dialog's FileName and clicks the button; a timer answers the dialog the click opens
    ' with its Open or Save button, or closes it for Cancel.
    Friend Shared Sub ClickWithFile(form As Form, dialog As FileDialog, fileName As String, button As Button, Optional answer As DialogResult = DialogResult.OK)
        ' The dialog opens with this name already filled in, so accepting it returns this path.
        dialog.FileName = fileName
        Dim closer As New Timer With {.Interval = 100}
        ' The tick runs on the UI thread inside the modal dialog's message loop. Every form other
        ' than the tested one is answered, and the timer keeps retrying every 100 ms until the
        ' click returns.
        AddHandler closer.Tick, Sub()
                                    For Each other In Application.OpenForms.Cast(Of Form).Where(Function(f) f IsNot form).ToList()
                                        If answer = DialogResult.OK Then other.AcceptButton.PerformClick() Else other.Close()
                                    Next
                                End Sub
        closer.Start()
        ' This call blocks until the dialog is closed. The timer is disposed only afterwards, so
        ' it cannot fire on a later dialog.
        button.PerformClick()
        closer.Dispose()
    End Sub

    ' A path in a new folder of its own: Save asks no overwrite question, and the dialog lists no
    ' image, whose preview Mono's dialog makes on a thread that a quick answer can deadlock.
    Friend Shared Function NewFile(name As String) As String
        ' A fresh GUID folder is empty, so no existing file is ever listed or overwritten.
        Dim folder = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString()))
        Return IO.Path.Combine(folder.FullName, name)
    End Function

    Friend Shared Function Shown() As Form1
        Dim form As New Form1
        ' Control.Visible reports true only once the form itself is shown, which the Visible
        ' assertion relies on.
        form.Show()
        Return form
    End Function

    Friend Shared Function Opened(samples As Integer) As Form1
        Dim form = Shown()
        ClickWithFile(form, form.opentxt, Record(samples), form.openb)
        Return form
    End Function

    <Fact>
    Public Sub StartShowsGraphButtonsAndFields()
        Using form = Shown()
            Assert.True(form.zgc1.Visible)
            Assert.Equal({"Open", "Calculate spectrum", "Export CSV", "Reset plot", "Get image", "Exit"},
                         {form.openb.Text, form.calcb.Text, form.expb.Text, form.resetb.Text, form.getimb.Text, form.exitb.Text})
            Assert.Equal({"Interpolation", "Damping ratio", "Ductility"}, {form.Label1.Text, form.Label2.Text, form.Label3.Text})
            Assert.False(form.plast.Checked)
            Assert.False(form.duct.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub OpenPlotsTheRecordFittedAndReplacesIt()
        Using form = Shown()
            ' Cancelling the open dialog must leave the plot without any curve.
            ClickWithFile(form, form.opentxt, Record(101), form.openb, DialogResult.Cancel)
            Assert.Empty(form.zgc1.GraphPane.CurveList)

            ClickWithFile(form, form.opentxt, Record(101), form.openb)
            Dim pane = form.zgc1.GraphPane
            Assert.Equal(101, pane.CurveList.Single().Points.Count)
            Assert.Equal({"Record", "Time t", "Accel."}, {pane.Title.Text, pane.XAxis.Title.Text, pane.YAxis.Title.Text})
            ' The last time is 1.0 and the amplitude is 0.3. The fitted axes are expected at 1.2
            ' times those extremes: 1.2 and -0.36.
            Assert.Equal(1.2, pane.XAxis.Scale.Max, 4)
            Assert.Equal(-0.36, pane.YAxis.Scale.Min, 4)

            ' A second open replaces the curve rather than adding one. Its times run from 10.0 to
            ' 10.5, so the X maximum is 10.5 × 1.2 = 12.6, with the minimum kept at 0.
            ClickWithFile(form, form.opentxt, Record(51, 10), form.openb)
            Assert.Equal(51, pane.CurveList.Single().Points.Count)
            Assert.Equal(10.5, pane.CurveList(0).Points(50).X, 6)
            Assert.Equal(0.0, pane.XAxis.Scale.Min)
            Assert.Equal(12.6, pane.XAxis.Scale.Max, 4)
        End Using
    End Sub

    <Fact>
    Public Sub OpenReadsPointDecimalsUnderACommaCulture()
        Dim before = Threading.Thread.CurrentThread.CurrentCulture
        ' Italian culture uses a comma as its decimal separator, so this checks that point
        ' decimals are parsed independently of the culture.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Try
            Using form = Opened(3)
                Assert.Equal(0.02, form.zgc1.GraphPane.CurveList(0).Points(2).X, 6)
            End Using
        Finally
            ' Restoring the culture keeps later tests on this thread unaffected.
            Threading.Thread.CurrentThread.CurrentCulture = before
        End Try
    End Sub

    <Fact>
    Public Sub ResetRefitsTheRecord()
        Using form = Opened(101)
            ' Zooming in by hand is what Reset must undo, refitting to 1.2.
            form.zgc1.GraphPane.XAxis.Scale.Max = 0.3
            form.resetb.PerformClick()
            Dim pane = form.zgc1.GraphPane
            Assert.Equal(1.2, pane.XAxis.Scale.Max, 4)
            Assert.Equal("Record", pane.Title.Text)
            Assert.Single(pane.CurveList)
        End Using
    End Sub

    <Fact>
    Public Sub GetImageSavesTheGraph()
        Using form = Opened(101)
            Dim path = NewFile("plot.bmp")
            ClickWithFile(form, form.saveimage, path, form.getimb)
            ' Image.FromFile keeps the file locked until disposal, which is why the Using must end
            ' before the File.Delete below.
            Using image = Drawing.Image.FromFile(path)
                Assert.Equal(form.zgc1.GraphPane.Rect.Width, image.Width, 0)
            End Using
            File.Delete(path)
            ' Cancelling the save dialog must write nothing.
            ClickWithFile(form, form.saveimage, path, form.getimb, DialogResult.Cancel)
            Assert.False(File.Exists(path))
        End Using
    End Sub

    <Fact>
    Public Sub ElasticPlasticEnablesDuctilityAndUntickingResetsIt()
        Using form = Shown()
            form.plast.Checked = True
            Assert.True(form.duct.Enabled)
            form.duct.Value = 3
            form.pinfc.Value = 5
            ' Unticking both disables ductility and restores the values 1 and 10, whatever was set
            ' before.
            form.plast.Checked = False
            Assert.False(form.duct.Enabled)
            Assert.Equal(1D, form.duct.Value)
            Assert.Equal(10D, form.pinfc.Value)
        End Using
    End Sub

    <Fact>
    Public Sub ExitClosesTheWindowAndEndsTheProgram()
        Dim form As New Form1
        Dim clicker As New Timer With {.Interval = 100}
        ' Application.Run blocks, so the Exit click has to come from a timer running on its
        ' message loop. Closing the form ends Run and disposes the form.
        AddHandler clicker.Tick, Sub() form.exitb.PerformClick()
        clicker.Start()
        Application.Run(form)
        clicker.Dispose()
        Assert.True(form.IsDisposed)
    End Sub
End Class
