' Shows commission records, joined with their insurer names, in the Provisionsliste grid and
' rebuilds the query whenever a filter changes. Load opens the shared Jet connection, fills
' AuswAnstalt with all insurer names plus the '***** alle *****' entry, sets default year ranges
' and runs Aktualisieren. Choosing an insurer looks up its number through a separate ADODB
' connection and stores it in kritAnstalt, which Aktualisieren reads when it builds the WHERE
' clause. Changes to b or z and clicks on Button1 also rerun Aktualisieren, and the connection
' stays open until the form closes.
Imports System.Data.OleDb

Public Class Provisionen
    ' Verbindung zur Access-Datenbank
    Dim objConnection As New OleDbConnection _
    ("Provider=Microsoft.jet.oledb.4.0;Data Source = " & AppPath)

    ' Die DataAdapter-Objekte dienen als Austauschplattform zwischen
    ' Datasource und Dataset-Objekt
    Dim objDataAdapter As OleDbDataAdapter

    Dim objDataSet As DataSet

    Dim objDataView As DataView

    Dim sql As String
    ''' <summary>
    ''' Holds either the VUNr of the chosen insurer or the sentinel text '***** alle *****', which
    ''' means no insurer filter.
    ''' </summary>
    Dim kritAnstalt As String
    Dim krit As String

    Dim objDataAdapterA As OleDbDataAdapter
    Dim objDataSetA As DataSet
    Dim objDataViewA As DataView

    Dim objDataAdapterProvisionsliste As OleDbDataAdapter
    Dim objDataSetProvisionsliste As DataSet
    Dim objDataViewProvisionsliste As DataView

    ''' <summary>
    ''' Closes the shared connection that Load opened.
    ''' </summary>
    Private Sub Provisionen_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        objConnection.Close()
        objDataSet = Nothing
    End Sub

    ''' <summary>
    ''' Builds a new query and a new DataSet on every call, so earlier results are replaced rather
    ''' than merged.
    ''' </summary>
    Private Sub Aktualisieren()
        ' OleDb binds ? placeholders by position, so values are added in the same order as their
        ' placeholders appear in krit: insurer first, then policy number.
        Dim paramWerte As New List(Of String)
        objDataSet = New DataSet
        objDataSetProvisionsliste = New DataSet
        sql = ""
        krit = ""
        sql = "SELECT VERS_UNTERNEHMEN.VUBezeichnung, BrowserPROVISION.Vermnr," _
                & " BrowserPROVISION.Polizzennr, BrowserPROVISION.SpartenCd," _
                & " BrowserPROVISION.SpartenErweiterung, BrowserPROVISION.BuchDat," _
                & " BrowserPROVISION.ProvVon, BrowserPROVISION.ProvBis, BrowserPROVISION.ProvBetrag," _
                & " BrowserPROVISION.ProvArtCd, BrowserPROVISION.ProvTxt," _
                & " BrowserPROVISION.ProvGrdlg, BrowserPROVISION.ProvSatz," _
                & " BrowserPROVISION.WaehrungsCd, BrowserPROVISION.ProvArtText," _
                & " BrowserPROVISION.Vorpolizze" _
                & " FROM BrowserPROVISION INNER JOIN VERS_UNTERNEHMEN" _
                & " ON BrowserPROVISION.VUNr = VERS_UNTERNEHMEN.VUNr" _
                & " "

        If kritAnstalt <> "***** alle *****" Then
            krit = krit & " AND VERS_UNTERNEHMEN.VUNR = ?"
            paramWerte.Add(If(kritAnstalt, ""))
        End If
        If b.Checked Then
            krit = krit & " AND BuchDat >= #" _
                & Format$(BVon.Value, "yyyy-MM-dd") & "#"
            krit = krit & " AND BuchDat <= #" _
                & Format$(BBis.Value, "yyyy-MM-dd") & "#"
        End If
        ' Only commissions whose whole period lies inside the ZVon to ZBis range pass this filter.
        If z.Checked Then
            krit = krit & " AND ProvVon >= #" _
                & Format$(ZVon.Value, "yyyy-MM-dd") & "#"
            krit = krit & " AND ProvBis <= #" _
                & Format$(ZBis.Value, "yyyy-MM-dd") & "#"
        End If
        ' This is a prefix match: entering 123 also matches 12345.
        If AuswPolizzennummer.Text <> "" Then
            krit = krit & " AND BrowserPROVISION.Polizzennr LIKE ?"
            paramWerte.Add(AuswPolizzennummer.Text & "%")
        End If
        ' Every clause starts with " AND ", so the WHERE is added only when at least one filter is
        ' active, and fctMid is given the clause string from position 5.
        If krit <> "" Then sql = sql & " WHERE " & fctMid(krit, 5)

        objDataAdapterProvisionsliste = New OleDbDataAdapter(sql, objConnection)
        For Each wert As String In paramWerte
            objDataAdapterProvisionsliste.SelectCommand.Parameters.AddWithValue("?", wert)
        Next
        ' Fill runs on the connection opened in Load.
        objDataAdapterProvisionsliste.Fill(objDataSetProvisionsliste, "BrowserPROVISION")
        objDataViewProvisionsliste = New DataView(objDataSetProvisionsliste.Tables("BrowserPROVISION"))
        Provisionsliste.DataSource = objDataViewProvisionsliste
    End Sub

    Private Sub Provisionen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        objConnection.Open()

        objDataSetA = New DataSet
        Dim sqlSelect As String

        ' The UNION adds the sentinel row only once, because UNION drops duplicate rows, and ORDER
        ' BY sorts it in with the insurer names.
        sqlSelect = "SELECT VUBezeichnung" _
        & " FROM VERS_UNTERNEHMEN" _
        & " UNION" _
        & " SELECT '***** alle *****'" _
        & " FROM VERS_UNTERNEHMEN" _
        & " ORDER BY VUBezeichnung"

        objDataAdapterA = New OleDbDataAdapter(sqlSelect, objConnection)
        objDataAdapterA.Fill(objDataSetA, "VERS_UNTERNEHMEN")
        objDataViewA = New DataView(objDataSetA.Tables("VERS_UNTERNEHMEN"))
        ' DisplayMember goes first: setting DataSource already fires SelectedIndexChanged.
        AuswAnstalt.DisplayMember = "VUBezeichnung"
        AuswAnstalt.DataSource = objDataViewA

        ' Both ranges default to the current calendar year.
        BVon.Value = "1/1/" & Date.Now.Year
        BBis.Value = "31/12/" & Date.Now.Year
        ZVon.Value = "1/1/" & Date.Now.Year
        ZBis.Value = "31/12/" & Date.Now.Year
        ' When these states change, the CheckedChanged handlers run and also refresh the grid.
        b.Checked = True
        z.Checked = False

        ' Explicit refresh so the grid shows the defaults set above.
        Aktualisieren()
    End Sub

    Private Sub AuswAnstalt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AuswAnstalt.SelectedIndexChanged
        Dim DBCon As New ADODB.Connection()
        Dim objRecordset As New ADODB.Recordset()

        ' Uses a separate ADODB connection opened with DBConnection, and the Finally block closes
        ' it even if the lookup throws.
        DBCon.Open(DBConnection)

        Try
            If AuswAnstalt.Text <> "***** alle *****" Then
                Dim sqlA As String
                sqlA = "SELECT VUNr FROM VERS_UNTERNEHMEN WHERE VUBezeichnung" _
                                & " = ?"
                Dim cmdA As New ADODB.Command()
                cmdA.ActiveConnection = DBCon
                cmdA.CommandText = sqlA
                cmdA.Parameters.Append(cmdA.CreateParameter("VUBezeichnung", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, AuswAnstalt.Text))
                objRecordset.Open(cmdA, , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                ' Stores the VuNr of the current row after the recordset opens, as the value
                ' Aktualisieren compares and binds.
                kritAnstalt = objRecordset.Fields("VuNr").Value
                objRecordset.Close()
            Else
                kritAnstalt = "***** alle *****"
            End If
        Finally
            DBCon.Close()
        End Try
        ' Refreshes only after kritAnstalt has been updated, so the new filter is used.
        Aktualisieren()
    End Sub

    Private Sub b_CheckedChanged(sender As Object, e As EventArgs) Handles b.CheckedChanged
        Aktualisieren()
    End Sub

    Private Sub z_CheckedChanged(sender As Object, e As EventArgs) Handles z.CheckedChanged
        Aktualisieren()
    End Sub

    ''' <summary>
    ''' Reruns the query so that changed date pickers or policy-number text take effect, since those
    ''' controls have no handlers here.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Aktualisieren()
    End Sub
End Class
