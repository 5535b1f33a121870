Option Explicit On
Imports System.IO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Haupt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The constructor only builds the designer controls; locating the database and opening the
    ''' start form happen later, in Haupt_Load.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Because this sits in Finally, the base form is disposed even if disposing the
            ' designer components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OMDSBrowserBeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FilterSucheToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FilterProvisionenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VertragssucheToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.DatenbankKomprimierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.FilterSucheToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1276, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OMDSBrowserBeendenToolStripMenuItem})
        Me.DateiToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(49, 20)
        Me.DateiToolStripMenuItem.Text = "Datei"
        '
        'OMDSBrowserBeendenToolStripMenuItem
        '
        Me.OMDSBrowserBeendenToolStripMenuItem.Name = "OMDSBrowserBeendenToolStripMenuItem"
        Me.OMDSBrowserBeendenToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.OMDSBrowserBeendenToolStripMenuItem.Text = "OMDS Browser beenden"
        '
        'FilterSucheToolStripMenuItem
        '
        Me.FilterSucheToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FilterProvisionenToolStripMenuItem, Me.VertragssucheToolStripMenuItem, Me.DatenbankKomprimierenToolStripMenuItem})
        Me.FilterSucheToolStripMenuItem.Name = "FilterSucheToolStripMenuItem"
        Me.FilterSucheToolStripMenuItem.Size = New System.Drawing.Size(145, 20)
        Me.FilterSucheToolStripMenuItem.Text = "Filter / Suche / Wartung"
        '
        'FilterProvisionenToolStripMenuItem
        '
        Me.FilterProvisionenToolStripMenuItem.Name = "FilterProvisionenToolStripMenuItem"
        Me.FilterProvisionenToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.FilterProvisionenToolStripMenuItem.Text = "Filter Provisionen"
        '
        'VertragssucheToolStripMenuItem
        '
        Me.VertragssucheToolStripMenuItem.Name = "VertragssucheToolStripMenuItem"
        Me.VertragssucheToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.VertragssucheToolStripMenuItem.Text = "Vertragssuche"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'DatenbankKomprimierenToolStripMenuItem
        '
        Me.DatenbankKomprimierenToolStripMenuItem.Name = "DatenbankKomprimierenToolStripMenuItem"
        Me.DatenbankKomprimierenToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.DatenbankKomprimierenToolStripMenuItem.Text = "Datenbank komprimieren"
        '
        'Haupt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1276, 723)
        Me.Controls.Add(Me.MenuStrip1)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Haupt"
        Me.Text = "Haupt"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' WithEvents is what lets the Handles clauses below bind to these designer-created controls.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OMDSBrowserBeendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FilterSucheToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FilterProvisionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VertragssucheToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DatenbankKomprimierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' The steps run in this order: show the start form as an MDI child, resolve the database path,
    ''' build the connection, then call db_update.
    ''' </summary>
    Private Sub Haupt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim frmneu As New frmStart
        frmneu.MdiParent = Me
        frmneu.Show()
        ' The window is maximized after Show, once the form is already inside the MDI parent.
        frmneu.WindowState = FormWindowState.Maximized

        ' DBPfad must be set before the application path and the Jet connection string are built
        ' from it.
        DatenquellePrüfen()
        ' Cancelled, the dialog has ended the program and left DBPfad empty.
        If DBPfad = "" Then Exit Sub
        ' AppPath receives the full path of the database file, the same value as DBPfad.
        AppPath = DBPfad
        DBConnection = "Provider=Microsoft.jet.oledb.4.0;Data Source = " & DBPfad

        'Lizenzdaten laden

        Lizenz = False
        ' This runs only after DBConnection has been set.
        db_update()

    End Sub

    ''' <summary>
    ''' Application.Exit closes the main form and every MDI child opened under it.
    ''' </summary>
    Private Sub OMDSBrowserBeendenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OMDSBrowserBeendenToolStripMenuItem.Click
        Application.Exit()
    End Sub

    ''' <summary>
    ''' This method resolves the database path from datenpfad.txt and asks the user for a file only
    ''' when the stored path is unusable.
    ''' </summary>
    Private Sub DatenquellePrüfen()
        Dim Datei As String
        ' datenpfad.txt must exist in the program folder; only its first line is read as the
        ' database path.
        Dim objstreamreader As New StreamReader(Application.StartupPath & "\datenpfad.txt")
        ' On an empty file ReadLine returns Nothing, which VB treats as equal to "" below, so the
        ' user is prompted.
        Datei = objstreamreader.ReadLine
        objstreamreader.Close()
        ' OrElse skips Dir when the line is empty.
        If Datei = "" OrElse Dir(Datei) = "" Then
            DatenquelleLaden()
        Else
            DBPfad = Datei
        End If


    End Sub
    Private Sub DatenquelleLaden()
        ' Opening the writer here empties datenpfad.txt before the user has chosen a file.
        Dim objstreamwriter As New StreamWriter(Application.StartupPath & "\datenpfad.txt")
        Dim Datei As String
        MsgBox("Achtung, sie haben keinen gültigen Pfad zur Datenquelle angegeben, klicken sie auf OK um nach der Datenquelle zu suchen!", MsgBoxStyle.Critical)
        With OpenFileDialog1
            .Filter = "Access Datenbanken (*.mdb)|*.mdb"
            .FilterIndex = 1
            .Title = "Datenquelle Öffnen"

            ' The result of ShowDialog is ignored; cancelling is detected through FileName
            ' instead.
            .ShowDialog()

            Datei = .FileName
        End With

        ' The designer presets FileName to "OpenFileDialog1", so if that text is still there the
        ' user cancelled the dialog without picking a file.
        If Datei <> "OpenFileDialog1" Then
            DBPfad = Datei
            ' Write adds no line break, so the next start reads this path back with ReadLine.
            objstreamwriter.Write(Datei)
            objstreamwriter.Close()
        Else
            ' On cancel the file is closed while still empty, so the next start prompts again.
            objstreamwriter.Close()
            MsgBox("Vorgang abgebrochen, Sie haben keine gültige Datenbank gewählt, Programm wird beendet!", MsgBoxStyle.Critical)
            ' Application.Exit returns to its caller, so Haupt_Load carries on and stops at its
            ' empty-path check.
            Application.Exit()
        End If
    End Sub

End Class
