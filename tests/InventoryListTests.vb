Imports ISH.BLL
Imports ISH.PlugInLib

''' <summary>The plug-in opens in the host stand-in and lists the art inventory.</summary>
Public Class InventoryListTests

    <Fact>
    Public Sub Opening_lists_every_item_with_object_room_and_image_flag()
        OnUi(Sub()
                 ' The extra t_doc_ext row carries '12'. Item 12 is then the only item whose
                 ' IMGAVIABLE is "Ja", so the flag follows that table.
                 Dim ku = Open(SetUp:="insert into t_doc_ext values (1, 2075, 1, '12')")
                 ' The rows are keyed by inventarnr through their bound DataRowView, so the checks
                 ' do not depend on the grid's sort order. ToDictionary throws on a duplicate
                 ' inventory number.
                 Dim rows = ku.dgInv.Rows.Cast(Of DataGridViewRow).ToDictionary(Function(r) CType(r.DataBoundItem, DataRowView)("inventarnr").ToString, Function(r) CType(r.DataBoundItem, DataRowView))
                 ' The keys are sorted as strings, which is why "103" comes before "12" here.
                 Assert.Equal({"103", "12", "25", "7"}, rows.Keys.OrderBy(Function(k) k).ToArray)
                 Assert.Equal("Schloss Garla, Hauptgebäude", rows("7")("Objekt_Bez"))
                 ' Door number, else room-book number, else rkv_id.
                 Assert.Equal("E.01", rows("7")("raum_bez"))
                 Assert.Equal("RB-102", rows("12")("raum_bez"))
                 ' Item 103 falls back to its rkv_id. Its prefix 100001-002 is the project that
                 ' the rights test later denies read access to.
                 Assert.Equal("100001-002-EG-0001", rows("103")("raum_bez"))
                 Assert.Equal("Ja", rows("12")("IMGAVIABLE"))
                 Assert.Equal("Nein", rows("7")("IMGAVIABLE"))
                 ' lblFilter reports how many rows are shown, which is four for the prepared data.
                 Assert.Equal("Anzahl: 4", ku.lblFilter.Text)
                 ' Single fails if panTop holds no ucHeader or more than one.
                 Dim header As ucHeader = ku.panTop.Controls.OfType(Of ucHeader).Single
                 Assert.True(header.ShowReports)
                 Assert.True(header.ShowHelp)
             End Sub)
    End Sub

    ''' <summary>
    ''' The combo lists "Bitte wählen" first and then each distinct cost centre. Index 1 filters the
    ''' grid to 4711, and index 0 removes the filter again.
    ''' </summary>
    <Fact>
    Public Sub Cost_centre_filter_lists_only_its_items()
        OnUi(Sub()
                 Dim ku = Open()
                 Dim entries = ku.cmbKostenstellen.Items.Cast(Of DataRowView).Select(Function(r) r("distinctwert").ToString).ToArray
                 Assert.Equal({"Bitte wählen", "4711", "4712"}, entries)
                 ku.cmbKostenstellen.SelectedIndex = 1
                 ' Exactly two prepared items carry cost centre 4711.
                 Assert.Equal({"4711", "4711"}, Column(Of String)(ku.dgInv, "kostenstelle"))
                 ku.cmbKostenstellen.SelectedIndex = 0
                 Assert.Equal(4, ku.dgInv.Rows.Count)
             End Sub)
    End Sub

    <Fact>
    Public Sub Text_filter_narrows_the_grid_and_counts()
        OnUi(Sub()
                 Dim ku = Open()
                 ku.DataGridFilterBox1.Text = "Anna"
                 ' The filter box does not apply its text at once. Pumping messages for a while
                 ' lets it act before the grid and the count are read.
                 Pump(600)
                 Assert.Equal({"Anna Maler", "Anna Maler"}, Column(Of String)(ku.dgInv, "kuenstler"))
                 Assert.Equal("Anzahl: 2", ku.lblFilter.Text)
                 ' Clearing the text brings back all four rows and the count of 4.
                 ku.DataGridFilterBox1.Text = ""
                 Pump(600)
                 Assert.Equal(4, ku.dgInv.Rows.Count)
                 Assert.Equal("Anzahl: 4", ku.lblFilter.Text)
             End Sub)
    End Sub

    ''' <summary>
    ''' The first header click sorts descending and the second ascending. Numbers are compared as
    ''' numbers, so 103 leads and 7 is last, unlike the string order used in the opening test.
    ''' </summary>
    <Fact>
    Public Sub Inventory_number_header_sorts_numerically_descending_then_ascending()
        OnUi(Sub()
                 Dim ku = Open()
                 ClickHeader(ku.dgInv, ku.colInventarnr.Index)
                 Assert.Equal({"103", "25", "12", "7"}, Column(Of String)(ku.dgInv, "inventarnr"))
                 ClickHeader(ku.dgInv, ku.colInventarnr.Index)
                 Assert.Equal({"7", "12", "25", "103"}, Column(Of String)(ku.dgInv, "inventarnr"))
             End Sub)
    End Sub

    <Fact>
    Public Sub Refresh_reloads_from_the_database()
        OnUi(Sub()
                 Dim ku = Open()
                 ' This row is written straight to the table. It shows only after cmdRefresh,
                 ' which raises the count from 4 to 5.
                 Sql("insert into t_ku_inventar (inventarnr, bezeichnung) values ('99', 'Neu')")
                 ' The menu size is taken before the refresh, so the comparison below catches
                 ' entries added a second time.
                 Dim entries As Integer = ku.cmnuFilter.Items.Count
                 ku.cmdRefresh.PerformClick()
                 ' The filter menu keeps one entry a column.
                 Assert.Equal(entries, ku.cmnuFilter.Items.Count)
                 Assert.Contains("99", Column(Of String)(ku.dgInv, "inventarnr"))
                 Assert.Equal("Anzahl: 5", ku.lblFilter.Text)
             End Sub)
    End Sub

    ''' <summary>
    ''' Ticking a SELECTED cell toggles it and keeps SelectedKunst in step. The context menu then
    ''' selects all, deselects all and inverts, and a refresh empties the selection.
    ''' </summary>
    <Fact>
    Public Sub Ticking_toggles_the_row_and_SelectedKunst_and_the_menu_changes_every_tick()
        OnUi(Sub()
                 Dim ku = Open()
                 ' SelectedKunst holds the row's id, not its inventarnr.
                 Dim id As String = CType(ku.dgInv.Rows(1).DataBoundItem, DataRowView)("id").ToString
                 ClickCell(ku.dgInv, ku.colSelected.Index, 1)
                 Assert.True(CBool(ku.dgInv.Rows(1).Cells(ku.colSelected.Index).Value))
                 Assert.Equal({id}, GarlaRen.KUMain.SelectedKunst)
                 ClickCell(ku.dgInv, ku.colSelected.Index, 1)
                 Assert.False(CBool(ku.dgInv.Rows(1).Cells(ku.colSelected.Index).Value))
                 Assert.Empty(GarlaRen.KUMain.SelectedKunst)

                 ku.mnuSelectAll.PerformClick()
                 Assert.Equal({True, True, True, True}, Column(Of Boolean)(ku.dgInv, "SELECTED"))
                 ku.mnuDeselectAll.PerformClick()
                 Assert.Equal({False, False, False, False}, Column(Of Boolean)(ku.dgInv, "SELECTED"))
                 ' Row 0 is ticked before inverting, so the invert gives False for it and True for
                 ' the other three.
                 ClickCell(ku.dgInv, ku.colSelected.Index, 0)
                 ku.mnuInvert.PerformClick()
                 Assert.Equal({False, True, True, True}, Column(Of Boolean)(ku.dgInv, "SELECTED"))
                 ' A refresh reloads the rows, and SelectedKunst has to be empty afterwards.
                 ku.cmdRefresh.PerformClick()
                 Assert.Empty(GarlaRen.KUMain.SelectedKunst)
             End Sub)
    End Sub

    ''' <summary>
    ''' With row 1 current, mnuFirstLine cuts away the rows above it and mnuLastLine cuts those
    ''' below it. mnuUncutLines restores the full list in its original order.
    ''' </summary>
    <Fact>
    Public Sub Cutting_above_and_below_the_selected_row_and_restoring()
        OnUi(Sub()
                 Dim ku = Open()
                 Dim all = Column(Of String)(ku.dgInv, "inventarnr")
                 ku.dgInv.CurrentCell = ku.dgInv.Rows(1).Cells(ku.colInventarnr.Index)
                 ku.mnuFirstLine.PerformClick()
                 Assert.Equal(all.Skip(1), Column(Of String)(ku.dgInv, "inventarnr"))
                 ' Restoring is tried once with a single tick and once with every row ticked. Both
                 ' times the original order must return.
                 ClickCell(ku.dgInv, ku.colSelected.Index, 0)
                 ku.mnuUncutLines.PerformClick()
                 Assert.Equal(all, Column(Of String)(ku.dgInv, "inventarnr"))
                 ku.dgInv.CurrentCell = ku.dgInv.Rows(1).Cells(ku.colInventarnr.Index)
                 ku.mnuLastLine.PerformClick()
                 Assert.Equal(all.Take(2), Column(Of String)(ku.dgInv, "inventarnr"))
                 ku.mnuSelectAll.PerformClick()
                 ku.mnuUncutLines.PerformClick()
                 Assert.Equal(all, Column(Of String)(ku.dgInv, "inventarnr"))
             End Sub)
    End Sub

    <Fact>
    Public Sub Rights_disable_editing_leave_out_unreadable_items_and_hide_the_grid()
        OnUi(Sub()
                 ' A policy without write access and one with GroupLevel 201 both turn off all
                 ' four editing items. Level 200 keeps them on.
                 For Each policy In {New LROOESecurityPolicy With {.AllowWrite = False}, New LROOESecurityPolicy With {.GroupLevel = 201}}
                     Dim ku = Open(policy)
                     Assert.False(ku.mnuNew.Enabled Or ku.mnuDelete.Enabled Or ku.cmnuDelAll.Enabled Or ku.mnuUncutLines.Enabled)
                 Next
                 Dim writer = Open(New LROOESecurityPolicy With {.GroupLevel = 200})
                 Assert.True(writer.mnuNew.Enabled And writer.mnuDelete.Enabled And writer.cmnuDelAll.Enabled And writer.mnuUncutLines.Enabled)

                 ' A module policy is set together with a project-dependent policy that denies
                 ' read access for 100001-002. A new KUMain is then loaded through PlugInManager,
                 ' so item 103 drops out and three rows remain.
                 LROOESecurityProvider.SetSecPolicy("Kunstgutermanagement", New LROOESecurityPolicy With {.GroupLevel = 150})
                 LROOESecurityProvider.SetSecPolicyProjectDependend("Kunstgutermanagement", "100001-002", New LROOESecurityPolicy With {.AllowRead = False})
                 Dim restricted As New GarlaRen.KUMain
                 Call New PlugInManager().LoadPlugIn(restricted)
                 Assert.DoesNotContain("103", Column(Of String)(restricted.dgInv, "inventarnr"))
                 Assert.Equal(3, restricted.dgInv.Rows.Count)
                 restricted.ContainerForm.Close()

                 ' Without read access the grid is hidden altogether.
                 Dim reader = Open(New LROOESecurityPolicy With {.AllowRead = False})
                 Assert.False(reader.dgInv.Visible)
             End Sub)
    End Sub

    <Fact>
    Public Sub Help_hands_the_module_topic_to_ShowHelp()
        OnUi(Sub()
                 Dim ku = Open()
                 ' The topic is cleared first, so the check cannot pass on a topic left over from
                 ' an earlier test.
                 PlugInManager.LastHelpTopic = Nothing
                 Dim header As ucHeader = ku.panTop.Controls.OfType(Of ucHeader).Single
                 Dim seen = Answering(Sub() header.Controls.Find("cmdHelp", False).Cast(Of Button).Single.PerformClick())
                 Assert.Equal("ms-its:hilfesystem.chm::/Kunstguetermanagement.chm::/Kunstguetermanagement.htm#KunstUeberschrift", PlugInManager.LastHelpTopic)
                 ' Exactly one message is answered while the help is shown.
                 Assert.Single(seen)
             End Sub)
    End Sub
End Class
