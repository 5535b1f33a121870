Imports System.IO
Imports WindowsApplication1

''' <summary>
''' Checks the start of the program. With a database named in datenpfad.txt, Haupt shows frmStart
''' and creates the tables, and a second start on the same file keeps both tables and rows. With an
''' empty datenpfad.txt, the program asks for the database through a file dialog, stores the chosen
''' path and builds the tables there. A cancelled dialog ends the program with a message and no
''' exception.
''' </summary>
Public Class StartTests
    Inherits Programmtest

    <Fact>
    Public Sub Start_ZeigtStartformularUndLegtDieTabellenAn()
        Dim h As Haupt = Starten()
        Dim f As frmStart = Startformular(h)
        Assert.True(h.IsMdiContainer)
        Assert.Same(h, f.MdiParent)
        Assert.Equal(FormWindowState.Maximized, f.WindowState)
        Assert.Equal(Datenbank, f.DB.Text)
        Assert.Equal(Application.StartupPath, f.PR.Text)
        ' Lists tables and views by name, leaving out SQLite's own sqlite_sequence, so the count
        ' covers only the program's objects.
        Dim Tabellen As String() = Werte("SELECT name FROM sqlite_master WHERE type IN ('table', 'view') AND name <> 'sqlite_sequence' ORDER BY name")
        Assert.Equal(55, Tabellen.Length)
        Assert.Contains("querVerträge", Tabellen)
        ' A second start changes nothing: the tables keep their rows.
        Abfrage("INSERT INTO VERS_UNTERNEHMEN (VUNr, VUBezeichnung) VALUES ('040', 'Alpen')")
        h.Close()
        Starten(NeueDatenbank:=False)
        Assert.Equal(Tabellen, Werte("SELECT name FROM sqlite_master WHERE type IN ('table', 'view') AND name <> 'sqlite_sequence' ORDER BY name"))
        Assert.Equal({"040|Alpen"}, Werte("SELECT * FROM VERS_UNTERNEHMEN"))
    End Sub

    <Fact>
    Public Sub Start_OhneDatenpfad_FragtNachDerDatenbank()
        Datenbank = Path.Combine(Path.GetTempPath(), "omds-" & Guid.NewGuid().ToString("N") & ".mdb")
        File.WriteAllText(Datenbank, "")
        File.WriteAllText(Datenpfad, "")
        ' The file dialog that follows the warning takes the new database as its file name.
        Using d As New Dialoge(Datenbank)
            Global.WindowsApplication1.My.MyProject.Forms.Haupt.Show()
            Assert.StartsWith("Achtung, sie haben keinen gültigen Pfad zur Datenquelle angegeben", d.Meldungen.Single())
        End Using
        Assert.Equal(Datenbank, File.ReadAllText(Datenpfad))
        Assert.Contains("BrowserVertrag", Werte("SELECT name FROM sqlite_master"))
        ' Cancelled, the dialog ends the program before anything is opened. Application.Exit ends
        ' the next dialog, so this runs as OMDSBrowserBeenden_SchliesstDasProgramm does.
        Beenden()
        File.WriteAllText(Datenpfad, "")
        DBPfad = Nothing
        ' Declared outside the thread because the Dialoge exists only inside it; the list is read
        ' after Join.
        Dim Meldungen As List(Of String) = Nothing
        Dim Fehler As Exception = Nothing
        Dim Melden As Threading.ThreadExceptionEventHandler = Sub(s, e) Fehler = e.Exception
        AddHandler Application.ThreadException, Melden
        Dim t As New Threading.Thread(Sub()
                                          ' The cast makes Nothing one queued answer rather than
                                          ' the whole ParamArray, and that answer cancels the file
                                          ' dialog.
                                          Using d As New Dialoge(CType(Nothing, String))
                                              Meldungen = d.Meldungen
                                              Global.WindowsApplication1.My.MyProject.Forms.Haupt.Show()
                                          End Using
                                      End Sub)
        t.Start()
        t.Join()
        Application.DoEvents()
        RemoveHandler Application.ThreadException, Melden
        Assert.StartsWith("Vorgang abgebrochen, Sie haben keine gültige Datenbank gewählt", Meldungen.Last())
        ' No unhandled exception reached Application.ThreadException while the program ended.
        Assert.Null(Fehler)
    End Sub
End Class
