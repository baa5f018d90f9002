' Stand-in for the host's report window (ISH.BLL.LROOE.FReports), its Word and Excel writers
' (ISH.BLL.Report) and its QR codes (ISH.QRCode).
Imports System.Data.Common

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

        Public ReadOnly Property ID As Guid = Guid.NewGuid
        Public Property Filter As FilterScope
        Public ReadOnly Property SQLParameters As New Dictionary(Of String, String)
        Public Property SelectedObjects As String
        Public Property ObjectList As String()

        Public Sub New(ByVal Path As String, ByVal ModuleName As String, ByVal FloorIds As String(), ByVal Connection As DbConnection, ByVal Objects As String, ByVal UserName As String, ByVal Style As ReportWindowStyle, ByVal Ausgabe As EnumReportAusgabe)
        End Sub
    End Class

End Namespace

Namespace ISH.BLL.Report
    Public Class Word
        Public Shared Sub NewWordFromTemplate(ByVal ds As ISH.XMLStructure.ISHDataSource, ByVal Template As String, ByVal OutPath As String, ByVal Table As DataTable)
        End Sub

        Public Shared Function GetColumnDisplayNames(ByVal ds As ISH.XMLStructure.ISHDataSource, ByVal N As Integer, ByVal Name As String) As Dictionary(Of String, String)
            Return Nothing
        End Function
    End Class

    Public Class ExcelReportConfig
        Public Sub New(ByVal Name As String, ByVal Path As String)
        End Sub
        Public Property OutPutPath As String
    End Class

    Public Class Excel
        Public Shared Sub WriteExcel(ByVal ds As ISH.XMLStructure.ISHDataSource, ByVal Data As DataSet, ByVal Config As ExcelReportConfig, ByVal B As Boolean)
        End Sub
    End Class
End Namespace

Namespace ISH.QRCode
    Public Class QRCode
        Public Enum BorderSize
            EigthSize
        End Enum

        Public Shared Function GetQRCode(ByVal Text As String, ByVal Size As Integer, ByVal Border As BorderSize) As Image
            Return Nothing
        End Function
    End Class
End Namespace
