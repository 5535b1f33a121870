Imports WindowsApplication1

Public Class AnsichtTests
    Inherits Programmtest

    <Fact>
    Public Sub Kundenverwaltung_ZeigtKundenUndIhreVertraege()
        Dim f As frmStart = Importiert()
        f.Button1.PerformClick()
        Dim k As Kundenhaupt = Fenster(Of Kundenhaupt)()
        ' Kundenhaupt must open as a child of the same MDI window that holds frmStart, not as a
        ' window of its own.
        Assert.Same(f.MdiParent, k.MdiParent)
        Assert.Equal({"Huber", "Baumeister GmbH"}, Spalte(k.such2, "Familienname"))
        Assert.Equal({"P1", "Anna", "Dr.", "weiblich", "verheiratet"}, {k.Personennr.Text, k.Vorname.Text, k.Titel.Text, k.GeschlechtCd.Text, k.FamilienstandCd.Text})
        ' The VB literal #5/3/1970# is month/day/year, so this is 3 May 1970, the date ImportTests
        ' finds as 1970-05-03 in BrowserPerson.
        Assert.Equal(#5/3/1970#, k.Gebdat.Value)
        Assert.Equal({"1001", "1002"}, Spalte(k.Verträge, "Polizzennr"))
        Assert.Equal({"Alpen Versicherung AG", "Alpen Versicherung AG"}, Spalte(k.Verträge, "VUBezeichnung"))
        ' Lower-case "bau" still leaves "Baumeister GmbH", so the search must not depend on case;
        ' Huber drops out.
        k.Suchen2.Text = "bau"
        Assert.Equal({"Baumeister GmbH"}, Spalte(k.such2, "Familienname"))
        ' Clicking the one remaining row loads P2 into the detail fields and its only contract,
        ' 2001, into Verträge.
        Klicken(k.such2, 0)
        Assert.Equal({"P2", "Baumeister GmbH", "Graz"}, {k.Personennr.Text, k.Familienname.Text, k.Ort.Text})
        Assert.Equal({"2001"}, Spalte(k.Verträge, "Polizzennr"))
        Wählen(k.Verträge, 0)
        k.VertragDetail.PerformClick()
        Assert.Equal("2001", Fenster(Of vertrag)().Polizzennr.Text)
        ' With no contract selected the error shows, and no window opens.
        k.Verträge.CurrentCell = Nothing
        Using d As New Dialoge()
            k.VertragDetail.PerformClick()
            Assert.StartsWith("91 ", d.Meldungen.Single())
        End Using
        ' Only the contract window opened by the click above may be visible, which shows that the
        ' failed click opened none.
        Assert.Single(k.MdiParent.MdiChildren.OfType(Of vertrag)().Where(Function(v) v.Visible))
    End Sub

    <Fact>
    Public Sub Vertragssuche_FindetVertraegeUndOeffnetKundeUndVertrag()
        Dim f As frmStart = Importiert()
        ' The handler in Haupt.Menue shows Vertragssuche only while Lizenz is True; otherwise only
        ' the licence message appears.
        CType(f.MdiParent, Haupt).VertragssucheToolStripMenuItem.PerformClick()
        Dim s As Vertragssuche = Fenster(Of Vertragssuche)()
        Assert.Equal({"1001", "1002", "2001"}, Spalte(s.Vertragsliste, "Polizzennr"))
        Assert.Equal("Alpen Versicherung AG", Spalte(s.Vertragsliste, "VUBezeichnung").Distinct().Single())
        ' The filter matches from the start of the number: "2" keeps 2001 but not 1002, though
        ' 1002 contains a 2.
        s.AuswPolizzennummer.Text = "2"
        Assert.Equal({"2001"}, Spalte(s.Vertragsliste, "Polizzennr"))
        s.AuswPolizzennummer.Text = "100"
        ' "100" leaves 1001 and 1002, so row 1 is contract 1002, which belongs to Huber and is
        ' cancelled, as the next asserts expect.
        Wählen(s.Vertragsliste, 1)
        s.Button1.PerformClick()
        Assert.Equal("Huber", Fenster(Of Kundenhaupt)().Familienname.Text)
        s.Button2.PerformClick()
        Assert.Equal({"1002", "Storniert"}, {Fenster(Of vertrag)().Polizzennr.Text, Fenster(Of vertrag)().VtgStatusCd.Text})
        ' With no contract found, neither button opens a window.
        s.AuswPolizzennummer.Text = "9"
        ' "9" begins none of 1001, 1002 or 2001; the child count taken before the clicks is the
        ' baseline.
        Dim Anzahl As Integer = s.MdiParent.MdiChildren.Length
        s.Button1.PerformClick()
        s.Button2.PerformClick()
        Assert.Equal(Anzahl, s.MdiParent.MdiChildren.Length)
    End Sub

    Private Function Vertrag(ByVal Polizzennr As String) As vertrag
        ' Because the filter matches from the start, a full number such as "1001" leaves just that
        ' contract in row 0, which Button2 then opens.
        Dim f As frmStart = Importiert()
        CType(f.MdiParent, Haupt).VertragssucheToolStripMenuItem.PerformClick()
        Dim s As Vertragssuche = Fenster(Of Vertragssuche)()
        s.AuswPolizzennummer.Text = Polizzennr
        Wählen(s.Vertragsliste, 0)
        s.Button2.PerformClick()
        Return Fenster(Of vertrag)()
    End Function

    ''' <summary>Opens the element window of a button of the contract and gives the column.</summary>
    Private Function Elemente(ByVal Knopf As Button, ByVal Name As String) As String()
        Knopf.PerformClick()
        Return Spalte(Fenster(Of FormVElement)().Element, Name)
    End Function

    <Fact>
    Public Sub Vertrag_ZeigtSeineTeileUndIhreElemente()
        Dim v As vertrag = Vertrag("1001")
        ' Codes arrive as their texts; for example, ZahlRhythmus shows "jährlich", the text that
        ' ImportTests finds stored for contract 1001.
        Assert.Equal({"1001", "040", "jährlich", "Lastschrift", "Polizziert", "Kfz Komfort"}, {v.Polizzennr.Text, v.VUNr.Text, v.ZahlRhythmus.Text, v.ZahlWegCd.Text, v.VtgStatusCd.Text, v.VtgProdukt.Text})
        Assert.Equal({"W-12345A"}, Spalte(v.KFZ, "Pol_Kennz"))
        Assert.Equal({"PKW"}, Spalte(v.VObjekt, "VersObjTxt"))
        Assert.Empty(Spalte(v.VSache, "VersSacheCd"))
        Assert.Equal({"KH"}, Spalte(v.VSparten, "SpartenCd"))
        Assert.Equal({"P1"}, Spalte(v.Person, "Personennr"))
        Assert.Equal({"S1"}, Spalte(v.Schäden, "Schadennr"))
        Assert.Equal({"M1"}, Spalte(v.VMahnung, "MahnverfahrenNr"))
        Assert.Empty(Spalte(v.VFonds, "Bezeichnung"))

        Assert.Equal({"Dr."}, Elemente(v.Button1, "TxtInhalt"))
        Assert.Equal({"EL-Zeitraum", "EL-Text"}, Elemente(v.Button2, "ELEMENT_Name"))
        Assert.Equal({"Objekttext PKW"}, Elemente(v.Button3, "TxtInhalt"))
        Assert.Equal({"Spartentext KH"}, Elemente(v.Button4, "TxtInhalt"))
        Assert.Equal({"Schadentext S1"}, Elemente(v.Button5, "TxtInhalt"))
        Assert.Equal({"Mahntext M1"}, Elemente(v.Button8, "TxtInhalt"))
        Assert.Equal({"Haftpflicht"}, Elemente(v.Button9, "RisikoBez"))
        ' The risk list from Button9 stays the current FormVElement, and its Button4 opens the
        ' sums of the selected risk, written with "." as decimal point.
        Dim Risiken As FormVElement = Fenster(Of FormVElement)()
        Assert.True(Risiken.Button4.Visible)
        Wählen(Risiken.Element, 0)
        Assert.Equal({"1000000.5"}, Elemente(Risiken.Button4, "VSBetrag"))

        ' Contract 1002 has no vehicle but has a property item, funds and a portfolio, so it
        ' covers the grids that stay empty for 1001.
        Dim w As vertrag = Vertrag("1002")
        Assert.Empty(Spalte(w.KFZ, "Pol_Kennz"))
        Assert.Equal({"W"}, Spalte(w.VSache, "VersSacheCd"))
        Assert.Equal({"Fonds Donau"}, Spalte(w.VFonds, "Bezeichnung"))
        Assert.Equal({"Portfolio Alpen"}, Spalte(w.VPortfolio, "Bezeichnung"))
        Assert.Equal({"BJ"}, Elemente(w.Button6, "ObjektdatenCd"))
        ' Button6 opens the object data of the property, code BJ with value 1985, the same row
        ' ImportTests joins through BrowserElemente.
        Assert.Equal({"1985"}, Spalte(Fenster(Of FormVElement)().Element, "Wert"))
    End Sub

    <Fact>
    Public Sub SchadenBeteiligter_ZeigtBeteiligteObjekteUndZahlungen()
        Dim v As vertrag = Vertrag("1001")
        ' Button7 opens the parties of claim S1; the Objekte and Zahlungen buttons act on the
        ' party selected in Element.
        v.Button7.PerformClick()
        Dim s As Schaden_Beteiligter = Fenster(Of Schaden_Beteiligter)()
        Assert.Equal({"GE"}, Spalte(s.Element, "BetRolleCd"))
        Wählen(s.Element, 0)
        Assert.Equal({"Heckschaden"}, Elemente(s.Objekte, "SchadenBeschreibung"))
        Assert.Equal({"1250.4"}, Elemente(s.Zahlungen, "ZahlBetrag"))
    End Sub
End Class
