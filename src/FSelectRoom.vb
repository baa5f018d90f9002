' Shows a dialog where the user picks one room from those whose RKV_ID begins with a given prefix.
' The constructor loads the matching rows from the data source once. Each change to the filter
' text rebuilds the list from that cached table. Each list item keeps its DataRowView in Tag,
' which the Selected properties read after OK or activation closes the dialog.
Imports ISH.XMLStructure
Imports System.Data.SqlClient
Imports System.Data.OleDb

Public Class FSelectRoom
    Private m_RKVId As String
    Private m_ds As ISHDataSource
    Private m_Rooms As DataTable

    Public ReadOnly Property SelectedRoomId() As String
        Get
            If lstRooms.SelectedItems.Count > 0 Then
                Return CType(CType(lstRooms.SelectedItems(0).Tag, DataRowView)("RKV_ID"), String)
            Else
                Return String.Empty
            End If
        End Get
    End Property
    ''' <summary>
    ''' Returns the first non-empty of the door number, room book number and RKV_ID of the selected
    ''' row, so a room without a door number is still labelled.
    ''' </summary>
    Public ReadOnly Property SelectedRoomBez() As String
        Get
            If lstRooms.SelectedItems.Count > 0 Then
                Dim drv As DataRowView = lstRooms.SelectedItems(0).Tag
                Dim Bez As String
                Bez = drv("tuersnr").ToString
                If Bez = String.Empty Then
                    Bez = drv("raumbuchnummer").ToString
                End If
                If Bez = String.Empty Then
                    Bez = drv("rkv_id").ToString
                End If
                Return Bez

            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public Sub New(ByVal ds As ISHDataSource, ByVal RKVId As String)
        MyBase.New()
        InitializeComponent()

        m_ds = ds
        m_RKVId = RKVId
        If m_RKVId = String.Empty Then
            m_RKVId = ""
        End If
        ' Keeps only rows whose RKV_ID starts with the prefix, sorted by door number: a prefix
        ' "AB" gives Left(RKV_ID,2)='AB'.
        m_Rooms = m_ds.RunQuery("SELECT * FROM QRR_RAUM WHERE Left(RKV_ID," & m_RKVId.Length & ")='" & m_RKVId.Replace("'", "''") & "' ORDER BY TUERSNR")
        FillList("")
    End Sub

    ''' <summary>
    ''' Builds a RowFilter over the cached table rather than querying again, so filtering needs no
    ''' database round trip.
    ''' </summary>
    Private Sub FillList(ByVal FilterStr As String)
        Try
            Dim view As DataView = Nothing

            If FilterStr <> String.Empty Then
                ' Doubling quotes keeps a typed apostrophe from ending the filter literal.
                FilterStr = FilterStr.Replace("'", "''")
                Dim selstr As String = ""
                ' The * on both sides makes each checked column a substring match, and the column
                ' tests are joined with OR.
                If chkRBNR.Checked Then selstr = selstr & "RAUMBUCHNUMMER like '*" & FilterStr & "*' OR "
                If chkRKVID.Checked Then selstr = selstr & "RKV_ID like '*" & FilterStr & "*' OR "
                If chkTSNR.Checked Then selstr = selstr & "TUERSNR like '*" & FilterStr & "*' OR "
                If chkRaumnutzung.Checked Then selstr = selstr & "nutzung like '*" & FilterStr & "*' OR "
                If selstr.Length > 0 Then
                    ' Drops the trailing "OR " (three characters), so "TUERSNR like '*1*' OR "
                    ' becomes "TUERSNR like '*1*' ".
                    selstr = selstr.Substring(0, selstr.Length - 3)
                    view = New DataView(m_Rooms, selstr, "", DataViewRowState.CurrentRows)
                End If
            Else
                view = m_Rooms.DefaultView
            End If

            lstRooms.Items.Clear()
            For Each rv As DataRowView In view
                Dim l As ListViewItem = lstRooms.Items.Add(rv("TUERSNR").ToString)
                l.SubItems.Add(rv("Nutzung").ToString)
                l.SubItems.Add(rv("RAUMBUCHNUMMER").ToString)
                l.SubItems.Add(rv("RKV_ID").ToString)
                ' Storing the row view here is what lets SelectedRoomId and SelectedRoomBez read
                ' the chosen row.
                l.Tag = rv
            Next

        Catch ex As Exception
            'do nothing
        End Try

    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If lstRooms.SelectedItems.Count > 0 Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MsgBox("Sie haben noch keinen Raum ausgewählt!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Raumauswahl...")
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtFilter_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFilter.TextChanged
        FillList(txtFilter.Text)
    End Sub

    ''' <summary>
    ''' Activating an item closes with OK only after the user confirms, leaving the activated item
    ''' as the selection.
    ''' </summary>
    Private Sub lstRooms_ItemActivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstRooms.ItemActivate
        If MsgBox("Wollen Sie diesen Raum wählen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Raumauswahl...") = MsgBoxResult.Yes Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
End Class
