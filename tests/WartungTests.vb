Imports System.IO
Imports WindowsApplication1

''' <summary>
''' Exercises the maintenance functions after the sample import: the commission filter window,
''' deleting all data or only the commissions, compressing the database, the licence check in front
''' of every button and menu entry, and ending the program. Each test starts through the Programm
''' helpers and is closed by Programmtest.Dispose. Every click that may show a message box runs
''' inside a Dialoge, and the test then compares the collected texts.
''' </summary>
Public Class WartungTests
    Inherits Programmtest

    <Fact>
    Public Sub FilterProvisionen_GrenztNachAnstaltDatumUndPolizzeEin()
        Dim f As frmStart = Importiert()
        CType(f.MdiParent, Haupt).FilterProvisionenToolStripMenuItem.PerformClick()
        Dim p As Provisionen = Fenster(Of Provisionen)()
        ' The insurer list starts with the entry for all insurers, followed by the two imported
        ' insurers.
        Assert.Equal({"***** alle *****", "Alpen Versicherung AG", "Donau Versicherung"}, p.AuswAnstalt.Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("VUBezeichnung"))))
        ' By default the booking range covers the current year, and the booking-date filter b is
        ' ticked.
        Assert.Equal({New Date(Now.Year, 1, 1), New Date(Now.Year, 12, 31)}, {p.BVon.Value.Date, p.BBis.Value.Date})
        Assert.True(p.b.Checked)
        ' The sample commissions are booked in 2024.
        Assert.Empty(Spalte(p.Provisionsliste, "Polizzennr"))
        p.BVon.Value = #1/1/2024#
        p.BBis.Value = #9/30/2024#
        p.Button1.PerformClick()
        ' Both sample commissions fall between 1 January and 30 September 2024.
        Assert.Equal({"1001", "2001"}, Spalte(p.Provisionsliste, "Polizzennr"))
        Assert.Equal({"Abschluss", "Folge"}, Spalte(p.Provisionsliste, "ProvArtCd"))
        ' Moving the end back one day drops 2001, so its booking falls on 30 September and the end
        ' date of the range counts.
        p.BBis.Value = #9/29/2024#
        p.Button1.PerformClick()
        Assert.Equal({"1001"}, Spalte(p.Provisionsliste, "Polizzennr"))
        p.BBis.Value = #12/31/2024#
        ' The period range keeps the commissions whose whole period lies inside it.
        p.ZVon.Value = #1/1/2024#
        p.ZBis.Value = #12/31/2024#
        p.z.Checked = True
        Assert.Equal({"1001"}, Spalte(p.Provisionsliste, "Polizzennr"))
        p.z.Checked = False
        p.AuswPolizzennummer.Text = "20"
        p.Button1.PerformClick()
        Assert.Equal({"2001"}, Spalte(p.Provisionsliste, "Polizzennr"))
        p.AuswPolizzennummer.Text = ""
        p.AuswAnstalt.SelectedIndex = 2
        ' Both commissions belong to Alpen, so Donau's entry leaves the list empty.
        Assert.Empty(Spalte(p.Provisionsliste, "Polizzennr"))
        ' Selecting Alpen shows both commissions again without Button1, so a change of AuswAnstalt
        ' reloads the list under the other filters as they now stand.
        p.AuswAnstalt.SelectedIndex = 1
        Assert.Equal({"1001", "2001"}, Spalte(p.Provisionsliste, "Polizzennr"))
    End Sub

    <Fact>
    Public Sub Loeschen_LeertAlleDatenOderNurDieProvisionen()
        Dim f As frmStart = Importiert()
        Using d As New Dialoge()
            f.Button6.PerformClick()
            Assert.Equal({"Fertig !"}, d.Meldungen)
        End Using
        ' Button6 removed only the commissions: both commission tables are empty, while the three
        ' contracts remain in VERTRAG and BrowserVertrag.
        Assert.Equal({"0|0|3|3"}, Werte("SELECT (SELECT COUNT(*) FROM PROVISION), (SELECT COUNT(*) FROM BrowserPROVISION), (SELECT COUNT(*) FROM VERTRAG), (SELECT COUNT(*) FROM BrowserVertrag)"))
        Using d As New Dialoge()
            f.Button3.PerformClick()
            Assert.Equal({"Fertig !"}, d.Meldungen)
        End Using
        ' Button3 keeps the keys and the insurers, so every other table is counted here.
        Dim Tabellen As String() = Werte("SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT IN ('sqlite_sequence', 'SCHLUESSEL', 'SCHLUESSELART', 'VERS_UNTERNEHMEN')")
        Assert.Equal(50, Tabellen.Length)
        ' Sums the row counts of all these tables in one SELECT; a total of zero means each of
        ' them is empty.
        Assert.Equal({"0"}, Werte(String.Join(" + ", Tabellen.Select(Function(t) "(SELECT COUNT(*) FROM [" & t & "])")).Insert(0, "SELECT ")))
        ' The 11 keys from the key import survive the deletion.
        Assert.Equal({"11"}, Werte("SELECT COUNT(*) FROM SCHLUESSEL"))
    End Sub

    <Fact>
    Public Sub DatenbankKomprimieren_BehaeltDieDaten()
        Dim f As frmStart = Importiert()
        ' Creating and dropping a table of about 500 KB leaves free pages in the file, so
        ' compressing has space to give back.
        Abfrage("CREATE TABLE Ballast AS SELECT zeroblob(500000) AS b")
        Abfrage("DROP TABLE Ballast")
        Dim Vorher As Long = New FileInfo(Datenbank).Length
        Using d As New Dialoge()
            CType(f.MdiParent, Haupt).DatenbankKomprimierenToolStripMenuItem.PerformClick()
            Assert.Equal({"Datenbank wurde erfolgreich komprimiert!"}, d.Meldungen)
        End Using
        Assert.True(New FileInfo(Datenbank).Length < Vorher)
        Assert.False(File.Exists(Datenbank & "~"))
        Assert.Equal({"3"}, Werte("SELECT COUNT(*) FROM BrowserVertrag"))
    End Sub

    <Fact>
    Public Sub Lizenzvertrag_OhneZustimmungOeffnetNichts()
        Dim h As Haupt = Starten()
        Dim f As frmStart = Startformular(h)
        Dim Knöpfe As New List(Of Action) From {
            AddressOf f.Button1.PerformClick, AddressOf f.Button2.PerformClick, AddressOf f.Button3.PerformClick,
            AddressOf f.Button4.PerformClick, AddressOf f.Button5.PerformClick, AddressOf f.Button6.PerformClick,
            AddressOf h.FilterProvisionenToolStripMenuItem.PerformClick, AddressOf h.VertragssucheToolStripMenuItem.PerformClick}
        For Each Knopf As Action In Knöpfe
            Using d As New Dialoge()
                ' Each action gets its own Dialoge, so every click must show exactly this one
                ' message.
                Knopf()
                Assert.Equal({"Sie müssen dem Lizenzvertrag zustimmen!"}, d.Meldungen)
            End Using
        Next
        ' No click opened a window; frmStart is still the only visible child.
        Assert.Equal({"frmStart"}, h.MdiChildren.Where(Function(c) c.Visible).Select(Function(c) c.Name))
        ' Ticked, the same menu entry opens its window.
        f.Lizenzvertrag.Checked = True
        h.VertragssucheToolStripMenuItem.PerformClick()
        ' Fenster fails when no visible Vertragssuche exists, so this call is the check.
        Fenster(Of Vertragssuche)()
    End Sub

    <Fact>
    Public Sub OMDSBrowserBeenden_SchliesstDasProgramm()
        ' Application.Exit posts a quit message that would end the next dialog of the tests, so this
        ' runs on a thread of its own, and the quit message is taken from the queue after it.
        Dim h As Haupt = Nothing
        Dim t As New Threading.Thread(Sub()
                                          h = Starten()
                                          h.OMDSBrowserBeendenToolStripMenuItem.PerformClick()
                                      End Sub)
        t.Start()
        t.Join()
        Application.DoEvents()
        Assert.True(h.IsDisposed)
        Assert.Empty(Application.OpenForms)
    End Sub
End Class
