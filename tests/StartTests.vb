Imports System.IO
Imports WindowsApplication1

Public Class StartTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Beenden()
    End Sub

    <Fact>
    Public Sub Start_ZeigtStartformularUndLegtDieTabellenAn()
        Dim h As Haupt = Starten()
        Dim f As frmStart = Startformular(h)
        Assert.True(h.IsMdiContainer)
        Assert.Same(h, f.MdiParent)
        Assert.Equal(FormWindowState.Maximized, f.WindowState)
        Assert.Equal(Datenbank, f.DB.Text)
        Assert.Equal(Application.StartupPath, f.PR.Text)
        Dim Tabellen As String() = Werte("SELECT name FROM sqlite_master WHERE type IN ('table', 'view') AND name <> 'sqlite_sequence' ORDER BY name")
        Assert.Equal(55, Tabellen.Length)
        Assert.Contains("querVerträge", Tabellen)
    End Sub
End Class
