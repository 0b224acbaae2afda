Imports System.Drawing.Printing

''' <summary>
''' Each report runs one query into a DataTable and prints it with PrintTable to the printer in
''' My.Settings.ReportPrinter, or to the default printer when that is blank.
''' </summary>
Module Reports
    ''' <summary>
    ''' Company name, title, date and page number on top of every page, then the column headings
    ''' and the rows, as many pages as it takes. A cell too long for its column wraps.
    ''' </summary>
    Public Sub PrintTable(ByVal title As String, ByVal table As DataTable)
        ' nextRow and page live outside the PrintPage handler, so each page carries on from where
        ' the one before stopped.
        Dim document As New PrintDocument
        Dim nextRow As Integer = 0
        Dim page As Integer = 0
        Dim font As New Font("Arial", 9)
        Dim bold As New Font("Arial", 9, FontStyle.Bold)
        If My.Settings.ReportPrinter <> "" Then document.PrinterSettings.PrinterName = My.Settings.ReportPrinter
        document.DocumentName = title
        AddHandler document.PrintPage, _
            Sub(sender As Object, e As PrintPageEventArgs)
                Dim g As Graphics = e.Graphics
                Dim margins As Rectangle = e.MarginBounds
                ' Points, not the default hundredths of an inch, which Mono's printing takes for points.
                g.PageUnit = GraphicsUnit.Point
                ' MarginBounds is in hundredths of an inch, and times 0.72 it becomes points at 72
                ' per inch; e.g. a margin of 100 becomes 72 points.
                Dim area As New RectangleF(margins.X * 0.72F, margins.Y * 0.72F, margins.Width * 0.72F, margins.Height * 0.72F)
                Dim y As Single = area.Top
                Dim widths(table.Columns.Count - 1) As Single
                Dim total As Single = 0
                ' page counts PrintPage calls, so it numbers the pages from 1.
                page += 1
                g.DrawString(MDI.COMPANYNAME1, New Font("Arial", 12, FontStyle.Bold), Brushes.Black, area.Left, y)
                ' The page number and the date start 60 points left of the right margin.
                g.DrawString("Page " & page, font, Brushes.Black, area.Right - 60, y)
                y += 16
                g.DrawString(title, New Font("Arial", 11, FontStyle.Bold), Brushes.Black, area.Left, y)
                g.DrawString(Today.ToShortDateString(), font, Brushes.Black, area.Right - 60, y)
                y += 24
                For c As Integer = 0 To table.Columns.Count - 1
                    ' A column's width in characters is the longest of its heading and its cells'
                    ' texts, capped at 40, plus 2. E.g. heading Zip with 5-character cells gives
                    ' 7, and a 60-character description gives 42. DefaultIfEmpty gives 0 when
                    ' there are no rows. The widths are worked out again from all rows on every
                    ' page, so they match from page to page.
                    widths(c) = Math.Min(40, Math.Max(table.Columns(c).ColumnName.Length, table.Rows.Cast(Of DataRow)().Select(Function(r) CellText(r(c)).Length).DefaultIfEmpty(0).Max())) + 2
                    total += widths(c)
                Next
                For c As Integer = 0 To widths.Length - 1
                    ' Scaling makes the columns fill the area; with widths 7 and 42 and an area
                    ' 490 points wide, they get 70 and 420 points.
                    widths(c) = widths(c) * area.Width / total
                Next
                Dim x As Single = area.Left
                For c As Integer = 0 To table.Columns.Count - 1
                    ' A heading may wrap within 30 points of height, but the rows start only 16
                    ' points below.
                    g.DrawString(table.Columns(c).ColumnName, bold, Brushes.Black, New RectangleF(x, y, widths(c), 30))
                    x += widths(c)
                Next
                y += 16
                While nextRow < table.Rows.Count
                    Dim height As Single = 0
                    For c As Integer = 0 To table.Columns.Count - 1
                        ' A row is as tall as its tallest cell measured wrapped to its column's
                        ' width, so one long cell makes the whole row taller.
                        height = Math.Max(height, g.MeasureString(CellText(table.Rows(nextRow)(c)), font, CInt(widths(c))).Height)
                    Next
                    ' A row that would cross the bottom moves to the next page unless no row has
                    ' been drawn yet (the headings alone take 16 + 24 + 16 = 56 points). That way
                    ' a row taller than a page still prints and the pages don't repeat without
                    ' end.
                    If y + height > area.Bottom And y > area.Top + 56 Then
                        e.HasMorePages = True
                        ' nextRow is left unchanged, so the next page starts with this row.
                        Exit Sub
                    End If
                    x = area.Left
                    For c As Integer = 0 To table.Columns.Count - 1
                        g.DrawString(CellText(table.Rows(nextRow)(c)), font, Brushes.Black, New RectangleF(x, y, widths(c), height))
                        x += widths(c)
                    Next
                    ' Rows are 2 points apart.
                    y += height + 2
                    nextRow += 1
                End While
            End Sub
        ' Print keeps raising PrintPage until a call leaves HasMorePages False, which happens once
        ' the loop runs out of rows.
        document.Print()
    End Sub

    Private Function CellText(ByVal value As Object) As String
        ' Decimal and Double cells get group separators and two decimals, e.g. 1234.5 as 1,234.50
        ' in an English culture; Integer and other types fall through to plain text.
        If TypeOf value Is Decimal Or TypeOf value Is Double Then Return Format(value, "N2")
        If TypeOf value Is Date Then Return CDate(value).ToShortDateString()
        ' Concatenating with "" gives an empty string for a DBNull cell.
        Return value & ""
    End Function

    ''' <summary>
    ''' Styles, active or inactive; styleId 0 = all, else that style. Detail adds each style's items.
    ''' </summary>
    Public Sub StyleListingReportPrint(ByVal detail As Boolean, ByVal active As Boolean, ByVal styleId As Integer)
        Dim table As DataTable = GetTable("SELECT s.StyleNumber AS SortNumber, 0 AS Line, s.StyleNumber AS Style, s.StyleDescription AS Description, c.CustomerName AS Customer, NULL AS Quantity, s.Cost, s.Price FROM Styles s LEFT JOIN Customers c ON c.CustomerID = s.CustomerID WHERE s.Active = @Active AND (@StyleID = 0 OR s.StyleID = @StyleID) " & _
            "UNION ALL SELECT s.StyleNumber, si.StyleItemID, '', COALESCE(f.FiberDescription, p.PolyfoamDescription), '', si.Quantity, si.Cost, si.Price FROM StyleItems si INNER JOIN Styles s ON s.StyleID = si.StyleID LEFT JOIN Fiber f ON f.FiberID = si.FiberID LEFT JOIN Polyfoam p ON p.PolyfoamID = si.PolyfoamID WHERE @Detail = 1 AND s.Active = @Active AND (@StyleID = 0 OR s.StyleID = @StyleID) ORDER BY SortNumber, Line", _
            "@Active", active, "@StyleID", styleId, "@Detail", detail)
        ' Both sort columns only order the rows, so they are removed before printing.
        table.Columns.Remove("SortNumber")
        table.Columns.Remove("Line")
        PrintTable("Style Listing " & If(detail, "Detail", "Summary") & " - " & If(active, "Active", "InActive"), table)
    End Sub

    Public Sub StyleListingShortReportPrint()
        PrintTable("Style Listing Short", GetTable("SELECT StyleNumber AS Style, StyleDescription AS Description FROM Styles WHERE Active = 1 ORDER BY StyleNumber"))
    End Sub

    Public Sub TermsListingReportPrint()
        PrintTable("Customer Terms Listing", GetTable("SELECT TermsDescription AS Terms, DueDays AS [Due Days] FROM Terms ORDER BY TermsDescription"))
    End Sub

    Public Sub CustomerListingReportPrint()
        ' LEFT JOIN keeps customers that have no terms, with an empty Terms cell.
        PrintTable("Customer Listing", GetTable("SELECT c.CustomerName AS Customer, c.Address1 AS Address, c.City, c.State, c.Zip, c.Phone, t.TermsDescription AS Terms FROM Customers c LEFT JOIN Terms t ON t.TermsID = c.TermsID ORDER BY c.CustomerName"))
    End Sub

    Public Sub FiberListingReportPrint()
        PrintTable("Fiber Listing", GetTable("SELECT f.FiberDescription AS Fiber, v.VendorName AS Vendor, f.CostPerPound AS [Cost Per Pound] FROM Fiber f LEFT JOIN Vendors v ON v.VendorID = f.VendorID ORDER BY f.FiberDescription"))
    End Sub

    Public Sub PolyfoamListingReportPrint()
        PrintTable("Polyfoam Listing", GetTable("SELECT p.PolyfoamDescription AS Polyfoam, v.VendorName AS Vendor, p.CostPerBoardFoot AS [Cost Per Board Foot] FROM Polyfoam p LEFT JOIN Vendors v ON v.VendorID = p.VendorID ORDER BY p.PolyfoamDescription"))
    End Sub

    Public Sub CoilInventoryRpt()
        PrintTable("Coil Inventory", GetTable("SELECT CoilDescription AS Coil, Quantity FROM CoilInventory ORDER BY CoilDescription"))
    End Sub

    ''' <summary>
    ''' Complete orders whose payments do not cover their total.
    ''' </summary>
    Public Sub OpenInvoicesReportPrint()
        ' The inner query works out each Complete order's Total and Paid so that the outer WHERE
        ' and Balance can use them by name. An order with no payments gets Paid 0 through
        ' COALESCE, so an order whose lines total 0 is left out.
        PrintTable("Open Invoices", GetTable("SELECT Invoice, Customer, [Date], Total, Paid, Total - Paid AS Balance FROM (SELECT o.OrderID AS Invoice, c.CustomerName AS Customer, o.OrderDate AS [Date], " & InvoiceTotal & " AS Total, (SELECT COALESCE(SUM(p.Amount), 0) FROM Payments p WHERE p.OrderID = o.OrderID) AS Paid FROM Orders o LEFT JOIN Customers c ON c.CustomerID = o.CustomerID WHERE o.OrderStatus = @Status) t WHERE Total > Paid ORDER BY Invoice", _
            "@Status", MDI.ORDERSTATUSCOMPLETE))
    End Sub

    ''' <summary>
    ''' The total of the order o: the sum of its lines.
    ''' </summary>
    Public Const InvoiceTotal As String = "(SELECT COALESCE(SUM(l.Quantity * l.Price), 0) FROM OrderLines l WHERE l.OrderID = o.OrderID)"

    ''' <summary>
    ''' Active styles' production descriptions; a non-zero id filters, the name goes into the title.
    ''' </summary>
    Public Sub ProductionStyleDescriptionReportPrint(ByVal styleId As Integer, ByVal customerId As Integer, ByVal customerName As String)
        ' A zero id turns its filter off: the single-style screen passes customer 0 and an empty
        ' name, which leaves the title bare, and the by-customer screen passes style 0.
        PrintTable("Production Style Description" & If(customerName <> "", " - " & customerName, ""), _
            GetTable("SELECT StyleNumber AS Style, StyleDescription AS Description, ProductionDescription AS [Production Description] FROM Styles WHERE Active = 1 AND (@StyleID = 0 OR StyleID = @StyleID) AND (@CustomerID = 0 OR CustomerID = @CustomerID) ORDER BY StyleNumber", _
                     "@StyleID", styleId, "@CustomerID", customerId))
    End Sub

    ''' <summary>
    ''' The lines o and l of Complete orders dated from the first to the last day given.
    ''' </summary>
    Private Function SalesBetween(ByVal query As String, ByVal fromDate As Date, ByVal toDate As Date, ByVal rest As String) As DataTable
        ' @To is midnight after toDate and is compared with <, so orders at any time on the last
        ' day count. E.g. from the 1st to the 31st includes the 31st at 17:00. rest is added after
        ' the WHERE, either as another AND condition or as the GROUP BY.
        Return GetTable(query & " FROM Orders o INNER JOIN OrderLines l ON l.OrderID = o.OrderID LEFT JOIN Customers c ON c.CustomerID = o.CustomerID LEFT JOIN Styles s ON s.StyleID = l.StyleID WHERE o.OrderStatus = @Status AND o.OrderDate >= @From AND o.OrderDate < @To " & rest, _
                        "@Status", MDI.ORDERSTATUSCOMPLETE, "@From", fromDate.Date, "@To", toDate.Date.AddDays(1))
    End Function

    Public Sub SalesByCustomerReportPrint(ByVal fromDate As Date, ByVal toDate As Date)
        ' Grouping is by customer name, so orders without a customer fall together under an empty
        ' name from the LEFT JOIN's NULL.
        PrintTable("Sales By Customer " & fromDate.ToShortDateString() & " - " & toDate.ToShortDateString(), _
            SalesBetween("SELECT c.CustomerName AS Customer, SUM(l.Quantity * l.Price) AS Sales", fromDate, toDate, "GROUP BY c.CustomerName ORDER BY c.CustomerName"))
    End Sub

    Public Sub SalesByCustomerSummaryReportPrint(ByVal fromDate As Date, ByVal toDate As Date)
        ' One row for each customer and style, giving the quantity sold.
        PrintTable("Style Count By Customer " & fromDate.ToShortDateString() & " - " & toDate.ToShortDateString(), _
            SalesBetween("SELECT c.CustomerName AS Customer, s.StyleNumber AS Style, SUM(l.Quantity) AS Quantity", fromDate, toDate, "GROUP BY c.CustomerName, s.StyleNumber ORDER BY c.CustomerName, s.StyleNumber"))
    End Sub

    Public Sub CoilCushionSalesReportPrint(ByVal fromDate As Date, ByVal toDate As Date)
        ' rest starts with AND, so the coil cushion filter joins the WHERE before the GROUP BY.
        PrintTable("Coil Cushion Sales " & fromDate.ToShortDateString() & " - " & toDate.ToShortDateString(), _
            SalesBetween("SELECT s.StyleNumber AS Style, s.StyleDescription AS Description, SUM(l.Quantity) AS Quantity, SUM(l.Quantity * l.Price) AS Amount", fromDate, toDate, "AND s.CoilCushion = 1 GROUP BY s.StyleNumber, s.StyleDescription ORDER BY s.StyleNumber"))
    End Sub

    ''' <summary>
    ''' A customer's active styles and prices; a percent other than 0 prices a trial change.
    ''' </summary>
    Public Sub StyleQuoteReportPrint(ByVal customerId As Integer, ByVal customerName As String, ByVal percent As Decimal)
        ' With percent 0 the price is ROUND(Price * 1, 2), the stored price. The trial screen
        ' passes its percent, e.g. 5 turns 20.00 into 21.00, and only the title and the printout
        ' show it.
        PrintTable("Style Quote - " & customerName & If(percent <> 0, " (trial " & percent & "%)", ""), _
            GetTable("SELECT StyleNumber AS Style, StyleDescription AS Description, ROUND(Price * (1 + @Percent / 100), 2) AS Price FROM Styles WHERE CustomerID = @CustomerID AND Active = 1 ORDER BY StyleNumber", _
                     "@Percent", percent, "@CustomerID", customerId))
    End Sub

    Public Sub StyleListingByCustomerReportPrint(ByVal customerId As Integer, ByVal customerName As String)
        ' Active is printed as a column and not used as a filter, so inactive styles are listed as
        ' well.
        PrintTable("Style Listing - " & customerName, GetTable("SELECT StyleNumber AS Style, StyleDescription AS Description, Cost, Price, Active FROM Styles WHERE CustomerID = @CustomerID ORDER BY StyleNumber", "@CustomerID", customerId))
    End Sub
End Module
