''' <summary>
''' Shows one insurance contract, chosen by the shared value VSuche, in bound text boxes, and lists
''' its related vehicles, objects, property items, lines, persons, claims, reminders, funds and
''' portfolio entries in grids. Load opens the single shared connection and reads the contract row
''' with a parameter. It then calls one Datagrid helper per grid; each helper loads a whole table or
''' join into its own adapter, dataset and view and binds the view to a grid. Load then narrows each
''' view with a RowFilter on VID or Polizzennr. The buttons copy a key from the current grid row or
''' text box into shared variables and open a detail form as an MDI child of Haupt.
''' </summary>
Public Class vertrag

    ''' <summary>
    ''' Every adapter in the form uses this one connection; its data source is the path in AppPath,
    ''' and it stays open from Load until FormClosed.
    ''' </summary>
    Dim objConnection As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.jet.oledb.4.0;Data Source = " & AppPath)
    Dim objDataAdapter As OleDb.OleDbDataAdapter
    Dim objDataSet As DataSet
    Dim objDataView As DataView
    ''' <summary>
    ''' Each grid has its own adapter, dataset and view; the helper methods fill the first two, and
    ''' Load sets the view's RowFilter afterwards.
    ''' </summary>
    Dim objDataAdapterKFZ As OleDb.OleDbDataAdapter
    Dim objDataSetKFZ As DataSet
    Dim objDataViewKFZ As DataView
    Dim objDataAdapterVObjekt As OleDb.OleDbDataAdapter
    Dim objDataSetVObjekt As DataSet
    Dim objDataViewVObjekt As DataView
    Dim objDataAdapterVSache As OleDb.OleDbDataAdapter
    Dim objDataSetVSache As DataSet
    Dim objDataViewVSache As DataView
    Dim objDataAdapterVSparten As OleDb.OleDbDataAdapter
    Dim objDataSetVSparten As DataSet
    Dim objDataViewVSparten As DataView
    Dim objDataAdapterVRisken As OleDb.OleDbDataAdapter
    Dim objDataSetVRisken As DataSet
    Dim objDataViewVRisken As DataView
    Dim objDataAdapterPerson As OleDb.OleDbDataAdapter
    Dim objDataSetPerson As DataSet
    Dim objDataViewPerson As DataView
    Dim objDataAdapterSchäden As OleDb.OleDbDataAdapter
    Dim objDataSetSchäden As DataSet
    Dim objDataViewSchäden As DataView
    Dim objDataAdapterVMahnung As OleDb.OleDbDataAdapter
    Dim objDataSetVMahnung As DataSet
    Dim objDataViewVMahnung As DataView
    Dim objDataAdapterVFonds As OleDb.OleDbDataAdapter
    Dim objDataSetVFonds As DataSet
    Dim objDataViewVFonds As DataView
    Dim objDataAdapterVPortfolio As OleDb.OleDbDataAdapter
    Dim objDataSetVPortfolio As DataSet
    Dim objDataViewVPortfolio As DataView

    Dim sql As String 'SQL instruction
    ''' <summary>
    ''' Closes the connection that Load left open; the datasets already hold their rows, so the
    ''' grids need no live connection once filled.
    ''' </summary>
    Private Sub vertrag_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        objConnection.Close()
        objDataSet = Nothing
    End Sub

    Private Sub vertrag_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Opening the connection here means each Fill below finds it already open and leaves it
        ' open, so it is not opened and closed again for every grid.
        objConnection.Open() 'open database connection
        objDataSet = New DataSet
        ' OleDb matches parameters by position, not by name, so the single ? gets the one
        ' parameter added below.
        sql = "SELECT * FROM querVerträge WHERE ID = ?"

        objDataAdapter = New OleDb.OleDbDataAdapter(sql, objConnection)
        ' VSuche must hold the contract ID before the form loads; it also drives the VID filters
        ' further down.
        objDataAdapter.SelectCommand.Parameters.Add("ID", OleDb.OleDbType.Integer).Value = VSuche

        ' If no row has this ID, the table is empty and every bound box stays blank.
        objDataAdapter.Fill(objDataSet, "querVerträge")

        ' All boxes bind to this one view, so they share one position and show the same row.
        objDataView = New DataView(objDataSet.Tables("querVerträge"))

        ' These bindings use the default update mode, so edits are written back only into the
        ' in-memory row; nothing in this form calls Update on an adapter.
        ID.DataBindings.Add("Text", objDataView, "ID")
        VUNr.DataBindings.Add("Text", objDataView, "VUNr")
        Polizzennr.DataBindings.Add("Text", objDataView, "Polizzennr")
        Vermnr.DataBindings.Add("Text", objDataView, "Vermnr")
        VtgProdCd.DataBindings.Add("Text", objDataView, "VtgProdCd")
        VtgProdukt.DataBindings.Add("Text", objDataView, "VtgProdukt")
        ' The control is ZahlRhythmus, but the column it reads is ZahlRhythm.
        ZahlRhythmus.DataBindings.Add("Text", objDataView, "ZahlRhythm")
        ZahlWegCd.DataBindings.Add("Text", objDataView, "ZahlWegCd")
        VtgStatusCd.DataBindings.Add("Text", objDataView, "VtgStatusCd")
        VtgStatusBeg.DataBindings.Add("Text", objDataView, "VtgStatusBeg")
        VtgBeg.DataBindings.Add("Text", objDataView, "VtgBeg")
        VtgEnd.DataBindings.Add("Text", objDataView, "VtgEnd")
        Hptfaelligkeit.DataBindings.Add("Text", objDataView, "Hptfaelligkeit")
        DurchfDat.DataBindings.Add("Text", objDataView, "DurchfDat")
        GueltigBeg.DataBindings.Add("Text", objDataView, "GueltigBeg")
        AendGrundCd.DataBindings.Add("Text", objDataView, "AendGrundCd")
        AendGrundbez.DataBindings.Add("Text", objDataView, "AendGrundbez")
        ' The amounts are only shown: Mono can't read an empty box back into a Double, and that
        ' failed check would keep the window from closing.
        PraemieNtoVtg.DataBindings.Add("Text", objDataView, "PraemieNtoVtg", False, DataSourceUpdateMode.Never)
        PraemieBtoVtg.DataBindings.Add("Text", objDataView, "PraemieBtoVtg", False, DataSourceUpdateMode.Never)
        WaehrungsCd.DataBindings.Add("Text", objDataView, "WaehrungsCd")

        VBMDatumVon.DataBindings.Add("Text", objDataView, "VBMDatumVon")
        VBMDatumBis.DataBindings.Add("Text", objDataView, "VBMDatumBis")

        VBM.DataBindings.Add("Text", objDataView, "VBM")
        VBMIntern.DataBindings.Add("Text", objDataView, "VBMIntern")

        ' Sql nach Fahrzeug

        DatagridDatenquelleKFZ()
        ' The helper loads every vehicle row, and the filter keeps the ones for this contract;
        ' with VSuche = 42 the expression is "VID = 42", a numeric comparison.
        objDataViewKFZ.RowFilter = "VID = " & VSuche

        DatagridDatenquelleVObjekt()
        ' Same VID filter as the vehicle grid, here on the rows of BrowserVERS_Objekt.
        objDataViewVObjekt.RowFilter = "VID = " & VSuche

        DatagridDatenquelleVSache()
        objDataViewVSache.RowFilter = "VID = " & VSuche

        DatagridDatenquelleVSparten()
        ' The lines grid is filtered by VID too; Button4 and Button9 read their key from whichever
        ' row is current after this filter.
        objDataViewVSparten.RowFilter = "VID = " & VSuche

        DatagridDatenquellePerson()

        ' The person join selects VID for this filter; a person linked to several contracts
        ' appears once per link, and only the links with this VID remain.
        objDataViewPerson.RowFilter = "VID = " & VSuche

        DatagridDatenquelleSchäden()
        ' Claims are matched by policy number instead of VID, as quoted text; with PolSuche =
        ' "AB123" the expression is "Polizzennr = 'AB123'".
        objDataViewSchäden.RowFilter = "Polizzennr = '" & PolSuche & "'"

        DatagridDatenquelleMahnung()
        ' Reminders use the same policy-number text filter as the claims.
        objDataViewVMahnung.RowFilter = "Polizzennr = '" & PolSuche & "'"

        DatagridDatenquelleFonds()
        ' Polizzennr here comes from the joined contract-fund table, since BrowserFONDS is reached
        ' only through IDVERTRAGSFONDS.
        objDataViewVFonds.RowFilter = "Polizzennr = '" & PolSuche & "'"


        DatagridDatenquellePortfolio()
        ' Portfolio rows reach the policy number through the same contract-fund join as the funds
        ' grid.
        objDataViewVPortfolio.RowFilter = "Polizzennr = '" & PolSuche & "'"

    End Sub

    ''' <summary>
    ''' Joins funds to the contract-fund link table only to bring in Polizzennr, which the Load
    ''' filter needs.
    ''' </summary>
    Private Sub DatagridDatenquelleFonds()
        objDataSetVFonds = New DataSet

        Dim strSql As String 'SQL instruction


        ' As an inner join, funds with no matching IDVERTRAGSFONDS in BrowserVERTRAGSFONDS are
        ' left out of the grid.
        strSql = "SELECT  BrowserFONDS.*, BrowserVERTRAGSFONDS.Polizzennr FROM BrowserVERTRAGSFONDS INNER JOIN BrowserFONDS ON BrowserVERTRAGSFONDS.IDVERTRAGSFONDS = BrowserFONDS.IDVERTRAGSFONDS"

        objDataAdapterVFonds = New OleDb.OleDbDataAdapter(strSql, objConnection)

        objDataAdapterVFonds.Fill(objDataSetVFonds, "BrowserFONDS")

        objDataViewVFonds = New DataView(objDataSetVFonds.Tables("BrowserFONDS"))

        VFonds.DataSource = objDataViewVFonds
    End Sub


    ''' <summary>
    ''' Same shape as the fund loader, for portfolio rows; the added Polizzennr column is the one
    ''' filtered on in Load.
    ''' </summary>
    Private Sub DatagridDatenquellePortfolio()
        objDataSetVPortfolio = New DataSet

        Dim strSql As String 'SQL instruction 

        strSql = "SELECT BrowserPORTFOLIO.*, BrowserVERTRAGSFONDS.Polizzennr FROM BrowserVERTRAGSFONDS INNER JOIN BrowserPORTFOLIO ON BrowserVERTRAGSFONDS.IDVERTRAGSFONDS = BrowserPORTFOLIO.IDVERTRAGSFONDS"

        objDataAdapterVPortfolio = New OleDb.OleDbDataAdapter(strSql, objConnection)

        objDataAdapterVPortfolio.Fill(objDataSetVPortfolio, "BrowserPORTFOLIO")

        objDataViewVPortfolio = New DataView(objDataSetVPortfolio.Tables("BrowserPORTFOLIO"))

        VPortfolio.DataSource = objDataViewVPortfolio
    End Sub

    ''' <summary>
    ''' Loads all reminders; the reduction to one policy happens through the view filter set in
    ''' Load.
    ''' </summary>
    Private Sub DatagridDatenquelleMahnung()
        objDataSetVMahnung = New DataSet

        Dim strSql As String 'SQL instruction

        strSql = "SELECT * FROM BrowserMAHNUNG"

        objDataAdapterVMahnung = New OleDb.OleDbDataAdapter(strSql, objConnection)

        objDataAdapterVMahnung.Fill(objDataSetVMahnung, "BrowserMAHNUNG")

        objDataViewVMahnung = New DataView(objDataSetVMahnung.Tables("BrowserMAHNUNG"))

        ' Button8 reads column 0 of this grid, so the first column of BrowserMAHNUNG is the key
        ' passed on.
        VMahnung.DataSource = objDataViewVMahnung
    End Sub

    ''' <summary>
    ''' Loads all claims; Button5 and Button7 both read column 19 of this grid, which follows the
    ''' column order of BrowserSchaden.
    ''' </summary>
    Private Sub DatagridDatenquelleSchäden()
        objDataSetSchäden = New DataSet

        Dim strSql As String 'SQL instruction

        strSql = "SELECT * FROM BrowserSchaden"

        objDataAdapterSchäden = New OleDb.OleDbDataAdapter(strSql, objConnection)

        objDataAdapterSchäden.Fill(objDataSetSchäden, "BrowserSchaden")

        objDataViewSchäden = New DataView(objDataSetSchäden.Tables("BrowserSchaden"))

        Schäden.DataSource = objDataViewSchäden
    End Sub

    ''' <summary>
    ''' Personennr is selected first because Button1 reads the person key from grid column 0.
    ''' </summary>
    Private Sub DatagridDatenquellePerson()
        objDataSetPerson = New DataSet

        Dim strSql As String 'SQL instruction

        ' VID is taken from the link table, so the Load filter selects persons by contract role
        ' rather than by person.
        strSql = "SELECT BrowserVERTRAGSPERSON.Personennr, BrowserVERTRAGSPERSON.VID, BrowserVERTRAGSPERSON.VtgRolleCd , BrowserPerson.Titel, BrowserPerson.Familienname, BrowserPerson.Vorname FROM BrowserVERTRAGSPERSON INNER JOIN BrowserPerson ON BrowserVERTRAGSPERSON.Personennr = BrowserPerson.Personennr;"


        objDataAdapterPerson = New OleDb.OleDbDataAdapter(strSql, objConnection)

        ' The table name here, BrowserVERS_PERSON, differs from the source tables but must match
        ' the name used when building the view below.
        objDataAdapterPerson.Fill(objDataSetPerson, "BrowserVERS_PERSON")

        objDataViewPerson = New DataView(objDataSetPerson.Tables("BrowserVERS_PERSON"))

        Person.DataSource = objDataViewPerson
    End Sub

    ''' <summary>
    ''' Lists the vehicle columns explicitly and ends with VID and Polizzennr; VID is the column
    ''' filtered on in Load.
    ''' </summary>
    Private Sub DatagridDatenquelleKFZ()
        objDataSetKFZ = New DataSet

        Dim strSql As String 'SQL instruction

        ' HGeschw is unqualified; with a single table in FROM it still resolves to
        ' BrowserVERS_KFZ.
        strSql = "SELECT BrowserVERS_KFZ.VerwendzweckCd, BrowserVERS_KFZ.Pol_Kennz, BrowserVERS_KFZ.Marke, BrowserVERS_KFZ.TypVarVer, BrowserVERS_KFZ.Fahrgestnr, BrowserVERS_KFZ.Erstzulassdat, BrowserVERS_KFZ.FzgArtCd, BrowserVERS_KFZ.Handelsbez, BrowserVERS_KFZ.Leasingkz, BrowserVERS_KFZ.Modelljahr, BrowserVERS_KFZ.Leistung, BrowserVERS_KFZ.Plaetze, BrowserVERS_KFZ.Hubraum, BrowserVERS_KFZ.AntriebsArtCd, BrowserVERS_KFZ.Katkz, BrowserVERS_KFZ.ABSKz, BrowserVERS_KFZ.Motornr, BrowserVERS_KFZ.LandesCd, BrowserVERS_KFZ.Leistung_ElektroMot, BrowserVERS_KFZ.CO2_WLTP_WMTC, BrowserVERS_KFZ.Kraftstoffverbr_NEFZ, BrowserVERS_KFZ.Kraftstoffverbr_WLTP_WMTC, BrowserVERS_KFZ.VerbrEinhCd, HGeschw, BrowserVERS_KFZ.VID, BrowserVERS_KFZ.Polizzennr FROM BrowserVERS_KFZ;"

        objDataAdapterKFZ = New OleDb.OleDbDataAdapter(strSql, objConnection)

        objDataAdapterKFZ.Fill(objDataSetKFZ, "BrowserVERS_KFZ")

        objDataViewKFZ = New DataView(objDataSetKFZ.Tables("BrowserVERS_KFZ"))

        KFZ.DataSource = objDataViewKFZ
    End Sub


    Private Sub DatagridDatenquelleVObjekt()
        objDataSetVObjekt = New DataSet

        Dim strSql As String 'SQL instruction

        ' Button3 reads column 6 (VOID) by position, so the column order of BrowserVERS_Objekt
        ' decides the value passed on.
        strSql = "SELECT * FROM BrowserVERS_Objekt"

        objDataAdapterVObjekt = New OleDb.OleDbDataAdapter(strSql, objConnection)

        objDataAdapterVObjekt.Fill(objDataSetVObjekt, "BrowserVERS_Objekt")

        objDataViewVObjekt = New DataView(objDataSetVObjekt.Tables("BrowserVERS_Objekt"))

        VObjekt.DataSource = objDataViewVObjekt
    End Sub

    ''' <summary>
    ''' Loads all property items; Button6 passes the value in grid column 12, so the column order of
    ''' BrowserVERS_SACHE matters.
    ''' </summary>
    Private Sub DatagridDatenquelleVSache()
        objDataSetVSache = New DataSet

        Dim strSql As String 'SQL instruction

        strSql = "SELECT * FROM BrowserVERS_SACHE"

        objDataAdapterVSache = New OleDb.OleDbDataAdapter(strSql, objConnection)

        objDataAdapterVSache.Fill(objDataSetVSache, "BrowserVERS_SACHE")

        objDataViewVSache = New DataView(objDataSetVSache.Tables("BrowserVERS_SACHE"))

        VSache.DataSource = objDataViewVSache

    End Sub

    ''' <summary>
    ''' Loads all lines; Button4 and Button9 both read grid column 13 of this table.
    ''' </summary>
    Private Sub DatagridDatenquelleVSparten()
        objDataSetVSparten = New DataSet

        Dim strSql As String 'SQL instruction

        strSql = "SELECT * FROM BrowserSPARTE"

        objDataAdapterVSparten = New OleDb.OleDbDataAdapter(strSql, objConnection)

        objDataAdapterVSparten.Fill(objDataSetVSparten, "BrowserSPARTE")

        objDataViewVSparten = New DataView(objDataSetVSparten.Tables("BrowserSPARTE"))

        VSparten.DataSource = objDataViewVSparten

    End Sub

    ''' <summary>
    ''' Each button follows one pattern: set ElementQuelle to tell the detail form what kind of
    ''' element it shows, put the key in a shared variable, then Show. Both values are set before
    ''' Show, so they are in place when the new form first loads.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim frm As New FormVElement 'Form declarieren

        On Error GoTo OnError

        ElementQuelle = "Person"

        frm.MdiParent = Haupt 'Bestimmen, dass es ins Mdi Formm regeristriert wird.

        ' If the grid has no current row, CurrentRow is Nothing and this line raises an error; the
        ' handler then shows the message, and the form is never shown.
        PSuche = Person.CurrentRow.Cells(0).Value.ToString  ' element aufrufen

        frm.Show() 'Formmm anzeigen 

Ende:
        Exit Sub
OnError:
        ' Resume Ende clears the error and jumps to the exit label, so any failure ends with one
        ' message box and no partly opened window.
        MsgBox(Err.Number & " " & Err.Description) : Resume Ende

    End Sub

    ''' <summary>
    ''' The contract key comes from the bound ID box rather than from VSuche, so it is the ID of the
    ''' row currently shown.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim frm As New FormVElement 'Form declarieren

        On Error GoTo OnError

        ElementQuelle = "Vertrag"

        frm.MdiParent = Haupt 'Bestimmen, dass es ins Mdi Formm regeristriert wird.

        ESuche = ID.Text  ' element aufrufen

        frm.Show() 'Formmm anzeigen 

Ende:
        Exit Sub
OnError:
        MsgBox(Err.Number & " " & Err.Description) : Resume Ende

    End Sub

    ''' <summary>
    ''' Passes the object key to the detail form through ESuche; an empty grid fails at CurrentRow
    ''' and ends in the message box.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim frm As New FormVElement 'Form declarieren

        On Error GoTo OnError

        ElementQuelle = "Objekt"

        frm.MdiParent = Haupt 'Bestimmen, dass es ins Mdi Formm regeristriert wird.

        ESuche = VObjekt.CurrentRow.Cells(6).Value.ToString  ' element aufrufen

        frm.Show() 'Formmm anzeigen 

Ende:
        Exit Sub
OnError:
        MsgBox(Err.Number & " " & Err.Description) : Resume Ende
    End Sub

    ''' <summary>
    ''' Opens the detail form for the selected line, keyed by column 13 of the lines grid.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim frm As New FormVElement 'Form declarieren

        On Error GoTo OnError

        ElementQuelle = "Sparte"

        frm.MdiParent = Haupt 'Bestimmen, dass es ins Mdi Formm regeristriert wird.

        ESuche = VSparten.CurrentRow.Cells(13).Value.ToString  ' element aufrufen

        frm.Show() 'Formmm anzeigen 
Ende:
        Exit Sub
OnError:
        MsgBox(Err.Number & " " & Err.Description) : Resume Ende
    End Sub

    ''' <summary>
    ''' Claims use SchSuche instead of ESuche as the key variable.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim frm As New FormVElement 'Form declarieren

        On Error GoTo OnError

        ElementQuelle = "Schaden"

        frm.MdiParent = Haupt 'Bestimmen, dass es ins Mdi Formm regeristriert wird.

        SchSuche = Schäden.CurrentRow.Cells(19).Value.ToString  ' element aufrufen

        frm.Show() 'Formmm anzeigen 

Ende:
        Exit Sub
OnError:
        MsgBox(Err.Number & " " & Err.Description) : Resume Ende
    End Sub

    ''' <summary>
    ''' Opens the claim-participants form instead of FormVElement, for the same selected claim as
    ''' Button5.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Dim frm As New Schaden_Beteiligter 'Form declarieren

        On Error GoTo OnError

        ElementQuelle = "SCHADEN_BETEILIGTER"

        frm.MdiParent = Haupt 'Bestimmen, dass es ins Mdi Formm regeristriert wird.

        SchSuche = Schäden.CurrentRow.Cells(19).Value.ToString  ' element aufrufen

        frm.Show() 'Formmm anzeigen 

Ende:
        Exit Sub
OnError:
        MsgBox(Err.Number & " " & Err.Description) : Resume Ende
    End Sub

    ''' <summary>
    ''' Passes column 0 of the current reminder row as the key.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click

        Dim frm As New FormVElement 'Form declarieren

        On Error GoTo OnError

        ElementQuelle = "Mahnung"

        frm.MdiParent = Haupt 'Bestimmen, dass es ins Mdi Formm regeristriert wird.

        ESuche = VMahnung.CurrentRow.Cells(0).Value.ToString  ' element aufrufen

        frm.Show() 'Formmm anzeigen 

Ende:
        Exit Sub
OnError:
        MsgBox(Err.Number & " " & Err.Description) : Resume Ende
    End Sub


    ''' <summary>
    ''' Passes the same lines-grid column 13 as Button4; only ElementQuelle differs, "Risiko"
    ''' instead of "Sparte".
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click

        Dim frm As New FormVElement 'Form declarieren

        On Error GoTo OnError

        ElementQuelle = "Risiko"

        frm.MdiParent = Haupt 'Bestimmen, dass es ins Mdi Formm regeristriert wird.

        ESuche = VSparten.CurrentRow.Cells(13).Value.ToString  ' element aufrufen

        frm.Show() 'Formmm anzeigen 

Ende:
        Exit Sub
OnError:
        MsgBox(Err.Number & " " & Err.Description) : Resume Ende
    End Sub


    ''' <summary>
    ''' Passes column 12 of the current property row as the key for a "Sache" element.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Dim frm As New FormVElement 'Form declarieren

        On Error GoTo OnError

        ElementQuelle = "Sache"

        frm.MdiParent = Haupt 'Bestimmen, dass es ins Mdi Formm regeristriert wird.

        ESuche = VSache.CurrentRow.Cells(12).Value.ToString  ' element aufrufen

        frm.Show() 'Formmm anzeigen 

Ende:
        Exit Sub
OnError:
        MsgBox(Err.Number & " " & Err.Description) : Resume Ende
    End Sub
End Class
