Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports ISH.BLL
Imports ISH.PlugInLib

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the tests on one UI thread, loads KUMain as the example host does on a database of its own,
''' and answers the dialogs that a test opens.
''' </summary>
Public Module Harness
    Public ReadOnly Conn As String = New Npgsql.NpgsqlConnectionStringBuilder(ExampleHost.Program.ConnectionString) With {.Database = "garlaren_test"}.ConnectionString

    Private m_Ui As Control
    Private m_Container As Form

    ''' <summary>Runs the action on the UI thread and rethrows what it throws.</summary>
    Public Sub OnUi(ByVal action As Action)
        If m_Ui Is Nothing Then
            Dim ready As New Threading.ManualResetEvent(False)
            Dim t As New Threading.Thread(Sub()
                                              m_Ui = New Control
                                              m_Ui.CreateControl()
                                              Dim tm As New Timer With {.Interval = 100}
                                              AddHandler tm.Tick, AddressOf AnswerDialogs
                                              tm.Start()
                                              ready.Set()
                                              Application.Run()
                                          End Sub) With {.IsBackground = True}
            t.SetApartmentState(Threading.ApartmentState.STA)
            t.Start()
            ready.WaitOne()
        End If
        Dim err As ExceptionDispatchInfo = Nothing
        m_Ui.Invoke(Sub()
                        Try
                            action()
                        Catch ex As Exception
                            err = ExceptionDispatchInfo.Capture(ex)
                        End Try
                    End Sub)
        If err IsNot Nothing Then err.Throw()
    End Sub

    ''' <summary>A fresh database, the given rights, and KUMain loaded by the stand-in PlugInManager.</summary>
    Public Function Open(Optional ByVal Policy As LROOESecurityPolicy = Nothing, Optional ByVal SetUp As String = Nothing, Optional ByVal Manager As PlugInManager = Nothing) As GarlaRen.KUMain
        If m_Container IsNot Nothing Then m_Container.Close()
        ExampleHost.Program.CreateDatabase(Conn)
        If SetUp IsNot Nothing Then Sql(SetUp)
        LROOESecurityProvider.SetSecPolicy("Kunstgutermanagement", If(Policy, New LROOESecurityPolicy))
        ExampleHost.Program.OpenProject(Conn)
        Dim ku As New GarlaRen.KUMain
        m_Container = If(Manager, New PlugInManager).LoadPlugIn(ku)
        Return ku
    End Function

    Public Function Sql(ByVal Statement As String) As Object
        Using c As New Npgsql.NpgsqlConnection(Conn), cmd As New Npgsql.NpgsqlCommand(Statement, c)
            c.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Public Function Field(ByVal Owner As Object, ByVal Name As String) As Object
        Dim t As Type = Owner.GetType
        Do
            Dim f As FieldInfo = t.GetField(Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
            If f IsNot Nothing Then Return f.GetValue(Owner)
            t = t.BaseType
        Loop
    End Function

    ''' <summary>Calls a protected method of a control, such as an On... method or WndProc, as a user's mouse would.</summary>
    Public Sub Raise(ByVal Ctrl As Control, ByVal Method As String, ByVal e As Object)
        Ctrl.GetType.GetMethod(Method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Ctrl, {e})
    End Sub

    ''' <summary>Clicks the middle of the grid's cell through its window messages, as a user does.</summary>
    Public Sub ClickCell(ByVal Grid As DataGridView, ByVal Column As Integer, ByVal Row As Integer)
        Dim r As Rectangle = Grid.GetCellDisplayRectangle(Column, Row, False)
        MouseClick(Grid, r.X + r.Width \ 2, r.Y + r.Height \ 2)
    End Sub

    ''' <summary>Clicks the control at X, Y with the left mouse button through its window messages, as a user does.</summary>
    Public Sub MouseClick(ByVal Ctrl As Control, Optional ByVal X As Integer = 5, Optional ByVal Y As Integer = 5)
        For Each msg As Integer In {&H201, &H202}
            Raise(Ctrl, "WndProc", Message.Create(Ctrl.Handle, msg, New IntPtr(1), New IntPtr(Y << 16 Or X)))
        Next
    End Sub

    Public Sub ClickHeader(ByVal Grid As DataGridView, ByVal Column As Integer)
        Raise(Grid, "OnColumnHeaderMouseClick", New DataGridViewCellMouseEventArgs(Column, -1, 1, 1, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)))
    End Sub

    Public Sub Pump(ByVal Milliseconds As Integer)
        Dim until As Date = Date.Now.AddMilliseconds(Milliseconds)
        Do While Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Public Function Column(Of T)(ByVal Grid As DataGridView, ByVal Name As String) As List(Of T)
        Return Grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CType(CType(r.DataBoundItem, DataRowView)(Name), T)).ToList
    End Function

    ''' <summary>Selects the grid row of the inventory number as a click would, and returns its data row.</summary>
    Public Function SelectItem(ByVal Ku As GarlaRen.KUMain, ByVal Inventarnr As String) As DataRow
        Dim row As DataGridViewRow = Ku.dgInv.Rows.Cast(Of DataGridViewRow).First(Function(r) CType(r.DataBoundItem, DataRowView)("inventarnr").ToString = Inventarnr)
        Ku.dgInv.CurrentCell = row.Cells(Ku.colInventarnr.Index)
        Return CType(row.DataBoundItem, DataRowView).Row
    End Function

    ''' <summary>Opens the details pane through its link, as a user does, and returns it.</summary>
    Public Function Details(ByVal Ku As GarlaRen.KUMain) As GarlaRen.ucDetails
        If Ku.panKUInv.Panel2Collapsed Then Raise(Ku.lnkDetails, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(Ku.lnkDetails.Links(0)))
        Return CType(Field(Ku, "m_Details"), GarlaRen.ucDetails)
    End Function

    ''' <summary>A PNG file Width x 20, filled when Fill is given; the widths tell the images apart.</summary>
    Public Function ImageFile(ByVal Width As Integer, Optional ByVal Fill As Color? = Nothing) As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath, "ku_test_" & Width & ".png")
        Using b As New Bitmap(Width, 20), g As Graphics = Graphics.FromImage(b)
            If Fill.HasValue Then g.Clear(Fill.Value)
            b.Save(path, Imaging.ImageFormat.Png)
        End Using
        Return path
    End Function

    ''' <summary>Stores an image file as a host document linked to the item as its photo; returns the file.</summary>
    Public Function StoreImage(ByVal Inventarnr As String, ByVal Width As Integer, Optional ByVal Fill As Color? = Nothing) As String
        Dim file As String = ImageFile(Width, Fill)
        ISH.BLL.FMDocuments.AddDocument(ISH.XMLStructure.XMLProject.ActiveProject.GetDataSource(ExampleHost.Program.DataSourceName), file, 2075, 1, Inventarnr)
        Return file
    End Function

    ''' <summary>Answers a host list dialog: picks the entry with the text and clicks OK.</summary>
    Public Function Pick(ByVal Dialog As Form, ByVal Text As String) As Boolean
        Dim dlg = CType(Dialog, ISH.BLL.ListDialog)
        dlg.List.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = Text).Selected = True
        dlg.OK.PerformClick()
        Return True
    End Function

    Private m_Answer As Func(Of Form, Boolean)
    Private m_Seen As New List(Of String)
    Private ReadOnly m_Done As New HashSet(Of Form)

    ''' <summary>
    ''' Answers each modal dialog on the UI thread: the current Answer may handle it and return
    ''' True; otherwise it is answered Yes. Records the texts of the dialogs seen.
    ''' </summary>
    Private Sub AnswerDialogs(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If f.Modal AndAlso f.Visible AndAlso Not m_Done.Contains(f) Then
                m_Done.Add(f)
                m_Seen.Add(f.Text & ": " & String.Join(" ", f.GetType.GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).Where(Function(x) x.FieldType Is GetType(String) AndAlso x.DeclaringType Is f.GetType).Select(Function(x) x.GetValue(f))))
                ' Answered from the message loop, not from the tick, so that the timer answers
                ' the dialogs that the answer opens in turn.
                Dim answer As Func(Of Form, Boolean) = m_Answer
                m_Ui.BeginInvoke(Sub()
                                     If answer Is Nothing OrElse Not answer(f) Then f.DialogResult = DialogResult.Yes
                                 End Sub)
            End If
        Next
    End Sub

    ''' <summary>Runs the action with Answer answering its dialogs; returns the texts of the dialogs seen.</summary>
    Public Function Answering(ByVal Action As Action, Optional ByVal Answer As Func(Of Form, Boolean) = Nothing) As List(Of String)
        m_Seen = New List(Of String)
        m_Answer = Answer
        Try
            Action()
        Finally
            m_Answer = Nothing
        End Try
        Return m_Seen
    End Function
End Module
