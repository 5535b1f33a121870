Imports System.IO
Imports WindowsApplication1

Public Class ImportTests
    Inherits Programmtest

    <Fact>
    Public Sub SchluesselImport_ErsetztDieSchluesseltabellen()
        Dim f As frmStart = Zugestimmt()
        ' Two runs of the same file must leave one set of rows: 2 insurers, 8 key types and 11
        ' keys, not twice as many.
        For i As Integer = 1 To 2
            Using d As New Dialoge(Path.Combine(Testdaten, "schluessel.xml"))
                f.Button5.PerformClick()
                Assert.Equal({"Import erfolgreich abgeschlossen!"}, d.Meldungen)
            End Using
        Next
        Assert.Equal({"040|Alpen Versicherung AG", "070|Donau Versicherung"}, Werte("SELECT VUNr, VUBezeichnung FROM VERS_UNTERNEHMEN ORDER BY VUNr"))
        Assert.Equal({"8"}, Werte("SELECT COUNT(*) FROM SCHLUESSELART"))
        Assert.Equal({"11"}, Werte("SELECT COUNT(*) FROM SCHLUESSEL"))
        ' The umlaut in jährlich must come through the import unchanged.
        Assert.Equal({"GeschlechtCd|weiblich", "ZahlRhythmCd|jährlich"}, Werte("SELECT SchlArtCd, Schlbez FROM SCHLUESSEL WHERE SchlWert IN ('1', '2') AND SchlArtCd IN ('GeschlechtCd', 'ZahlRhythmCd') AND Schlbez <> 'männlich'"))
    End Sub

    <Fact>
    Public Sub Import_FuelltDieBrowserTabellenUndErsetztSieBeimZweitenMal()
        Dim f As frmStart = Importiert()
        Dim Stand As String() = Nothing
        ' The first pass checks the data Importiert left behind. The second pass imports the same
        ' file again, and every assert must still hold, so rows are replaced rather than added.
        For i As Integer = 1 To 2
            If i = 2 Then
                Using d As New Dialoge(Path.Combine(Testdaten, "omds.xml"))
                    f.Button2.PerformClick()
                    Assert.Equal({"Import erfolgreich abgeschlossen!"}, d.Meldungen)
                End Using
            End If
            ' Dates are stored as ISO text, the way JetSql.Datumstext writes a date without time
            ' (1970-05-03). P2, a company, has no first name, birth date or sex.
            Assert.Equal({"P1|Huber|Anna|1970-05-03|natürliche Person|weiblich|verheiratet|Dr.|Wien",
                          "P2|Baumeister GmbH|||sonstige Person||||Graz"},
                         Werte("SELECT Personennr, Familienname, Vorname, Gebdat, PersArtCd, GeschlechtCd, FamilienstandCd, Titel, Ort FROM BrowserPerson ORDER BY Personennr"))
            ' Numbers keep "." as decimal point (450.5, 500.75). Contracts 1002 and 2001 lack
            ' fields that 1001 has, such as ZahlWegCd and the two dates.
            Assert.Equal({"1001|P1|040|Polizziert|jährlich|Lastschrift|1|450.5|500.75|2020-01-01|2023-01-01",
                          "1002|P1|040|Storniert|monatlich||12|20.1|||",
                          "2001|P2|040|Polizziert|monatlich||12||||"},
                         Werte("SELECT Polizzennr, Personennr, VUNr, VtgStatusCd, ZahlRhythm, ZahlWegCd, Faktor, PraemieNtoVtg, PraemieBtoVtg, VBMDatumVon, VBMDatumBis FROM BrowserVertrag ORDER BY Polizzennr"))
            ' Each part hangs on its contract, claim or party by the keys that the import hands on.
            Dim Teile As String() = Werte(
                "SELECT 'KFZ ' || k.Pol_Kennz || ' ' || k.Leistung || ' ' || k.AntriebsArtCd FROM BrowserVERS_KFZ k JOIN BrowserVertrag v ON k.VID = v.ID AND v.Polizzennr = '1001' " &
                "UNION ALL SELECT 'Objekt ' || o.VersObjTxt FROM BrowserVERS_OBJEKT o JOIN BrowserVertrag v ON o.VID = v.ID ORDER BY 1")
            Assert.Equal({"KFZ W-12345A 85,5 Diesel", "Objekt PKW", "Objekt Wohnung"}, Teile)
            ' The chain from Sparte to Risiko and its text element must yield exactly one row, so
            ' each part has to carry both VID and SID.
            Assert.Equal({"1001|KH|300.25|Haftpflicht|300.25|Spartentext KH"},
                         Werte("SELECT s.Polizzennr, s.SpartenCd, s.PraemieNtoSp, r.RisikoBez, r.PraemieNto, e.TxtInhalt FROM BrowserSPARTE s JOIN BrowserRISIKO r ON r.SID = s.SID JOIN BrowserVertrag v ON s.VID = v.ID AND r.VID = v.ID JOIN BrowserElemente e ON e.SID = s.SID AND e.Herkunft = 'SPARTE'"))
            Assert.Equal({"1002|Wohnung|BJ|1985"},
                         Werte("SELECT s.Polizzennr, o.VersObjTxt, e.ObjektdatenCd, e.Wert FROM BrowserVERS_SACHE s JOIN BrowserVERS_OBJEKT o ON o.VID = s.VID JOIN BrowserElemente e ON e.SacheID = s.SacheID AND e.Herkunft = 'EL-Objektdaten'"))
            Assert.Equal({"S1|1001|GE|Heckschaden|1250.4|Schadentext S1"},
                         Werte("SELECT s.Schadennr, s.Polizzennr, b.BetRolleCd, g.SchadenBeschreibung, z.ZahlBetrag, e.TxtInhalt FROM BrowserSchaden s JOIN BrowserSCHADEN_BETEILIGTER b ON b.SchID = s.SchID JOIN BrowserGESCHAEDIGTES_OBJEKT g ON g.SchBID = b.SchBID JOIN BrowserZAHLUNG z ON z.SchBID = b.SchBID JOIN BrowserElemente e ON e.SchID = s.SchID AND e.Herkunft = 'SCHADEN'"))
            Assert.Equal({"PR1|Abschluss|45.05|450.5", "PR2|Folge|30|1000"}, Werte("SELECT ProvisionsID, ProvArtCd, ProvBetrag, ProvGrdlg FROM BrowserPROVISION ORDER BY ProvisionsID"))
            Assert.Equal({"1001|120|Mahntext M1"}, Werte("SELECT m.Polizzennr, m.MahnBetrag, e.TxtInhalt FROM BrowserMAHNUNG m JOIN BrowserElemente e ON e.MID = m.IDMAHNUNG AND e.Herkunft = 'MAHNUNG'"))
            Assert.Equal({"1002|Portfolio Alpen|1234|Fonds Donau|567.8"},
                         Werte("SELECT v.Polizzennr, p.Bezeichnung, p.Wert, f.Bezeichnung, f.Wert FROM BrowserVERTRAGSFONDS v JOIN BrowserPORTFOLIO p ON p.IDVERTRAGSFONDS = v.IDVERTRAGSFONDS JOIN BrowserFONDS f ON f.IDVERTRAGSFONDS = v.IDVERTRAGSFONDS"))
            ' ORDER BY 1 puts EL-Text before EL-Zeitraum. The time element has no text kind, and
            ' the next query finds its ZRArtCd, Bindung.
            Assert.Equal({"EL-Text|Freitext", "EL-Zeitraum|"}, Werte("SELECT Element_Name, TxtArtCd FROM BrowserElemente WHERE Herkunft = 'VERTRAG' ORDER BY 1"))
            Assert.Equal({"Bindung"}, Werte("SELECT ZRArtCd FROM BrowserElemente WHERE Element_Name = 'EL-Zeitraum'"))
        Next
    End Sub

    <Fact>
    Public Sub ImportIntern_FuelltDieBrowserTabellenAusDemLetztenImport()
        Dim f As frmStart = Importiert()
        ' Emptying the two browser tables means the later rows can come only from Button4, which
        ' rebuilds them from the data already imported.
        Abfrage("DELETE FROM BrowserVertrag")
        Abfrage("DELETE FROM BrowserPerson")
        Using d As New Dialoge()
            f.Button4.PerformClick()
            Assert.Equal({"Import erfolgreich abgeschlossen!"}, d.Meldungen)
        End Using
        ' The join on Personennr checks that contracts and persons were rebuilt together, with
        ' each contract finding its owner.
        Assert.Equal({"1001|P1|Polizziert|jährlich", "1002|P1|Storniert|monatlich", "2001|P2|Polizziert|monatlich"},
                     Werte("SELECT v.Polizzennr, p.Personennr, v.VtgStatusCd, v.ZahlRhythm FROM BrowserVertrag v JOIN BrowserPerson p ON p.Personennr = v.Personennr ORDER BY 1"))
    End Sub

    <Fact>
    Public Sub Import_PrueftDatei()
        Dim f As frmStart = Zugestimmt()
        ' A data file with master data stops at VERS_UNTERNEHMEN.
        Using d As New Dialoge(Path.Combine(Testdaten, "schluessel.xml"))
            f.Button2.PerformClick()
            Assert.StartsWith("Achtung, in Ihrem Datensatz sind Stammdaten enthalten", d.Meldungen(0))
        End Using
        ' An attribute without a column shows the error and asks; No goes on, Yes cancels.
        For Each Antwort As String In {"No", "Yes"}
            Using d As New Dialoge(Path.Combine(Testdaten, "fehler.xml"), Antwort)
                f.Button2.PerformClick()
                ' "Item cannot be found" is the COMException text that the ADODB stub's
                ' Fields.Item raises for a name that is not among the recordset's columns.
                Assert.Contains("Item cannot be found", d.Meldungen(0))
                Assert.Equal("Wollen Sie den Import abbrechen?", d.Meldungen(1))
                Assert.Equal(If(Antwort = "No", "Import erfolgreich abgeschlossen!", "Vorgang abgebrochen!"), d.Meldungen.Last())
            End Using
            ' After No, the valid persons P8 and P9 stay. After Yes, PERSON is empty even though
            ' the No pass had filled it, so the cancelled import has already cleared the table.
            Assert.Equal(If(Antwort = "No", {"P8|1010", "P9|1020"}, {}), Werte("SELECT Personennr, PLZ FROM PERSON ORDER BY 1"))
            ' Cancelled right after a file was chosen in it, the dialog of either import imports
            ' nothing.
            Dim Knopf As Button = If(Antwort = "No", f.Button2, f.Button5)
            Using d As New Dialoge(CType(Nothing, String))
                Knopf.PerformClick()
                Assert.Equal({"Vorgang abgebrochen!"}, d.Meldungen)
            End Using
        Next
        Assert.Empty(Werte("SELECT * FROM VERS_UNTERNEHMEN"))
    End Sub
End Class
