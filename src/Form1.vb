' Loads a two-column acceleration record from a text file, passes it to the native SPEPL routine
' to compute a spectrum, and plots either the record or the result in one ZedGraph control. The
' record lives in AT/AA, sized by openb_Click. calcb_Click hands those arrays and the form's
' settings to SPEPL, which fills the fixed TA/SA arrays. The shared PointPairList holds whatever
' is currently plotted, and spex records which kind it is so that resetb_Click redraws it with the
' right titles. A file must be opened before calculating, and a calculation must run before export
' writes any rows.
Imports System.Windows.Forms
Imports System.Collections.Generic
Imports ZedGraph
Imports System.Drawing.Color

Public Class Form1
    ''' <summary>
    ''' Output buffers for SPEPL, with periods in TA and values in SA, 401 slots each; the export
    ''' and plotting loops scan every slot and skip zero entries.
    ''' </summary>
    Private TA(400) As Double
    Private SA(400) As Double
    Private AA() As Double
    Private AT() As Double
    ''' <summary>
    ''' Count of non-blank record lines, set by openb_Click and passed to SPEPL as the record
    ''' length.
    ''' </summary>
    Private nrig As Integer
    ''' <summary>
    ''' True once list holds a spectrum rather than the raw record.
    ''' </summary>
    Private spex As Boolean = False
    Dim list As New PointPairList
    ''' <summary>
    ''' Each array is passed ByRef to its first element, so the DLL receives the address of element
    ''' 0.
    ''' </summary>
    Declare Auto Sub SPEPL Lib "SPEPL.dll" (ByRef AT As Double, ByRef AA As Double, ByRef TA As Double, ByRef SA As Double, ByVal NRIG As Integer, ByVal PINF As Integer, ByVal CSI As Double, ByVal DUTTTAR As Double)

    Private Sub CreateGraph(ByVal zgc As ZedGraphControl, ByVal list As PointPairList, ByVal title As String, ByVal xtit As String, ByVal ytit As String)

        ' get a reference to the GraphPane
        Dim myPane As GraphPane = zgc.GraphPane
        ' Set the Title
        myPane.Title.Text = title
        myPane.XAxis.Title.Text = xtit
        myPane.YAxis.Title.Text = ytit
        myPane.Legend.IsVisible = False
        ' Adds a single curve; callers clear CurveList first so that curves do not pile up.
        myPane.AddCurve("Record", _
           list, Color.Blue, SymbolType.None)

        myPane.Chart.Fill = New Fill(Color.White)
        myPane.Fill = New Fill(Color.White)
        zgc.AxisChange()
        zgc.Refresh()
    End Sub

    Private Sub exitb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles exitb.Click
        Me.Close()
    End Sub

    Private Sub openb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles openb.Click
        If opentxt.ShowDialog() <> DialogResult.OK Then Exit Sub
        If opentxt.FileName <> "" Then
            Dim readfile As New System.IO.StreamReader(opentxt.FileName)
            list.Clear()
            Dim k, max As Integer
            Dim delim() As Char = ({" "c, ControlChars.Tab, ";"c})
            Dim ln, strings() As String
            nrig = 0
            ' The first pass only counts the lines that hold fields, so AA and AT get exactly nrig
            ' slots. Blank lines are skipped in both passes.
            While readfile.Peek <> -1
                ln = readfile.ReadLine
                If ln.Split(delim, StringSplitOptions.RemoveEmptyEntries).Length > 0 Then nrig = nrig + 1
            End While
            ' With no data lines nrig is 0, and ReDim with an upper bound of -1 yields empty
            ' arrays.
            ReDim AA(nrig - 1)
            ReDim AT(nrig - 1)
            readfile.Close()
            Using ReadFile2 As New System.IO.StreamReader(opentxt.FileName)
                k = 0
                While ReadFile2.Peek <> -1
                    ln = ReadFile2.ReadLine
                    strings = ln.Split(delim, StringSplitOptions.RemoveEmptyEntries)
                    If strings.Length = 0 Then Continue While
                    ' Only the first two fields are used, time then acceleration, parsed under the
                    ' culture set in Form1_Load.
                    AT(k) = CDbl(strings(0))
                    AA(k) = CDbl(strings(1))
                    list.Add(AT(k), AA(k))
                    k = k + 1
                End While
            End Using
            ' A newly loaded record replaces any earlier spectrum, so a reset redraws it as a
            ' record.
            spex = False
            zgc1.GraphPane.CurveList.Clear()
            resizeplot()
            CreateGraph(zgc1, list, "Record", "Time t", "Accel.")
        End If
    End Sub

    Private Sub expb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles expb.Click
        If savecsv.ShowDialog() <> DialogResult.OK Then Exit Sub
        If savecsv.FileName <> "" Then
            Dim writetofile As New System.IO.StreamWriter(savecsv.FileName)
            Dim k As Integer
            ' Writes a "period;value;" row for each nonzero TA, so the file is empty before any
            ' calculation.
            For k = 0 To 400
                If TA(k) <> 0.0 Then
                    writetofile.WriteLine(CStr(TA(k)) & ";" & CStr(SA(k)) & ";")
                End If
            Next
            writetofile.Close()
        End If
    End Sub

    Private Sub calcb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles calcb.Click
        If opentxt.FileName <> "" Then
            Me.Cursor = Cursors.WaitCursor
            zgc1.GraphPane.CurveList.Clear()
            list.Clear()
            ' Checks the thread culture, which Form1_Load set to use a point.
            If System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator = "," Then
                MsgBox("Change system decimal separator to . ")
            End If
            ' pinfc, smorz and duct supply the three trailing settings; list was emptied above so
            ' that only the spectrum gets plotted.
            SPEPL(AT(0), AA(0), TA(0), SA(0), nrig, Convert.ToInt32(pinfc.Value), Convert.ToDouble(smorz.Value), Convert.ToDouble(duct.Value))

            Dim k As Integer
            For k = 0 To 400
                ' Slots that SPEPL left at zero are treated as unused.
                If SA(k) <> 0.0 Then
                    list.Add(TA(k), SA(k))
                End If
            Next

            resizeplot()
            CreateGraph(zgc1, list, "Spectrum", "Period T", "Pseudo-acc. Sa")
            spex = True
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub resetb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles resetb.Click
        zgc1.GraphPane.CurveList.Clear()
        resizeplot()
        ' The titles follow what list currently holds.
        If spex Then
            CreateGraph(zgc1, list, "Spectrum", "Period T", "Pseudo-acc. Sa")
        Else
            CreateGraph(zgc1, list, "Record", "Time t", "Accel.")
        End If
    End Sub

    Private Sub getimb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles getimb.Click
        Dim myPane As GraphPane = zgc1.GraphPane
        If saveimage.ShowDialog() <> DialogResult.OK Then Exit Sub
        If saveimage.FileName <> "" Then
            Dim image As System.Drawing.Bitmap
            ' GetImage renders the pane to a bitmap, which is saved as BMP whatever extension was
            ' chosen.
            image = myPane.GetImage()
            image.Save(saveimage.FileName, System.Drawing.Imaging.ImageFormat.Bmp)
            image.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Sets both axis ranges from the data extents, always including zero and padding by 20%. For
    ''' example, x in 0.01..20 and y in -3..5 give an X axis of 0..24 and a Y axis of -3.6..6.
    ''' </summary>
    Public Sub resizeplot()
        Dim x, y, xmin, ymin As Single
        x = 0.0F
        y = 0.0F
        xmin = 0.0F
        ymin = 0.0F
        Dim k As Integer
        For k = 0 To list.Count - 1
            x = Math.Max(list(k).X, x)
            y = Math.Max(list(k).Y, y)
            xmin = Math.Min(list(k).X, xmin)
            ymin = Math.Min(list(k).Y, ymin)
        Next
        If xmin > 0 Then xmin = 0
        If ymin > 0 Then ymin = 0
        With zgc1.GraphPane
            .XAxis.Scale.Max = x * 1.2
            .XAxis.Scale.Min = xmin * 1.2
            .YAxis.Scale.Max = y * 1.2
            .YAxis.Scale.Min = ymin * 1.2
        End With
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim culture As System.Globalization.CultureInfo
        ' A culture with "." as decimal separator and no group separator makes CDbl and CStr read
        ' and write numbers like 1.5 whatever the system settings are.
        culture = System.Globalization.CultureInfo.CreateSpecificCulture("en-us")
        culture.NumberFormat.NumberDecimalSeparator = "."
        culture.NumberFormat.NumberGroupSeparator = ""
        System.Threading.Thread.CurrentThread.CurrentCulture = culture
    End Sub

    Private Sub plast_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles plast.CheckedChanged
        ' Unchecking locks duct and restores duct to 1 and pinfc to 10.
        If plast.Checked Then
            duct.Enabled = True
        Else
            duct.Enabled = False
            duct.Value = 1
            pinfc.Value = 10
        End If
    End Sub
End Class
