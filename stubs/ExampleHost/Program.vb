' The example host: a stand-in for the host program. It creates the database when asked, adds the
' data source, opens a drawing made from the database, shows it and loads the plug-in beside it.
Imports ISH.XMLStructure
Imports ISH.XMLStructure.XMLDocument
Imports ISH.ISH2DEngine.ISHDocuments
Imports ISH.ISH2DEngine.ISHGraphObjects
Imports ISH.PlugInLib
Imports Npgsql

Public Module Program
    ''' <summary>The name that GarlaRen's My.Settings.DataSource holds by default.</summary>
    Public Const DataSourceName As String = "DRARALIO_SqlServer"

    Public ReadOnly Property ConnectionString As String
        Get
            Return If(Environment.GetEnvironmentVariable("KU_CONNECTION"), "Host=localhost;Username=postgres;Password=postgres;Database=garlaren")
        End Get
    End Property

    <STAThread>
    Public Sub Main(ByVal args As String())
        If args.Contains("--createdb") Then CreateDatabase(ConnectionString)
        Application.EnableVisualStyles()
        Dim drawing As Form = ShowDrawing(OpenProject(ConnectionString))
        Dim plugIn As Form = New PlugInManager().LoadPlugIn(New GarlaRen.KUMain)
        plugIn.Location = New Point(drawing.Right, drawing.Top)
        AddHandler plugIn.FormClosed, Sub() drawing.Close()
        Application.Run(drawing)
    End Sub

    ''' <summary>Drops and creates the database of the connection string from stubs/host.sql, src/schema.sql and stubs/sample.sql.</summary>
    Public Sub CreateDatabase(ByVal Conn As String)
        Dim builder As New NpgsqlConnectionStringBuilder(Conn)
        Dim name As String = builder.Database
        NpgsqlConnection.ClearAllPools()
        builder.Database = "postgres"
        Using c As New NpgsqlConnection(builder.ConnectionString)
            c.Open()
            For Each sql As String In {"DROP DATABASE IF EXISTS """ & name & """ WITH (FORCE)", "CREATE DATABASE """ & name & """"}
                Using cmd As New NpgsqlCommand(sql, c)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
        Dim root As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until IO.File.Exists(IO.Path.Combine(root, "stubs", "host.sql"))
            root = IO.Path.GetDirectoryName(root.TrimEnd(IO.Path.DirectorySeparatorChar))
        Loop
        Using c As New NpgsqlConnection(Conn)
            c.Open()
            For Each file As String In {"stubs/host.sql", "src/schema.sql", "stubs/sample.sql"}
                Using cmd As New NpgsqlCommand(IO.File.ReadAllText(IO.Path.Combine(root, file)), c)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    ''' <summary>Makes the active project with the data source, and the current drawing from the database.</summary>
    Public Function OpenProject(ByVal Conn As String) As ISHDataSource
        Dim ds As New ISHDataSource(DataSourceName, Conn)
        Dim project As New XMLProject
        project.AddDataSource(ds)
        XMLProject.ActiveProject = project
        PlugInManager.ReportsPath = IO.Path.Combine(IO.Path.GetDirectoryName(New Uri(GetType(GarlaRen.KUMain).Assembly.CodeBase).LocalPath), "Reports")

        ' An element for each room (GewerkID 49) and each art item (GewerkID 310), on a grid.
        Dim doc As New ISHGDocument With {.Offset = New PointF(20, 20), .Scale = 22}
        Dim n As Integer = 0
        For Each r As DataRow In ds.RunQuery("select rkv_id, tuersnr from qrr_raum order by rkv_id").Rows
            doc.GraphObjects.Add(New ISHGBase With {.RKVId = r(0).ToString, .GewerkID = 49, .Label = r(0).ToString & vbNewLine & r(1).ToString, .X = (n Mod 4) * 7, .Y = (n \ 4) * 5, .Width = 6, .Height = 4})
            n += 1
        Next
        Dim top As Integer = ((n + 3) \ 4) * 5
        n = 0
        For Each r As DataRow In ds.RunQuery("select inventarnr, bezeichnung from t_ku_inventar order by id").Rows
            doc.GraphObjects.Add(New ISHGBase With {.RKVId = r(0).ToString, .GewerkID = 310, .Label = r(0).ToString & " " & r(1).ToString, .X = (n Mod 4) * 7, .Y = top + (n \ 4) * 4, .Width = 3, .Height = 1.5})
            n += 1
        Next
        XMLDoc.CurrentXMLDoc = New XMLDoc With {.GraphDoc = doc}
        Return ds
    End Function

    ''' <summary>A window that paints the current drawing and selects on click (Ctrl adds).</summary>
    Public Function ShowDrawing(ByVal ds As ISHDataSource) As Form
        Dim doc As ISHGDocument = XMLDoc.CurrentXMLDoc.GraphDoc
        Dim frm As New Form With {.Text = "Zeichnung", .Size = New Size(720, 700), .StartPosition = FormStartPosition.Manual, .Location = New Point(0, 0)}
        Dim view As New DrawingView With {.Dock = DockStyle.Fill, .BackColor = Color.White}
        frm.Controls.Add(view)
        AddHandler view.Paint, Sub(s, e) doc.Draw(e.Graphics)
        AddHandler view.Resize, Sub() doc.ViewSize = view.ClientSize
        AddHandler view.MouseClick, Sub(s, e)
                                        Dim el As ISHGBase = doc.HitTest(e.Location)
                                        doc.SelectElements(If(el Is Nothing, New ISHGBase() {}, {el}), Control.ModifierKeys.HasFlag(Keys.Control))
                                    End Sub
        AddHandler doc.Changed, Sub() view.Invalidate()
        frm.Show()
        doc.ViewSize = view.ClientSize
        Return frm
    End Function

    Private Class DrawingView
        Inherits Panel
        Public Sub New()
            DoubleBuffered = True
        End Sub
    End Class
End Module
