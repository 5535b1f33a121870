Imports System.Data.OleDb
Public Class Schaden_Beteiligter
    ''' <summary>
    ''' Opened on Load and closed on FormClosed, so it stays open while the form is shown.
    ''' </summary>
    Private objConnection As New OleDbConnection("Provider=Microsoft.jet.oledb.4.0;Data Source = " & AppPath)
    Private objDataAdapter As OleDbDataAdapter
    Private objDataSet As DataSet
    Private objDataView As DataView
    Private sql As String
    Private objDataAdapterElement As OleDbDataAdapter
    Private objDataSetElement As DataSet
    Private objDataViewElement As DataView


    Private Sub Schaden_Beteiligter_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        objConnection.Close()
        objDataSet = Nothing

    End Sub

    Private Sub Schaden_Beteiligter_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        objConnection.Open()

        objDataSetElement = New DataSet
        sql = "SELECT * FROM BrowserSCHADEN_BETEILIGTER "
        objDataAdapterElement = New OleDbDataAdapter(sql, objConnection)

        ' The query loads every row, and narrowing to one claim happens in the view below.
        objDataAdapterElement.Fill(objDataSetElement, "BrowserSCHADEN_BETEILIGTER")

        objDataViewElement = New DataView(objDataSetElement.Tables("BrowserSCHADEN_BETEILIGTER"))
        Element.DataSource = objDataViewElement

        ' SchID is compared as text with SchSuche, so the grid shows only matching rows.
        objDataViewElement.RowFilter = "SchID = '" & SchSuche & "'"


    End Sub

    Private Sub Objekte_Click(sender As Object, e As EventArgs) Handles Objekte.Click
        ' With no selected row there is no cell to read, so nothing opens.
        If Element.CurrentRow Is Nothing Then Exit Sub
        Dim m_Form As New FormVElement


        ' ElementQuelle and ESuche are set before Show is called.
        ElementQuelle = "GESCHAEDIGTES_OBJEKT"
        m_Form.MdiParent = Haupt
        ' Index 7 is the eighth column, and CLng throws if its value is not numeric.
        ESuche = CLng(Element.CurrentRow.Cells(7).Value.ToString)
        m_Form.Show()

    End Sub

    Private Sub Zahlungen_Click(sender As Object, e As EventArgs) Handles Zahlungen.Click
        If Element.CurrentRow Is Nothing Then Exit Sub
        Dim m_Form As New FormVElement


        ' Differs from Objekte_Click only in this source value.
        ElementQuelle = "ZAHLUNG"
        m_Form.MdiParent = Haupt
        ESuche = CLng(Element.CurrentRow.Cells(7).Value.ToString)
        m_Form.Show()

    End Sub

End Class
