''' <summary>
''' The Database tab: the calls recorded through SaveCallDB, shown and printed.
''' </summary>
<Collection("Program")>
Public Class DatabaseTests
    Private ReadOnly Program As RunningProgram

    ''' <summary>
    ''' xUnit builds a new instance for each test, so Reset runs before every test in this class,
    ''' against the one program that the whole "Program" collection shares.
    ''' </summary>
    Public Sub New(program As RunningProgram)
        Me.Program = program
        program.Reset()
    End Sub

    ''' <summary>
    ''' Sets both date pickers to one day, picks the view (0 lists each call, 1 counts per category,
    ''' 2 counts per console) and presses Show. It returns the grid's rows as comma-joined strings.
    ''' In view 0 the first two columns are skipped, so a row reads category, console, ticket, e.g.
    ''' "Category 1,3,1".
    ''' </summary>
    Private Function Shown(view As Integer, day As Date) As String()
        Return Program.Ui(Function()
                              Program.Form.DateTimePicker1.Value = day
                              Program.Form.DateTimePicker2.Value = day
                              Program.Form.ComboTypeData.SelectedIndex = view
                              Program.Click(Program.Form.ButtDbShow)
                              Dim table As DataTable = Program.Form.DataGridView1.DataSource
                              ' Without the call that the restart test makes on console 5, category 8.
                              Return table.Rows.Cast(Of DataRow).Select(Function(row) String.Join(",", row.ItemArray.Skip(If(view = 0, 2, 0)))).
                                  Where(Function(row) Not row.StartsWith("Category 8") AndAlso Not row.StartsWith("5,")).ToArray
                          End Function)
    End Function

    <Fact>
    Public Sub CallsMadeAtKeypadsAreShownForTheirDaysAsEachViewAsks()
        Program.Ui(Sub()
                       ' Consoles 3 and 4 are switched on (the index is the console number minus
                       ' one). Console 4 is set to the second category, and the database is
                       ' switched on so that calls are saved.
                       checkReader(2).CheckState = CheckState.Checked
                       checkReader(3).CheckState = CheckState.Checked
                       ComboConsole(3).SelectedIndex = 1
                       Program.Form.CheckDatabase.Checked = True
                   End Sub)
        Using keypad3 As New Device(Program, "CONSOLE.03"), keypad4 As New Device(Program, "CONSOLE.04")
            ' Console 3 calls twice and console 4 once. Reading each LCD waits for one call to
            ' finish before the next key is pressed.
            For Each keypad As Device In {keypad3, keypad3, keypad4}
                keypad.Key("NEXT")
                keypad.Lcd()
            Next
        End Using
        ' Console 3's two calls hold tickets 1 and 2 of category 1; console 4's call holds ticket
        ' 1 of category 2.
        Assert.Equal({"Category 1,3,1", "Category 1,3,2", "Category 2,4,1"}, Shown(0, Today))
        ' Per category: 2 calls for category 1 and 1 for category 2.
        Assert.Equal({"Category 1,2", "Category 2,1"}, Shown(1, Today))
        ' Per console: 2 calls for console 3 and 1 for console 4.
        Assert.Equal({"3,2", "4,1"}, Shown(2, Today))
        ' Every call was made today, so the day before shows none.
        Assert.Empty(Shown(0, Today.AddDays(-1)))
    End Sub

    <Fact>
    Public Sub AGridWiderAndLongerThanAPageIsPrintedOnPagesAcrossAndDown()
        Dim printed As Integer = 0
        Program.Ui(Sub()
                       ' Five columns of 200 pixels and sixty rows are more than one page holds,
                       ' across or down.
                       Dim wide As New DataTable
                       For column As Integer = 1 To 5
                           wide.Columns.Add("Column " & column)
                       Next
                       For row As Integer = 1 To 60
                           wide.Rows.Add("a", "b", "c", "d", "e")
                       Next
                       Program.Form.DataGridView1.DataSource = wide
                       For Each column As DataGridViewColumn In Program.Form.DataGridView1.Columns
                           column.Width = 200
                       Next
                       ' Pages are counted by PrintPage events. The preview controller draws them
                       ' without sending anything to a printer.
                       AddHandler Program.Form.PrintDocument1.PrintPage, Sub() printed += 1
                       Program.Form.PrintDocument1.PrintController = New System.Drawing.Printing.PreviewPrintController
                       Program.Form.PrintDocument1.Print()
                   End Sub)
        ' 2 pages wide times 2 pages tall gives the 4 pages counted.
        Assert.Equal("4 pages (2 wide, 2 tall)", Program.Ui(Function() Program.Form.LabelPrinting.Text))
        Assert.Equal(4, printed)
    End Sub

    ''' <summary>
    ''' Mono's print dialog and preview each leave their own controller on PrintDocument1: a print
    ''' after a preview must still reach the printer (a CUPS job), and a preview after a print or
    ''' after a preview must still show the page and print nothing.
    ''' </summary>
    <Fact>
    Public Sub PreviewAndPrintInAnyOrderEachGoWhereTheyShould()
        ' Fills the grid so that there is something to print.
        Shown(0, Today)
        ' Counts the lines of lpstat's list of all jobs, finished ones included, so each job sent
        ' to the printer adds one line.
        Dim jobs As Func(Of Integer) = Function()
                                           Using lpstat As Process = Process.Start(New ProcessStartInfo("lpstat", "-W all -o") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                                               Return lpstat.StandardOutput.ReadToEnd.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Length
                                           End Using
                                       End Function
        Dim before As Integer = jobs()
        ' Preview, print, then two previews: this covers a print after a preview, a preview after
        ' a print and a preview after a preview.
        For Each button As Button In {Program.Form.btnPreview, Program.Form.ButtPrint, Program.Form.btnPreview, Program.Form.btnPreview}
            ' BeginInvoke posts the click, so the test thread stays free to find and close the
            ' dialog that the click opens.
            Program.Form.BeginInvoke(New MethodInvoker(Sub() Program.Click(button)))
            If button Is Program.Form.ButtPrint Then
                ' The print dialog is found by its title and accepted through its default button;
                ' the loop then waits for one new job.
                RunningProgram.WaitUntil(Function() Program.Ui(Function() Application.OpenForms.Cast(Of Form).Any(Function(form) form.Text = "Print")))
                Program.Ui(Sub() Application.OpenForms.Cast(Of Form).First(Function(form) form.Text = "Print").AcceptButton.PerformClick())
                RunningProgram.WaitUntil(Function() jobs() = before + 1)
                Continue For
            End If
            RunningProgram.WaitUntil(Function() Program.Ui(Function() Application.OpenForms.OfType(Of PrintPreviewDialog).Any))
            Dim page As Boolean = Program.Ui(Function()
                                                  Dim preview As PrintPreviewDialog = Application.OpenForms.OfType(Of PrintPreviewDialog).First
                                                  Using shot As New Bitmap(preview.PrintPreviewControl.Width, preview.PrintPreviewControl.Height)
                                                      preview.PrintPreviewControl.DrawToBitmap(shot, New Rectangle(Point.Empty, shot.Size))
                                                      preview.Close()
                                                      ' Draws the preview into a bitmap and closes the
                                                      ' dialog; any white pixel is taken as a drawn page.
                                                      Return Enumerable.Range(0, shot.Width * shot.Height).Any(Function(n) shot.GetPixel(n Mod shot.Width, n \ shot.Width).ToArgb = Color.White.ToArgb)
                                                  End Using
                                              End Function)
            Assert.True(page, "the preview shows no page")
        Next
        ' Only the one print made a job; the three previews added none.
        Assert.Equal(before + 1, jobs())
    End Sub
End Class
