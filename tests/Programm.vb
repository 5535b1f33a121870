Imports System.IO
Imports System.Reflection
Imports Mono.Data.Sqlite
Imports WindowsApplication1

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program the way its users do: datenpfad.txt beside the program names the database,
''' a new empty file, and Haupt, the main window, is shown.
''' </summary>
Friend Module Programm

    Public ReadOnly Testdaten As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data")
    Public Datenbank As String

    Public ReadOnly Property Datenpfad As String
        Get
            Return Path.Combine(Application.StartupPath, "datenpfad.txt")
        End Get
    End Property

    Public Function Starten(Optional ByVal NeueDatenbank As Boolean = True) As Haupt
        If NeueDatenbank Then
            Datenbank = Path.Combine(Path.GetTempPath(), "omds-" & Guid.NewGuid().ToString("N") & ".mdb")
            File.WriteAllText(Datenbank, "")
        End If
        File.WriteAllText(Datenpfad, Datenbank)
        Dim h As Haupt = Global.WindowsApplication1.My.MyProject.Forms.Haupt
        h.Show()
        Return h
    End Function

    ''' <summary>Starts the program and ticks the licence box, as a user does before any job.</summary>
    Public Function Zugestimmt() As frmStart
        Dim f As frmStart = Startformular(Starten())
        f.Lizenzvertrag.Checked = True
        Return f
    End Function

    Public Function Startformular(ByVal h As Haupt) As frmStart
        Return h.MdiChildren.OfType(Of frmStart)().Single()
    End Function

    ''' <summary>Key import and data import of the sample files, through frmStart's buttons.</summary>
    Public Function Importiert() As frmStart
        Dim f As frmStart = Zugestimmt()
        Using New Dialoge(Path.Combine(Testdaten, "schluessel.xml"))
            f.Button5.PerformClick()
        End Using
        Using New Dialoge(Path.Combine(Testdaten, "omds.xml"))
            f.Button2.PerformClick()
        End Using
        Return f
    End Function

    Public Function Fenster(Of T As Form)() As T
        Return Global.WindowsApplication1.My.MyProject.Forms.Haupt.MdiChildren.OfType(Of T)().Last(Function(f) f.Visible)
    End Function

    ' A click on a cell of the row, as Mono raises it: the row becomes current, then
    ' CellMouseClick follows.
    Public Sub Klicken(ByVal Gitter As DataGridView, ByVal Zeile As Integer)
        Gitter.CurrentCell = Gitter.Rows(Zeile).Cells(0)
        GetType(DataGridView).GetMethod("OnCellMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Gitter, {New DataGridViewCellMouseEventArgs(0, Zeile, 1, 1, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))})
    End Sub

    Public Sub Wählen(ByVal Gitter As DataGridView, ByVal Zeile As Integer)
        Gitter.CurrentCell = Gitter.Rows(Zeile).Cells(0)
    End Sub

    Public Sub Beenden()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Close()
        Next
        File.Delete(Datenpfad)
        ' Mono keeps a form that Application.Exit disposed during its Load in OpenForms.
        Assert.Empty(Application.OpenForms.Cast(Of Form)().Where(Function(f) Not f.IsDisposed))
    End Sub

    Public Function Abfrage(ByVal sSQL As String) As DataTable
        Using cnn As New SqliteConnection("Data Source=" & Datenbank)
            cnn.Open()
            Dim t As New DataTable
            Using da As New SqliteDataAdapter(sSQL, cnn)
                da.Fill(t)
            End Using
            Return t
        End Using
    End Function

    Public Function Werte(ByVal sSQL As String) As String()
        Return Abfrage(sSQL).Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", r.ItemArray.Select(AddressOf Text))).ToArray()
    End Function

    Public Function Spalte(ByVal Gitter As DataGridView, ByVal Name As String) As String()
        Return Gitter.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) Text(r.Cells(Name).Value)).ToArray()
    End Function

    ' A value as the assertions write it: dates as yyyy-MM-dd, numbers with a point.
    Public Function Text(ByVal Wert As Object) As String
        If TypeOf Wert Is Date Then Return CDate(Wert).ToString("yyyy-MM-dd")
        Return Convert.ToString(Wert, Globalization.CultureInfo.InvariantCulture)
    End Function

End Module

''' <summary>
''' Answers the modal dialogs that the program opens while it lives: a file dialog takes the next
''' answer as its file name (Nothing cancels it), a message box the next answer that is one of its
''' buttons ("Yes", "No"), else its first button. The texts of the message boxes are kept.
''' </summary>
Friend Class Dialoge
    Implements IDisposable

    Public ReadOnly Meldungen As New List(Of String)
    Private ReadOnly Antworten As New Queue(Of String)
    Private WithEvents Uhr As New Timer With {.Interval = 50}

    Public Sub New(ByVal ParamArray Antworten() As String)
        For Each a As String In Antworten
            Me.Antworten.Enqueue(a)
        Next
        Uhr.Start()
    End Sub

    Private Sub Uhr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Uhr.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Modal OrElse Not f.Visible Then Continue For
            Dim Knöpfe As List(Of Button) = f.Controls.OfType(Of Button)().ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                Meldungen.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                Dim Knopf As Button = Knöpfe.First()
                If Antworten.Count > 0 AndAlso Knöpfe.Any(Function(k) k.Text = Antworten.Peek()) Then
                    Dim a As String = Antworten.Dequeue()
                    Knopf = Knöpfe.First(Function(k) k.Text = a)
                End If
                Knopf.PerformClick()
            Else
                Dim Datei As String = If(Antworten.Count > 0, Antworten.Dequeue(), Nothing)
                If Datei Is Nothing Then
                    Knöpfe.First(Function(k) k.Text = "Cancel").PerformClick()
                Else
                    f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = Datei
                    Knöpfe.First(Function(k) k.Text = "Open").PerformClick()
                End If
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Uhr.Dispose()
    End Sub
End Class

''' <summary>Closes the program after each test.</summary>
Public MustInherit Class Programmtest
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Beenden()
    End Sub
End Class
