Imports DocumentFormat.OpenXml.Packaging
Imports ISH.BLL.LROOE
Imports ISH.PlugInLib
Imports ISH.XMLStructure.XMLDocument

''' <summary>Reports on the ticked art items.</summary>
Public Class ReportTests

    ''' <summary>
    ''' This presses cmdReports inside panTop's single ucHeader, the way a user would.
    ''' </summary>
    Private Shared Sub ClickReports(ByVal Ku As GarlaRen.KUMain)
        Ku.panTop.Controls.OfType(Of ucHeader).Single.Controls.Find("cmdReports", False).Cast(Of Button).Single.PerformClick()
    End Sub

    ''' <summary>
    ''' Field reads KUMain's private m_ReportWindows, which holds the open report windows keyed by
    ''' Guid.
    ''' </summary>
    Private Shared Function Windows(ByVal Ku As GarlaRen.KUMain) As Dictionary(Of Guid, FReports)
        Return CType(Field(Ku, "m_ReportWindows"), Dictionary(Of Guid, FReports))
    End Function

    ''' <summary>Ticks the items 7 and 12, opens the report window and runs the report; the offer to open a file is declined.</summary>
    Private Shared Function Run(ByVal Ku As GarlaRen.KUMain, ByVal Report As String) As FReports
        ' Each row index is looked up by inventarnr, so the ticks land on 7 and 12 whatever order
        ' the grid is in.
        For Each nr In {"7", "12"}
            ClickCell(Ku.dgInv, Ku.colSelected.Index, Column(Of String)(Ku.dgInv, "inventarnr").IndexOf(nr))
        Next
        ClickReports(Ku)
        Dim r As FReports = Windows(Ku).Values.Single
        r.Reports.SelectedItem = Report
        Dim seen = Answering(Sub() r.RunReport.PerformClick(),
                             Function(f)
                                 f.DialogResult = DialogResult.No
                                 Return True
                             End Function)
        ' Only the .docx and .xlsx entries end in x. Those write a file and ask whether to open
        ' it, which the callback answers No.
        If Report.EndsWith("x") Then Assert.Contains(seen, Function(t) t.Contains("Möchten Sie den Bericht öffnen?"))
        Return r
    End Function

    Private Shared Function Written(ByVal Pattern As String) As String
        ' This picks the newest file in My Documents that matches the pattern, by last write time.
        ' Last throws when nothing matches, which fails the test.
        Dim files = IO.Directory.GetFiles(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), Pattern)
        Dim newest = files.OrderBy(Function(f) IO.File.GetLastWriteTime(f)).Last
        Return newest
    End Function

    <Fact>
    Public Sub Reports_button_asks_for_ticked_items_first_then_opens_the_report_window()
        OnUi(Sub()
                 Dim ku = Open()
                 ' With nothing ticked, the button only warns and opens no window.
                 Dim seen = Answering(Sub() ClickReports(ku))
                 Assert.Contains(seen, Function(t) t.Contains("Bitte wählen sie zuerst die Kunstgegenstände aus"))
                 Assert.Empty(Windows(ku))
                 ClickCell(ku.dgInv, ku.colSelected.Index, 0)
                 ClickReports(ku)
                 Dim r = Windows(ku).Values.Single
                 Assert.True(r.Visible)
                 ' With one row ticked, @ids is exactly that row's id.
                 Assert.Equal(CType(ku.dgInv.Rows(0).DataBoundItem, DataRowView)("id").ToString, r.SQLParameters("@ids"))
                 ' Four entries are offered in this order, mixing file templates with .sql
                 ' queries.
                 Assert.Equal({"Inventarbericht.docx", "Inventarliste mit Photos.sql", "Inventarschild.sql", "Inventartabelle.xlsx"}, r.Reports.Items.Cast(Of String))
             End Sub)
    End Sub

    <Fact>
    Public Sub Word_report_writes_the_ticked_items_into_the_documents_folder()
        OnUi(Sub()
                 Dim ku = Open()
                 Run(ku, "Inventarbericht.docx")
                 Dim path = Written("Inventarbericht_*.docx")
                 Using doc = WordprocessingDocument.Open(path, False)
                     Dim text = doc.MainDocumentPart.Document.Body.InnerText
                     Assert.Contains("Abendstimmung", text)
                     Assert.Contains("Der Wanderer", text)
                     ' Only items 7 and 12 are ticked, so the title of the third prepared item
                     ' must not appear.
                     Assert.DoesNotContain("Stillleben", text)
                 End Using
                 ' The file is deleted, so a later Written cannot return it.
                 IO.File.Delete(path)
             End Sub)
    End Sub

    <Fact>
    Public Sub Excel_report_writes_the_ticked_items_with_display_names_as_captions()
        OnUi(Sub()
                 Dim ku = Open()
                 Run(ku, "Inventartabelle.xlsx")
                 Dim path = Written("Inventartabelle_*.xlsx")
                 Using doc = SpreadsheetDocument.Open(path, False)
                     Dim rows = doc.WorkbookPart.WorksheetParts.Single.Worksheet.Descendants(Of DocumentFormat.OpenXml.Spreadsheet.Row).Select(Function(r) r.InnerText).ToList
                     ' One caption row plus one row for each of the two ticked items gives three
                     ' rows.
                     Assert.Equal(3, rows.Count)
                     Assert.Contains("Inventarnummer", rows(0))
                     Assert.Contains("Titel", rows(0))
                     ' The item rows are joined, so the check does not depend on their order.
                     Assert.Contains("Abendstimmung", rows(1) & rows(2))
                     Assert.Contains("Der Wanderer", rows(1) & rows(2))
                 End Using
                 IO.File.Delete(path)
             End Sub)
    End Sub

    <Fact>
    Public Sub Inventory_list_with_photos_points_each_item_at_its_stored_image()
        OnUi(Sub()
                 Dim ku = Open()
                 Dim file = StoreImage("7", 30)
                 Dim r = Run(ku, "Inventarliste mit Photos.sql")
                 Dim rows = CType(r.Grid.DataSource, DataTable).Rows.Cast(Of DataRow).ToDictionary(Function(x) x("inventarnr").ToString)
                 Assert.Equal(2, rows.Count)
                 Dim photo As String = rows("7")("pfadfoto").ToString
                 Assert.StartsWith("File:///", photo)
                 Assert.Equal(IO.File.ReadAllBytes(file), IO.File.ReadAllBytes(photo.Substring(8)))
                 ' No image is stored for item 12, so its path comes back as DBNull.
                 Assert.True(IsDBNull(rows("12")("pfadfoto")))
             End Sub)
    End Sub

    <Fact>
    Public Sub Inventory_label_gets_a_QR_code_of_number_artist_and_title()
        OnUi(Sub()
                 Dim ku = Open()
                 Dim r = Run(ku, "Inventarschild.sql")
                 Dim row = CType(r.Grid.DataSource, DataTable).Rows.Cast(Of DataRow).Single(Function(x) x("inventarnr").ToString = "7")
                 Dim stored = CType(row("QRcode"), Byte())
                 ' The expected code is built from number, artist and title joined by line breaks.
                 ' It is drawn with the same size and border, converted to one bit per pixel and
                 ' saved as BMP, so the comparison works byte for byte.
                 Using q = CType(ISH.QRCode.QRCode.GetQRCode("7" & vbNewLine & "Anna Maler" & vbNewLine & "Abendstimmung", 220, ISH.QRCode.QRCode.BorderSize.EigthSize), Bitmap),
                       expected = q.Clone(New Rectangle(0, 0, q.Width, q.Height), Imaging.PixelFormat.Format1bppIndexed), m As New IO.MemoryStream
                     expected.Save(m, Imaging.ImageFormat.Bmp)
                     ' Take compares only the prefix, so the stored value may be longer than the
                     ' expected bitmap.
                     Assert.Equal(m.ToArray, stored.Take(CInt(m.Length)))
                 End Using
             End Sub)
    End Sub

    <Fact>
    Public Sub Report_windows_arrange_minimize_restore_follow_the_selection_and_close()
        OnUi(Sub()
                 Dim ku = Open()
                 ClickCell(ku.dgInv, ku.colSelected.Index, 0)
                 ClickReports(ku)
                 ' Each click opens its own window, so two clicks give two entries.
                 ClickReports(ku)
                 Dim all = Windows(ku).Values.ToList
                 Assert.Equal(2, all.Count)
                 all(0).Arrange.PerformClick()
                 ' Arrange puts the windows side by side at half the working width. For example, a
                 ' working area 1920 pixels wide gives a width of 960 and locations (0,0) and
                 ' (960,0).
                 Dim width As Integer = Screen.FromHandle(all(0).Handle).WorkingArea.Width \ 2
                 Assert.Equal({New Point(0, 0), New Point(width, 0)}, all.Select(Function(f) f.Location))
                 Assert.All(all, Sub(f) Assert.Equal(width, f.Width))
                 ' Minimizing one window minimizes both, and restoring one restores both. The
                 ' pumps give the state change time to happen.
                 all(1).Minimize.PerformClick()
                 Pump(500)
                 Assert.All(all, Sub(f) Assert.Equal(FormWindowState.Minimized, f.WindowState))
                 all(0).Restore.PerformClick()
                 Pump(500)
                 Assert.All(all, Sub(f) Assert.Equal(FormWindowState.Normal, f.WindowState))

                 ' Closing a window removes it from m_ReportWindows.
                 all(0).Close()
                 Assert.Equal({all(1)}, Windows(ku).Values)
                 ' Selecting the first graph object updates the remaining window's SelectedObjects
                 ' to that object's quoted id.
                 XMLDoc.CurrentXMLDoc.GraphDoc.SelectElements({XMLDoc.CurrentXMLDoc.GraphDoc.GraphObjects(0)}, False)
                 Assert.Equal("'100001-001-EG-0001'", all(1).SelectedObjects)
                 ' Closing the host form disposes the remaining report window and empties the
                 ' dictionary.
                 ku.ContainerForm.Close()
                 Assert.True(all(1).IsDisposed)
                 Assert.Empty(Windows(ku))
             End Sub)
    End Sub
End Class
