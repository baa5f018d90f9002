''' <summary>Import of the SAP inventory into the art inventory.</summary>
Public Class ImportTests

    ''' <summary>
    ''' Open adds a source row for K20/3 that has no date or value. The rows K20/1 and K20/2 are
    ''' already in the data Open prepares. The test runs the import, checks how each of the three
    ''' rows is mapped, and then checks that a refresh shows them in the grid.
    ''' </summary>
    <Fact>
    Public Sub Import_maps_each_source_row_and_a_refresh_lists_the_items()
        OnUi(Sub()
                 Dim ku = Open(SetUp:="insert into t_um_inventar_kunst (invnr, txt50) values ('K20/3', 'ohne Datum und Wert')")
                 ' Answering runs the click and returns the message texts it answered, so the
                 ' success text has to be among them.
                 Dim seen = Answering(Sub() ku.cmdImport.PerformClick())
                 Assert.Contains(seen, Function(t) t.Contains("import erfolgreich"))
                 ' A row without activation date or value is imported without them.
                 Assert.Equal("ohne Datum und Wert", Sql("select bezeichnung from t_ku_inventar where inventarnr = 'K20/3' and datumaktivierung is null and wert_ansch is null"))
                 ' The || concatenation puts all nine target columns into one string, so one Equal
                 ' checks them all. In standard SQL a null in any column makes the whole result
                 ' null, so a missing field fails the comparison.
                 Dim first = Sql("select datumaktivierung || '|' || art || '|' || wert_ansch || '|' || bezeichnung || '|' || kostenstelle || '|' || saport || '|' || kuenstler || '|' || pnr || '|' || lieferant from t_ku_inventar where inventarnr = 'K20/1'")
                 Assert.Equal("15.03.2019|Gemälde|1234.56|Flusslandschaft|4711|S01|Dora Öl|1234567|Galerie Nord", first)
                 ' Another length leaves the date empty; an unknown ord42 code is kept.
                 Assert.Equal("(null)|XYZ|99.12", Sql("select coalesce(datumaktivierung, '(null)') || '|' || art || '|' || wert_ansch from t_ku_inventar where inventarnr = 'K20/2'"))
                 ku.cmdRefresh.PerformClick()
                 Assert.Contains("K20/1", Column(Of String)(ku.dgInv, "inventarnr"))
                 Assert.Contains("K20/2", Column(Of String)(ku.dgInv, "inventarnr"))
             End Sub)
    End Sub

    <Fact>
    Public Sub A_failing_row_stops_the_import_with_its_reason()
        OnUi(Sub()
                 ' Narrowing saport to two characters makes storing a longer code fail. The error
                 ' text must then carry the database's own type name.
                 Dim ku = Open(SetUp:="alter table t_ku_inventar alter column saport type varchar(2)")
                 Dim seen = Answering(Sub() ku.cmdImport.PerformClick())
                 Assert.Contains(seen, Function(t) t.Contains("Fehler beim Import") AndAlso t.Contains("character varying(2)"))
                 ' The count is compared as a Long, so Sql must return it as a 64-bit value. Zero
                 ' means no K20 row is left behind after the failure.
                 Assert.Equal(0L, Sql("select count(*) from t_ku_inventar where inventarnr like 'K20/%'"))
                 Assert.DoesNotContain(seen, Function(t) t.Contains("import erfolgreich"))
             End Sub)
    End Sub
End Class
