Imports ISH.BLL.LROOE
Imports ISH.PlugInLib

''' <summary>Documents and images of an art item.</summary>
Public Class DocumentTests

    ''' <summary>Answers FDoc: adds each file through its add button, then closes it.</summary>
    Private Shared Function AddFiles(ByVal f As Form, ByVal ParamArray Files As String()) As Boolean
        ' Forms that are not FDoc return False, so message boxes opened meanwhile are answered Yes
        ' by the harness.
        Dim dlg = TryCast(f, FDoc)
        If dlg Is Nothing Then Return False
        For Each file In Files
            ' FileToAdd is shared, so it is set before each add click and reset afterwards so that
            ' a later dialog does not reuse the last file.
            FDoc.FileToAdd = file
            dlg.AddLink.PerformClick()
        Next
        FDoc.FileToAdd = Nothing
        ' Setting DialogResult closes the modal dialog and returns control to the code that opened
        ' it.
        dlg.DialogResult = DialogResult.OK
        Return True
    End Function

    Private Shared Sub WaitFor(ByVal Condition As Func(Of Boolean))
        ' Polls for up to 10 seconds, pumping 50 ms per round. On timeout it returns silently and
        ' leaves the failure to the assertion that follows.
        Dim until As Date = Date.Now.AddSeconds(10)
        Do Until Condition() OrElse Date.Now > until
            Pump(50)
        Loop
    End Sub

    Private Shared Function Previews(ByVal d As GarlaRen.ucDetails) As Integer()
        ' Maps the five preview boxes to their image widths, 0 for an empty box. Because ImageFile
        ' makes each width unique, the array shows which image sits in which box.
        Return {d.imgPreview1, d.imgPreview2, d.imgPreview3, d.imgPreview4, d.imgPreview5}.Select(Function(p) If(p.Image Is Nothing, 0, p.Image.Width)).ToArray
    End Function

    <Fact>
    Public Sub Opening_creates_the_document_category_and_its_words_once()
        OnUi(Sub()
                 Dim ku = Open()
                 ' A second KUMain is loaded and closed. The category must still exist once, with
                 ' exactly the words 1 and 10, so loading again adds no duplicates.
                 Call New PlugInManager().LoadPlugIn(New GarlaRen.KUMain).Close()
                 Assert.Equal(1L, Sql("select count(*) from s_category where categoryid = 2075"))
                 Assert.Equal("1,10", Sql("select string_agg(wid::text, ',' order by wid) from s_category_word where categoryid = 2075"))
             End Sub)
    End Sub

    <Fact>
    Public Sub New_image_is_stored_linked_and_previewed_with_a_sixth_wrapping_to_the_first_box()
        OnUi(Sub()
                 Dim ku = Open()
                 Dim d = Details(ku)
                 SelectItem(ku, "7")
                 d.TabControl1.SelectedTab = d.tpImage
                 Answering(Sub() d.cmdNewImage.PerformClick(), Function(f) AddFiles(f, ImageFile(11)))
                 ' The new image is linked to item 7 as a document in category 2075 under word 1.
                 Assert.Equal(1L, Sql("select count(*) from t_doc_ext e join t_doc d on d.docid = e.docid where e.categoryid = 2075 and e.wid = 1 and e.rkv_id = '7'"))
                 WaitFor(Function() d.imgPreview1.Image IsNot Nothing)
                 Assert.Equal({11, 0, 0, 0, 0}, Previews(d))
                 ' Five more images make six for five boxes. The expected {16,12,13,14,15} shows
                 ' the sixth wrapping into box 1, while image 11 is no longer shown.
                 Answering(Sub() d.cmdNewImage.PerformClick(), Function(f) AddFiles(f, ImageFile(12), ImageFile(13), ImageFile(14), ImageFile(15), ImageFile(16)))
                 ' Previews fill in asynchronously, so the wait is for box 1 to hold the 16-pixel
                 ' image, not just any image.
                 WaitFor(Function() d.imgPreview1.Image IsNot Nothing AndAlso d.imgPreview1.Image.Width = 16)
                 Assert.Equal({16, 12, 13, 14, 15}, Previews(d))
                 ku.cmdRefresh.PerformClick()
                 ' After a refresh, the grid's image column for item 7 reads "Ja".
                 Assert.Equal("Ja", CType(ku.dgInv.Rows.Cast(Of DataGridViewRow).First(Function(r) CType(r.DataBoundItem, DataRowView)("inventarnr").ToString = "7").DataBoundItem, DataRowView)("IMGAVIABLE"))
             End Sub)
    End Sub

    <Fact>
    Public Sub Selecting_loads_the_item_images_and_an_item_without_shows_none()
        OnUi(Sub()
                 Dim ku = Open()
                 StoreImage("12", 21)
                 Dim d = Details(ku)
                 ' The shown previews are set on the UI thread, not on the worker's.
                 d.TabControl1.SelectedTab = d.tpImage
                 ' The flag is process-wide, so it is reset in Finally. While it is on, a preview
                 ' set from a worker thread throws instead of passing unnoticed.
                 Control.CheckForIllegalCrossThreadCalls = True
                 Try
                     SelectItem(ku, "12")
                     WaitFor(Function() d.imgPreview1.Image IsNot Nothing)
                     Assert.Equal({21, 0, 0, 0, 0}, Previews(d))
                     SelectItem(ku, "7")
                     WaitFor(Function() d.imgPreview1.Image Is Nothing)
                     ' The extra pump gives a late image load of the previous item time to appear,
                     ' so that all-empty boxes are a real result.
                     Pump(300)
                     Assert.Equal({0, 0, 0, 0, 0}, Previews(d))
                 Finally
                     Control.CheckForIllegalCrossThreadCalls = False
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub Open_images_opens_every_linked_document_and_delete_removes_them_all()
        OnUi(Sub()
                 Dim ku = Open()
                 StoreImage("7", 31)
                 StoreImage("7", 32)
                 Dim d = Details(ku)
                 SelectItem(ku, "7")
                 WaitFor(Function() d.imgPreview2.Image IsNot Nothing)
                 ' Cleared so that the count reflects only this link click.
                 ISH.BLL.Documents.DocumentHelper.OpenedFiles.Clear()
                 Raise(d.lnkOpenImage, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(d.lnkOpenImage.Links(0)))
                 Assert.Equal(2, ISH.BLL.Documents.DocumentHelper.OpenedFiles.Count)
                 Assert.All(ISH.BLL.Documents.DocumentHelper.OpenedFiles, Sub(p) Assert.True(IO.File.Exists(p)))

                 d.TabControl1.SelectedTab = d.tpImage
                 ' Deleting removes both links and the stored documents themselves, and empties
                 ' every preview box.
                 Answering(Sub() d.cmdDeleteImage.PerformClick())
                 Assert.Equal(0L, Sql("select count(*) from t_doc_ext where rkv_id = '7'"))
                 Assert.Equal(0L, Sql("select count(*) from t_doc"))
                 Assert.Equal({0, 0, 0, 0, 0}, Previews(d))
             End Sub)
    End Sub

    <Fact>
    Public Sub Documents_link_adds_and_removes_documents_under_word_10()
        OnUi(Sub()
                 Dim ku = Open()
                 Dim d = Details(ku)
                 SelectItem(ku, "12")
                 Dim listed As Integer
                 ' The documents link opens FDoc. Inside the answer, a file is added under word
                 ' 10, checked in the database, selected and removed again before the dialog is
                 ' closed.
                 Answering(Sub() Raise(d.lblDokumente, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(d.lblDokumente.Links(0))),
                           Function(f)
                               Dim dlg = CType(f, FDoc)
                               FDoc.FileToAdd = ImageFile(41)
                               dlg.AddLink.PerformClick()
                               FDoc.FileToAdd = Nothing
                               listed = dlg.List.Items.Count
                               Assert.Equal(1L, Sql("select count(*) from t_doc_ext where categoryid = 2075 and wid = 10 and rkv_id = '12'"))
                               dlg.List.Items(0).Selected = True
                               dlg.RemoveLink.PerformClick()
                               dlg.DialogResult = DialogResult.OK
                               Return True
                           End Function)
                 Assert.Equal(1, listed)
                 Assert.Equal(0L, Sql("select count(*) from t_doc_ext where wid = 10"))
             End Sub)
    End Sub
End Class
