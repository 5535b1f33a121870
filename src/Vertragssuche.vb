' Searches contracts by policy number and opens the selected contract or its customer in further
' MDI child windows. The connection is opened on load, is used by every refresh and is closed when
' the form closes. Each change to the policy number field runs Aktualisieren again, which queries
' the database again and rebinds the grid. The two buttons read cells of the current grid row and
' hand them on through shared variables.
Imports System.Data.OleDb
Imports System.Data
Imports ADODB
Public Class Vertragssuche
    ''' <summary>
    ''' The connection is opened in Vertragssuche_Load and closed in Vertragssuche_FormClosed, so
    ''' Aktualisieren is only called while it is open.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.jet.oledb.4.0;Data Source = " & AppPath)
    'ADO-Objekte deklarieren
    Dim objDataAdapter As OleDb.OleDbDataAdapter    ' Adapter für das DataSet
    Dim objDataSet As DataSet   ' DataSet mit Daten aus Access
    Dim objDataView As DataView ' DataView für die DataGrid
    Dim sql As String
    Dim kritPol, krit As String
    Dim objDataAdapterVertragsliste As OleDb.OleDbDataAdapter    ' Adapter für das DataSet
    Dim objDataSetVertragsliste As DataSet   ' DataSet mit Daten aus Access
    Dim objDataViewVertragsliste As DataView ' DataView für die DataGrid

    Private Sub Aktualisieren()
        objDataSet = New DataSet
        objDataSetVertragsliste = New DataSet
        sql = ""
        krit = ""

        sql = "SELECT VERS_UNTERNEHMEN.VUBezeichnung, BrowserVertrag.ID, BrowserVertrag.Polizzennr, BrowserVertrag.Vermnr, BrowserVertrag.VtgProdCd, BrowserVertrag.VtgSparteCd, BrowserVertrag.VtgProdukt, BrowserVertrag.ZahlRhythmCd, BrowserVertrag.ZahlWegCd, BrowserVertrag.VtgStatusCd, BrowserVertrag.VtgStatusBeg, BrowserVertrag.VtgBeg, BrowserVertrag.VtgEnd, BrowserVertrag.Hptfaelligkeit, BrowserVertrag.Personennr FROM BrowserVertrag INNER JOIN VERS_UNTERNEHMEN ON BrowserVertrag.VUNr = VERS_UNTERNEHMEN.VUNr "
        If (AuswPolizzennummer.Text <> "") Then
            ' Each criterion starts with " AND " and is passed to fctMid from position 5 when the
            ' WHERE clause is built.
            krit = krit + " AND BrowserVertrag.Polizzennr LIKE ?"
        End If


        If (krit <> "") Then
            sql = sql + " WHERE " + fctMid(krit, 5)

        End If
        'Query ausführen und Daten ins DataSet schaufeln

        objDataAdapterVertragsliste = New OleDb.OleDbDataAdapter(sql, objConnection)
        If (AuswPolizzennummer.Text <> "") Then
            ' OLE DB parameters are bound by position, not by name, so the order of AddWithValue
            ' calls must match the order of the ? marks in krit. The appended "%" makes it a
            ' prefix match: typing "12" finds policy numbers that begin with 12.
            objDataAdapterVertragsliste.SelectCommand.Parameters.AddWithValue("?", AuswPolizzennummer.Text + "%")
        End If
        objDataAdapterVertragsliste.Fill(objDataSetVertragsliste, "querVerträgeListe")
        ' DataView definieren und als Datenquelle füllen
        objDataViewVertragsliste = New DataView(objDataSetVertragsliste.Tables("querVerträgeListe"))
        ' Grid cell indices used by the buttons follow the SELECT column order, such as 1 = ID, 2
        ' = Polizzennr and 14 = Personennr. Reordering the SELECT would shift them.
        Vertragsliste.DataSource = objDataViewVertragsliste
    End Sub
    Private Sub Vertragssuche_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        objConnection.Close()
        objDataSet = Nothing
    End Sub
    Private Sub Vertragssuche_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        objConnection.Open()
        Aktualisieren()
    End Sub

    Private Sub AuswPolizzennummer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AuswPolizzennummer.TextChanged
        Aktualisieren()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Vertragsliste.CurrentRow Is Nothing Then Exit Sub
        Dim frmKunde As New Kundenhaupt
        frmKunde.MdiParent = Haupt

        PVSuche = Vertragsliste.CurrentRow.Cells(14).Value.ToString

        frmKunde.Show()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Vertragsliste.CurrentRow Is Nothing Then Exit Sub
        Dim frmVertrag As New vertrag
        frmVertrag.MdiParent = Haupt

        ' CLng throws if the ID cell cannot be read as a number.
        VSuche = CLng(Vertragsliste.CurrentRow.Cells(1).Value.ToString)
        PolSuche = Vertragsliste.CurrentRow.Cells(2).Value.ToString

        frmVertrag.Show()
    End Sub
End Class
