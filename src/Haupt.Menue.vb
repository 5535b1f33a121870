' Menu handlers on this main MDI form: two of them open a child window only while Lizenz is True
' and otherwise show a critical notice, and the third passes DBPfad to CompactDatabase and reports
' success.
Partial Public Class Haupt
    Inherits System.Windows.Forms.Form

    Private Sub FilterProvisionenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FilterProvisionenToolStripMenuItem.Click
        Dim f As New Provisionen
        If Lizenz = True Then
            ' Setting MdiParent before Show makes the window open inside this main form rather
            ' than as a separate top-level window.
            f.MdiParent = Me
            f.Show()
        Else
            MsgBox("Sie müssen dem Lizenzvertrag zustimmen!", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub VertragssucheToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles VertragssucheToolStripMenuItem.Click
        Dim f As New Vertragssuche
        If Lizenz = True Then
            f.MdiParent = Me
            f.Show()
        Else
            MsgBox("Sie müssen dem Lizenzvertrag zustimmen!", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub DatenbankKomprimierenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DatenbankKomprimierenToolStripMenuItem.Click
        ' The same path is given as both arguments, so the database at DBPfad is the target of the
        ' compaction.
        CompactDatabase(DBPfad, DBPfad)
        MsgBox("Datenbank wurde erfolgreich komprimiert!", MsgBoxStyle.Information)
    End Sub
End Class
