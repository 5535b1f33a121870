' A customer screen that reads an OLE DB (Jet) database through one connection shared by three
' adapters. On load it fills three separate DataSets: full customer rows bound field by field to
' the text controls, a name and number list shown in grid such2, and contract rows joined with
' insurer names shown in grid Verträge. Navigation works only through DataView row filters.
' Picking a list row, or arriving with PVSuche set, filters the main view, and the contract view
' is then filtered to whatever Personennr now shows. The connection is opened in Load and stays
' open until the form closes.
Imports System.Data
Imports System.Data.OleDb
Public Class Kundenhaupt

    ''' <summary>
    ''' The path comes from AppPath. The connection is opened only in Load and closed only in
    ''' FormClosed.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.jet.oledb.4.0;Data Source = " & AppPath)
    Dim objDataAdapter As OleDbDataAdapter
    Dim objDataSet As DataSet
    Dim objDataView As DataView
    Dim objDataAdapterK As OleDbDataAdapter
    Dim objDataSetK As DataSet
    Dim objDataViewK As DataView
    Dim objDataAdapterV As OleDbDataAdapter
    Dim objDataSetV As DataSet
    Dim objDataViewV As DataView
    Dim id As String
   
    Private Sub Kundenhaupt_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        objConnection.Close()
        objDataSet = Nothing
    End Sub
    Private Sub KundenHaupt_Load(ByVal sender As Object, ByVal e As  _
            System.EventArgs) Handles MyBase.Load

        ' Opening first means each later Fill finds the connection already open and leaves it
        ' open.
        objConnection.Open()
        objDataView = Nothing
        objDataSet = New DataSet
        Dim sqlSelectCommand As String
        sqlSelectCommand = "SELECT * FROM querKunden"
        objDataAdapter = New OleDbDataAdapter(sqlSelectCommand, _
                                objConnection)
        objDataAdapter.Fill(objDataSet, "querKunden")
        objDataView = New DataView(objDataSet.Tables("querKunden"))


        ' Every binding uses the same DataView, so all controls share one current row, and a new
        ' RowFilter changes which row they all display.
        Personennr.DataBindings.Add("Text", objDataView, "Personennr")
        PersArtCd.DataBindings.Add("Text", objDataView, "PersArtCd")
        Familienname.DataBindings.Add("Text", objDataView, "Familienname")
        Vorname.DataBindings.Add("Text", objDataView, "Vorname")
        Strasse.DataBindings.Add("Text", objDataView, "Strasse")
        Hausnr.DataBindings.Add("Text", objDataView, "Hausnr")
        Zusatz.DataBindings.Add("Text", objDataView, "Zusatz")
        PLZ.DataBindings.Add("Text", objDataView, "PLZ")
        Ort.DataBindings.Add("Text", objDataView, "Ort")
        LandesCd.DataBindings.Add("Text", objDataView, "LandesCdP")
        LandesCd2.DataBindings.Add("Text", objDataView, "LandesCdN")
        PAC.DataBindings.Add("Text", objDataView, "PAC")
        GeschlechtCd.DataBindings.Add("Text", objDataView, "GeschlechtCd")
        ' The date goes in as the picker's long date ("D"), the text that Mono's DateTimePicker reads.
        Gebdat.DataBindings.Add("Text", objDataView, "Gebdat", True, DataSourceUpdateMode.OnValidation, "", "D")
        FamilienstandCd.DataBindings.Add("Text", objDataView, "FamilienstandCd")
        Kurzname.DataBindings.Add("Text", objDataView, "Kurzname")
        SonstPersArtCd.DataBindings.Add("Text", objDataView, "SonstPersArtCd")
        Anrede.DataBindings.Add("Text", objDataView, "Anrede")
        Titel.DataBindings.Add("Text", objDataView, "Titel")
        Beruf.DataBindings.Add("Text", objDataView, "Beruf")
        DordezoElemente.DataBindings.Add("Text", objDataView, "DordezoElemente")
       
        ' Both grid views must exist before the filter below uses objDataViewV, which is Nothing
        ' until DatagridDatenquelleV runs.
        DatagridDatenquelleK()
        DatagridDatenquelleV()
        ' A non-empty PVSuche limits the main view to that person number and is then reset to "",
        ' so it takes effect for one load only.
        If PVSuche <> "" Then
            objDataView.RowFilter = "PersonenNr = '" & PVSuche & "'"
            PVSuche = ""
        End If
        ' Personennr.Text holds the current row of the already filtered main view, so the contract
        ' grid shows that person's contracts.
        objDataViewV.RowFilter = "Personennr = '" & Personennr.Text & "'"
    End Sub
    ''' <summary>
    ''' The id is quoted, so it is compared as a string. For example, "1234" becomes the filter
    ''' PersonenNr = '1234', and the default "0" filters on '0'.
    ''' </summary>
    Private Sub Datenquelle(Optional ByVal id As String = "0")


        objDataView.RowFilter = "PersonenNr = '" & id & "'"

    End Sub
    Private Sub DatagridDatenquelleK()


        objDataViewK = Nothing
        objDataSetK = New DataSet
        Dim sqlSelectCommand As String
        sqlSelectCommand = "SELECT Familienname, Vorname, Personennr FROM querKunden"
        objDataAdapterK = New OleDbDataAdapter(sqlSelectCommand, _
                                objConnection)
        objDataAdapterK.Fill(objDataSetK, "querKunden")
        objDataViewK = New DataView(objDataSetK.Tables("querKunden"))
        such2.DataSource = objDataViewK
    End Sub
    Private Sub DatagridDatenquelleV()


        objDataViewV = Nothing
        objDataSetV = New DataSet
        Dim sqlSelectCommand As String
        ' The inner join drops contracts whose VUNr has no insurer row. Column order matters:
        ' Cells(1) is ID and Cells(2) is Polizzennr, which VertragDetail_Click reads.
        sqlSelectCommand = ("SELECT VERS_UNTERNEHMEN.VUBezeichnung, BrowserVertrag.ID, BrowserVertrag.Polizzennr," & _
                                         " BrowserVertrag.Vermnr, BrowserVertrag.VtgProdCd, " & _
                                         "BrowserVertrag.VtgSparteCd, BrowserVertrag.VtgProdukt, " & _
                                         "BrowserVertrag.ZahlRhythmCd, BrowserVertrag.ZahlWegCd, " & _
                                         "BrowserVertrag.VtgStatusCd, BrowserVertrag.VtgStatusBeg, " & _
                                         "BrowserVertrag.VtgBeg, BrowserVertrag.VtgEnd, " & _
                                         "BrowserVertrag.Hptfaelligkeit, BrowserVertrag.Personennr " & _
                                       "FROM BrowserVertrag INNER JOIN VERS_UNTERNEHMEN ON " & _
                                       "BrowserVertrag.VUNr = VERS_UNTERNEHMEN.VUNr; ")
        objDataAdapterV = New OleDbDataAdapter(sqlSelectCommand, _
                                objConnection)
        objDataAdapterV.Fill(objDataSetV, "querVerträgeListe")
        objDataViewV = New DataView(objDataSetV.Tables("querVerträgeListe"))
        Verträge.DataSource = objDataViewV

    End Sub

    Private Sub such2_RowHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles such2.RowHeaderMouseClick, such2.CellMouseClick
        ' Cells(2) is Personennr only because DatagridDatenquelleK selects Familienname, Vorname,
        ' Personennr in that order. Changing that SELECT shifts this index. Mono raises no
        ' RowHeaderMouseClick, so a click on a cell of the row does the same; row -1 is the header.
        If e.RowIndex < 0 Then Exit Sub
        Datenquelle(such2.CurrentRow.Cells(2).Value.ToString())
        ' This must run after Datenquelle, because the new filter has to move the bound Personennr
        ' text box before its value is read here.
        objDataViewV.RowFilter = "Personennr = '" & Personennr.Text & "'"
    End Sub

    Private Sub Suchen2_TextChanged(sender As Object, e As EventArgs) Handles Suchen2.TextChanged
        ' Doubling apostrophes keeps the filter expression valid. Typing "Mü" gives Familienname
        ' like 'Mü%', a surname prefix match, and an empty box gives like '%'.
        objDataViewK.RowFilter = "Familienname like '" & Suchen2.Text.Replace("'", "''") & "%'"
    End Sub

    Private Sub VertragDetail_Click(sender As Object, e As EventArgs) Handles VertragDetail.Click
        Dim frm As New vertrag
        ' With no row selected, CurrentRow is Nothing. The error jumps to OnError and is shown in a
        ' message box, and the detail form is not shown.
        On Error GoTo OnError
        frm.MdiParent = Haupt
        ' The selected contract's ID and policy number are handed over in VSuche and PolSuche
        ' before the detail form is shown.
        VSuche = Verträge.CurrentRow.Cells(1).Value.ToString()
        PolSuche = Verträge.CurrentRow.Cells(2).Value.ToString()
        frm.Show()
Ende:
        Exit Sub
OnError:
        MsgBox(Err.Number & " " & Err.Description)
        Resume Ende
    End Sub
End Class
