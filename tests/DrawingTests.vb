Imports ISH.ISH2DEngine.ISHGraphObjects
Imports ISH.PlugInLib
Imports ISH.XMLStructure.XMLDocument

Namespace Global.GarlaRen
    ''' <summary>The receiver that KUProvider publishes to: records each call.</summary>
    Public Class LROOEDataCollector
        Inherits AbstractPlugInUC
        ''' <summary>
        ''' One string per published call: the key, " Nothing" when the data is Nothing, then "
        ''' name=value" for each property in dictionary order.
        ''' </summary>
        Public ReadOnly Calls As New List(Of String)

        Public Overrides Sub PublishInformation(ByVal Receiver As String, ByVal Sender As String, ByVal Key As String, ByVal Data As Object)
            ' Data that is not a property dictionary is treated as an empty one, so only the key
            ' and the Nothing marker are recorded.
            Dim values = If(TryCast(Data, Dictionary(Of String, ISH.PropertyValue)), New Dictionary(Of String, ISH.PropertyValue))
            Calls.Add(Key & If(Data Is Nothing, " Nothing", "") & String.Concat(values.Values.Select(Function(p) " " & p.Name & "=" & p.Value.ToString)))
        End Sub
    End Class
End Namespace

''' <summary>The drawing – photos of selected art items, rooms, and the room data provider.</summary>
Public Class DrawingTests

    Private Shared Function Element(ByVal RKVId As String) As ISHGBase
        ' Single throws unless exactly one graph object carries the id.
        Return XMLDoc.CurrentXMLDoc.GraphDoc.GraphObjects.Cast(Of ISHGBase).Single(Function(e) e.RKVId = RKVId)
    End Function

    Private Shared Sub SelectInDrawing(ByVal ParamArray RKVIds As String())
        XMLDoc.CurrentXMLDoc.GraphDoc.SelectElements(RKVIds.Select(AddressOf Element).ToArray, False)
    End Sub

    Private Shared Function Render() As Bitmap
        ' A fixed 900 x 700 white canvas gives the pixel checks known background values.
        Dim b As New Bitmap(900, 700)
        Using g As Graphics = Graphics.FromImage(b)
            g.Clear(Color.White)
            XMLDoc.CurrentXMLDoc.GraphDoc.Draw(g)
        End Using
        Return b
    End Function

    <Fact>
    Public Sub Selected_items_show_their_first_image_framed_beside_them()
        OnUi(Sub()
                 Dim ku = Open()
                 StoreImage("7", 40, Color.Red)
                 Dim doc = XMLDoc.CurrentXMLDoc.GraphDoc
                 ' x and y are the floored screen position of item 7 shifted by 0.3 drawing units.
                 ' h is the on-screen height of a 40 x 20 image drawn 2.5 units wide: 2.5 / 40 *
                 ' 20 = 1.25 units.
                 Dim p As PointF = doc.TransformPoint(Element("7"))
                 Dim x As Integer = CInt(Math.Floor(p.X)) + doc.TransformDist2d(0.3)
                 Dim y As Integer = CInt(Math.Floor(p.Y)) + doc.TransformDist2d(0.3)
                 Dim h As Integer = doc.TransformDist2d(2.5 / 40 * 20)

                 SelectInDrawing("7", "12")
                 Using b = Render()
                     ' The pixel 2 px inside the bottom-right corner of the 2.5-unit-wide image
                     ' must be the red fill.
                     Assert.Equal(Color.Red.ToArgb, b.GetPixel(x + doc.TransformDist2d(2.5) - 2, y + h - 2).ToArgb)
                     ' Left of the image, the pixel 5 px out is brown and the one 3 px out is
                     ' light yellow, the colours drawn around the image.
                     Assert.Equal(Color.Brown.ToArgb, b.GetPixel(x - 5, y + h \ 2).ToArgb)
                     Assert.Equal(Color.LightYellow.ToArgb, b.GetPixel(x - 3, y + h \ 2).ToArgb)
                     ' Item 12 has no image: nothing beside it.
                     Dim q As PointF = doc.TransformPoint(Element("12"))
                     Assert.Equal(Color.White.ToArgb, b.GetPixel(CInt(Math.Floor(q.X)) + doc.TransformDist2d(0.3) + 20, CInt(Math.Floor(q.Y)) + doc.TransformDist2d(0.3) + h - 2).ToArgb)
                 End Using
                 ' With only item 12 selected, item 7's image must disappear on the next render.
                 SelectInDrawing("12")
                 Using b = Render()
                     Assert.Equal(Color.White.ToArgb, b.GetPixel(x + 10, y + h \ 2).ToArgb)
                 End Using
             End Sub)
    End Sub

    <Fact>
    Public Sub Provider_publishes_each_room_then_its_items_numbered_and_the_selected_rooms_items()
        OnUi(Sub()
                 Dim manager As New PlugInManager
                 Dim collector As New GarlaRen.LROOEDataCollector
                 ' The collector is loaded into the same manager as KUMain, so it receives what
                 ' the provider publishes.
                 manager.LoadPlugIn(collector)
                 ' Item 8 is added to the room of item 7, so that room publishes two items
                 ' numbered 1 and 2.
                 Dim ku = Open(SetUp:="insert into t_ku_inventar (inventarnr, bezeichnung, kuenstler, art, raum_id) values ('8', 'Nachtstück', 'Eva Licht', 'Grafik', '100001-001-EG-0001')", Manager:=manager)
                 Assert.Same(manager.ElementsDataProviders("KUImageData"), CType(Field(ku, "m_Provider"), GarlaRen.Kunstguertermanagement.KUProvider))
                 ' First each of the four rooms is published with Nothing, then each room that has
                 ' items gets one call with its items numbered from 1. The room OG-0001 has no
                 ' items and gets no second call.
                 Dim expected = {"100001-001-EG-0001 Nothing", "100001-001-EG-0002 Nothing", "100001-001-OG-0001 Nothing", "100001-002-EG-0001 Nothing",
                                 "100001-001-EG-0001 KUBezeichnung1=Abendstimmung KUKuenstler1=Anna Maler KUArt1=Gemälde KUBezeichnung2=Nachtstück KUKuenstler2=Eva Licht KUArt2=Grafik",
                                 "100001-001-EG-0002 KUBezeichnung1=Der Wanderer KUKuenstler1=Bruno Bildhauer KUArt1=Skulptur",
                                 "100001-002-EG-0001 KUBezeichnung1=Stillleben KUKuenstler1=Anna Maler KUArt1=Gemälde"}
                 Assert.Equal(expected, collector.Calls)

                 collector.Calls.Clear()
                 ' A full publish from the manager must reproduce exactly the sequence sent on
                 ' load.
                 manager.ElementsDataProviders("KUImageData").PublishAll(XMLDoc.CurrentXMLDoc)
                 Assert.Equal(expected, collector.Calls)

                 collector.Calls.Clear()
                 ' Selecting one room publishes only that room: first Nothing, then its items.
                 SelectInDrawing("100001-001-EG-0002")
                 Assert.Equal({"100001-001-EG-0002 Nothing", "100001-001-EG-0002 KUBezeichnung1=Der Wanderer KUKuenstler1=Bruno Bildhauer KUArt1=Skulptur"}, collector.Calls)

                 ' Loaded while a room is selected, it still registers its provider and publishes.
                 collector.Calls.Clear()
                 Dim again As New GarlaRen.KUMain
                 ' A second KUMain loaded while a room is selected must take over the manager's
                 ' provider entry and publish all rooms, not only the selected one.
                 manager.LoadPlugIn(again)
                 Assert.Same(manager.ElementsDataProviders("KUImageData"), CType(Field(again, "m_Provider"), GarlaRen.Kunstguertermanagement.KUProvider))
                 Assert.Equal(expected, collector.Calls)
                 again.ContainerForm.Close()

                 ' A failing query is reported, both for all rooms and for the selected ones.
                 Sql("alter table t_ku_inventar rename to t_ku_alt")
                 Dim seen = Answering(Sub()
                                          manager.ElementsDataProviders("KUImageData").PublishAll(XMLDoc.CurrentXMLDoc)
                                          SelectInDrawing("100001-001-EG-0001")
                                      End Sub)
                 Assert.Equal(2, seen.Where(Function(t) t.Contains("Fehler beim Lesen des Kunstinventars")).Count)
                 collector.ContainerForm.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub Set_room_needs_one_selected_room_and_can_set_every_ticked_item()
        OnUi(Sub()
                 Dim ku = Open()
                 Dim d = Details(ku)
                 ' Ticks row 0, then inverts, leaving every other row ticked and row 0 unticked;
                 ' ids keeps grid order, so ids(0) is the unticked item.
                 ClickCell(ku.dgInv, ku.colSelected.Index, 0)
                 ku.mnuInvert.PerformClick()
                 Dim ids = Column(Of Integer)(ku.dgInv, "id")
                 Dim row = SelectItem(ku, "25")
                 ' The button needs exactly one selected room: two rooms disable it, as does a
                 ' selected item, and one room enables it.
                 SelectInDrawing("100001-001-EG-0001", "100001-001-OG-0001")
                 Assert.False(d.cmdSetRoom.Enabled)
                 SelectInDrawing("7")
                 Assert.False(d.cmdSetRoom.Enabled)
                 SelectInDrawing("100001-001-OG-0001")
                 Assert.True(d.cmdSetRoom.Enabled)
                 d.chkAlleSelektierten.Checked = True
                 d.cmdSetRoom.PerformClick()
                 Assert.Equal("100001-001-OG-0001", row("raum_id"))
                 Assert.Equal("O.01", d.txtRaumId.Text)
                 For Each id In ids.Skip(1)
                     ' Every ticked item gets the room and the location that is the room id's
                     ' prefix: "100001-001-OG-0001" gives "100001-001".
                     Assert.Equal("100001-001-OG-0001|100001-001", Sql("select raum_id || '|' || rkv_id from t_ku_inventar where id = " & id))
                 Next
                 ' The unticked item keeps its earlier room.
                 Assert.Equal("100001-001-EG-0001", Sql("select raum_id from t_ku_inventar where id = " & ids(0)))
             End Sub)
    End Sub

    <Fact>
    Public Sub Zoom_selects_the_item_room_and_centres_the_view_on_it()
        OnUi(Sub()
                 Dim ku = Open()
                 Dim d = Details(ku)
                 Dim doc = XMLDoc.CurrentXMLDoc.GraphDoc
                 ' With a 600 x 400 view, the centre is (300, 200), where the room must land after
                 ' the zoom.
                 doc.ViewSize = New Size(600, 400)
                 SelectItem(ku, "12")
                 d.cmdZoomToRoom.PerformClick()
                 ' Item 12 lies in room 100001-001-EG-0002, which must become the only selected
                 ' object.
                 Dim room = Element("100001-001-EG-0002")
                 Assert.Equal({room}, doc.SelectedObjects.Cast(Of ISHGBase))
                 Assert.Equal(New PointF(300, 200), doc.TransformPoint(room))
             End Sub)
    End Sub
End Class
