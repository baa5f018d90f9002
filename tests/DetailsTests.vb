Imports GarlaRen

''' <summary>The details pane shows, edits, creates and deletes an art item.</summary>
Public Class DetailsTests

    ''' <summary>
    ''' Opening the pane through its link must uncollapse Panel2 before any row is selected.
    ''' Selecting a row fills the fields. Selecting a row with no employee leaves that field empty.
    ''' Both clearing the grid selection and filtering the grid to zero rows must blank the fields
    ''' rather than keep the last item.
    ''' </summary>
    <Fact>
    Public Sub Details_link_opens_the_pane_and_a_selected_row_fills_every_field()
        OnUi(Sub()
                 Dim ku = Open()
                 Dim d = Details(ku)
                 Assert.False(ku.panKUInv.Panel2Collapsed)
                 SelectItem(ku, "7")
                 Assert.Equal("7", d.txtInventarNr.Text)
                 Assert.Equal("Abendstimmung", d.txtBezeichnung.Text)
                 Assert.Equal("Gemälde", d.cmbArt.Text)
                 Assert.Equal("4711", d.cmbKost.SelectedValue)
                 Assert.Equal("100001-001", d.cmbStandort.SelectedValue)
                 Assert.Equal("E.01", d.txtRaumId.Text)
                 Assert.Equal("Maria Huber", d.txtMitarbeiter.Text)
                 ' The expected text is built with ToString, so it follows the current culture's
                 ' decimal separator, e.g. "1200,5" under a German culture and "1200.5" under an
                 ' invariant one.
                 Assert.Equal(1200.5.ToString, d.txtWertAnsch.Text)
                 ' The remark is expected in the browser as HTML-escaped text, so the angle
                 ' brackets and ampersand of the stored value arrive as entities rather than as
                 ' markup.
                 Assert.Equal("Rahmen &lt;restauriert&gt; &amp; gereinigt", CType(Field(d, "m_Browser"), CefSharpBrowserControls.CefSharpBrowserWinForms).DocumentText)
                 SelectItem(ku, "12")
                 ' Item 12 has no employee, so switching to it must clear the name left over from
                 ' item 7 instead of keeping it.
                 Assert.Equal("", d.txtMitarbeiter.Text)
                 ku.dgInv.ClearSelection()
                 Assert.Equal("", d.txtInventarNr.Text)
                 Assert.Equal("", d.txtRaumId.Text)
                 SelectItem(ku, "12")
                 ku.DataGridFilterBox1.Text = "zzzz"
                 ' Processes pending messages for 600 ms so that the filter text can take effect
                 ' before the grid and the fields are checked.
                 Pump(600)
                 Assert.Equal(0, ku.dgInv.Rows.Count)
                 Assert.Equal("", d.txtInventarNr.Text)
                 Assert.Equal("", d.txtRaumId.Text)
             End Sub)
    End Sub

    ''' <summary>
    ''' Save stays disabled until a field is edited. The save's message box is answered Yes by the
    ''' harness timer. After the save, the database holds the edit, the art combo lists the new art,
    ''' so its list was reloaded, and the edited row is Unchanged, so its changes were accepted.
    ''' </summary>
    <Fact>
    Public Sub Save_writes_the_edit_and_reloads_the_art_list()
        OnUi(Sub()
                 Dim ku = Open()
                 Dim d = Details(ku)
                 Dim row = SelectItem(ku, "7")
                 Assert.False(d.cmdSave.Enabled)
                 d.txtBezeichnung.Text = "Morgenstimmung"
                 d.cmbArt.Text = "Collage"
                 Assert.True(d.cmdSave.Enabled)
                 ' Answering returns the texts of every modal dialog seen during the click; the
                 ' save's confirmation must be among them.
                 Dim seen = Answering(Sub() d.cmdSave.PerformClick())
                 Assert.Contains(seen, Function(t) t.Contains("erfolgreich gespeichert"))
                 Assert.Equal("Morgenstimmung", Sql("select bezeichnung from t_ku_inventar where inventarnr = '7'"))
                 Assert.Equal("Collage", Sql("select art from t_ku_inventar where inventarnr = '7'"))
                 Assert.Contains("Collage", d.cmbArt.Items.Cast(Of Object).Select(Function(o) o.ToString))
                 ' Unchanged means the row's edits were accepted after the write; a row still
                 ' Modified would be treated as a pending edit on the next move.
                 Assert.Equal(DataRowState.Unchanged, row.RowState)
             End Sub)
    End Sub

    ''' <summary>
    ''' Two failures in sequence: first a value that is no number, then a too long text in another
    ''' field. Each puts its message on the error provider of the offending control, and the title
    ''' changed alongside must never reach the database.
    ''' </summary>
    <Fact>
    Public Sub Invalid_number_or_too_long_text_shows_the_error_and_saves_nothing()
        OnUi(Sub()
                 Dim ku = Open()
                 Dim d = Details(ku)
                 SelectItem(ku, "7")
                 d.txtWertAnsch.Text = "abc"
                 d.txtBezeichnung.Text = "Geändert"
                 ' No Answering here, so any dialog would still be answered Yes by the timer; the
                 ' check is that the error provider is set instead.
                 d.cmdSave.PerformClick()
                 Assert.Equal("Eingabe ist keine gültige Kommazahl!", d.errPro.GetError(d.txtWertAnsch))
                 d.txtWertAnsch.Text = "17"
                 ' 51 characters are expected to exceed this field's length limit, while the value
                 ' field now holds a valid number, so only the length error is left.
                 d.txtAnlage.Text = New String("x"c, 51)
                 d.cmdSave.PerformClick()
                 Assert.Equal("Eingabe zu lang.", d.errPro.GetError(d.txtAnlage))
                 ' The changed title was in the pane during both clicks, yet the database still
                 ' has the original, so neither failed save wrote anything.
                 Assert.Equal("Abendstimmung", Sql("select bezeichnung from t_ku_inventar where inventarnr = '7'"))
             End Sub)
    End Sub

    <Fact>
    Public Sub Moving_to_another_row_with_unsaved_changes_asks_and_saves()
        OnUi(Sub()
                 ' Item 7's room is missing, so the looked-up room text differs from the listed one.
                 Dim ku = Open(SetUp:="update t_ku_inventar set raum_id = '100001-009-EG-0001' where inventarnr = '7'")
                 Dim d = Details(ku)
                 SelectItem(ku, "7")
                 d.txtKuenstler.Text = "A. Maler"
                 ' Moving to item 12 with the artist edit pending raises the unsaved-changes
                 ' question. The timer answers Yes, so item 7 is saved before item 12 is loaded
                 ' into the pane.
                 Dim seen = Answering(Sub() SelectItem(ku, "12"))
                 Assert.Contains(seen, Function(t) t.Contains("noch nicht gespeichert"))
                 Assert.Equal("A. Maler", Sql("select kuenstler from t_ku_inventar where inventarnr = '7'"))
                 Assert.Equal("12", d.txtInventarNr.Text)

                 ' An edit still pending when the filter moves to another record asks as well.
                 d.txtKuenstler.Text = "B. Bildhauer"
                 ' Filtering by item 7's title leaves only that row, which makes item 7 the
                 ' current record and must trigger the same question for the pending edit on item
                 ' 12.
                 seen = Answering(Sub()
                                      ku.DataGridFilterBox1.Text = "Abendstimmung"
                                      Pump(600)
                                  End Sub)
                 Assert.Contains(seen, Function(t) t.Contains("noch nicht gespeichert"))
                 Assert.Equal("B. Bildhauer", Sql("select kuenstler from t_ku_inventar where inventarnr = '12'"))
                 Assert.Equal("7", d.txtInventarNr.Text)
                 ' Item 7 is loaded once, after the save, and is left unchanged.
                 Assert.False(CType(Field(d, "m_Row"), DataRow).HasVersion(DataRowVersion.Proposed))

                 ' Ticking the edited item, or every item, keeps the edit for the question.
                 d.txtKuenstler.Text = "C. Maler"
                 ' Ticks the selection box of row 0, the only row under the filter, through window
                 ' messages, then ticks every item by menu. Neither may commit or drop the pending
                 ' artist edit.
                 ClickCell(ku.dgInv, ku.colSelected.Index, 0)
                 ku.mnuSelectAll.PerformClick()
                 ' Clearing the filter and selecting item 12 is the move that must ask; the Yes
                 ' answer then writes the third artist value to item 7.
                 seen = Answering(Sub()
                                      ku.DataGridFilterBox1.Text = ""
                                      Pump(600)
                                      SelectItem(ku, "12")
                                  End Sub)
                 Assert.Contains(seen, Function(t) t.Contains("noch nicht gespeichert"))
                 Assert.Equal("C. Maler", Sql("select kuenstler from t_ku_inventar where inventarnr = '7'"))
             End Sub)
    End Sub

    ''' <summary>
    ''' The answer function for a new-item dialog. It returns False for forms without a details
    ''' pane, so message boxes opened on top fall back to the harness's Yes. It fills number and
    ''' title, then clicks save. With Cancel set, the title is empty, so the save is expected to be
    ''' refused and the dialog is left by its cancel button.
    ''' </summary>
    Private Shared Function NewItemDialog(ByVal f As Form, ByVal Inventarnr As String, ByVal Bezeichnung As String, ByVal Cancel As Boolean) As Boolean
        ' SingleOrDefault yields Nothing when the form has no ucDetails and throws if it has more
        ' than one.
        Dim d = f.Controls.OfType(Of ucDetails).SingleOrDefault
        If d Is Nothing Then Return False
        d.txtInventarNr.Text = Inventarnr
        d.txtBezeichnung.Text = Bezeichnung
        ' With a title, this inserts the item and the success box is answered Yes by the timer;
        ' with an empty title, it is expected to fail the mandatory check.
        d.cmdSave.PerformClick()
        If Cancel Then
            ' Abbrechen is clicked with the focus in the empty mandatory title; if it does not
            ' close the dialog, the test closes it.
            d.txtBezeichnung.Select()
            MouseClick(d.cmdCancel)
            ' Keeps the result the cancel click produced so that the test can assert it, then
            ' forces Cancel so that the dialog closes even if the click did not.
            CancelResult = f.DialogResult
            f.DialogResult = DialogResult.Cancel
        End If
        Return True
    End Function

    ''' <summary>
    ''' Written by NewItemDialog inside the dialog and read by the test after Answering returns;
    ''' only the cancel path sets it.
    ''' </summary>
    Private Shared CancelResult As DialogResult

    <Fact>
    Public Sub New_item_needs_number_and_title_and_is_inserted_or_cancelled()
        OnUi(Sub()
                 Dim ku = Open()
                 ' The fixture holds four items. After the cancel, neither the table nor the grid
                 ' may have gained a row.
                 Answering(Sub() ku.mnuNew.PerformClick(), Function(f) NewItemDialog(f, "500", "", True))
                 Assert.Equal(DialogResult.Cancel, CancelResult)
                 ' count(*) is a PostgreSQL bigint, which ExecuteScalar returns as a Long, hence
                 ' 4L rather than 4.
                 Assert.Equal(4L, Sql("select count(*) from t_ku_inventar"))
                 Assert.Equal(4, ku.dgInv.Rows.Count)
                 Dim seen = Answering(Sub() ku.mnuNew.PerformClick(), Function(f) NewItemDialog(f, "500", "Neuerwerb", False))
                 Assert.Contains(seen, Function(t) t.Contains("erfolgreich angelegt"))
                 Assert.Equal("Neuerwerb", Sql("select bezeichnung from t_ku_inventar where inventarnr = '500'"))
                 ' Item 500 must appear in the grid without a manual refresh, so the insert
                 ' reloads the list.
                 Assert.Contains("500", Column(Of String)(ku.dgInv, "inventarnr"))
             End Sub)
    End Sub

    <Fact>
    Public Sub Delete_removes_the_selected_item_and_delete_ticked_every_ticked_one()
        OnUi(Sub()
                 Dim ku = Open()
                 Details(ku)
                 SelectItem(ku, "103")
                 ' Deletes only the current item, 103; its confirmation is answered Yes.
                 Answering(Sub() ku.mnuDelete.PerformClick())
                 Assert.Equal(0L, Sql("select count(*) from t_ku_inventar where inventarnr = '103'"))
                 Assert.Equal({"7", "12", "25"}, Column(Of String)(ku.dgInv, "inventarnr"))
                 ' Ticks rows 1 and 2 of the remaining three rows. The row at index 0 stays
                 ' unticked and is kept for the check below.
                 ClickCell(ku.dgInv, ku.colSelected.Index, 1)
                 ClickCell(ku.dgInv, ku.colSelected.Index, 2)
                 Dim kept = Column(Of String)(ku.dgInv, "inventarnr")(0)
                 ' Deleting the ticked items must report success and must not first ask to save,
                 ' because ticks are not edits.
                 Dim seen = Answering(Sub() ku.cmnuDelAll.PerformClick())
                 Assert.Contains(seen, Function(t) t.Contains("erfolgreich gelöscht"))
                 Assert.DoesNotContain(seen, Function(t) t.StartsWith("Speichern..."))
                 Assert.Equal({kept}, Column(Of String)(ku.dgInv, "inventarnr"))
                 Assert.Equal(1L, Sql("select count(*) from t_ku_inventar"))

                 ' A reload, and a filter after a delete that emptied the list, leave the grid in an
                 ' edit of its current item. Ticks by menu and by click then are no edits either.
                 Sql("insert into t_ku_inventar (inventarnr, bezeichnung, kuenstler) values ('1', 'Blau', 'Anna'), ('2', 'Rot', 'Anna')")
                 ' The refresh reloads the grid with the kept item and the two rows just inserted.
                 ku.cmdRefresh.PerformClick()
                 ' The delete by menu removes the only filtered item and empties the grid.
                 ' Filtering by the two new rows' shared artist then brings both back. Both are
                 ' ticked by click and deleted, again without a save question.
                 seen = Answering(Sub()
                                      ku.mnuDeselectAll.PerformClick()
                                      ku.DataGridFilterBox1.Text = kept
                                      Pump(600)
                                      ku.mnuDelete.PerformClick()
                                      ku.DataGridFilterBox1.Text = "Anna"
                                      Pump(600)
                                      Assert.Equal({"1", "2"}, Column(Of String)(ku.dgInv, "inventarnr"))
                                      ClickCell(ku.dgInv, ku.colSelected.Index, 0)
                                      ClickCell(ku.dgInv, ku.colSelected.Index, 1)
                                      ku.cmnuDelAll.PerformClick()
                                  End Sub)
                 Assert.Contains(seen, Function(t) t.Contains("erfolgreich gelöscht"))
                 Assert.DoesNotContain(seen, Function(t) t.StartsWith("Speichern..."))
                 Assert.Empty(Column(Of String)(ku.dgInv, "inventarnr"))
                 Assert.Equal(0L, Sql("select count(*) from t_ku_inventar"))
             End Sub)
    End Sub

    <Fact>
    Public Sub Location_is_set_by_combo_and_object_dialog_and_cleared_by_its_button()
        OnUi(Sub()
                 Dim ku = Open()
                 Dim d = Details(ku)
                 Dim row = SelectItem(ku, "25")
                 ' Setting the combo's value writes the id into the row at once and also fills the
                 ' object's name column, before any save.
                 d.cmbStandort.SelectedValue = "100001-002"
                 Assert.Equal("100001-002", row("rkv_id"))
                 Assert.Equal("Schloss Garla, Remise", row("Objekt_bez"))
                 Answering(Sub() d.cmdSave.PerformClick())
                 Assert.Equal("100001-002", Sql("select rkv_id from t_ku_inventar where inventarnr = '25'"))
                 ' Pick selects the list entry whose text is the id and clicks OK; the chosen
                 ' location again goes straight into the row.
                 Answering(Sub() d.cmdSelectStandort.PerformClick(), Function(f) Pick(f, "100001-001"))
                 Assert.Equal("100001-001", row("rkv_id"))
                 ' Clearing the location asks nothing, stores an empty string rather than DBNull,
                 ' and disables the room button.
                 Dim seen = Answering(Sub() d.cmdDeleteStandort.PerformClick())
                 Assert.Empty(seen)
                 Assert.Equal("", row("rkv_id"))
                 Assert.False(d.cmdRoomSelect.Enabled)
             End Sub)
    End Sub

    <Fact>
    Public Sub Room_dialog_lists_the_location_rooms_filters_and_sets_or_clears_the_room()
        OnUi(Sub()
                 Dim ku = Open()
                 Dim d = Details(ku)
                 Dim row = SelectItem(ku, "7")
                 ' Both counts are taken inside the answer, because the room dialog is closed once
                 ' Answering returns.
                 Dim listed As Integer, filtered As Integer
                 Dim seen = Answering(Sub() d.cmdRoomSelect.PerformClick(),
                                      Function(f)
                                          Dim dlg = TryCast(f, FSelectRoom)
                                          If dlg Is Nothing Then Return False
                                          ' Only the rooms of the item's location are listed:
                                          ' three of the fixture's four rooms belong to location
                                          ' 100001-001.
                                          listed = dlg.lstRooms.Items.Count
                                          dlg.txtFilter.Text = "O.01"
                                          filtered = dlg.lstRooms.Items.Count
                                          ' OK with nothing selected shows a message box. The
                                          ' harness answers it because the answer runs from the
                                          ' message loop while its timer keeps ticking.
                                          dlg.OK_Button.PerformClick()
                                          ' The filter left one entry, so index 0 is the room
                                          ' whose short text is O.01.
                                          dlg.lstRooms.Items(0).Selected = True
                                          dlg.OK_Button.PerformClick()
                                          Return True
                                      End Function)
                 Assert.Equal(3, listed)
                 Assert.Equal(1, filtered)
                 Assert.Contains(seen, Function(t) t.Contains("noch keinen Raum"))
                 Assert.Equal("100001-001-OG-0001", row("raum_id"))
                 Assert.Equal("O.01", d.txtRaumId.Text)
                 ' Clearing the room empties both the row's column and the shown text.
                 d.cmdDeleteRoom.PerformClick()
                 Assert.Equal("", row("raum_id"))
                 Assert.Equal("", d.txtRaumId.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub Employee_dialog_stores_the_pnr_and_shows_the_name()
        OnUi(Sub()
                 Dim ku = Open()
                 Dim d = Details(ku)
                 Dim row = SelectItem(ku, "12")
                 ' The dialog is answered by personnel number; the row stores that number while
                 ' the field shows the name.
                 Answering(Sub() d.cmdSelectMitarbeiter.PerformClick(), Function(f) Pick(f, "7654321"))
                 Assert.Equal("7654321", row("pnr"))
                 Assert.Equal("Josef Berger", d.txtMitarbeiter.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub Date_picker_writes_the_date_and_Delete_sets_it_to_NULL()
        OnUi(Sub()
                 Dim ku = Open()
                 Dim d = Details(ku)
                 Dim row = SelectItem(ku, "7")
                 ' Changing the picker writes the date as text into both the box and the row
                 ' column, so the row compares equal to a string.
                 d.dtAktivierung.Value = New Date(2020, 5, 4)
                 ' In a custom format "/" is the culture's date separator, so the expected text
                 ' follows the current culture.
                 Assert.Equal(New Date(2020, 5, 4).ToString("dd/MM/yyyy"), d.txtDatumAktivierung.Text)
                 Assert.Equal(d.txtDatumAktivierung.Text, row("datumaktivierung"))
                 ' The Delete key is raised through OnKeyDown as a keypress would be. Unlike the
                 ' location and room, the date becomes DBNull, not an empty string.
                 Raise(d.txtDatumAktivierung, "OnKeyDown", New KeyEventArgs(Keys.Delete))
                 Assert.Equal("", d.txtDatumAktivierung.Text)
                 Assert.True(IsDBNull(row("datumaktivierung")))
             End Sub)
    End Sub
End Class
