' Shows the detail rows of one insurance element in the Element grid, using the shared globals
' ElementQuelle and ESuche, PSuche or SchSuche. On Load, ElementQuelle picks both an SQL query and
' a matching table name and filter column. The whole query result is filled into a DataSet,
' wrapped in a DataView and bound to the grid. The DataView's RowFilter then narrows the grid to
' the chosen record. For risk lists, Button4 opens a second instance of this form for the selected
' risk's elements, resetting those globals before Show.
Imports System.Data.OleDb

Public Class FormVElement

    ''' <summary>
    ''' Built once per form instance from AppPath, opened in Load and closed in FormClosed, so every
    ''' Fill during Load runs on the same open connection.
    ''' </summary>
    Private objConnection As New OleDbConnection("Provider=Microsoft.jet.oledb.4.0;Data Source = " & AppPath)
    Dim objDataAdapter As OleDbDataAdapter
    Dim objDataSet As DataSet
    Dim objDataView As DataView
    Dim sql As String
    ''' <summary>
    ''' The adapter, DataSet and DataView for the displayed element list; the view is kept in a
    ''' field so that the grid binding and the row filter refer to the same object.
    ''' </summary>
    Dim objDataAdapterElement As OleDbDataAdapter
    Dim objDataSetElement As DataSet
    Dim objDataViewElement As DataView

    ''' <summary>
    ''' Closes the connection that Load opened for this form instance.
    ''' </summary>
    Private Sub FormVElement_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        objConnection.Close()
        objDataSet = Nothing

    End Sub

    Private Sub FormVElement_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Opened before any Fill; Fill leaves a connection that was already open open, so closing
        ' is left to FormClosed.
        objConnection.Open()
        objDataSet = New DataSet
        objDataSetElement = New DataSet


        ' Button4 appears only for the Risiko list, because its handler reads column 9, which only
        ' the Risiko query fills with RID.
        If ElementQuelle = "Risiko" Then
            Button4.Visible = True
        Else
            Button4.Visible = False
        End If

        ' Each case selects the id column that the matching branch of the second Select filters
        ' on; most cases read BrowserElemente narrowed by Herkunft. If no case matches, sql stays
        ' Nothing and no branch below fills anything.
        Select Case ElementQuelle

            Case "Person"

                sql = "SELECT B.Personennr, B.Polizzennr, B.ELEMENT_Name, B.Datum, B.TxtArtCd, B.TxtInhalt, B.Bezeichnung, B.Wert, B.EstArtCd, B.EstWert, B.EFrageCd, B.EFrageAntw, B.IdfArtCd, B.IdfSchluessel, B.IdfDatum, B.KomArtCd, B.Kennung, B.VUNr, B.LegArtCd, B.Ausstellungsbehoerde, B.PraemKorrArtCd, B.PraemKorrWert, B.PraemKorrText, B.Herkunft FROM BrowserElemente AS B WHERE B.Herkunft = 'NATUERLICHE_PERSON' OR B.Herkunft = 'PERSON' OR B.Herkunft = 'SONSTIGE_PERSON'"


            Case "Vertrag"

                sql = "SELECT B.VID, B.Polizzennr, B.ELEMENT_Name, B.Nummer, B.Datum, B.TxtArtCd, B.TxtInhalt, B.Bezeichnung, B.Wert, B.BetragArtCd, B.WaehrungsCd, B.BBArtCd, B.BBTxt, B.EstArtCd, B.EstWert, B.EFrageCd, B.EFrageAntw, B.IdfArtCd, B.IdfSchluessel, B.IdfDatum, B.Klauselnr, B.KomArtCd, B.Kennung, B.VUNr, B.PolArtCd, B.PolNr, B.PfrArtCd, B.PfrBeg, B.PfrEnde, B.PraemKorrArtCd, B.PraemKorrWert, B.PraemKorrText, B.RahmenVebnr, B.Herkunft FROM BrowserElemente AS B WHERE B.Herkunft = 'VERTRAG'"

            Case "Sparte"

                sql = "SELECT B.SID, B.Polizzennr, B.ELEMENT_Name, B.Datum, B.TxtArtCd, B.TxtInhalt, B.Bezeichnung, B.Wert, B.BetragArtCd, B.WaehrungsCd, B.BBArtCd, B.BBTxt, B.EstArtCd, B.EstWert, B.EFrageCd, B.EFrageAntw, B.GrwArtCd, B.GrWert, B.GrwTyp, B.IndexArtCd, B.Klauselnr, B.KomArtCd, B.Kennung, B.VUNr, B.PraemKorrArtCd, B.PraemKorrWert, B.PraemKorrText, B.RntRhythmCd, B.RntBeg, B.RntBetrag, B.StArtCd, B.StBetrag, B.Herkunft FROM BrowserElemente AS B WHERE B.Herkunft = 'SPARTE'"

            Case "Objekt"
                sql = "SELECT B.VOID, B.Polizzennr, B.ELEMENT_Name, B.Datum, B.TxtArtCd, B.TxtInhalt, B.Bezeichnung, B.Wert, B.BetragArtCd, B.WaehrungsCd, B.EstArtCd, B.EstWert, B.EFrageCd, B.EFrageAntw, B.GrwArtCd, B.GrWert, B.GrwTyp, B.IdfArtCd, B.IdfSchluessel, B.IdfDatum, B.KomArtCd, B.Kennung, B.VUNr, B.PraemKorrArtCd, B.PraemKorrWert, B.PraemKorrText, B.Herkunft FROM BrowserElemente AS B WHERE B.Herkunft = 'VERS_OBJEKT'"

            Case "Schaden"
                sql = "SELECT B.SCHID, B.Polizzennr, B.ELEMENT_Name, B.Datum, B.TxtArtCd, B.TxtInhalt, B.Bezeichnung, B.Wert, B.BetragArtCd, B.WaehrungsCd, B.EstArtCd, B.EstWert, B.EFrageCd, B.EFrageAntw, B.KomArtCd, B.Kennung, B.VUNr, B.PolArtCd, B.PolNr, B.PraemKorrArtCd, B.PraemKorrWert, B.PraemKorrText, B.Herkunft FROM BrowserElemente AS B WHERE B.Herkunft = 'SCHADEN'"

            Case "RisikoElemente"
                sql = "SELECT B.RID, B.Polizzennr, B.ELEMENT_Name, B.Datum, B.TxtArtCd, B.TxtInhalt, B.Bezeichnung, B.Wert, B.BetragArtCd, B.WaehrungsCd, B.BBArtCd, B.BBTxt, B.EstArtCd, B.EstWert, B.EFrageCd, B.EFrageAntw, B.GrwArtCd, B.GrWert, B.GrwTyp, B.IdfArtCd, B.IdfSchluessel, B.IdfDatum, B.IndexArtCd, B.Klauselnr, B.KomArtCd, B.Kennung, B.VUNr, B.PraemKorrArtCd, B.PraemKorrWert, B.PraemKorrText, B.RntRhythmCd, B.RntBeg, B.RntBetrag, B.SbhArtCd, B.SbhBetrag, B.SbhProzent, B.StArtCd, B.StBetrag, B.VSArtCd, B.VSBetrag, B.VSBez, B.ZRArtCd, B.ZRBeg, B.ZREnd, B.Herkunft FROM BrowserElemente AS B WHERE B.Herkunft = 'RISIKO'"

            Case "GESCHAEDIGTES_OBJEKT"

                sql = "SELECT * FROM BrowserGESCHAEDIGTES_OBJEKT "

            Case "ZAHLUNG"
                sql = "SELECT * FROM BrowserZAHLUNG "


            Case "Mahnung"

                sql = "SELECT B.MID, B.ELEMENT_Name, B.TxtArtCd, B.TxtInhalt, B.Herkunft FROM BrowserElemente AS B WHERE B.Herkunft = 'MAHNUNG'"

            Case "Risiko"
                sql = "SELECT B.SpartenCd, B.RisikoLfnr, B.RisikoArtCd, B.PraemFristCd, B.PraemieNto, B.VID, B.RisikoBez, B.SpartenErweiterung, B.SID, B.RID FROM BrowserRISIKO AS B "

            Case "Sache"

                sql = "SELECT B.ObjektdatenCd, B.Wert, B.ObjektdatenInfo, B.SacheID FROM BrowserElemente AS B WHERE B.Herkunft = 'EL-Objektdaten'"

        End Select

        ' One adapter for whichever query was chosen above.
        objDataAdapterElement = New OleDbDataAdapter(sql, objConnection)

        ' Every branch follows the same steps: fill the table, wrap it in a DataView, bind the
        ' grid, then set RowFilter. Filtering therefore happens in memory after the full query
        ' result has loaded.
        Select Case ElementQuelle

            Case "Person"

                objDataAdapterElement.Fill(objDataSetElement, "BrowserElemente")
                objDataViewElement = New DataView(objDataSetElement.Tables.Item("BrowserElemente"))

                Element.DataSource = objDataViewElement
                ' Personennr is compared as text, so PSuche is quoted and any single quote in it
                ' is doubled; for example, O'Neil becomes 'O''Neil'.
                objDataViewElement.RowFilter = "Personennr = '" & Replace(PSuche, "'", "''") & "'"

            Case "Vertrag"

                objDataAdapterElement.Fill(objDataSetElement, "BrowserElemente")
                objDataViewElement = New DataView(objDataSetElement.Tables.Item("BrowserElemente"))

                Element.DataSource = objDataViewElement
                ' The numeric branches append ESuche unquoted, so it must hold a number; the
                ' filter text is parsed as a DataView expression.
                objDataViewElement.RowFilter = "VID = " & ESuche


            Case "Sparte"

                objDataAdapterElement.Fill(objDataSetElement, "BrowserElemente")
                objDataViewElement = New DataView(objDataSetElement.Tables.Item("BrowserElemente"))

                Element.DataSource = objDataViewElement
                objDataViewElement.RowFilter = "SID = " & ESuche

            Case "Objekt"

                objDataAdapterElement.Fill(objDataSetElement, "BrowserElemente")
                objDataViewElement = New DataView(objDataSetElement.Tables.Item("BrowserElemente"))

                Element.DataSource = objDataViewElement
                objDataViewElement.RowFilter = "VOID = " & ESuche

            Case "Schaden"

                objDataAdapterElement.Fill(objDataSetElement, "BrowserElemente")
                objDataViewElement = New DataView(objDataSetElement.Tables.Item("BrowserElemente"))

                Element.DataSource = objDataViewElement
                ' Schaden is the only branch that filters by SchSuche instead of ESuche.
                objDataViewElement.RowFilter = "SchID = " & SchSuche

            Case "RisikoElemente"

                objDataAdapterElement.Fill(objDataSetElement, "BrowserElemente")
                objDataViewElement = New DataView(objDataSetElement.Tables.Item("BrowserElemente"))

                Element.DataSource = objDataViewElement
                objDataViewElement.RowFilter = "RID = " & ESuche

            Case "GESCHAEDIGTES_OBJEKT"

                ' These two queries read their own views, so their tables are named after them,
                ' and both filter on SchBID.
                objDataAdapterElement.Fill(objDataSetElement, "BrowserGESCHAEDIGTES_OBJEKT")
                objDataViewElement = New DataView(objDataSetElement.Tables.Item("BrowserGESCHAEDIGTES_OBJEKT"))

                Element.DataSource = objDataViewElement
                objDataViewElement.RowFilter = "SchBID = " & ESuche


            Case "ZAHLUNG"

                objDataAdapterElement.Fill(objDataSetElement, "BrowserZAHLUNG")
                objDataViewElement = New DataView(objDataSetElement.Tables.Item("BrowserZAHLUNG"))

                Element.DataSource = objDataViewElement
                objDataViewElement.RowFilter = "SchBID = " & ESuche

            Case "Mahnung"

                objDataAdapterElement.Fill(objDataSetElement, "BrowserElemente")
                objDataViewElement = New DataView(objDataSetElement.Tables.Item("BrowserElemente"))

                Element.DataSource = objDataViewElement
                objDataViewElement.RowFilter = "MID = " & ESuche

            Case "Risiko"
                ' The Risiko result is stored under the table name BrowserElemente even though the
                ' query reads BrowserRISIKO; filtering by SID lists the risks of a single Sparte.
                objDataAdapterElement.Fill(objDataSetElement, "BrowserElemente")
                objDataViewElement = New DataView(objDataSetElement.Tables.Item("BrowserElemente"))

                Element.DataSource = objDataViewElement
                objDataViewElement.RowFilter = "SID = " & ESuche

            Case "Sache"
                objDataAdapterElement.Fill(objDataSetElement, "BrowserElemente")
                objDataViewElement = New DataView(objDataSetElement.Tables.Item("BrowserElemente"))

                Element.DataSource = objDataViewElement
                objDataViewElement.RowFilter = "SacheID = " & ESuche

        End Select

        ' Binds the grid again after the Select; if no branch ran, the view is Nothing and the
        ' grid is left unbound.
        Element.DataSource = objDataViewElement

    End Sub


    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' A second instance of this same form, which will run its own Load with the new globals.
        Dim frm As New FormVElement


        ' Any error in this handler, for example when the grid has no current row, shows the error
        ' number and description and then leaves through Ende.
        On Error GoTo OnError

        ' The new window reads ElementQuelle and ESuche in its Load, which runs on Show, so both
        ' must be set before frm.Show().
        ElementQuelle = "RisikoElemente"

        ' The new window opens as an MDI child of Haupt, beside the current one.
        frm.MdiParent = Haupt

        ' In the Risiko query, column 9 is RID, after SpartenCd through SID. For example, a row
        ' with RID 17 sets ESuche to "17", and the new form filters on "RID = 17".
        ESuche = Element.CurrentRow.Cells(9).Value.ToString

        frm.Show()

Ende:
        Exit Sub

OnError:
        MsgBox(Err.Number & " " & Err.Description)
        ' Resume clears the error state before leaving through Ende.
        Resume Ende


    End Sub
End Class
