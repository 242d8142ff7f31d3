' Builds a multi-page PDF report from sample figures kept in memory, then opens the finished file.
' A click first fills one DataSet with hard-coded tables and points a DataView field at each
' table. Four section builders run in a fixed order, and each one adds a landscape section with a
' header, a grid, charts and a footer. Each grid is exported into its section first, and the
' charts for that section are then drawn onto canvases sized from the page and from the grid's
' height. The class fields carry state between steps: the DataView fields, the shared page size
' and msItems(13), which names the vendor that the two summary sections use.
Imports Infragistics.Documents.Reports
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinGrid.DocumentExport

Public Class Form1
    ''' <summary>
    ''' Holds every sample table under its own name. Each table is added once per run of the
    ''' builders, and the DataView fields below are views over these tables.
    ''' </summary>
    Dim mds As DataSet = New DataSet()
    ''' <summary>
    ''' Each view starts as an empty DataView with no table, so its Count is 0 until do_CreateDVs
    ''' replaces it. The grid and chart methods test Count and add nothing when it is still 0.
    ''' </summary>
    Dim mdvLineCount As DataView = New DataView()
    Dim mdvLCs_Chart1 As DataView = New DataView()
    Dim mdvLCs_Chart2 As DataView = New DataView()
    Dim mdvTotCharges As DataView = New DataView()

    ''' <summary>
    ''' Views for the two current-charges charts. The first holds the smaller items and the second
    ''' holds the single large item, so each chart gets its own scale.
    ''' </summary>
    Dim mdvTCs_Chart1 As DataView = New DataView()
    Dim mdvTCs_Chart2 As DataView = New DataView()
    ''' <summary>
    ''' Views for the first vendor summary grid and its three charts (average cost, game count and
    ''' total charges).
    ''' </summary>
    Dim mdvSummary As DataView = New DataView()
    Dim mdvSum_Chart1 As DataView = New DataView()
    Dim mdvSum_Chart2 As DataView = New DataView()
    Dim mdvSum_Chart3 As DataView = New DataView()
    ''' <summary>
    ''' Views for the second vendor summary section. They have the same shapes as the set above but
    ''' hold different figures.
    ''' </summary>
    Dim mdvSummary_V2 As DataView = New DataView()
    Dim mdvSum_Chart1_V2 As DataView = New DataView()
    Dim mdvSum_Chart2_V2 As DataView = New DataView()
    Dim mdvSum_Chart3_V2 As DataView = New DataView()
    ''' <summary>
    ''' Letter size, applied to every section when it is created and applied again after each grid
    ''' export, before the chart sizes are read from the section.
    ''' </summary>
    Dim pageSize As Report.PageSize = Report.PageSizes.Letter
    ''' <summary>
    ''' Full path of the PDF. It is set just before Publish, and the same path is then opened with
    ''' the associated program.
    ''' </summary>
    Dim strSaveFileAs As String = ""
    ''' <summary>
    ''' The array has 61 slots (0 to 60). Slot 13 holds the current vendor name, which the summary
    ''' headers and chart titles read. Slot 14 is filled only while one chart is bound and is
    ''' cleared straight after.
    ''' </summary>
    Dim msItems(60) As String

    ''' <summary>
    ''' Builds the whole report from the sample tables, writes it as a PDF and opens it. Any
    ''' exception in the outer Try is caught and its message is shown in place of "Done I Am!".
    ''' </summary>
    Private Sub btnDoIT_Click(sender As Object, e As EventArgs) Handles btnDoIT.Click
        Dim strProcName As String = My.Application.Info.Title & ".Form1.btnDoIT_Click"
        ' The user's Documents folder, which a user without admin rights may write to.
        Dim strPath As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & System.IO.Path.DirectorySeparatorChar
        Dim FName As String = ""
        Dim strReportNM As String = ""

        Try
            ' The views must be filled before any section is built, because every grid and chart
            ' reads them and skips itself when its view is empty.
            do_CreateDVs("btnDoIT_Click")
            strReportNM = "Games Monthly-Summary"
            ' Build the file name from the report name, then turn each space into an underscore,
            ' so "Games Monthly-Summary" appears in the file name as "Games_Monthly-Summary".
            FName = "Rpt_" & strReportNM & "_RunBy_TESTUSER.pdf"
            FName = FName.Replace(" ", "_")

            ' "Games Monthly-Summary" is 21 characters long, so it is kept as it is. The cut to 31
            ' characters affects only the fallback name built in the Catch below, because FName
            ' has already been built.
            If strReportNM.Length > 31 Then
                strReportNM = strReportNM.Substring(0, 31)
            End If

            ' Removes an earlier run's file so that Publish writes a new one. If the delete
            ' throws, the report goes to the "_dupe" name instead, and the whole run does not
            ' fail.
            Try
                If System.IO.File.Exists(strPath & FName) = True Then
                    System.IO.File.Delete(strPath & FName)
                End If
            Catch ex As Exception
                ' The fallback name is built without the Replace step, so it keeps the space from
                ' the report name.
                FName = "Rpt_" & strReportNM & "_RunBy_TESTUSER_dupe.pdf"
            End Try

            strSaveFileAs = strPath & FName
            Dim objReport As Report.Report = New Report.Report()
            ' Asks the report to scale content to fit inside the margins when the PDF is printed.
            objReport.Preferences.Printing.FitToMargins = True

            ' Sections are added, and so appear in the PDF, in call order: line counts, current
            ' charges, then the two vendor summaries. Each builder returns the same report object
            ' it was given.
            objReport = do_FM_ESS_P1_LineCounts(objReport, strProcName)
            objReport = do_FM_ESS_P2_CurrentCharges(objReport, strProcName)

            ' Must be set before the summary builder runs, because the section header and the
            ' chart titles read msItems(13) while the section is built.
            msItems(13) = "GamesWorkShop"
            objReport = do_FM_ESS_PVendor_Summaries(objReport, strProcName)

            ' Overwrites the vendor name for the second summary section. The first section has
            ' already copied "GamesWorkShop" into its header and titles.
            msItems(13) = "Civ"
            objReport = do_FM_ESS_PVendor_Summaries_V2(objReport, strProcName)

            ' Lays out every section and writes the PDF to strSaveFileAs. An exception here, such
            ' as a locked target file, goes to the outer Catch.
            objReport.Publish(strSaveFileAs, Report.FileFormat.PDF)

            objReport = Nothing

            Dim objP As Process = New Process
            With objP
                ' Opens the PDF with whatever program is associated with the file type, then
                ' releases this process object.
                .StartInfo.FileName = strSaveFileAs
                .Start()
                .Close()
            End With

            MessageBox.Show("Done I Am!")

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Handles ExportStarted for every grid export into a report section, and fits the grid to the
    ''' width of the target page. When the page is wider, the gap is shared out across the visible
    ''' band-0 columns. When the grid is wider, the grid is shrunk to the page width. When the
    ''' widths are equal, nothing changes.
    ''' </summary>
    Private Sub do_FM_ESS_UltraGridDocumentExporter_ExportStarted(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DocumentExport.ExportStartedEventArgs)
        ' Page width in report units minus grid width, cut to a whole number. A positive value is
        ' spare room, and a negative value means the grid overhangs the page.
        Dim diff As Integer = CInt(e.Section.PageSize.Width - e.Layout.Grid.Width)
        If diff > 0 Then
            ' Only visible columns share the spare room. Hidden columns such as ID_PK are left out
            ' of the count.
            Dim visibleColumns As Integer = e.Layout.Bands(0).Columns.Cast(Of UltraGridColumn)().Where(Function(column) column.Hidden = False).Count()
            ' The spare room per column is converted from points to pixels. For example, a diff of
            ' 120 over 7 columns is about 17.14 points per column; if that converts to 22.86
            ' pixels, the whole part is 22, and residue is Floor(7 × 0.86) = 6 pixels.
            Dim extension As Single = Infragistics.Win.DrawUtility.PointsToPixels(CSng(diff / visibleColumns), True)
            Dim extendWidthFloor As Integer = CInt(Math.Floor(extension))
            ' Residue gathers the fractional pixels that Floor drops from every column, so the
            ' total growth comes out close to the converted gap and not short by up to one pixel
            ' per column.
            Dim residue As Integer = CInt(Math.Floor(visibleColumns * (extension Mod 1)))

            ' Every visible column grows by the whole-pixel share. The first visible column also
            ' takes the residue, which is then set to 0. With the numbers above, the first column
            ' gains 28 pixels and the other six gain 22 each, 160 in all.
            For Each column As UltraGridColumn In e.Layout.Bands(0).Columns
                If Not column.Hidden Then
                    column.Width += extendWidthFloor + residue
                    residue = 0
                End If
            Next
        ElseIf diff < 0 Then
            ' An overhanging grid is clamped to the page width as a whole, and its column widths
            ' are left unchanged.
            e.Layout.Grid.Width = CInt(e.Section.PageSize.Width)
        Else
            'nothing
        End If
    End Sub
    ''' <summary>
    ''' Returns the widest column width in band 0, checking every column including hidden ones. It
    ''' returns 0 when the band has no columns. The grid methods subtract this value when they size
    ''' the grid.
    ''' </summary>
    Private Function Basic_getMaxWidth(objGrid As Infragistics.Win.UltraWinGrid.UltraGrid) As Int32
        Dim maxWidth As Integer = 0

        For i As Integer = 0 To objGrid.DisplayLayout.Bands(0).Columns.Count - 1
            If objGrid.DisplayLayout.Bands(0).Columns(i).Width > maxWidth Then maxWidth = objGrid.DisplayLayout.Bands(0).Columns(i).Width
        Next

        Return maxWidth
    End Function
    ''' <summary>
    ''' Exports the grid once through a throwaway exporter and reads back the page width of the
    ''' section that export produces. That section is never added to the report, so it serves only
    ''' to measure the width.
    ''' </summary>
    Private Function Basic_GetExportSize(ByVal grid As UltraGrid) As Int32
        Dim exporter As New Infragistics.Win.UltraWinGrid.DocumentExport.UltraGridDocumentExporter()
        Try
            Dim sect As Infragistics.Documents.Reports.Report.Section.ISection = exporter.Export(grid)
            Return CInt(sect.PageSize.Width)
        Finally
            ' The Finally block disposes the exporter even when Export throws. The exception still
            ' goes back to the caller.
            exporter.Dispose()
        End Try
    End Function
    Private Function Basic_setupPageFooter(section As Infragistics.Documents.Reports.Report.Section.ISection) As Infragistics.Documents.Reports.Report.Section.ISection
        Dim footer As Report.Section.ISectionFooter = section.AddFooter()
        With footer
            ' Repeat puts the footer on every page of the section and not only on the first page.
            .Repeat = True
            .Height = 50

            Dim footNoteTxt As Infragistics.Documents.Reports.Report.Text.IText
            footNoteTxt = footer.AddText(0, 0)

            With footNoteTxt
                .Paddings.All = 10
                .Alignment = New Report.TextAlignment(Report.Alignment.Center, Report.Alignment.Middle)
                ' A relative height of 100 makes the text block fill the 50-unit footer, so the
                ' gray background covers the whole band.
                .Height = New Report.RelativeHeight(100)
                .Background = New Report.Background(Infragistics.Documents.Reports.Graphics.Brushes.Gainsboro)
                ' The year comes from the clock each time the report is built, not from the data.
                .AddContent("Copyright  " & Now.Year.ToString() & " Sample Reporting Co. All rights reserved.")
            End With
        End With

        ' Page number
        Dim footerPN As Report.Section.PageNumbering = section.PageNumbering
        ' The library fills in the [Page #] and [TotalPages] tokens at publish time. SkipFirst =
        ' False puts the number on the first page too.
        With footerPN
            .Style = New Report.Text.Style(Infragistics.Documents.Reports.Graphics.Fonts.Arial, Infragistics.Documents.Reports.Graphics.Brushes.Black)
            .Template = "Page [Page #] of [TotalPages]"
            .SkipFirst = False
            .Alignment.Horizontal = Report.Alignment.Right
            .Alignment.Vertical = Report.Alignment.Bottom
            ' The number is anchored to the bottom right and then moved up by 52 and left by 50.
            ' That is 2 units more than the 50-unit footer height, so the number sits just above
            ' the footer band.
            .OffsetY = -52
            .OffsetX = -50
        End With

        Return section
    End Function
    ''' <summary>
    ''' Adds a repeating 50-unit header with the logo image at its left and strHeading centered in
    ''' white bold 15-point Arial. It returns the same section it was given.
    ''' </summary>
    Private Function Basic_setupPageHdr(section As Infragistics.Documents.Reports.Report.Section.ISection, ByVal strHeading As String) As Infragistics.Documents.Reports.Report.Section.ISection
        Dim header As Report.Section.ISectionHeader = section.AddHeader()
        With header
            .Repeat = True
            .Height = 50
            ' The logo is read from a folder under the application directory. Nothing in this
            ' method catches a failure to load it, so such an exception reaches the outer Try in
            ' btnDoIT_Click.
            Dim Logo As Infragistics.Documents.Reports.Graphics.Image = New Infragistics.Documents.Reports.Graphics.Image(My.Application.Info.DirectoryPath & "\Data Dictionary\Images\PDFCompLogoV2.png")
            .AddImage(Logo, 0, 0)

            Dim TitleTxt As Infragistics.Documents.Reports.Report.Text.IText
            ' The title text also starts at (0, 0) and fills the header height, with its content
            ' centered, so it shares the band with the logo.
            TitleTxt = header.AddText(0, 0)
            With TitleTxt
                .Paddings.All = 10
                .Alignment = New Report.TextAlignment(Report.Alignment.Center, Report.Alignment.Middle)
                .Height = New Report.RelativeHeight(100)
                Dim fnt As New Infragistics.Documents.Reports.Graphics.Font("Arial", 15)
                Dim stl As New Infragistics.Documents.Reports.Report.Text.Style(fnt, Infragistics.Documents.Reports.Graphics.Brushes.White)

                .Style = stl
                ' Bold is set on the style after it is assigned, so it applies to the font inside
                ' the style that the text now uses.
                .Style.Font.Bold = True
                .AddContent(strHeading)
            End With
        End With

        Return section
    End Function
    ''' <summary>
    ''' Draws the three line charts for the second vendor summary in one centered flow, using a
    ''' single UltraChart control again and again. The control is bound to a view and rendered onto
    ''' its own fixed-size canvas, then rebound with new titles and formats for the next view, and
    ''' disposed after the third render. objGrid is read only for its height, so the grid must not
    ''' be disposed until this method returns.
    ''' </summary>
    Private Sub do_FM_ESS_PVendor_SummariesCharts_V2(objRptSection As Report.Section.ISection, objGrid As UltraGrid)
        Dim strProcName As String = My.Application.Info.Title & ".form1.do_FM_ESS_PVendor_SummariesCharts_V2"

        ' Without rows in the first chart view, the method adds nothing, not even the flow, and
        ' the other two views are not checked.
        If mdvSum_Chart1_V2.Count > 0 Then
            Dim objChart As New Infragistics.Win.UltraWinChart.UltraChart
            Dim cvHeight As Integer
            Dim cvWidth As Integer
            ' Three charts share one row. With a page width of 792, the width is (792 + 107) / 3 =
            ' 299.67, which rounds to 300 for each chart.
            cvWidth = CInt((objRptSection.PageSize.Width + 107) / 3)

            ' The height is 58% of the page height minus the grid height and a 25-unit gap. For
            ' example, with a page height of 612 and a grid 150 high: 612 × 0.58 − 175 = 179.96,
            ' which rounds to 180.
            cvHeight = CInt((objRptSection.PageSize.Height * 0.58) - (objGrid.Height + 25))

            ' Each canvas added below goes into this one flow, so the three charts are laid out
            ' together and centered horizontally.
            Dim flowSum_chart As Infragistics.Documents.Reports.Report.Flow.IFlow = objRptSection.AddFlow()
            flowSum_chart.Alignment.Horizontal = Report.Alignment.Center

            With objChart
                .DataSource = Nothing
                ' Each row of the bound view becomes one line, and each numeric column becomes one
                ' point along X, labeled with the column name through <ITEM_LABEL>.
                .ChartType = Infragistics.UltraChart.Shared.Styles.ChartType.LineChart
                .Legend.Location = Infragistics.UltraChart.Shared.Styles.LegendLocation.Bottom
                ' The legend across the bottom takes 28% of the chart's height, which leaves room
                ' for the series names in 6-point text.
                .Legend.SpanPercentage = 28
                Dim fnt As New Drawing.Font(New Drawing.FontFamily("Arial"), 6, Drawing.FontStyle.Regular)
                .Legend.Font = fnt
                .Legend.Visible = True
                .TitleBottom.Visible = False

                .TitleTop.Text = "Avg Cost! Vendor: " & msItems(13)
                .TitleTop.HorizontalAlign = Drawing.StringAlignment.Center
                ' Tooltips and Y labels show dollars with two decimals for this first,
                ' average-cost chart.
                .Tooltips.FormatString = "$<DATA_VALUE:00.00>"

                ' X labels are turned vertical so the column-name labels do not overlap in a
                ' 300-wide chart.
                .Axis.X.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
                .Axis.X.Labels.ItemFormatString = "<ITEM_LABEL>"
                .Axis.Y.Labels.ItemFormatString = "<DATA_VALUE:$00.00>"
                .Axis.X.Labels.Font = New Drawing.Font(New Drawing.FontFamily("Arial"), 6, Drawing.FontStyle.Regular)
                .Axis.Y.TickmarkStyle = Infragistics.UltraChart.Shared.Styles.AxisTickStyle.Smart
                ' The series colors are spread linearly from lime to red across the series.
                .ColorModel.ColorBegin = Drawing.Color.Lime
                .ColorModel.ColorEnd = Drawing.Color.Red
                .ColorModel.ModelStyle = Infragistics.UltraChart.Shared.Styles.ColorModels.CustomLinear
                .ColorModel.Scaling = Infragistics.UltraChart.Shared.Styles.ColorScaling.SeriesLinear

                Dim objCTAppear As Infragistics.UltraChart.Resources.Appearance.ChartTextAppearance =
                    New Infragistics.UltraChart.Resources.Appearance.ChartTextAppearance()
                objCTAppear.ItemFormatString = "<DATA_VALUE:$00.00>"
                ' This chart text stays on the control: the line count chart below switches its
                ' format to whole numbers, and the third chart back to dollars.
                .LineChart.ChartText.Add(objCTAppear)

                'DISPLAY "1" PIXEL BORDER AROUND CHART
                .Border.Thickness = 1

                'PRESENTS CHART WITH VENDORS
                .DataSource = mdvSum_Chart1_V2
                ' DataBind reads the view now, so the chart must be bound before
                ' RenderPdfFriendlyGraphics draws it.
                .DataBind()

            End With


            ' The canvas gets a fixed size equal to the chart's size set below. If the two sizes
            ' differ, the drawing is cut off or leaves empty space.
            Dim canvasSum_Chart As Report.ICanvas = flowSum_chart.AddCanvas()
            canvasSum_Chart.Paddings.All = 0
            canvasSum_Chart.Width = New Report.FixedWidth(cvWidth)
            canvasSum_Chart.Height = New Report.FixedHeight(cvHeight)

            ' Graphics from the canvas record drawing calls into the report in place of painting
            ' on screen.
            Dim graphSum_Chart As Drawing.Graphics = canvasSum_Chart.CreateGraphics()

            objChart.Width = cvWidth
            objChart.Height = cvHeight

            ' Draws the bound chart at its current Width and Height into the canvas. The control
            ' can then be rebound for the next chart.
            objChart.RenderPdfFriendlyGraphics(graphSum_Chart)

            With objChart
                ' The data source is cleared before the new view is bound, so that no series from
                ' the average-cost view carry over.
                .DataSource = Nothing
                .TitleTop.Text = "Line Count! Vendor: " & msItems(13)
                ' The Y labels, tooltips and chart text switch to whole numbers for the count
                ' chart.
                .Axis.Y.Labels.ItemFormatString = "<DATA_VALUE:0>"
                .Tooltips.FormatString = "<DATA_VALUE:0>"
                ' ChartText(0) is the appearance added for the first chart. It is changed in place
                ' because the collection still holds it.
                .LineChart.ChartText(0).ItemFormatString = "<DATA_VALUE:0>"

                ' Game Count is an Int32 column, and so are the [..] columns of this view, which
                ' matches the whole-number formats set above.
                .DataSource = mdvSum_Chart2_V2
                .DataBind()
            End With

            canvasSum_Chart = flowSum_chart.AddCanvas()
            canvasSum_Chart.Paddings.All = 0
            canvasSum_Chart.Width = New Report.FixedWidth(cvWidth)
            canvasSum_Chart.Height = New Report.FixedHeight(cvHeight)

            graphSum_Chart = canvasSum_Chart.CreateGraphics()

            objChart.Width = cvWidth
            objChart.Height = cvHeight

            objChart.RenderPdfFriendlyGraphics(graphSum_Chart)

            ' msItems(14) takes the vendor name from msItems(13) only while the third chart is
            ' bound.
            msItems(14) = msItems(13)   'make sure we know customer

            With objChart
                .DataSource = Nothing
                .TitleTop.Text = "Total Current Charges: " & msItems(13)
                ' The Y labels and chart text go back to dollars for the total-charges chart. Its
                ' tooltips keep the whole-number format.
                .Axis.Y.Labels.ItemFormatString = "<DATA_VALUE:$00.00>"
                .Tooltips.FormatString = "<DATA_VALUE:0>"
                .LineChart.ChartText(0).ItemFormatString = "<DATA_VALUE:$00.00>"

                ' This view has one row for each item, so the chart draws one line for each item.
                .DataSource = mdvSum_Chart3_V2
                .DataBind()
            End With

            ' Clears the slot before the third render, so msItems(14) is empty again when this
            ' method returns.
            msItems(14) = "" 'clear it out

            canvasSum_Chart = flowSum_chart.AddCanvas()
            canvasSum_Chart.Paddings.All = 0
            canvasSum_Chart.Width = New Report.FixedWidth(cvWidth)
            canvasSum_Chart.Height = New Report.FixedHeight(cvHeight)

            graphSum_Chart = canvasSum_Chart.CreateGraphics()

            ' Width and height are set again because the control keeps whatever was set last.
            ' Setting them here keeps the render matched to the canvas size.
            objChart.Width = (cvWidth)
            objChart.Height = cvHeight

            objChart.RenderPdfFriendlyGraphics(graphSum_Chart)
            ' The chart control is disposed only after its last render. Each canvas already holds
            ' its own drawing.
            objChart.Dispose()
        End If

    End Sub
    ''' <summary>
    ''' Exports the second vendor summary view as a one-row grid into the section, then hands the
    ''' section and the grid to the chart method. The grid is built in memory and never shown on a
    ''' form.
    ''' </summary>
    Private Sub do_FM_ESS_PVendor_SummariesGrid_V2(objRptSection As Report.Section.ISection)

        Dim strProcName As String = My.Application.Info.Title & ".form1.do_FM_ESS_PVendor_SummariesGrid_V2"
        Dim grdWidth As Integer

        ' The method does nothing for an empty view. Row 0 is read next, so the view must have at
        ' least one row.
        If mdvSummary_V2.Count > 0 Then
            ' When both averages in row 0 are 0.0, the empty branch runs and the section is left
            ' without a grid or charts. With 24.15 and 24.19, the Else branch builds both.
            If mdvSummary_V2(0)("Avg Cost / Game") = 0.0 And mdvSummary_V2(0)("Avg Invoice / Game") = 0.0 Then
            Else
                grdWidth = objRptSection.PageSize.Width - (objRptSection.PageMargins.Left + objRptSection.PageMargins.Right)

                Dim theGrid As New UltraGrid

                With theGrid
                    ' The grid is not placed on a form, so it has no parent to take a
                    ' BindingContext from. Giving it one lets the binding below produce rows.
                    .BindingContext = New System.Windows.Forms.BindingContext
                    .DataSource = Nothing
                    .DataSource = mdvSummary_V2
                    ' SetDataBinding with an empty member binds band 0 straight to the view's
                    ' columns, in the order the table defines them.
                    .SetDataBinding(mdvSummary_V2, "")
                    ' The 8-point font set here also affects the column widths that the
                    ' auto-resize below works out.
                    .DisplayLayout.Appearance.FontData.SizeInPoints = 8
                    .DisplayLayout.Bands(0).Override.HeaderAppearance.BackColor = System.Drawing.Color.Khaki
                    ' Columns 0 to 10 are set by index, so the view must have at least 11 columns.
                    ' Summary_V2 has exactly 11, LPC through Avg Invoice / Game.
                    .DisplayLayout.Bands(0).Columns(0).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                    ' The "C" format shows each value as currency in the current culture. In a US
                    ' culture, 3070.01 shows as $3,070.01.
                    .DisplayLayout.Bands(0).Columns(0).Format = "C"
                    .DisplayLayout.Bands(0).Columns(1).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                    .DisplayLayout.Bands(0).Columns(1).Format = "C"
                    .DisplayLayout.Bands(0).Columns(2).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                    .DisplayLayout.Bands(0).Columns(2).Format = "C"
                    .DisplayLayout.Bands(0).Columns(3).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                    .DisplayLayout.Bands(0).Columns(3).Format = "C"
                    .DisplayLayout.Bands(0).Columns(4).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                    .DisplayLayout.Bands(0).Columns(4).Format = "C"
                    .DisplayLayout.Bands(0).Columns(5).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                    .DisplayLayout.Bands(0).Columns(5).Format = "C"
                    .DisplayLayout.Bands(0).Columns(6).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                    .DisplayLayout.Bands(0).Columns(6).Format = "C"
                    .DisplayLayout.Bands(0).Columns(7).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                    .DisplayLayout.Bands(0).Columns(7).Format = "C"
                    ' Column 8 is Game Count, an integer. It is right-aligned and given no
                    ' currency format.
                    .DisplayLayout.Bands(0).Columns(8).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
                    .DisplayLayout.Bands(0).Columns(9).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                    .DisplayLayout.Bands(0).Columns(9).Format = "C"
                    .DisplayLayout.Bands(0).Columns(10).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                    .DisplayLayout.Bands(0).Columns(10).Format = "C"

                    ' Sized after the formats are set, so that the formatted values fit.
                    .DisplayLayout.Bands(0).PerformAutoResizeColumns(False, PerformAutoSizeType.VisibleRows)
                    'resize the grid
                    Dim tgCellBuffer As Integer = Basic_getMaxWidth(theGrid)
                    ' Grid width = exported page width − (widest column + 65). For example, with
                    ' an export width of 792 and a widest column of 120, the width is 792 − 185 =
                    ' 607. The ExportStarted handler then shares out any gap left against the real
                    ' page.
                    .Width = (Basic_GetExportSize(theGrid) - (tgCellBuffer + 65))
                End With

                Dim exporter As New Infragistics.Win.UltraWinGrid.DocumentExport.UltraGridDocumentExporter()
                ' This handler runs during the Export call below and adjusts column widths or the
                ' grid width against the target section's page.
                AddHandler exporter.ExportStarted, AddressOf do_FM_ESS_UltraGridDocumentExporter_ExportStarted
                With exporter
                    ' The exporter is told the section's page size, so the grid is laid out
                    ' against the same page the charts are later sized from.
                    .TargetPaperSize = objRptSection.PageSize
                    ' Exports into the existing section, so the grid appears below the header and
                    ' before the charts added next.
                    .Export(theGrid, objRptSection)
                End With

                ' Sets the section back to the shared Letter size after the export, before the
                ' chart method reads PageSize for its canvas sizes.
                objRptSection.PageSize = pageSize

                'APPEND SUMMARY CHART
                do_FM_ESS_PVendor_SummariesCharts_V2(objRptSection, theGrid)

                ' The exporter and the grid are disposed only after the charts have used the
                ' grid's height.
                exporter.Dispose()
                theGrid.Dispose()

            End If
        End If

    End Sub
    ''' <summary>
    ''' Adds the second vendor summary section (header, grid with charts, footer) to objReport and
    ''' returns the same report. It reads msItems(13), so the caller sets that slot first.
    ''' </summary>
    Private Function do_FM_ESS_PVendor_Summaries_V2(ByVal objReport As Report.Report, ByVal strWhoCalledMe As String) As Object

        Dim strProcName As String = My.Application.Info.Title & ".form1.do_FM_ESS_PVendor_Summaries_V2"
        Dim tmpSection As Report.Section.ISection


        tmpSection = objReport.AddSection

        With tmpSection
            ' Every section starts at the shared Letter size and is turned to landscape.
            .PageSize = pageSize
            .PageOrientation = Report.PageOrientation.Horizontal
            ' The header title includes the current vendor name, giving "Civ - Vendor Summary"
            ' when msItems(13) is "Civ". Basic_setupPageHdr returns the section it was given, so
            ' tmpSection still points to the same object.
            tmpSection = Basic_setupPageHdr(tmpSection, msItems(13) & " - Vendor Summary")

            'SECOND PAGE SUMMARY
            do_FM_ESS_PVendor_SummariesGrid_V2(tmpSection)

            ' The footer and page numbering are added last, once the body is in place.
            tmpSection = Basic_setupPageFooter(tmpSection)

        End With

        Return objReport

    End Function
    ''' <summary>
    ''' Draws the three charts for the first vendor summary from mdvSum_Chart1 to mdvSum_Chart3. Its
    ''' steps and sizes are the same as in the V2 chart method: one control is rebound three times
    ''' into three canvases of equal size in one centered flow.
    ''' </summary>
    Private Sub do_FM_ESS_PVendor_SummariesCharts(objRptSection As Report.Section.ISection, objGrid As UltraGrid)
        Dim strProcName As String = My.Application.Info.Title & ".form1.do_FM_ESS_PVendor_SummariesCharts"

        ' Only the first chart view is tested. The game-count and total-charges views are bound
        ' without a check of their own.
        If mdvSum_Chart1.Count > 0 Then
            Dim objChart As New Infragistics.Win.UltraWinChart.UltraChart
            Dim cvHeight As Integer
            Dim cvWidth As Integer
            ' This uses the same three-across width as the V2 charts: a page width of 792 gives
            ' 300 for each chart.
            cvWidth = CInt((objRptSection.PageSize.Width + 107) / 3)

            ' This uses the same height rule: 58% of the page height, less the grid height and a
            ' 25-unit gap.
            cvHeight = CInt((objRptSection.PageSize.Height * 0.58) - (objGrid.Height + 25))

            Dim flowSum_chart As Infragistics.Documents.Reports.Report.Flow.IFlow = objRptSection.AddFlow()
            flowSum_chart.Alignment.Horizontal = Report.Alignment.Center

            With objChart
                .DataSource = Nothing
                .ChartType = Infragistics.UltraChart.Shared.Styles.ChartType.LineChart
                .Legend.Location = Infragistics.UltraChart.Shared.Styles.LegendLocation.Bottom
                .Legend.SpanPercentage = 28
                Dim fnt As New Drawing.Font(New Drawing.FontFamily("Arial"), 6, Drawing.FontStyle.Regular)
                .Legend.Font = fnt
                .Legend.Visible = True
                .TitleBottom.Visible = False

                ' The title carries the vendor name from msItems(13), which the click handler set
                ' to "GamesWorkShop" before this section was built.
                .TitleTop.Text = "Avg Cost! Vendor: " & msItems(13)
                .TitleTop.HorizontalAlign = Drawing.StringAlignment.Center
                .Tooltips.FormatString = "$<DATA_VALUE:00.00>"

                .Axis.X.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
                .Axis.X.Labels.ItemFormatString = "<ITEM_LABEL>"
                .Axis.Y.Labels.ItemFormatString = "<DATA_VALUE:$00.00>"
                .Axis.X.Labels.Font = New Drawing.Font(New Drawing.FontFamily("Arial"), 6, Drawing.FontStyle.Regular)
                .Axis.Y.TickmarkStyle = Infragistics.UltraChart.Shared.Styles.AxisTickStyle.Smart
                .ColorModel.ColorBegin = Drawing.Color.Lime
                .ColorModel.ColorEnd = Drawing.Color.Red
                .ColorModel.ModelStyle = Infragistics.UltraChart.Shared.Styles.ColorModels.CustomLinear
                .ColorModel.Scaling = Infragistics.UltraChart.Shared.Styles.ColorScaling.SeriesLinear

                Dim objCTAppear As Infragistics.UltraChart.Resources.Appearance.ChartTextAppearance =
                    New Infragistics.UltraChart.Resources.Appearance.ChartTextAppearance()
                objCTAppear.ItemFormatString = "<DATA_VALUE:$00.00>"
                ' This single chart-text appearance stays on the control for all three charts. The
                ' second chart changes it to whole numbers and the third chart back to dollars.
                .LineChart.ChartText.Add(objCTAppear)

                'DISPLAY "1" PIXEL BORDER AROUND CHART
                .Border.Thickness = 1

                'PRESENTS CHART WITH VENDORS
                .DataSource = mdvSum_Chart1
                ' Binding to mdvSum_Chart1 draws two lines, average cost and average invoice,
                ' across the six month columns.
                .DataBind()

            End With


            ' The canvas and the chart get identical sizes, so the render fills the canvas
            ' exactly.
            Dim canvasSum_Chart As Report.ICanvas = flowSum_chart.AddCanvas()
            canvasSum_Chart.Paddings.All = 0
            canvasSum_Chart.Width = New Report.FixedWidth(cvWidth)
            canvasSum_Chart.Height = New Report.FixedHeight(cvHeight)

            Dim graphSum_Chart As Drawing.Graphics = canvasSum_Chart.CreateGraphics()

            objChart.Width = cvWidth
            objChart.Height = cvHeight

            objChart.RenderPdfFriendlyGraphics(graphSum_Chart)

            With objChart
                ' The first chart has already been drawn into its canvas, so the control can be
                ' cleared and reused.
                .DataSource = Nothing
                .TitleTop.Text = "Line Count! Vendor: " & msItems(13)
                ' The count chart switches its Y labels, tooltips and chart text to whole numbers.
                .Axis.Y.Labels.ItemFormatString = "<DATA_VALUE:0>"
                .Tooltips.FormatString = "<DATA_VALUE:0>"
                .LineChart.ChartText(0).ItemFormatString = "<DATA_VALUE:0>"

                ' mdvSum_Chart2 has a single Game Count row, so this chart has one line.
                .DataSource = mdvSum_Chart2
                .DataBind()
            End With

            canvasSum_Chart = flowSum_chart.AddCanvas()
            canvasSum_Chart.Paddings.All = 0
            canvasSum_Chart.Width = New Report.FixedWidth(cvWidth)
            canvasSum_Chart.Height = New Report.FixedHeight(cvHeight)

            graphSum_Chart = canvasSum_Chart.CreateGraphics()

            objChart.Width = cvWidth
            objChart.Height = cvHeight

            objChart.RenderPdfFriendlyGraphics(graphSum_Chart)

            ' The customer slot is set only around the third bind and cleared just after it.
            msItems(14) = msItems(13)   'make sure we know customer

            With objChart
                .DataSource = Nothing
                .TitleTop.Text = "Total Current Charges: " & msItems(13)
                ' Dollar formatting comes back for the total-charges chart. Its tooltips stay as
                ' whole numbers.
                .Axis.Y.Labels.ItemFormatString = "<DATA_VALUE:$00.00>"
                .Tooltips.FormatString = "<DATA_VALUE:0>"
                .LineChart.ChartText(0).ItemFormatString = "<DATA_VALUE:$00.00>"

                ' mdvSum_Chart3 holds three item rows, which become three lines.
                .DataSource = mdvSum_Chart3
                .DataBind()
            End With

            msItems(14) = "" 'clear it out

            canvasSum_Chart = flowSum_chart.AddCanvas()
            canvasSum_Chart.Paddings.All = 0
            canvasSum_Chart.Width = New Report.FixedWidth(cvWidth)
            canvasSum_Chart.Height = New Report.FixedHeight(cvHeight)

            graphSum_Chart = canvasSum_Chart.CreateGraphics()

            ' The width and height are set again so they match the third canvas.
            objChart.Width = (cvWidth)
            objChart.Height = cvHeight

            objChart.RenderPdfFriendlyGraphics(graphSum_Chart)
            ' The control is disposed after its final render, and the canvases keep the drawings.
            objChart.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Exports the first vendor summary view as a one-row grid into the section, then appends the
    ''' charts. Its steps and formats are the same as in the V2 grid method, but it reads
    ''' mdvSummary.
    ''' </summary>
    Private Sub do_FM_ESS_PVendor_SummariesGrid(objRptSection As Report.Section.ISection)

        Dim strProcName As String = My.Application.Info.Title & ".form1.do_FM_ESS_PVendor_SummariesGrid"
        Dim grdWidth As Integer

        If mdvSummary.Count > 0 Then
            ' When both averages in row 0 are 0.0, the empty branch runs and the section gets no
            ' grid or charts. With 34.75 and 38.56, the grid and charts are built.
            If mdvSummary(0)("Avg Cost / Game") = 0.0 And mdvSummary(0)("Avg Invoice / Game") = 0.0 Then
            Else
                grdWidth = objRptSection.PageSize.Width - (objRptSection.PageMargins.Left + objRptSection.PageMargins.Right)

                Dim theGrid As New UltraGrid

                With theGrid
                    ' The grid never sits on a form, so it needs its own BindingContext before it
                    ' can bind.
                    .BindingContext = New System.Windows.Forms.BindingContext
                    .DataSource = Nothing
                    .DataSource = mdvSummary
                    .SetDataBinding(mdvSummary, "")
                    .DisplayLayout.Appearance.FontData.SizeInPoints = 8
                    .DisplayLayout.Bands(0).Override.HeaderAppearance.BackColor = System.Drawing.Color.Khaki
                    .DisplayLayout.Bands(0).Columns(0).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                    .DisplayLayout.Bands(0).Columns(0).Format = "C"
                    .DisplayLayout.Bands(0).Columns(1).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                    .DisplayLayout.Bands(0).Columns(1).Format = "C"
                    .DisplayLayout.Bands(0).Columns(2).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                    .DisplayLayout.Bands(0).Columns(2).Format = "C"
                    .DisplayLayout.Bands(0).Columns(3).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                    .DisplayLayout.Bands(0).Columns(3).Format = "C"
                    .DisplayLayout.Bands(0).Columns(4).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                    .DisplayLayout.Bands(0).Columns(4).Format = "C"
                    .DisplayLayout.Bands(0).Columns(5).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                    .DisplayLayout.Bands(0).Columns(5).Format = "C"
                    .DisplayLayout.Bands(0).Columns(6).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                    .DisplayLayout.Bands(0).Columns(6).Format = "C"
                    .DisplayLayout.Bands(0).Columns(7).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                    .DisplayLayout.Bands(0).Columns(7).Format = "C"
                    ' Column 8, Game Count, is right-aligned with no currency format, and every
                    ' other column shows as currency.
                    .DisplayLayout.Bands(0).Columns(8).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
                    .DisplayLayout.Bands(0).Columns(9).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                    .DisplayLayout.Bands(0).Columns(9).Format = "C"
                    .DisplayLayout.Bands(0).Columns(10).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                    .DisplayLayout.Bands(0).Columns(10).Format = "C"

                    ' Sized after the formats are set, so that the formatted values fit.
                    .DisplayLayout.Bands(0).PerformAutoResizeColumns(False, PerformAutoSizeType.VisibleRows)
                    'resize the grid
                    Dim tgCellBuffer As Integer = Basic_getMaxWidth(theGrid)
                    ' The same width formula as in the V2 grid is used: export width − (widest
                    ' column + 65).
                    .Width = (Basic_GetExportSize(theGrid) - (tgCellBuffer + 65))
                End With

                Dim exporter As New Infragistics.Win.UltraWinGrid.DocumentExport.UltraGridDocumentExporter()
                ' The shared ExportStarted handler widens the columns or clamps the grid against
                ' this section's page.
                AddHandler exporter.ExportStarted, AddressOf do_FM_ESS_UltraGridDocumentExporter_ExportStarted
                With exporter
                    .TargetPaperSize = objRptSection.PageSize
                    .Export(theGrid, objRptSection)
                End With

                ' The Letter size is set again after the export, so the charts size themselves
                ' from it.
                objRptSection.PageSize = pageSize

                'APPEND SUMMARY CHART
                do_FM_ESS_PVendor_SummariesCharts(objRptSection, theGrid)

                ' Disposal waits until the charts have read theGrid.Height.
                exporter.Dispose()
                theGrid.Dispose()

            End If
        End If

    End Sub
    ''' <summary>
    ''' Adds the first vendor summary section and returns the same report. The caller must set
    ''' msItems(13) first, because the header and the chart titles read it.
    ''' </summary>
    Private Function do_FM_ESS_PVendor_Summaries(ByVal objReport As Report.Report, ByVal strWhoCalledMe As String) As Object

        Dim strProcName As String = My.Application.Info.Title & ".form1.do_FM_ESS_PVendor_Summaries"
        Dim tmpSection As Report.Section.ISection


        tmpSection = objReport.AddSection

        With tmpSection
            .PageSize = pageSize
            .PageOrientation = Report.PageOrientation.Horizontal
            ' With msItems(13) set to "GamesWorkShop", the header reads "GamesWorkShop - Vendor
            ' Summary".
            tmpSection = Basic_setupPageHdr(tmpSection, msItems(13) & " - Vendor Summary")

            'SECOND PAGE SUMMARY
            do_FM_ESS_PVendor_SummariesGrid(tmpSection)

            tmpSection = Basic_setupPageFooter(tmpSection)

        End With

        Return objReport

    End Function
    ''' <summary>
    ''' Draws two line charts of current charges in one centered flow. The first covers every item
    ''' except the largest, and the second covers that largest item alone. One control is bound,
    ''' rendered, rebound and rendered again, and objGrid gives only its height.
    ''' </summary>
    Private Sub do_FM_ESS_P2_CurrentChargesCharts(objRptSection As Report.Section.ISection, objGrid As UltraGrid)
        Dim strProcName As String = My.Application.Info.Title & ".clsScheduledStuff.do_FM_ESS_P2_CurrentChargesCharts"

        ' Only the first view is tested. mdvTCs_Chart2 is bound later without a check of its own.
        If mdvTCs_Chart1.Count > 0 Then

            Dim objChart As New Infragistics.Win.UltraWinChart.UltraChart
            Dim cvHeight As Integer
            Dim cvWidth As Integer
            ' Two charts share the row. With a page width of 792, the width is (792 + 106) / 2 =
            ' 449 for each chart.
            cvWidth = CInt((objRptSection.PageSize.Width + 106) / 2)

            ' These charts take 48% of the page height, less the grid height and 25. For a
            ' 612-high page and a grid 150 high: 293.76 − 175 = 118.76, which rounds to 119.
            cvHeight = CInt((objRptSection.PageSize.Height * 0.48) - (objGrid.Height + 25))

            Dim flowSum_chart As Infragistics.Documents.Reports.Report.Flow.IFlow = objRptSection.AddFlow()
            flowSum_chart.Alignment.Horizontal = Report.Alignment.Center

            With objChart
                .DataSource = Nothing
                .ChartType = Infragistics.UltraChart.Shared.Styles.ChartType.LineChart
                .Legend.Location = Infragistics.UltraChart.Shared.Styles.LegendLocation.Bottom
                .Legend.SpanPercentage = 28
                Dim fnt As New Drawing.Font(New Drawing.FontFamily("Arial"), 6, Drawing.FontStyle.Regular)
                .Legend.Font = fnt
                .Legend.Visible = True
                .TitleBottom.Visible = False

                .TitleTop.Text = "Total Current Charges "
                .TitleTop.HorizontalAlign = Drawing.StringAlignment.Center
                ' Charges here use whole-number formats for tooltips, Y labels and chart text, not
                ' dollar formats.
                .Tooltips.FormatString = "<DATA_VALUE:0>"

                .Axis.X.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
                .Axis.X.Labels.ItemFormatString = "<ITEM_LABEL>"
                .Axis.Y.Labels.ItemFormatString = "<DATA_VALUE:0>"
                .Axis.X.Labels.Font = New Drawing.Font(New Drawing.FontFamily("Arial"), 6, Drawing.FontStyle.Regular)
                .Axis.Y.TickmarkStyle = Infragistics.UltraChart.Shared.Styles.AxisTickStyle.Smart
                ' A custom linear model is set without begin or end colors, so the control's
                ' defaults decide the series colors.
                .ColorModel.ModelStyle = Infragistics.UltraChart.Shared.Styles.ColorModels.CustomLinear
                .ColorModel.Scaling = Infragistics.UltraChart.Shared.Styles.ColorScaling.SeriesLinear
                Dim objCTAppear As Infragistics.UltraChart.Resources.Appearance.ChartTextAppearance =
                    New Infragistics.UltraChart.Resources.Appearance.ChartTextAppearance()
                objCTAppear.ItemFormatString = "<DATA_VALUE:0>"
                ' Both charts in this method use this whole-number chart text, and it is never
                ' changed.
                .LineChart.ChartText.Add(objCTAppear)


                'DISPLAY "1" PIXEL BORDER AROUND CHART
                .Border.Thickness = 1

                'PRESENTS CHART WITH M_BY_M CHARGES
                .DataSource = mdvTCs_Chart1
                ' mdvTCs_Chart1 has seven item rows, which become seven lines across the six month
                ' columns.
                .DataBind()

            End With


            Dim canvasSum_Chart As Report.ICanvas = flowSum_chart.AddCanvas()
            canvasSum_Chart.Paddings.All = 0
            canvasSum_Chart.Width = New Report.FixedWidth(cvWidth)
            canvasSum_Chart.Height = New Report.FixedHeight(cvHeight)

            Dim graphSum_Chart As Drawing.Graphics = canvasSum_Chart.CreateGraphics()

            objChart.Width = cvWidth
            objChart.Height = cvHeight

            ' The first render must happen before the rebind below, because the canvas keeps only
            ' what is drawn now.
            objChart.RenderPdfFriendlyGraphics(graphSum_Chart)

            ' The customer slot is set before the title is built, because the title reads
            ' msItems(14).
            msItems(14) = "Dark Future"   'make sure we know customer

            With objChart
                .DataSource = Nothing
                ' The title string is built at once, giving "Total Current Charges: Dark Future".
                ' Clearing the slot afterwards does not change the title.
                .TitleTop.Text = "Total Current Charges: " & msItems(14)

                'PRESENTS CHART WITH TOTAL CHARGES
                .DataSource = mdvTCs_Chart2
                ' mdvTCs_Chart2 has the single Dark Future row, so this chart draws one line on
                ' its own scale.
                .DataBind()
            End With

            ' Clears the slot so that no later chart picks up the customer name.
            msItems(14) = "" 'clear it out

            canvasSum_Chart = flowSum_chart.AddCanvas()
            canvasSum_Chart.Paddings.All = 0
            canvasSum_Chart.Width = New Report.FixedWidth(cvWidth)
            canvasSum_Chart.Height = New Report.FixedHeight(cvHeight)

            graphSum_Chart = canvasSum_Chart.CreateGraphics()

            objChart.Width = (cvWidth)
            objChart.Height = cvHeight
            objChart.RenderPdfFriendlyGraphics(graphSum_Chart)
            ' The control is disposed after its second render.
            objChart.Dispose()

        End If
    End Sub
    ''' <summary>
    ''' Exports the current-charges view as a grid into the section, then appends the two charts.
    ''' Unlike the summary grids, this one has no check on zero averages, only the row-count guard.
    ''' </summary>
    Private Sub do_FM_ESS_P2_CurrentChargesGrid(objRptSection As Report.Section.ISection)

        Dim strProcName As String = My.Application.Info.Title & ".form1.do_FM_ESS_P2_CurrentChargesGrid"
        Dim grdWidth As Integer

        If mdvTotCharges.Count > 0 Then
            grdWidth = objRptSection.PageSize.Width - (objRptSection.PageMargins.Left + objRptSection.PageMargins.Right)

            Dim theGrid As New UltraGrid

            With theGrid
                ' The grid is built off-screen, so it needs its own BindingContext before the
                ' binding can resolve rows.
                .BindingContext = New System.Windows.Forms.BindingContext
                .DataSource = Nothing
                .DataSource = mdvTotCharges
                .SetDataBinding(mdvTotCharges, "")
                .DisplayLayout.Appearance.FontData.SizeInPoints = 8
                .DisplayLayout.Bands(0).Override.HeaderAppearance.BackColor = System.Drawing.Color.Khaki
                ' ID_PK is hidden by name, so it drops out of the export and out of the
                ' visible-column count in the ExportStarted handler.
                .DisplayLayout.Bands(0).Columns("ID_PK").Hidden = True

                ' Columns 1 to 6 are set by index: ILEC, PLATFORM, then a charge and a share for
                ' each of the two months.
                .DisplayLayout.Bands(0).Columns(1).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                .DisplayLayout.Bands(0).Columns(2).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
                .DisplayLayout.Bands(0).Columns(3).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                ' This is a custom numeric format. 310324 shows as "$310,324.00", with the dollar
                ' sign as a literal and commas as group separators.
                .DisplayLayout.Bands(0).Columns(3).Format = "$#,###,##0.00"
                .DisplayLayout.Bands(0).Columns(4).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                ' The quoted % is a literal, so the stored value is not multiplied by 100: 15.23
                ' shows as "15.23%".
                .DisplayLayout.Bands(0).Columns(4).Format = "0.00'%"
                .DisplayLayout.Bands(0).Columns(5).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                .DisplayLayout.Bands(0).Columns(5).Format = "$#,###,##0.00"
                .DisplayLayout.Bands(0).Columns(6).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                .DisplayLayout.Bands(0).Columns(6).Format = "0.00'%"

                'resize the grid
                Dim tgCellBuffer As Integer = Basic_getMaxWidth(theGrid)
                ' This grid uses a larger offset: width = export width − (widest column + 237).
                ' With an export width of 792 and a widest column of 120, that gives 435.
                .Width = (Basic_GetExportSize(theGrid) - (tgCellBuffer + 237))
            End With

            Dim exporter As New Infragistics.Win.UltraWinGrid.DocumentExport.UltraGridDocumentExporter()
            ' The handler then shares out whatever width is left against the page of this section,
            ' over the six visible columns.
            AddHandler exporter.ExportStarted, AddressOf do_FM_ESS_UltraGridDocumentExporter_ExportStarted
            With exporter
                .TargetPaperSize = objRptSection.PageSize
                .Export(theGrid, objRptSection)
            End With

            ' Letter is set again before the charts compute their canvas sizes from PageSize.
            objRptSection.PageSize = pageSize

            'APPEND TOTAL CHARGES CHART
            do_FM_ESS_P2_CurrentChargesCharts(objRptSection, theGrid)

            ' The exporter and the grid are released only after the charts are drawn.
            exporter.Dispose()
            theGrid.Dispose()

        End If

    End Sub
    ''' <summary>
    ''' Adds the current-charges section (header, grid with charts, footer) and returns the same
    ''' report object it was given.
    ''' </summary>
    Private Function do_FM_ESS_P2_CurrentCharges(ByVal objReport As Report.Report, ByVal strWhoCalledMe As String) As Object

        Dim strProcName As String = My.Application.Info.Title & ".form1.do_FM_ESS_P2_CurrentCharges"
        Dim tmpSection As Report.Section.ISection


        tmpSection = objReport.AddSection

        With tmpSection
            .PageSize = pageSize
            .PageOrientation = Report.PageOrientation.Horizontal
            ' This header has a fixed title and does not depend on msItems.
            tmpSection = Basic_setupPageHdr(tmpSection, "Total Current Charges")

            'SECOND PAGE CHARGES
            do_FM_ESS_P2_CurrentChargesGrid(tmpSection)

            tmpSection = Basic_setupPageFooter(tmpSection)

        End With

        Return objReport

    End Function
    ''' <summary>
    ''' Exports the line-count view as a grid into the section, then appends the two line-count
    ''' charts. It has the same shape as the current-charges grid, but with count formats and its
    ''' own width offset.
    ''' </summary>
    Private Sub do_FM_ESS_P1_LineCountsGrid(objRptSection As Report.Section.ISection)

        Dim strProcName As String = My.Application.Info.Title & ".form1.do_FM_ESS_P1_LineCountsGrid"
        Dim grdWidth As Integer

        If mdvLineCount.Count > 0 Then
            grdWidth = objRptSection.PageSize.Width - (objRptSection.PageMargins.Left + objRptSection.PageMargins.Right)

            Dim theGrid As New UltraGrid

            With theGrid
                ' The grid has no parent form, so it gets its own BindingContext for the binding
                ' to resolve.
                .BindingContext = New System.Windows.Forms.BindingContext
                .DataSource = Nothing
                .DataSource = mdvLineCount
                .SetDataBinding(mdvLineCount, "")
                .DisplayLayout.Appearance.FontData.SizeInPoints = 8
                .DisplayLayout.Bands(0).Override.HeaderAppearance.BackColor = System.Drawing.Color.Khaki
                ' ID_PK is hidden by name, so it is left out of the export and out of the column
                ' sharing in ExportStarted.
                .DisplayLayout.Bands(0).Columns("ID_PK").Hidden = True

                .DisplayLayout.Bands(0).Columns(1).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                .DisplayLayout.Bands(0).Columns(2).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
                .DisplayLayout.Bands(0).Columns(3).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                ' Counts get grouping but no decimals: 52516 shows as "52,516".
                .DisplayLayout.Bands(0).Columns(3).Format = "#,###,##0"
                .DisplayLayout.Bands(0).Columns(4).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                ' The quoted % is a literal, so 10.21 shows as "10.21%" and is not scaled by 100.
                .DisplayLayout.Bands(0).Columns(4).Format = "0.00'%"
                .DisplayLayout.Bands(0).Columns(5).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                .DisplayLayout.Bands(0).Columns(5).Format = "#,###,##0"
                .DisplayLayout.Bands(0).Columns(6).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                .DisplayLayout.Bands(0).Columns(6).Format = "0.00'%"

                'resize the grid
                Dim tgCellBuffer As Integer = Basic_getMaxWidth(theGrid)
                ' The width offset here is 283: export width − (widest column + 283). With an
                ' export width of 792 and a widest column of 120, that gives 389.
                .Width = (Basic_GetExportSize(theGrid) - (tgCellBuffer + 283))
            End With

            Dim exporter As New Infragistics.Win.UltraWinGrid.DocumentExport.UltraGridDocumentExporter()
            ' The same ExportStarted handler adjusts the columns against this section's page
            ' during Export.
            AddHandler exporter.ExportStarted, AddressOf do_FM_ESS_UltraGridDocumentExporter_ExportStarted
            With exporter
                .TargetPaperSize = objRptSection.PageSize
                .Export(theGrid, objRptSection)
            End With

            ' Letter is set again on the section before the charts read PageSize.
            objRptSection.PageSize = pageSize

            'APPEND LINECOUNT CHART
            do_FM_ESS_P1_LineCountsCharts(objRptSection, theGrid)

            ' The exporter and the grid are disposed once the charts are drawn.
            exporter.Dispose()
            theGrid.Dispose()

        End If

    End Sub

    ''' <summary>
    ''' Draws two line charts of line counts in one centered flow. The first covers every item
    ''' except Dark Future, and the second covers Dark Future alone. One control is reused for both,
    ''' and objGrid gives only its height.
    ''' </summary>
    Private Sub do_FM_ESS_P1_LineCountsCharts(objRptSection As Report.Section.ISection, objGrid As UltraGrid)
        Dim strProcName As String = My.Application.Info.Title & ".Form1.do_FM_ESS_P1_LineCountsCharts"

        ' Only the first view is tested. The Dark Future view is bound later without a check of
        ' its own.
        If mdvLCs_Chart1.Count > 0 Then

            Dim objChart As New Infragistics.Win.UltraWinChart.UltraChart
            Dim cvHeight As Integer
            Dim cvWidth As Integer
            ' Two charts across the row: a page width of 792 gives (792 + 106) / 2 = 449 for each
            ' chart.
            cvWidth = CInt((objRptSection.PageSize.Width + 106) / 2)

            ' 48% of the page height, less the grid height and 25. For example, 612 × 0.48 − (150
            ' + 25) = 118.76, which rounds to 119.
            cvHeight = CInt((objRptSection.PageSize.Height * 0.48) - (objGrid.Height + 25))

            Dim flowSum_chart As Infragistics.Documents.Reports.Report.Flow.IFlow = objRptSection.AddFlow()
            flowSum_chart.Alignment.Horizontal = Report.Alignment.Center

            With objChart
                .DataSource = Nothing
                .ChartType = Infragistics.UltraChart.Shared.Styles.ChartType.LineChart
                .Legend.Location = Infragistics.UltraChart.Shared.Styles.LegendLocation.Bottom
                .Legend.SpanPercentage = 28
                Dim fnt As New Drawing.Font(New Drawing.FontFamily("Arial"), 6, Drawing.FontStyle.Regular)
                .Legend.Font = fnt
                .Legend.Visible = True
                .TitleBottom.Visible = False

                .TitleTop.Text = "Line Counts "
                .TitleTop.HorizontalAlign = Drawing.StringAlignment.Center
                .Tooltips.FormatString = "<DATA_VALUE:0>"

                .Axis.X.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
                .Axis.X.Labels.ItemFormatString = "<ITEM_LABEL>"
                ' Counts are whole numbers, so the Y labels, tooltips and chart text all use the
                ' format 0.
                .Axis.Y.Labels.ItemFormatString = "<DATA_VALUE:0>"
                .Axis.X.Labels.Font = New Drawing.Font(New Drawing.FontFamily("Arial"), 6, Drawing.FontStyle.Regular)
                .Axis.Y.TickmarkStyle = Infragistics.UltraChart.Shared.Styles.AxisTickStyle.Smart
                .ColorModel.ModelStyle = Infragistics.UltraChart.Shared.Styles.ColorModels.CustomLinear
                .ColorModel.Scaling = Infragistics.UltraChart.Shared.Styles.ColorScaling.SeriesLinear
                Dim objCTAppear As Infragistics.UltraChart.Resources.Appearance.ChartTextAppearance =
                    New Infragistics.UltraChart.Resources.Appearance.ChartTextAppearance()
                objCTAppear.ItemFormatString = "<DATA_VALUE:0>"
                ' This single chart-text appearance serves both charts, and it is not changed
                ' between them.
                .LineChart.ChartText.Add(objCTAppear)


                'DISPLAY "1" PIXEL BORDER AROUND CHART
                .Border.Thickness = 1

                'PRESENTS CHART WITH M_BY_M CHARGES
                .DataSource = mdvLCs_Chart1
                ' mdvLCs_Chart1 has seven item rows, which become seven lines over the six month
                ' columns.
                .DataBind()

            End With


            Dim canvasSum_Chart As Report.ICanvas = flowSum_chart.AddCanvas()
            canvasSum_Chart.Paddings.All = 0
            canvasSum_Chart.Width = New Report.FixedWidth(cvWidth)
            canvasSum_Chart.Height = New Report.FixedHeight(cvHeight)

            Dim graphSum_Chart As Drawing.Graphics = canvasSum_Chart.CreateGraphics()

            objChart.Width = cvWidth
            objChart.Height = cvHeight

            ' This render must come before the rebind, because the canvas keeps only what is drawn
            ' now.
            objChart.RenderPdfFriendlyGraphics(graphSum_Chart)

            ' Slot 14 is set before the title is built, because the title reads it.
            msItems(14) = "Dark Future"     'make sure we know customer

            With objChart
                .DataSource = Nothing
                ' The title becomes "Line Counts: Dark Future". The string is built now, so
                ' clearing the slot later leaves the title as it is.
                .TitleTop.Text = "Line Counts: " & msItems(14)

                'PRESENTS CHART WITH LINECOUNTS
                .DataSource = mdvLCs_Chart2
                ' The second chart binds the single Dark Future row, whose counts are in the tens
                ' of thousands, so it gets a scale of its own.
                .DataBind()
            End With

            ' Clears the customer slot before the second render.
            msItems(14) = "" 'clear it out

            canvasSum_Chart = flowSum_chart.AddCanvas()
            canvasSum_Chart.Paddings.All = 0
            canvasSum_Chart.Width = New Report.FixedWidth(cvWidth)
            canvasSum_Chart.Height = New Report.FixedHeight(cvHeight)

            graphSum_Chart = canvasSum_Chart.CreateGraphics()

            objChart.Width = (cvWidth)
            objChart.Height = cvHeight
            objChart.RenderPdfFriendlyGraphics(graphSum_Chart)
            ' The control is disposed after both renders have been recorded in their canvases.
            objChart.Dispose()

        End If
    End Sub
    ''' <summary>
    ''' Adds the line-count section (header, grid with charts, footer) and returns the same report.
    ''' It is the first section the click handler adds.
    ''' </summary>
    Private Function do_FM_ESS_P1_LineCounts(ByVal objReport As Report.Report, ByVal strWhoCalledMe As String) As Object

        Dim strProcName As String = My.Application.Info.Title & ".Form1.do_FM_ESS_P1_LineCounts"
        Dim tmpSection As Report.Section.ISection


        tmpSection = objReport.AddSection

        With tmpSection
            .PageSize = pageSize
            .PageOrientation = Report.PageOrientation.Horizontal
            ' This fixed title reads "Line Count" and does not depend on msItems.
            tmpSection = Basic_setupPageHdr(tmpSection, "Line Count")

            'SECOND PAGE SUMMARY
            do_FM_ESS_P1_LineCountsGrid(tmpSection)

            tmpSection = Basic_setupPageFooter(tmpSection)

        End With

        Return objReport

    End Function
    ''' <summary>
    ''' Builds every sample table into mds and points each DataView field at its table. Each builder
    ''' catches its own exceptions, so a failing builder leaves its view empty and the next builder
    ''' still runs.
    ''' </summary>
    Private Sub do_CreateDVs(ByVal strWhoCalledMe As String)

        Try
            ' The order does not matter among the builders, because no table reads another. All of
            ' them must finish before the section builders run.
            do_LineCountsTBL("do_CreateDVs")
            do_LCs_ChartTBL("do_CreateDVs")
            do_LC2s_ChartTBL("do_CreateDVs")
            do_TotChargesTBL("do_CreateDVs")
            do_TCs_ChartTBL("do_CreateDVs")
            do_TC2s_ChartTBL("do_CreateDVs")
            do_SummTBL("do_CreateDVs")
            do_Summ_ChartTBL("do_CreateDVs")
            do_Summ2_ChartTBL("do_CreateDVs")
            do_Summ3_ChartTBL("do_CreateDVs")

            'NEW STUFF TO ADD TO IMPROVE CHARTS ON SECOND PAGE
            do_SummTBL_V2("do_CreateDVs")
            do_Summ_ChartTBL_V2("do_CreateDVs")
            do_Summ2_ChartTBL_V2("do_CreateDVs")
            do_Summ3_ChartTBL_V2("do_CreateDVs")

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Builds the one-row Summary_V2 table that the second vendor summary grid shows, and points
    ''' mdvSummary_V2 at it.
    ''' </summary>
    Private Sub do_SummTBL_V2(ByVal strWhoCalledMe As String)
        Try
            'CREATE DATATABLE
            Dim dt1 As DataTable = New DataTable("Summary_V2")

            'HARD CODE INITIALLY
            Dim dtcLPC = New DataColumn("LPC", System.Type.GetType("System.Double"))
            ' Money columns are Double. Game Count is Int32, which the grid leaves without a
            ' currency format.
            Dim dtcMRC = New DataColumn("MRC", System.Type.GetType("System.Double"))
            Dim dtcOCC = New DataColumn("OCC", System.Type.GetType("System.Double"))
            Dim dtcUsage = New DataColumn("Usage", System.Type.GetType("System.Double"))
            Dim dtcTaxes = New DataColumn("Taxes", System.Type.GetType("System.Double"))
            Dim dtcSurCharges = New DataColumn("SurCharges", System.Type.GetType("System.Double"))
            Dim dtcTtlCurCharges = New DataColumn("Total Current Charges", System.Type.GetType("System.Double"))
            Dim dtcTtlDueAmt = New DataColumn("Total Amount Due", System.Type.GetType("System.Double"))
            Dim dtcGameCount = New DataColumn("Game Count", System.Type.GetType("System.Int32"))
            Dim dtcAvgCostPerGm = New DataColumn("Avg Cost / Game", System.Type.GetType("System.Double"))
            Dim dtcAvgInvPerGm = New DataColumn("Avg Invoice / Game", System.Type.GetType("System.Double"))

            'ADD COLUMNS TO DATATABLE
            dt1.Columns.Add(dtcLPC)
            ' The columns are added in this order, and the grid's index-based formatting depends
            ' on it: Game Count must stay at index 8, and the table must keep 11 columns.
            dt1.Columns.Add(dtcMRC)
            dt1.Columns.Add(dtcOCC)
            dt1.Columns.Add(dtcUsage)
            dt1.Columns.Add(dtcTaxes)
            dt1.Columns.Add(dtcSurCharges)
            dt1.Columns.Add(dtcTtlCurCharges)
            dt1.Columns.Add(dtcTtlDueAmt)
            dt1.Columns.Add(dtcGameCount)
            dt1.Columns.Add(dtcAvgCostPerGm)
            dt1.Columns.Add(dtcAvgInvPerGm)

            'CREATE ROW OBJECT
            Dim rowDb As DataRow
            'FILL IT UP FOR TEST
            rowDb = dt1.NewRow
            ' Every value is a literal. No average or total here is computed from the other
            ' columns.
            rowDb("LPC") = 3070.01
            rowDb("MRC") = 1246912.79
            rowDb("OCC") = 40549.19
            rowDb("Usage") = 39547.59
            rowDb("Taxes") = 33.3
            rowDb("SurCharges") = 1578.26
            rowDb("Total Current Charges") = 1331691.14
            rowDb("Total Amount Due") = 1479814.81
            rowDb("Game Count") = 53279
            ' The grid is built only when these two averages are not both 0.0, so this row lets
            ' the second summary grid and its charts appear.
            rowDb("Avg Cost / Game") = 24.15
            rowDb("Avg Invoice / Game") = 24.19
            ' Rows.Add puts the filled row into the table. Until then, NewRow only shapes it.
            dt1.Rows.Add(rowDb)

            'ADD IT TO THE DATASET
            mds.Tables.Add(dt1)
            ' mds.Tables.Add just above throws if a table with this name is already in mds, as on
            ' a second click. The exception is swallowed, and the view keeps pointing at the first
            ' table.
            mdvSummary_V2 = mds.Tables("Summary_V2").AsDataView

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Builds the two-row average-cost table for the second vendor's first chart. The first column
    ''' names each line, and the six Double columns give the points along X.
    ''' </summary>
    Private Sub do_Summ_ChartTBL_V2(ByVal strWhoCalledMe As String)

        Try
            'CREATE DATATABLE
            Dim dt1 As DataTable = New DataTable("Sum_Chart1_V2")

            'CREATE FIRST COLUMN AS TEXT
            Dim colSumChart1_1 = New DataColumn("Item", System.Type.GetType("System.String"))

            'CREATE NUMERIC COLUMNS
            Dim colSumChart1_2 = New DataColumn("[3/2016]", System.Type.GetType("System.Double"))
            ' The column names become the X-axis labels through <ITEM_LABEL>, so changing them
            ' changes the chart labels.
            Dim colSumChart1_3 = New DataColumn("[4/2016]", System.Type.GetType("System.Double"))
            Dim colSumChart1_4 = New DataColumn("[5/2016]", System.Type.GetType("System.Double"))
            Dim colSumChart1_5 = New DataColumn("[6/2016]", System.Type.GetType("System.Double"))
            Dim colSumChart1_6 = New DataColumn("[7/2016]", System.Type.GetType("System.Double"))
            Dim colSumChart1_7 = New DataColumn("[8/2016]", System.Type.GetType("System.Double"))

            'ADD COLUMNS TO DATATABLE
            dt1.Columns.Add(colSumChart1_1)
            dt1.Columns.Add(colSumChart1_2)
            dt1.Columns.Add(colSumChart1_3)
            dt1.Columns.Add(colSumChart1_4)
            dt1.Columns.Add(colSumChart1_5)
            dt1.Columns.Add(colSumChart1_6)
            dt1.Columns.Add(colSumChart1_7)

            'CREATE ROW OBJECT
            Dim rowDb As DataRow
            'FILL IT UP FOR TEST
            rowDb = dt1.NewRow
            ' The Item text becomes the legend name of this line.
            rowDb("Item") = "Avg Cost / Game"
            rowDb("[3/2016]") = 33.4
            rowDb("[4/2016]") = 34.6
            rowDb("[5/2016]") = 33.7
            rowDb("[6/2016]") = 36.5
            rowDb("[7/2016]") = 36.8
            ' The last point matches Avg Cost / Game in Summary_V2, 24.15.
            rowDb("[8/2016]") = 24.15
            dt1.Rows.Add(rowDb)

            'FILL IT UP FOR TEST
            rowDb = dt1.NewRow
            rowDb("Item") = "Avg Invoice / Game"
            rowDb("[3/2016]") = 33.4
            rowDb("[4/2016]") = 34.6
            rowDb("[5/2016]") = 33.7
            rowDb("[6/2016]") = 36.5
            rowDb("[7/2016]") = 36.8
            ' The last point matches Avg Invoice / Game in Summary_V2, 24.19.
            rowDb("[8/2016]") = 24.19
            dt1.Rows.Add(rowDb)

            'ADD IT TO THE DATASET
            mds.Tables.Add(dt1)
            ' The view becomes the data source of the first V2 chart, and its Count is what gates
            ' all three V2 charts.
            mdvSum_Chart1_V2 = mds.Tables("Sum_Chart1_V2").AsDataView

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Builds the one-row game-count table for the second V2 chart. The point columns are Int32,
    ''' which matches the whole-number formats that chart switches to.
    ''' </summary>
    Private Sub do_Summ2_ChartTBL_V2(ByVal strWhoCalledMe As String)

        Try
            'CREATE DATATABLE
            Dim dt1 As DataTable = New DataTable("Sum_Chart2_V2")

            'CREATE FIRST COLUMN AS TEXT
            Dim colSumChart1_1 = New DataColumn("Item", System.Type.GetType("System.String"))

            'CREATE NUMERIC COLUMNS
            Dim colSumChart1_2 = New DataColumn("[3/2016]", System.Type.GetType("System.Int32"))
            Dim colSumChart1_3 = New DataColumn("[4/2016]", System.Type.GetType("System.Int32"))
            Dim colSumChart1_4 = New DataColumn("[5/2016]", System.Type.GetType("System.Int32"))
            Dim colSumChart1_5 = New DataColumn("[6/2016]", System.Type.GetType("System.Int32"))
            Dim colSumChart1_6 = New DataColumn("[7/2016]", System.Type.GetType("System.Int32"))
            Dim colSumChart1_7 = New DataColumn("[8/2016]", System.Type.GetType("System.Int32"))

            'ADD COLUMNS TO DATATABLE
            dt1.Columns.Add(colSumChart1_1)
            dt1.Columns.Add(colSumChart1_2)
            dt1.Columns.Add(colSumChart1_3)
            dt1.Columns.Add(colSumChart1_4)
            dt1.Columns.Add(colSumChart1_5)
            dt1.Columns.Add(colSumChart1_6)
            dt1.Columns.Add(colSumChart1_7)

            'CREATE ROW OBJECT
            Dim rowDb As DataRow
            'FILL IT UP FOR TEST
            rowDb = dt1.NewRow
            ' This single row gives the chart a single line.
            rowDb("Item") = "Game Count"
            rowDb("[3/2016]") = 100
            rowDb("[4/2016]") = 200
            rowDb("[5/2016]") = 175
            rowDb("[6/2016]") = 300
            rowDb("[7/2016]") = 321
            ' The last point equals Game Count in Summary_V2, 53279.
            rowDb("[8/2016]") = 53279
            dt1.Rows.Add(rowDb)

            'ADD IT TO THE DATASET
            mds.Tables.Add(dt1)
            ' The second V2 chart binds this view without checking its Count.
            mdvSum_Chart2_V2 = mds.Tables("Sum_Chart2_V2").AsDataView

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Builds the two-row total-charges table for the third V2 chart, one line for each item, with
    ''' six Double points.
    ''' </summary>
    Private Sub do_Summ3_ChartTBL_V2(ByVal strWhoCalledMe As String)

        Try
            'CREATE DATATABLE
            Dim dt1 As DataTable = New DataTable("Sum_Chart3_V2")

            'CREATE FIRST COLUMN AS TEXT
            Dim colSumChart1_1 = New DataColumn("Item", System.Type.GetType("System.String"))

            'CREATE NUMERIC COLUMNS
            Dim colSumChart1_2 = New DataColumn("[3/2016]", System.Type.GetType("System.Double"))
            Dim colSumChart1_3 = New DataColumn("[4/2016]", System.Type.GetType("System.Double"))
            Dim colSumChart1_4 = New DataColumn("[5/2016]", System.Type.GetType("System.Double"))
            Dim colSumChart1_5 = New DataColumn("[6/2016]", System.Type.GetType("System.Double"))
            Dim colSumChart1_6 = New DataColumn("[7/2016]", System.Type.GetType("System.Double"))
            Dim colSumChart1_7 = New DataColumn("[8/2016]", System.Type.GetType("System.Double"))

            'ADD COLUMNS TO DATATABLE
            dt1.Columns.Add(colSumChart1_1)
            dt1.Columns.Add(colSumChart1_2)
            dt1.Columns.Add(colSumChart1_3)
            dt1.Columns.Add(colSumChart1_4)
            dt1.Columns.Add(colSumChart1_5)
            dt1.Columns.Add(colSumChart1_6)
            dt1.Columns.Add(colSumChart1_7)

            'CREATE ROW OBJECT
            Dim rowDb As DataRow
            'FILL IT UP FOR TEST
            rowDb = dt1.NewRow
            ' Each Item value becomes a legend entry in the third V2 chart.
            rowDb("Item") = "Civ6"
            rowDb("[3/2016]") = 80000.0
            rowDb("[4/2016]") = 11000.0
            rowDb("[5/2016]") = 11600.0
            rowDb("[6/2016]") = 13000.0
            rowDb("[7/2016]") = 12700.0
            rowDb("[8/2016]") = 331691.0
            dt1.Rows.Add(rowDb)


            'FILL IT UP FOR TEST
            rowDb = dt1.NewRow
            ' The first five points equal the row above, so the two lines overlap until the last
            ' column.
            rowDb("Item") = "Dark future"
            rowDb("[3/2016]") = 80000.0
            rowDb("[4/2016]") = 11000.0
            rowDb("[5/2016]") = 11600.0
            rowDb("[6/2016]") = 13000.0
            rowDb("[7/2016]") = 12700.0
            rowDb("[8/2016]") = 1000000.14
            dt1.Rows.Add(rowDb)

            'ADD IT TO THE DATASET
            mds.Tables.Add(dt1)
            ' This view is bound last and is rendered with dollar Y labels.
            mdvSum_Chart3_V2 = mds.Tables("Sum_Chart3_V2").AsDataView

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Builds the one-row Summary table for the first vendor summary grid, with the same 11 columns
    ''' in the same order as Summary_V2.
    ''' </summary>
    Private Sub do_SummTBL(ByVal strWhoCalledMe As String)

        Try
            'CREATE DATATABLE
            Dim dt1 As DataTable = New DataTable("Summary")

            'HARD CODE INITIALLY
            Dim dtcLPC = New DataColumn("LPC", System.Type.GetType("System.Double"))
            Dim dtcMRC = New DataColumn("MRC", System.Type.GetType("System.Double"))
            Dim dtcOCC = New DataColumn("OCC", System.Type.GetType("System.Double"))
            Dim dtcUsage = New DataColumn("Usage", System.Type.GetType("System.Double"))
            Dim dtcTaxes = New DataColumn("Taxes", System.Type.GetType("System.Double"))
            Dim dtcSurCharges = New DataColumn("SurCharges", System.Type.GetType("System.Double"))
            Dim dtcTtlCurCharges = New DataColumn("Total Current Charges", System.Type.GetType("System.Double"))
            Dim dtcTtlDueAmt = New DataColumn("Total Amount Due", System.Type.GetType("System.Double"))
            Dim dtcGameCount = New DataColumn("Game Count", System.Type.GetType("System.Int32"))
            Dim dtcAvgCostPerGm = New DataColumn("Avg Cost / Game", System.Type.GetType("System.Double"))
            Dim dtcAvgInvPerGm = New DataColumn("Avg Invoice / Game", System.Type.GetType("System.Double"))

            'ADD COLUMNS TO DATATABLE
            dt1.Columns.Add(dtcLPC)
            dt1.Columns.Add(dtcMRC)
            dt1.Columns.Add(dtcOCC)
            dt1.Columns.Add(dtcUsage)
            dt1.Columns.Add(dtcTaxes)
            dt1.Columns.Add(dtcSurCharges)
            dt1.Columns.Add(dtcTtlCurCharges)
            dt1.Columns.Add(dtcTtlDueAmt)
            dt1.Columns.Add(dtcGameCount)
            dt1.Columns.Add(dtcAvgCostPerGm)
            dt1.Columns.Add(dtcAvgInvPerGm)

            'CREATE ROW OBJECT
            Dim rowDb As DataRow
            'FILL IT UP FOR TEST
            rowDb = dt1.NewRow
            ' The figures are literals. Like the V2 table, nothing is derived from the other
            ' columns.
            rowDb("LPC") = 2572.00
            rowDb("MRC") = 574970.22
            rowDb("OCC") = 61068.00
            rowDb("Usage") = 6225.7
            rowDb("Taxes") = 51.95
            rowDb("SurCharges") = 19.9
            rowDb("Total Current Charges") = 644907.77
            rowDb("Total Amount Due") = 746332.15
            ' Game Count sits at index 8 and is the only integer column, so the grid right-aligns
            ' it without a currency format.
            rowDb("Game Count") = 16725
            ' Both averages are above zero, so the first summary grid passes its zero-average
            ' check.
            rowDb("Avg Cost / Game") = 34.75
            rowDb("Avg Invoice / Game") = 38.56
            dt1.Rows.Add(rowDb)

            'ADD IT TO THE DATASET
            mds.Tables.Add(dt1)
            ' As with every builder, running it again makes Tables.Add throw on the existing name.
            ' The exception is swallowed, and the view from the first run stays.
            mdvSummary = mds.Tables("Summary").AsDataView

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Builds the two-row average table for the first vendor's first chart: an Item text column
    ''' followed by six Double point columns.
    ''' </summary>
    Private Sub do_Summ_ChartTBL(ByVal strWhoCalledMe As String)

        Try
            'CREATE DATATABLE
            Dim dt1 As DataTable = New DataTable("Sum_Chart1")

            'CREATE FIRST COLUMN AS TEXT
            Dim colSumChart1_1 = New DataColumn("Item", System.Type.GetType("System.String"))

            'CREATE NUMERIC COLUMNS
            Dim colSumChart1_2 = New DataColumn("[3/2016]", System.Type.GetType("System.Double"))
            Dim colSumChart1_3 = New DataColumn("[4/2016]", System.Type.GetType("System.Double"))
            Dim colSumChart1_4 = New DataColumn("[5/2016]", System.Type.GetType("System.Double"))
            Dim colSumChart1_5 = New DataColumn("[6/2016]", System.Type.GetType("System.Double"))
            Dim colSumChart1_6 = New DataColumn("[7/2016]", System.Type.GetType("System.Double"))
            Dim colSumChart1_7 = New DataColumn("[8/2016]", System.Type.GetType("System.Double"))

            'ADD COLUMNS TO DATATABLE
            dt1.Columns.Add(colSumChart1_1)
            dt1.Columns.Add(colSumChart1_2)
            dt1.Columns.Add(colSumChart1_3)
            dt1.Columns.Add(colSumChart1_4)
            dt1.Columns.Add(colSumChart1_5)
            dt1.Columns.Add(colSumChart1_6)
            dt1.Columns.Add(colSumChart1_7)

            'CREATE ROW OBJECT
            Dim rowDb As DataRow
            'FILL IT UP FOR TEST
            rowDb = dt1.NewRow
            ' This row becomes the "Avg Cost / Game" line in the legend.
            rowDb("Item") = "Avg Cost / Game"
            rowDb("[3/2016]") = 33.4
            rowDb("[4/2016]") = 34.6
            rowDb("[5/2016]") = 33.7
            rowDb("[6/2016]") = 36.5
            rowDb("[7/2016]") = 36.8
            ' The last point matches Avg Cost / Game in Summary, 34.75.
            rowDb("[8/2016]") = 34.75
            dt1.Rows.Add(rowDb)

            'FILL IT UP FOR TEST
            rowDb = dt1.NewRow
            rowDb("Item") = "Avg Invoice / Game"
            rowDb("[3/2016]") = 33.4
            rowDb("[4/2016]") = 34.6
            rowDb("[5/2016]") = 33.7
            rowDb("[6/2016]") = 36.5
            rowDb("[7/2016]") = 36.8
            ' The last point matches Avg Invoice / Game in Summary, 38.56.
            rowDb("[8/2016]") = 38.56
            dt1.Rows.Add(rowDb)

            'ADD IT TO THE DATASET
            mds.Tables.Add(dt1)
            ' Its Count gates all three charts of the first summary section.
            mdvSum_Chart1 = mds.Tables("Sum_Chart1").AsDataView

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Builds the one-row game-count table for the second summary chart, with Int32 points to match
    ''' its whole-number formats.
    ''' </summary>
    Private Sub do_Summ2_ChartTBL(ByVal strWhoCalledMe As String)

        Try
            'CREATE DATATABLE
            Dim dt1 As DataTable = New DataTable("Sum_Chart2")

            'CREATE FIRST COLUMN AS TEXT
            Dim colSumChart1_1 = New DataColumn("Item", System.Type.GetType("System.String"))

            'CREATE NUMERIC COLUMNS
            Dim colSumChart1_2 = New DataColumn("[3/2016]", System.Type.GetType("System.Int32"))
            Dim colSumChart1_3 = New DataColumn("[4/2016]", System.Type.GetType("System.Int32"))
            Dim colSumChart1_4 = New DataColumn("[5/2016]", System.Type.GetType("System.Int32"))
            Dim colSumChart1_5 = New DataColumn("[6/2016]", System.Type.GetType("System.Int32"))
            Dim colSumChart1_6 = New DataColumn("[7/2016]", System.Type.GetType("System.Int32"))
            Dim colSumChart1_7 = New DataColumn("[8/2016]", System.Type.GetType("System.Int32"))

            'ADD COLUMNS TO DATATABLE
            dt1.Columns.Add(colSumChart1_1)
            dt1.Columns.Add(colSumChart1_2)
            dt1.Columns.Add(colSumChart1_3)
            dt1.Columns.Add(colSumChart1_4)
            dt1.Columns.Add(colSumChart1_5)
            dt1.Columns.Add(colSumChart1_6)
            dt1.Columns.Add(colSumChart1_7)

            'CREATE ROW OBJECT
            Dim rowDb As DataRow
            'FILL IT UP FOR TEST
            rowDb = dt1.NewRow
            rowDb("Item") = "Game Count"
            rowDb("[3/2016]") = 100
            rowDb("[4/2016]") = 200
            rowDb("[5/2016]") = 175
            rowDb("[6/2016]") = 300
            rowDb("[7/2016]") = 321
            ' The last point equals Game Count in Summary, 16725.
            rowDb("[8/2016]") = 16725
            dt1.Rows.Add(rowDb)

            'ADD IT TO THE DATASET
            mds.Tables.Add(dt1)
            ' This view is bound without its own Count check once the first chart view has rows.
            mdvSum_Chart2 = mds.Tables("Sum_Chart2").AsDataView

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Builds the three-row total-charges table for the third summary chart, one line for each
    ''' item.
    ''' </summary>
    Private Sub do_Summ3_ChartTBL(ByVal strWhoCalledMe As String)

        Try
            'CREATE DATATABLE
            Dim dt1 As DataTable = New DataTable("Sum_Chart3")

            'CREATE FIRST COLUMN AS TEXT
            Dim colSumChart1_1 = New DataColumn("Item", System.Type.GetType("System.String"))

            'CREATE NUMERIC COLUMNS
            Dim colSumChart1_2 = New DataColumn("[3/2016]", System.Type.GetType("System.Double"))
            Dim colSumChart1_3 = New DataColumn("[4/2016]", System.Type.GetType("System.Double"))
            Dim colSumChart1_4 = New DataColumn("[5/2016]", System.Type.GetType("System.Double"))
            Dim colSumChart1_5 = New DataColumn("[6/2016]", System.Type.GetType("System.Double"))
            Dim colSumChart1_6 = New DataColumn("[7/2016]", System.Type.GetType("System.Double"))
            Dim colSumChart1_7 = New DataColumn("[8/2016]", System.Type.GetType("System.Double"))

            'ADD COLUMNS TO DATATABLE
            dt1.Columns.Add(colSumChart1_1)
            dt1.Columns.Add(colSumChart1_2)
            dt1.Columns.Add(colSumChart1_3)
            dt1.Columns.Add(colSumChart1_4)
            dt1.Columns.Add(colSumChart1_5)
            dt1.Columns.Add(colSumChart1_6)
            dt1.Columns.Add(colSumChart1_7)

            'CREATE ROW OBJECT
            Dim rowDb As DataRow
            'FILL IT UP FOR TEST
            rowDb = dt1.NewRow
            ' The three rows share their first five points and differ only in the last column.
            rowDb("Item") = "WarHammer"
            rowDb("[3/2016]") = 80000.0
            rowDb("[4/2016]") = 11000.0
            rowDb("[5/2016]") = 11600.0
            rowDb("[6/2016]") = 13000.0
            rowDb("[7/2016]") = 12700.0
            rowDb("[8/2016]") = 325000.0
            dt1.Rows.Add(rowDb)


            'FILL IT UP FOR TEST
            rowDb = dt1.NewRow
            rowDb("Item") = "WarHammer 40K"
            rowDb("[3/2016]") = 80000.0
            rowDb("[4/2016]") = 11000.0
            rowDb("[5/2016]") = 11600.0
            rowDb("[6/2016]") = 13000.0
            rowDb("[7/2016]") = 12700.0
            rowDb("[8/2016]") = 275000.0
            dt1.Rows.Add(rowDb)

            'FILL IT UP FOR TEST
            rowDb = dt1.NewRow
            rowDb("Item") = "Blood Bowl"
            rowDb("[3/2016]") = 80000.0
            rowDb("[4/2016]") = 11000.0
            rowDb("[5/2016]") = 11600.0
            rowDb("[6/2016]") = 13000.0
            rowDb("[7/2016]") = 12700.0
            ' A value with cents is fine here, because the column is Double and the chart labels
            ' round it to two decimals.
            rowDb("[8/2016]") = 44000.77
            dt1.Rows.Add(rowDb)

            'ADD IT TO THE DATASET
            mds.Tables.Add(dt1)
            ' The third chart of the first summary section binds this view.
            mdvSum_Chart3 = mds.Tables("Sum_Chart3").AsDataView

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Builds the nine-row TotalCharges table behind the current-charges grid: a hidden ID_PK
    ''' column, two text columns, and a charge and a share for each of two months. The last row
    ''' holds the overall totals.
    ''' </summary>
    Private Sub do_TotChargesTBL(ByVal strWhoCalledMe As String)

        Try
            'CREATE DATATABLE (TableName) DT-Name
            Dim dt1 As DataTable = New DataTable("TotalCharges")

            'CREATE COLUMNS
            Dim colTotCharges_PK = New DataColumn("ID_PK", System.Type.GetType("System.Int32"))

            ' ILEC and PLATFORM are columns 1 and 2 of the grid, which are centered and
            ' right-aligned by index.
            Dim colTotCharges_VC = New DataColumn("ILEC", System.Type.GetType("System.String"))
            Dim colTotCharges_VC2 = New DataColumn("PLATFORM", System.Type.GetType("System.String"))

            'CREATE NUMERIC COLUMNS
            Dim colTotCharges_N = New DataColumn("{7/2016} Tot Charges", System.Type.GetType("System.Double"))
            ' The share columns hold plain percentages such as 15.23, not fractions, which fits
            ' the grid's literal-% format.
            Dim colTotCharges_N3 = New DataColumn("{7/2016} % of Total", System.Type.GetType("System.Double"))
            Dim colTotCharges_N4 = New DataColumn("{8/2016} Tot Charges", System.Type.GetType("System.Double"))
            Dim colTotCharges_N6 = New DataColumn("{8/2016} % of Total", System.Type.GetType("System.Double"))

            'ADD COLUMNS TO DATATABLE
            dt1.Columns.Add(colTotCharges_PK)

            dt1.Columns.Add(colTotCharges_VC)
            dt1.Columns.Add(colTotCharges_VC2)

            ' The column order fixes the grid indices: charges at 3 and 5, shares at 4 and 6.
            dt1.Columns.Add(colTotCharges_N)
            dt1.Columns.Add(colTotCharges_N3)
            dt1.Columns.Add(colTotCharges_N4)
            dt1.Columns.Add(colTotCharges_N6)

            'DECLARE A NEW DATAROW (RecordID) DR-Name
            Dim drTotCharges As DataRow
            'prepare an empty to be filled
            drTotCharges = dt1.NewRow

            'FILL IT UP
            drTotCharges("ID_PK") = 1

            ' The text values are shown as they are in the grid.
            drTotCharges("ILEC") = "WarHammer"             'WORDING
            drTotCharges("PLATFORM") = "Eldar"             'WORDING

            ' Each share matches its charge over the Overall row: 310324 / 2038247 ≈ 0.1523,
            ' stored as 15.23.
            drTotCharges("{7/2016} Tot Charges") = 310324.00
            drTotCharges("{7/2016} % of Total") = 15.23
            drTotCharges("{8/2016} Tot Charges") = 287680.00
            drTotCharges("{8/2016} % of Total") = 13.89

            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drTotCharges)

            'FILL IT UP

            drTotCharges = dt1.NewRow

            ' ID_PK values run from 1 to 9 here. The column is only hidden in the grid and is not
            ' used for lookups.
            drTotCharges("ID_PK") = 2
            drTotCharges("ILEC") = "WarHammer 40K"            'WORDING
            drTotCharges("PLATFORM") = "Eldar"             'WORDING

            drTotCharges("{7/2016} Tot Charges") = 265201.00
            drTotCharges("{7/2016} % of Total") = 13.01
            drTotCharges("{8/2016} Tot Charges") = 314769.00
            drTotCharges("{8/2016} % of Total") = 15.2

            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drTotCharges)

            'FILL IT UP

            drTotCharges = dt1.NewRow
            drTotCharges("ID_PK") = 3
            drTotCharges("ILEC") = "Blood Bowl"             'WORDING
            drTotCharges("PLATFORM") = "Orc"             'WORDING

            drTotCharges("{7/2016} Tot Charges") = 37775.00
            drTotCharges("{7/2016} % of Total") = 1.85
            drTotCharges("{8/2016} Tot Charges") = 42459.00
            drTotCharges("{8/2016} % of Total") = 2.05


            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drTotCharges)

            'FILL IT UP
            drTotCharges = dt1.NewRow

            drTotCharges("ID_PK") = 4
            drTotCharges("ILEC") = "Blood Bowl V2"             'WORDING
            drTotCharges("PLATFORM") = "Human"             'WORDING

            drTotCharges("{7/2016} Tot Charges") = 10275.00
            drTotCharges("{7/2016} % of Total") = 0.5
            drTotCharges("{8/2016} Tot Charges") = 10071.00
            drTotCharges("{8/2016} % of Total") = 0.49

            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drTotCharges)

            drTotCharges = dt1.NewRow

            drTotCharges("ID_PK") = 5
            drTotCharges("ILEC") = "Doom"             'WORDING
            drTotCharges("PLATFORM") = "Romans"             'WORDING

            drTotCharges("{7/2016} Tot Charges") = 9246.00
            drTotCharges("{7/2016} % of Total") = 0.45
            drTotCharges("{8/2016} Tot Charges") = 9390.00
            drTotCharges("{8/2016} % of Total") = 0.45

            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drTotCharges)
            drTotCharges = dt1.NewRow

            drTotCharges("ID_PK") = 6
            drTotCharges("ILEC") = "Civ5"             'WORDING
            drTotCharges("PLATFORM") = "Romans"             'WORDING

            drTotCharges("{7/2016} Tot Charges") = 77038.00
            drTotCharges("{7/2016} % of Total") = 3.78
            drTotCharges("{8/2016} Tot Charges") = 74780.00
            drTotCharges("{8/2016} % of Total") = 3.61

            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drTotCharges)
            drTotCharges = dt1.NewRow

            drTotCharges("ID_PK") = 7
            drTotCharges("ILEC") = "Civ6"             'WORDING
            drTotCharges("PLATFORM") = "Romans"             'WORDING

            drTotCharges("{7/2016} Tot Charges") = 132011.00
            drTotCharges("{7/2016} % of Total") = 6.48
            drTotCharges("{8/2016} Tot Charges") = 125979.00
            drTotCharges("{8/2016} % of Total") = 6.08

            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drTotCharges)

            drTotCharges = dt1.NewRow

            drTotCharges("ID_PK") = 8
            drTotCharges("ILEC") = "Dark Future"             'WORDING
            drTotCharges("PLATFORM") = "Romans"             'WORDING

            ' This row is by far the largest. The same figures appear alone in the TCs_Chart2
            ' view.
            drTotCharges("{7/2016} Tot Charges") = 1196377.00
            drTotCharges("{7/2016} % of Total") = 58.7
            drTotCharges("{8/2016} Tot Charges") = 1205712.00
            drTotCharges("{8/2016} % of Total") = 58.22

            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drTotCharges)

            drTotCharges = dt1.NewRow

            drTotCharges("ID_PK") = 9
            ' The Overall row has an empty PLATFORM and 100 in both share columns.
            drTotCharges("ILEC") = "Overall"             'WORDING
            drTotCharges("PLATFORM") = ""             'WORDING

            ' The eight item charges above add up to this total: 310324 + 265201 + 37775 + 10275 +
            ' 9246 + 77038 + 132011 + 1196377 = 2038247.
            drTotCharges("{7/2016} Tot Charges") = 2038247.00
            drTotCharges("{7/2016} % of Total") = 100
            drTotCharges("{8/2016} Tot Charges") = 2070840.00
            drTotCharges("{8/2016} % of Total") = 100

            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drTotCharges)

            'ADD IT TO THE DATASET
            mds.Tables.Add(dt1)
            ' The current-charges grid binds this view and hides ID_PK by name, so the column name
            ' must stay "ID_PK".
            mdvTotCharges = mds.Tables("TotalCharges").AsDataView

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Builds the seven-row charges table for the first current-charges chart, with an ILEC text
    ''' column and six Double month columns. Dark Future and Overall are not in it.
    ''' </summary>
    Private Sub do_TCs_ChartTBL(ByVal strWhoCalledMe As String)

        Try
            'CREATE DATATABLE
            Dim dt1 As DataTable = New DataTable("TCs_Chart1")

            'CREATE COLUMNS
            Dim colILEC = New DataColumn("ILEC", System.Type.GetType("System.String"))

            'CREATE NUMERIC COLUMNS
            Dim colTCs_N1 = New DataColumn("[3/2016]", System.Type.GetType("System.Double"))
            Dim colTCs_N3 = New DataColumn("[4/2016]", System.Type.GetType("System.Double"))
            Dim colTCs_N4 = New DataColumn("[5/2016]", System.Type.GetType("System.Double"))
            Dim colTCs_N6 = New DataColumn("[6/2016]", System.Type.GetType("System.Double"))
            Dim colTCs_N7 = New DataColumn("[7/2016]", System.Type.GetType("System.Double"))
            Dim colTCs_N8 = New DataColumn("[8/2016]", System.Type.GetType("System.Double"))


            'ADD COLUMNS TO DATATABLE
            dt1.Columns.Add(colILEC)
            dt1.Columns.Add(colTCs_N1)
            dt1.Columns.Add(colTCs_N3)
            dt1.Columns.Add(colTCs_N4)
            dt1.Columns.Add(colTCs_N6)
            dt1.Columns.Add(colTCs_N7)
            dt1.Columns.Add(colTCs_N8)

            'DECLARE A NEW DATAROW (RecordID) DR-Name
            Dim drTCs_Chart1 As DataRow
            'prepare an empty to be filled
            drTCs_Chart1 = dt1.NewRow

            'FILL IT UP
            drTCs_Chart1("ILEC") = "WarHammer"           'WORDING

            ' The first four months are the same for every row, so the lines separate only at the
            ' last two points.
            drTCs_Chart1("[3/2016]") = 1285.00
            drTCs_Chart1("[4/2016]") = 1704.00

            drTCs_Chart1("[5/2016]") = 1871.00
            drTCs_Chart1("[6/2016]") = 1953.00
            ' The last two points of each row equal that item's two charges in TotalCharges, here
            ' 310324 and 287680.
            drTCs_Chart1("[7/2016]") = 310324.00

            drTCs_Chart1("[8/2016]") = 287680.00

            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drTCs_Chart1)

            'FILL IT UP
            drTCs_Chart1 = dt1.NewRow
            drTCs_Chart1("ILEC") = "WarHammer 40K"            'WORDING

            drTCs_Chart1("[3/2016]") = 1285.00
            drTCs_Chart1("[4/2016]") = 1704.00

            drTCs_Chart1("[5/2016]") = 1871.00
            drTCs_Chart1("[6/2016]") = 1953.00
            drTCs_Chart1("[7/2016]") = 265201.00

            drTCs_Chart1("[8/2016]") = 314769.00

            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drTCs_Chart1)

            'FILL IT UP
            drTCs_Chart1 = dt1.NewRow
            drTCs_Chart1("ILEC") = "Blood Bowl"            'WORDING

            drTCs_Chart1("[3/2016]") = 1285.00
            drTCs_Chart1("[4/2016]") = 1704.00

            drTCs_Chart1("[5/2016]") = 1871.00
            drTCs_Chart1("[6/2016]") = 1953.00
            drTCs_Chart1("[7/2016]") = 37775.00

            drTCs_Chart1("[8/2016]") = 42459.00

            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drTCs_Chart1)

            'FILL IT UP
            drTCs_Chart1 = dt1.NewRow
            drTCs_Chart1("ILEC") = "Blood Bowl V2"            'WORDING

            drTCs_Chart1("[3/2016]") = 1285.00
            drTCs_Chart1("[4/2016]") = 1704.00

            drTCs_Chart1("[5/2016]") = 1871.00
            drTCs_Chart1("[6/2016]") = 1953.00
            drTCs_Chart1("[7/2016]") = 10275.00

            drTCs_Chart1("[8/2016]") = 10071.00

            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drTCs_Chart1)

            'FILL IT UP
            drTCs_Chart1 = dt1.NewRow
            drTCs_Chart1("ILEC") = "Doom"            'WORDING

            drTCs_Chart1("[3/2016]") = 1285.00
            drTCs_Chart1("[4/2016]") = 1704.00

            drTCs_Chart1("[5/2016]") = 1871.00
            drTCs_Chart1("[6/2016]") = 1953.00
            drTCs_Chart1("[7/2016]") = 9246.00

            drTCs_Chart1("[8/2016]") = 9390.00

            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drTCs_Chart1)

            'FILL IT UP
            drTCs_Chart1 = dt1.NewRow
            drTCs_Chart1("ILEC") = "Civ5"             'WORDING

            drTCs_Chart1("[3/2016]") = 1285.00
            drTCs_Chart1("[4/2016]") = 1704.00

            drTCs_Chart1("[5/2016]") = 1871.00
            drTCs_Chart1("[6/2016]") = 1953.00
            drTCs_Chart1("[7/2016]") = 77038.00

            drTCs_Chart1("[8/2016]") = 74780.00

            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drTCs_Chart1)

            'FILL IT UP
            drTCs_Chart1 = dt1.NewRow
            drTCs_Chart1("ILEC") = "Civ6"        'WORDING

            drTCs_Chart1("[3/2016]") = 1285.00
            drTCs_Chart1("[4/2016]") = 1704.00

            drTCs_Chart1("[5/2016]") = 1871.00
            drTCs_Chart1("[6/2016]") = 1953.00
            drTCs_Chart1("[7/2016]") = 132011.00

            drTCs_Chart1("[8/2016]") = 125979.00

            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drTCs_Chart1)

            'ADD IT TO THE DATASET
            mds.Tables.Add(dt1)
            ' Its Count gates both current-charges charts.
            mdvTCs_Chart1 = mds.Tables("TCs_Chart1").AsDataView

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Builds the one-row Dark Future charges table for the second current-charges chart.
    ''' </summary>
    Private Sub do_TC2s_ChartTBL(ByVal strWhoCalledMe As String)

        Try
            'CREATE DATATABLE
            Dim dt1 As DataTable = New DataTable("TCs_Chart2")

            'CREATE COLUMNS
            Dim colILEC = New DataColumn("ILEC", System.Type.GetType("System.String"))

            'CREATE NUMERIC COLUMNS
            Dim colTCs_N1 = New DataColumn("[3/2016]", System.Type.GetType("System.Double"))
            Dim colTCs_N3 = New DataColumn("[4/2016]", System.Type.GetType("System.Double"))
            Dim colTCs_N4 = New DataColumn("[5/2016]", System.Type.GetType("System.Double"))
            Dim colTCs_N6 = New DataColumn("[6/2016]", System.Type.GetType("System.Double"))
            Dim colTCs_N7 = New DataColumn("[7/2016]", System.Type.GetType("System.Double"))
            Dim colTCs_N8 = New DataColumn("[8/2016]", System.Type.GetType("System.Double"))


            'ADD COLUMNS TO DATATABLE
            dt1.Columns.Add(colILEC)
            dt1.Columns.Add(colTCs_N1)
            dt1.Columns.Add(colTCs_N3)
            dt1.Columns.Add(colTCs_N4)
            dt1.Columns.Add(colTCs_N6)
            dt1.Columns.Add(colTCs_N7)
            dt1.Columns.Add(colTCs_N8)

            'DECLARE A NEW DATAROW (RecordID) DR-Name
            Dim drTCs_Chart1 As DataRow
            drTCs_Chart1 = dt1.NewRow

            'FILL IT UP
            drTCs_Chart1("ILEC") = "Dark Future"        'WORDING

            drTCs_Chart1("[3/2016]") = 51087.00
            drTCs_Chart1("[4/2016]") = 50826.00

            drTCs_Chart1("[5/2016]") = 51047.00
            drTCs_Chart1("[6/2016]") = 55947.00
            ' The last two points equal Dark Future's charges in TotalCharges, 1196377 and
            ' 1205712.
            drTCs_Chart1("[7/2016]") = 1196377.00
            drTCs_Chart1("[8/2016]") = 1205712.00

            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drTCs_Chart1)

            'ADD IT TO THE DATASET
            mds.Tables.Add(dt1)
            ' This view is bound for the second chart without a Count check of its own.
            mdvTCs_Chart2 = mds.Tables("TCs_Chart2").AsDataView

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Builds the line-count table behind the first section's grid: a hidden ID_PK column, ILEC,
    ''' PLATFORM, and a count and a share for each of two months. The last row holds the overall
    ''' totals.
    ''' </summary>
    Private Sub do_LineCountsTBL(ByVal strWhoCalledMe As String)

        Try
            'CREATE DATATABLE (TableName) DT-Name
            Dim dt1 As DataTable = New DataTable("LineCounts")

            'CREATE COLUMNS
            Dim colLineCount_PK = New DataColumn("ID_PK", System.Type.GetType("System.Int32"))

            Dim colLineCount_VC = New DataColumn("ILEC", System.Type.GetType("System.String"))
            Dim colLineCount_VC2 = New DataColumn("PLATFORM", System.Type.GetType("System.String"))


            'CREATE NUMERIC COLUMNS
            Dim colLineCount_N = New DataColumn("7/2016 Line Count", System.Type.GetType("System.Int32"))
            ' Counts are Int32 and shares are Double, to match the grid's "#,###,##0" and
            ' literal-% formats.
            Dim colLineCount_N2 = New DataColumn("7/2016 % of Total", System.Type.GetType("System.Double"))
            Dim colLineCount_N3 = New DataColumn("8/2016 Line Count", System.Type.GetType("System.Int32"))
            Dim colLineCount_N4 = New DataColumn("8/2016 % of Total", System.Type.GetType("System.Double"))

            'ADD COLUMNS TO DATATABLE
            dt1.Columns.Add(colLineCount_PK)

            dt1.Columns.Add(colLineCount_VC)
            dt1.Columns.Add(colLineCount_VC2)

            ' The column order fixes the grid indices: counts at 3 and 5, shares at 4 and 6.
            dt1.Columns.Add(colLineCount_N)
            dt1.Columns.Add(colLineCount_N2)
            dt1.Columns.Add(colLineCount_N3)
            dt1.Columns.Add(colLineCount_N4)

            'DECLARE A NEW DATAROW (RecordID) DR-Name
            Dim drLineCount As DataRow
            'prepare an empty to be filled
            drLineCount = dt1.NewRow

            'FILL IT UP
            drLineCount("ID_PK") = 1

            drLineCount("ILEC") = "WarHammer"             'WORDING
            drLineCount("PLATFORM") = "Eldar"             'WORDING

            ' Each share matches its count over the Overall row: 7294 / 71408 ≈ 0.1021, stored as
            ' 10.21.
            drLineCount("7/2016 Line Count") = 7294
            drLineCount("7/2016 % of Total") = 10.21
            drLineCount("8/2016 Line Count") = 7570
            drLineCount("8/2016 % of Total") = 10.34

            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drLineCount)

            'FILL IT UP
            drLineCount = dt1.NewRow

            drLineCount("ID_PK") = 2
            drLineCount("ILEC") = "WarHammer 40K"            'WORDING
            drLineCount("PLATFORM") = "Eldar"             'WORDING

            drLineCount("7/2016 Line Count") = 7182
            drLineCount("7/2016 % of Total") = 10.06
            drLineCount("8/2016 Line Count") = 8068
            drLineCount("8/2016 % of Total") = 11.02

            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drLineCount)

            'FILL IT UP
            drLineCount = dt1.NewRow
            drLineCount("ID_PK") = 3
            drLineCount("ILEC") = "Blood Bowl"             'WORDING
            drLineCount("PLATFORM") = "Orc"             'WORDING

            drLineCount("7/2016 Line Count") = 950
            drLineCount("7/2016 % of Total") = 1.33
            drLineCount("8/2016 Line Count") = 1087
            drLineCount("8/2016 % of Total") = 1.49


            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drLineCount)

            'FILL IT UP
            drLineCount = dt1.NewRow

            ' ID_PK has no unique constraint, so the repeated value 3 is accepted. The column is
            ' hidden in the grid.
            drLineCount("ID_PK") = 3
            drLineCount("ILEC") = "Blood Bowl V2"             'WORDING
            drLineCount("PLATFORM") = "Orc"             'WORDING

            drLineCount("7/2016 Line Count") = 430
            drLineCount("7/2016 % of Total") = 0.6
            drLineCount("8/2016 Line Count") = 429
            drLineCount("8/2016 % of Total") = 0.59

            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drLineCount)

            drLineCount = dt1.NewRow

            drLineCount("ID_PK") = 4
            drLineCount("ILEC") = "Doom"             'WORDING
            drLineCount("PLATFORM") = "Human"             'WORDING

            drLineCount("7/2016 Line Count") = 238
            drLineCount("7/2016 % of Total") = 0.33
            drLineCount("8/2016 Line Count") = 229
            drLineCount("8/2016 % of Total") = 0.31

            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drLineCount)
            drLineCount = dt1.NewRow

            drLineCount("ID_PK") = 5
            drLineCount("ILEC") = "Civ5"             'WORDING
            drLineCount("PLATFORM") = "Romans"             'WORDING

            drLineCount("7/2016 Line Count") = 2395
            drLineCount("7/2016 % of Total") = 3.35
            drLineCount("8/2016 Line Count") = 2530
            drLineCount("8/2016 % of Total") = 3.46

            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drLineCount)
            drLineCount = dt1.NewRow

            drLineCount("ID_PK") = 6
            drLineCount("ILEC") = "Civ6"             'WORDING
            drLineCount("PLATFORM") = "Vikings"             'WORDING

            drLineCount("7/2016 Line Count") = 403
            drLineCount("7/2016 % of Total") = 0.56
            drLineCount("8/2016 Line Count") = 401
            drLineCount("8/2016 % of Total") = 0.55

            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drLineCount)

            drLineCount = dt1.NewRow

            ' The value 6 also repeats, and it is accepted for the same reason.
            drLineCount("ID_PK") = 6
            drLineCount("ILEC") = "Dark Future"             'WORDING
            drLineCount("PLATFORM") = "Celts"             'WORDING

            drLineCount("7/2016 Line Count") = 52516
            drLineCount("7/2016 % of Total") = 73.54
            drLineCount("8/2016 Line Count") = 52878
            drLineCount("8/2016 % of Total") = 72.25

            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drLineCount)

            drLineCount = dt1.NewRow

            drLineCount("ID_PK") = 7
            drLineCount("ILEC") = "Overall"             'WORDING
            drLineCount("PLATFORM") = ""             'WORDING

            ' The eight item counts above add up to this: 7294 + 7182 + 950 + 430 + 238 + 2395 +
            ' 403 + 52516 = 71408.
            drLineCount("7/2016 Line Count") = 71408
            drLineCount("7/2016 % of Total") = 100.0
            drLineCount("8/2016 Line Count") = 73192
            drLineCount("8/2016 % of Total") = 100.0

            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drLineCount)

            'ADD IT TO THE DATASET
            mds.Tables.Add(dt1)
            ' The line-count grid hides ID_PK by name, so that column name must stay as it is.
            mdvLineCount = mds.Tables("LineCounts").AsDataView

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Builds the seven-row line-count table for the first line-count chart, with an ILEC text
    ''' column and six Int32 month columns. Dark Future and Overall are not in it.
    ''' </summary>
    Private Sub do_LCs_ChartTBL(ByVal strWhoCalledMe As String)

        Try
            'CREATE DATATABLE
            Dim dt1 As DataTable = New DataTable("LCs_Chart1")

            'CREATE COLUMNS
            Dim colLCs_VC = New DataColumn("ILEC", System.Type.GetType("System.String"))

            'CREATE NUMERIC COLUMNS
            Dim colTCs_N1 = New DataColumn("[3/2016]", System.Type.GetType("System.Int32"))
            Dim colTCs_N3 = New DataColumn("[4/2016]", System.Type.GetType("System.Int32"))
            Dim colTCs_N4 = New DataColumn("[5/2016]", System.Type.GetType("System.Int32"))
            Dim colTCs_N6 = New DataColumn("[6/2016]", System.Type.GetType("System.Int32"))
            Dim colTCs_N7 = New DataColumn("[7/2016]", System.Type.GetType("System.Int32"))
            Dim colTCs_N8 = New DataColumn("[8/2016]", System.Type.GetType("System.Int32"))


            'ADD COLUMNS TO DATATABLE
            dt1.Columns.Add(colLCs_VC)
            dt1.Columns.Add(colTCs_N1)
            dt1.Columns.Add(colTCs_N3)
            dt1.Columns.Add(colTCs_N4)
            dt1.Columns.Add(colTCs_N6)
            dt1.Columns.Add(colTCs_N7)
            dt1.Columns.Add(colTCs_N8)

            'DECLARE A NEW DATAROW (RecordID) DR-Name
            Dim drLCs_Chart1 As DataRow
            'prepare an empty to be filled
            drLCs_Chart1 = dt1.NewRow

            'FILL IT UP
            drLCs_Chart1("ILEC") = "WarHammer"           'WORDING

            drLCs_Chart1("[3/2016]") = 1285
            drLCs_Chart1("[4/2016]") = 1704

            drLCs_Chart1("[5/2016]") = 1871
            drLCs_Chart1("[6/2016]") = 1953
            ' The last two points of each row equal that item's counts in LineCounts, here 7294
            ' and 7570.
            drLCs_Chart1("[7/2016]") = 7294

            drLCs_Chart1("[8/2016]") = 7570

            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drLCs_Chart1)

            'FILL IT UP
            drLCs_Chart1 = dt1.NewRow
            drLCs_Chart1("ILEC") = "WarHammer 40K"            'WORDING

            drLCs_Chart1("[3/2016]") = 5648
            drLCs_Chart1("[4/2016]") = 5704

            drLCs_Chart1("[5/2016]") = 5771
            drLCs_Chart1("[6/2016]") = 5957
            drLCs_Chart1("[7/2016]") = 7182

            drLCs_Chart1("[8/2016]") = 8068

            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drLCs_Chart1)

            'FILL IT UP
            drLCs_Chart1 = dt1.NewRow
            drLCs_Chart1("ILEC") = "Blood Bowl"            'WORDING

            drLCs_Chart1("[3/2016]") = 444
            drLCs_Chart1("[4/2016]") = 449

            drLCs_Chart1("[5/2016]") = 496
            drLCs_Chart1("[6/2016]") = 525
            drLCs_Chart1("[7/2016]") = 950

            drLCs_Chart1("[8/2016]") = 1087

            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drLCs_Chart1)

            'FILL IT UP
            drLCs_Chart1 = dt1.NewRow
            drLCs_Chart1("ILEC") = "Blood Bowl V2"            'WORDING

            drLCs_Chart1("[3/2016]") = 385
            drLCs_Chart1("[4/2016]") = 424

            drLCs_Chart1("[5/2016]") = 419
            drLCs_Chart1("[6/2016]") = 424
            drLCs_Chart1("[7/2016]") = 430

            drLCs_Chart1("[8/2016]") = 429

            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drLCs_Chart1)

            'FILL IT UP
            drLCs_Chart1 = dt1.NewRow
            drLCs_Chart1("ILEC") = "Doom"            'WORDING

            drLCs_Chart1("[3/2016]") = 1863
            drLCs_Chart1("[4/2016]") = 1930

            drLCs_Chart1("[5/2016]") = 2173
            drLCs_Chart1("[6/2016]") = 2228
            drLCs_Chart1("[7/2016]") = 238

            drLCs_Chart1("[8/2016]") = 229

            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drLCs_Chart1)

            'FILL IT UP
            drLCs_Chart1 = dt1.NewRow
            drLCs_Chart1("ILEC") = "Civ5"             'WORDING

            drLCs_Chart1("[3/2016]") = 2863
            drLCs_Chart1("[4/2016]") = 2930

            drLCs_Chart1("[5/2016]") = 3173
            drLCs_Chart1("[6/2016]") = 3228
            drLCs_Chart1("[7/2016]") = 2395

            drLCs_Chart1("[8/2016]") = 2530

            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drLCs_Chart1)

            'FILL IT UP
            drLCs_Chart1 = dt1.NewRow
            drLCs_Chart1("ILEC") = "Civ6"        'WORDING

            drLCs_Chart1("[3/2016]") = 1263
            drLCs_Chart1("[4/2016]") = 1630

            drLCs_Chart1("[5/2016]") = 2873
            drLCs_Chart1("[6/2016]") = 2228
            drLCs_Chart1("[7/2016]") = 403

            drLCs_Chart1("[8/2016]") = 401

            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drLCs_Chart1)

            'ADD IT TO THE DATASET
            mds.Tables.Add(dt1)
            ' Its Count gates both line-count charts.
            mdvLCs_Chart1 = mds.Tables("LCs_Chart1").AsDataView

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Builds the one-row Dark Future line-count table for the second line-count chart.
    ''' </summary>
    Private Sub do_LC2s_ChartTBL(ByVal strWhoCalledMe As String)

        Try
            'CREATE DATATABLE
            Dim dt1 As DataTable = New DataTable("LCs_Chart2")

            'CREATE COLUMNS
            Dim colLCs_VC = New DataColumn("ILEC", System.Type.GetType("System.String"))

            'CREATE NUMERIC COLUMNS
            Dim colTCs_N1 = New DataColumn("[3/2016]", System.Type.GetType("System.Int32"))
            Dim colTCs_N3 = New DataColumn("[4/2016]", System.Type.GetType("System.Int32"))
            Dim colTCs_N4 = New DataColumn("[5/2016]", System.Type.GetType("System.Int32"))
            Dim colTCs_N6 = New DataColumn("[6/2016]", System.Type.GetType("System.Int32"))
            Dim colTCs_N7 = New DataColumn("[7/2016]", System.Type.GetType("System.Int32"))
            Dim colTCs_N8 = New DataColumn("[8/2016]", System.Type.GetType("System.Int32"))


            'ADD COLUMNS TO DATATABLE
            dt1.Columns.Add(colLCs_VC)
            dt1.Columns.Add(colTCs_N1)
            dt1.Columns.Add(colTCs_N3)
            dt1.Columns.Add(colTCs_N4)
            dt1.Columns.Add(colTCs_N6)
            dt1.Columns.Add(colTCs_N7)
            dt1.Columns.Add(colTCs_N8)

            'DECLARE A NEW DATAROW (RecordID) DR-Name
            Dim drLCs_Chart1 As DataRow
            'prepare an empty to be filled
            drLCs_Chart1 = dt1.NewRow

            'FILL IT UP

            drLCs_Chart1("ILEC") = "Dark Future"        'WORDING

            drLCs_Chart1("[3/2016]") = 51087
            drLCs_Chart1("[4/2016]") = 50826

            drLCs_Chart1("[5/2016]") = 51047
            drLCs_Chart1("[6/2016]") = 55947
            ' The last two points equal Dark Future's counts in LineCounts, 52516 and 52878.
            drLCs_Chart1("[7/2016]") = 52516
            drLCs_Chart1("[8/2016]") = 52878


            'APPEND r TO MASTER TABLE
            dt1.Rows.Add(drLCs_Chart1)

            'ADD IT TO THE DATASET
            mds.Tables.Add(dt1)
            ' This view is bound last in the line-count chart method, without its own Count check.
            mdvLCs_Chart2 = mds.Tables("LCs_Chart2").AsDataView
        Catch ex As Exception
        End Try

    End Sub

End Class
