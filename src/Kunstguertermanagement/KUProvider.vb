' Publishes art inventory data for rooms to the plugin manager, one property set per room, under
' the target "GarlaRen.LROOEDataCollector" and key "KU". For each graph object with GewerkID 49, a
' Nothing payload is published first under its RKVId. Then rows of t_ku_inventar are read through
' the data source and handed to PublishDT, which groups consecutive rows by raum_id. PublishData
' covers all rooms and PublishDataSelectedRoom covers only the selected objects. Both depend on
' m_PManager and m_ds having been set by the constructor.
Imports ISH.XMLStructure.XMLDocument
Imports ISH.XMLStructure
Imports ISH.Tools
Imports ISH.Subscriber
Imports System.Data.OleDb

Namespace Kunstguertermanagement
Public Class KUProvider
    Implements IElementsDataProvider

    Private m_PManager As ISH.PlugInLib.PlugInManager
    ''' <summary>
    ''' Only the two-argument constructor sets this. With the other constructors, every RunQuery
    ''' call throws, and the catch blocks log the error instead of publishing anything.
    ''' </summary>
    Private m_ds As ISH.XMLStructure.ISHDataSource

    Sub New()
        MyBase.New()
    End Sub
    Sub New(ByVal PManager As ISH.PlugInLib.PlugInManager)
        m_PManager = PManager
    End Sub

    Sub New(ByVal PManager As ISH.PlugInLib.PlugInManager, ds As ISHDataSource)
        m_PManager = PManager
        m_ds = ds
    End Sub
    Public ReadOnly Property Name() As String Implements ISH.XMLStructure.IElementsDataProvider.Name
        Get
            Return "KUImageData"
        End Get
    End Property

    Public ReadOnly Property ProvidedName() As String Implements ISH.XMLStructure.IElementsDataProvider.ProvidedName
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property ProvidedName2() As String Implements ISH.XMLStructure.IElementsDataProvider.ProvidedName2
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property ProvidedName3() As String Implements ISH.XMLStructure.IElementsDataProvider.ProvidedName3
        Get
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' PublishAll does exactly the same work as PublishData.
    ''' </summary>
    Public Function PublishAll(ByVal Doc As ISH.XMLStructure.XMLDocument.XMLDoc) As Integer Implements ISH.XMLStructure.IElementsDataProvider.PublishAll
        Return PublishData(Doc)

    End Function

    Public Function PublishData(ByVal Doc As XMLDoc) As Integer Implements ISH.XMLStructure.IElementsDataProvider.PublishData

        Try
            ' The Doc argument is never read here; graph objects come from the current document.
            ' The inventory query below also runs when no document or graph is open.
            If Not XMLDoc.CurrentXMLDoc Is Nothing Then

                If Not XMLDoc.CurrentXMLDoc.GraphDoc Is Nothing Then

                    For Each graphObject As ISH.ISH2DEngine.ISHGraphObjects.ISHGBase In XMLDoc.CurrentXMLDoc.GraphDoc.GraphObjects


                        If Not graphObject Is Nothing Then
                            ' Each matching object gets a Nothing payload under its RKVId. This
                            ' comes before the room data that PublishDT sends later under the same
                            ' ids.
                            If graphObject.GewerkID = 49 Then
                                m_PManager.PublishInformation("GarlaRen.LROOEDataCollector", "KU", graphObject.RKVId, Nothing)

                            End If

                        End If

                    Next

                End If

            End If

            Dim sql As String

            sql = "select * from t_ku_inventar" & vbCrLf
            ' The ordering is required. PublishDT only groups consecutive rows, so unsorted rows
            ' would split one room into several publications, each restarting its numbering at 1.
            sql &= "order by raum_id"

            Dim dt As DataTable = m_ds.RunQuery(sql)

            PublishDT(dt)



        Catch ex As Exception
            ' No Return is reached on either path, so callers always receive 0.
            ISH.LogHandler.ShowError(GetType(KUProvider), "Fehler beim Lesen des Kunstinventars " & vbCrLf & ex.Message, ex)
        End Try


    End Function


    ''' <summary>
    ''' This follows the same steps as PublishData but uses Doc's selection instead of the current
    ''' document. It runs one query and one PublishDT call per matching object.
    ''' </summary>
    Public Function PublishDataSelectedRoom(ByVal Doc As XMLDoc) As Integer

        Try
            For Each graphObject As ISH.ISH2DEngine.ISHGraphObjects.ISHGBase In Doc.GraphDoc.SelectedObjects


                If Not graphObject Is Nothing Then
                    If graphObject.GewerkID = 49 Then
                        m_PManager.PublishInformation("GarlaRen.LROOEDataCollector", "KU", graphObject.RKVId, Nothing)


                        Dim sql As String

                        sql = "select * from t_ku_inventar" & vbCrLf
                        ' Single quotes are doubled so the id stays inside one SQL literal. For
                        ' example, O'1 becomes 'O''1'.
                        sql &= "where raum_id='" & Replace(graphObject.RKVId, "'", "''") & "'"

                        Dim dt As DataTable = m_ds.RunQuery(sql)

                        PublishDT(dt)

                    End If

                End If

            Next


        Catch ex As Exception
            ISH.LogHandler.ShowError(GetType(KUProvider), "Fehler beim Lesen des Kunstinventars " & vbCrLf & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Numbering restarts for each room. Rows A, A, B give room A KUBezeichnung1, KUKuenstler1,
    ''' KUArt1, KUBezeichnung2 and so on. Room B starts again at KUBezeichnung1.
    ''' </summary>
    Public Function PublishDT(ByVal dt As DataTable)
        Try

            Dim lastRaum As String = ""
            Dim i As Integer = 1

            Dim RoomData As New Dictionary(Of String, ISH.PropertyValue)


            For Each r As DataRow In dt.Rows
                ' Rows whose raum_id is null are skipped entirely and do not end the current
                ' room's group.
                If Not IsDBNull(r("raum_id")) Then
                    ' A change of id flushes the collected room before the new row is added. The
                    ' empty check prevents a publish before the first room exists.
                    If lastRaum <> r("raum_id").ToString And lastRaum <> "" Then
                        m_PManager.PublishInformation("GarlaRen.LROOEDataCollector", "KU", lastRaum, RoomData)

                        ' A fresh dictionary is created, so the instance just passed to
                        ' PublishInformation is not changed afterward.
                        RoomData = New Dictionary(Of String, ISH.PropertyValue)
                        i = 1
                    End If

                    ' The per-room counter keeps the three keys of each row unique within
                    ' RoomData. Column values are passed exactly as read, including DBNull.
                    Dim p As ISH.PropertyValue = New ISH.PropertyValue("KUBezeichnung" & i, r("Bezeichnung"), "Bezeichnung_" & i, "Kunstgütermanagement", "", GetType(String).FullName)
                    RoomData.Add(p.Name, p)

                    p = New ISH.PropertyValue("KUKuenstler" & i, r("Kuenstler"), "Künstler_" & i, "Kunstgütermanagement", "", GetType(String).FullName)
                    RoomData.Add(p.Name, p)

                    p = New ISH.PropertyValue("KUArt" & i, r("art"), "Art_" & i, "Kunstgütermanagement", "", GetType(String).FullName)
                    RoomData.Add(p.Name, p)
                    i += 1


                    lastRaum = r("Raum_id")
                End If

            Next
            ' The last room has no following change to flush it, so it is sent after the loop;
            ' without any room there is nothing to send.
            If lastRaum <> "" Then m_PManager.PublishInformation("GarlaRen.LROOEDataCollector", "KU", lastRaum, RoomData)


        Catch ex As Exception

            ' Rooms published before the failure remain published; only the rest are lost.
            ISH.LogHandler.ShowError(GetType(KUProvider), "Fehler beim Schreiben der Eigenschaften " & vbCrLf & ex.Message, ex)
        End Try



    End Function

    ''' <summary>
    ''' Only document-based publishing and publish-all are reported as supported, which matches the
    ''' two paths implemented above.
    ''' </summary>
    Public ReadOnly Property SupportsPublishDataByData() As Boolean Implements ISH.XMLStructure.IElementsDataProvider.SupportsPublishDataByData
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property SupportsPublishDataByDoc() As Boolean Implements ISH.XMLStructure.IElementsDataProvider.SupportsPublishDataByDoc
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property SupportsPulishAll() As Boolean Implements ISH.XMLStructure.IElementsDataProvider.SupportsPulishAll
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property SupportsQuery() As Boolean Implements ISH.XMLStructure.IElementsDataProvider.SupportsQuery
        Get
            Return False
        End Get
    End Property

End Class
End Namespace
