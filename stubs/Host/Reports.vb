' Stand-in for the host's report window (ISH.BLL.LROOE.FReports), its Word and Excel writers
' (ISH.BLL.Report, handing on to DocumentFormat.OpenXml) and its QR codes (ISH.QRCode, handing on
' to QRCoder). The report window shows a report's data in a plain grid instead of rendering it.
Imports System.Data.Common
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports W = DocumentFormat.OpenXml.Wordprocessing
Imports S = DocumentFormat.OpenXml.Spreadsheet

Namespace ISH.BLL.LROOE

    Public Enum ReportWindowStyle
        ISHTabWindow
    End Enum

    Public Enum EnumReportAusgabe
        Word
    End Enum

    Public Class UpdateReportDataSetEventArgs
        Inherits EventArgs
        Public Enum ReportTypes
            DataReport
            WordReport
            ExcelReport
        End Enum
        Public Property ReportType As ReportTypes
        Public Property ReportName As String
        Public Property ReportPath As String
        Public Property Data As DataTable
        Public Property UpdatedData As DataTable
    End Class

    ''' <summary>Lists the report definitions in Path\Module: *.docx, *.xlsx and *.sql; runs the selected one.</summary>
    Public Class FReports
        Inherits Form

        Public Enum FilterScope
            FILTER_NONE
            FILTER_DATASELECTION
        End Enum

        Public Event ArrangeReportWindows As EventHandler
        Public Event MinimizeReportWindows As EventHandler
        Public Event RestoreReportWindows As EventHandler
        Public Event UpdateReportDataSetEvent(ByVal sender As Object, ByVal e As UpdateReportDataSetEventArgs)

        Private ReadOnly m_Folder As String
        Private ReadOnly m_Connection As DbConnection
        Public ReadOnly Reports As New ListBox With {.Name = "Reports", .Dock = DockStyle.Left, .Width = 220}
        Public ReadOnly Grid As New DataGridView With {.Name = "Grid", .Dock = DockStyle.Fill, .ReadOnly = True}
        Public ReadOnly RunReport As New Button With {.Name = "RunReport", .Text = "Ausführen", .Width = 90}
        Public ReadOnly Arrange As New Button With {.Name = "Arrange", .Text = "Anordnen", .Width = 90}
        Public ReadOnly Minimize As New Button With {.Name = "Minimize", .Text = "Minimieren", .Width = 90}
        Public ReadOnly Restore As New Button With {.Name = "Restore", .Text = "Wiederherstellen", .Width = 110}

        Public ReadOnly Property ID As Guid = Guid.NewGuid
        Public Property Filter As FilterScope
        Public ReadOnly Property SQLParameters As New Dictionary(Of String, String)
        Public Property SelectedObjects As String
        Public Property ObjectList As String()

        Public Sub New(ByVal Path As String, ByVal ModuleName As String, ByVal FloorIds As String(), ByVal Connection As DbConnection, ByVal Objects As String, ByVal UserName As String, ByVal Style As ReportWindowStyle, ByVal Ausgabe As EnumReportAusgabe)
            Text = "Berichte – " & ModuleName
            Size = New Size(800, 500)
            m_Folder = IO.Path.Combine(Path, ModuleName)
            m_Connection = Connection
            Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 32}
            bar.Controls.AddRange({RunReport, Arrange, Minimize, Restore})
            Controls.Add(Grid)
            Controls.Add(Reports)
            Controls.Add(bar)
            If IO.Directory.Exists(m_Folder) Then
                For Each f As String In IO.Directory.GetFiles(m_Folder).Where(Function(x) {".docx", ".xlsx", ".sql"}.Contains(IO.Path.GetExtension(x).ToLower)).OrderBy(Function(x) x)
                    Reports.Items.Add(IO.Path.GetFileName(f))
                Next
            End If
            AddHandler RunReport.Click, Sub() If Reports.SelectedItem IsNot Nothing Then Run(Reports.SelectedItem.ToString)
            AddHandler Arrange.Click, Sub() RaiseEvent ArrangeReportWindows(Me, EventArgs.Empty)
            AddHandler Minimize.Click, Sub() RaiseEvent MinimizeReportWindows(Me, EventArgs.Empty)
            AddHandler Restore.Click, Sub() RaiseEvent RestoreReportWindows(Me, EventArgs.Empty)
        End Sub

        Private Sub Run(ByVal FileName As String)
            Dim path As String = IO.Path.Combine(m_Folder, FileName)
            Dim e As New UpdateReportDataSetEventArgs With {.ReportName = IO.Path.GetFileNameWithoutExtension(FileName), .ReportPath = path}
            Select Case IO.Path.GetExtension(FileName).ToLower
                Case ".docx"
                    e.ReportType = UpdateReportDataSetEventArgs.ReportTypes.WordReport
                Case ".xlsx"
                    e.ReportType = UpdateReportDataSetEventArgs.ReportTypes.ExcelReport
                Case Else
                    e.ReportType = UpdateReportDataSetEventArgs.ReportTypes.DataReport
                    Using cmd As DbCommand = m_Connection.CreateCommand
                        cmd.CommandText = IO.File.ReadAllText(path)
                        For Each p As KeyValuePair(Of String, String) In SQLParameters
                            Dim prm As DbParameter = cmd.CreateParameter
                            prm.ParameterName = p.Key.TrimStart("@"c)
                            prm.Value = p.Value
                            cmd.Parameters.Add(prm)
                        Next
                        e.Data = New DataTable
                        Using r As DbDataReader = cmd.ExecuteReader
                            ISH.XMLStructure.PlainLoader.Load(e.Data, r)
                        End Using
                    End Using
            End Select
            RaiseEvent UpdateReportDataSetEvent(Me, e)
            Grid.DataSource = If(e.UpdatedData, e.Data)
        End Sub
    End Class

End Namespace

Namespace ISH.BLL.Report
    Public Class Word
        ''' <summary>Writes the template to OutPath with the table's rows appended as a Word table.</summary>
        Public Shared Sub NewWordFromTemplate(ByVal ds As ISH.XMLStructure.ISHDataSource, ByVal Template As String, ByVal OutPath As String, ByVal Table As DataTable)
            IO.File.Copy(Template, OutPath, True)
            Using doc As WordprocessingDocument = WordprocessingDocument.Open(OutPath, True)
                Dim columns = Table.Columns.Cast(Of DataColumn).Where(Function(c) c.DataType IsNot GetType(Byte())).ToList
                Dim t As New W.Table(New W.TableProperties(New W.TableBorders(New W.InsideHorizontalBorder With {.Val = W.BorderValues.Single}, New W.BottomBorder With {.Val = W.BorderValues.Single})))
                Dim cell = Function(text As String) New W.TableCell(New W.Paragraph(New W.Run(New W.Text(text))))
                t.Append(New W.TableRow(columns.Select(Function(c) cell(c.Caption))))
                For Each r As DataRow In Table.Rows
                    t.Append(New W.TableRow(columns.Select(Function(c) cell(r(c).ToString))))
                Next
                doc.MainDocumentPart.Document.Body.Append(t)
                doc.MainDocumentPart.Document.Save()
            End Using
        End Sub

        ''' <summary>The captions of the named data set's columns from the host's display-name table.</summary>
        Public Shared Function GetColumnDisplayNames(ByVal ds As ISH.XMLStructure.ISHDataSource, ByVal N As Integer, ByVal Name As String) As Dictionary(Of String, String)
            Dim result As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each r As DataRow In ds.RunQuery("select columnname, displayname from s_column_displayname where datasetname = @name", {ds.GetNewParameter("name", Name)}).Rows
                result(r(0).ToString) = r(1).ToString
            Next
            Return result
        End Function
    End Class

    Public Class ExcelReportConfig
        Public Sub New(ByVal Name As String, ByVal Path As String)
            OutPutPath = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), Name & "_" & Date.Now.ToString("yyyyMMddHHmmss") & ".xlsx")
        End Sub
        Public Property OutPutPath As String
    End Class

    Public Class Excel
        ''' <summary>Writes a sheet for each table, the columns' captions as its header row.</summary>
        Public Shared Sub WriteExcel(ByVal ds As ISH.XMLStructure.ISHDataSource, ByVal Data As DataSet, ByVal Config As ExcelReportConfig, ByVal B As Boolean)
            Using doc As SpreadsheetDocument = SpreadsheetDocument.Create(Config.OutPutPath, SpreadsheetDocumentType.Workbook)
                Dim wb As WorkbookPart = doc.AddWorkbookPart()
                wb.Workbook = New S.Workbook(New S.Sheets())
                Dim cell = Function(text As String) New S.Cell(New S.InlineString(New S.Text(text))) With {.DataType = S.CellValues.InlineString}
                Dim n As UInteger = 1
                For Each t As DataTable In Data.Tables
                    Dim part As WorksheetPart = wb.AddNewPart(Of WorksheetPart)()
                    Dim rows As New S.SheetData(New S.Row(t.Columns.Cast(Of DataColumn).Select(Function(c) cell(c.Caption))))
                    For Each r As DataRow In t.Rows
                        rows.Append(New S.Row(t.Columns.Cast(Of DataColumn).Select(Function(c) cell(r(c).ToString))))
                    Next
                    part.Worksheet = New S.Worksheet(rows)
                    wb.Workbook.Sheets.Append(New S.Sheet With {.Id = wb.GetIdOfPart(part), .SheetId = n, .Name = t.TableName})
                    n += 1UI
                Next
                wb.Workbook.Save()
            End Using
        End Sub
    End Class
End Namespace

Namespace ISH.QRCode
    Public Class QRCode
        Public Enum BorderSize
            EigthSize
        End Enum

        ''' <summary>A Size x Size QR code of the text, with its quiet zone.</summary>
        Public Shared Function GetQRCode(ByVal Text As String, ByVal Size As Integer, ByVal Border As BorderSize) As Image
            Using gen As New QRCoder.QRCodeGenerator, data As QRCoder.QRCodeData = gen.CreateQrCode(Text, QRCoder.QRCodeGenerator.ECCLevel.Q), code As New QRCoder.QRCode(data)
                Using bmp As Bitmap = code.GetGraphic(System.Math.Max(1, Size \ data.ModuleMatrix.Count))
                    Return New Bitmap(bmp, Size, Size)
                End Using
            End Using
        End Function
    End Class
End Namespace
