Imports Xunit

' Each test goes through the program as a user does: the exe started on its own, or a shown Form1
' whose "Do It!" button is clicked. The tests of this class run one after another, since they share
' the report file.
Public Class Form1Tests
    ' The report goes to the user's Documents folder.
    Private Shared ReadOnly ReportPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "Rpt_Games_Monthly-Summary_RunBy_TESTUSER.pdf")

    ' What each page of the report holds: its header title, formatted cells of its table, and its
    ' page number.
    Private Shared ReadOnly PageTexts As String()() = {
        New String() {"Line Count", "ILEC", "PLATFORM", "7/2016 Line Count", "52,516", "73.54%", "Overall", "Page 1 of 4"},
        New String() {"Total Current Charges", "WarHammer", "$310,324.00", "15.23%", "Page 2 of 4"},
        New String() {"GamesWorkShop - Vendor Summary", "$2,572.00", "$644,907.77", "16725", "Page 3 of 4"},
        New String() {"Civ - Vendor Summary", "$1,246,912.79", "53279", "Page 4 of 4"}}

    Private Shared Function Run(program As String, ParamArray args As String()) As String
        Dim info As New ProcessStartInfo(program, String.Join(" ", args.Select(Function(arg) """" & arg & """"))) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using started = Process.Start(info)
            Dim output = started.StandardOutput.ReadToEnd()
            started.WaitForExit()
            Return output
        End Using
    End Function

    ' Under Mono the PDF cannot be opened, and Form1 says so in a message box: the timer closes it,
    ' so that the click returns.
    Private Shared Sub ClickDoIt(form As Form1)
        Using closer As New Timer With {.Interval = 200}
            AddHandler closer.Tick, Sub() Application.OpenForms.Cast(Of Form)().Where(Function(open) open IsNot form).ToList().ForEach(Sub(open) open.Close())
            closer.Start()
            DirectCast(form.Controls("btnDoIT"), Button).PerformClick()
        End Using
    End Sub

    Private Shared Sub AssertCompleteReport()
        Assert.Matches("Pages:\s+4\n", Run("pdfinfo", ReportPath))
        Dim pages = Run("pdftotext", "-layout", ReportPath, "-").Split(ChrW(12))
        For i = 0 To PageTexts.Length - 1
            For Each expected In PageTexts(i)
                Assert.Contains(expected, pages(i))
            Next
        Next
        Assert.Matches("Copyright +" & Now.Year & " Sample Reporting Co. All rights reserved.", pages(3))
    End Sub

    <Fact>
    Public Sub TheExeComesUpWithItsWindow()
        Dim exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PDFPageIssue.exe")
        Using program = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False})
            Try
                Dim shown = False
                For attempt = 1 To 60
                    shown = Run("xwininfo", "-root", "-tree").Contains("""Form1""")
                    If shown Then Exit For
                    Threading.Thread.Sleep(500)
                Next
                Assert.True(shown)
                Threading.Thread.Sleep(2000)
                Assert.False(program.HasExited)
            Finally
                program.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub OneClickWritesTheFourPageReport()
        File.Delete(ReportPath)
        Using form As New Form1
            form.Show()
            ClickDoIt(form)
        End Using
        AssertCompleteReport()
    End Sub

    ' The second click finds its tables built already and keeps the first click's views; the file
    ' there is deleted first, so the new report takes its name.
    <Fact>
    Public Sub ASecondClickReplacesTheReport()
        Using form As New Form1
            form.Show()
            ClickDoIt(form)
            File.WriteAllText(ReportPath, "not a report")
            ClickDoIt(form)
        End Using
        AssertCompleteReport()
        Assert.False(File.Exists(ReportPath.Replace("TESTUSER.pdf", "TESTUSER_dupe.pdf")))
    End Sub
End Class
