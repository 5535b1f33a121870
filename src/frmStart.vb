Imports ADODB
Imports System.IO
Imports System.Xml
''' <summary>
''' Start form that drives the import from the chosen data file into the Browser tables. Button2
''' loads the file into the staging tables through OMDSImport. Then Anfügen1 builds ImportPerson and
''' ImportVertrag, Anfügen2 merges everything into the Browser tables, and schlüsselakt turns codes
''' into texts. Button5 loads SCHLUESSEL and the other key tables that Anfügen1 and schlüsselakt
''' join against; while SCHLUESSEL is empty those joins change nothing and the codes stay as
''' imported. Every wired action button first checks Lizenzvertrag.Checked.
''' </summary>
Public Class frmStart

    ''' <summary>
    ''' Creates a new Kundenhaupt window on every click, so repeated clicks open several independent
    ''' windows. Without the ticked license box only the error message appears.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim KM As New Kundenhaupt
        ' Each handler on this form tests the checkbox directly rather than reading the Lizenz
        ' variable that Lizenzvertrag_CheckedChanged keeps in step with it.
        If Lizenzvertrag.Checked = True Then
            ' Setting MdiParent makes the window an MDI child of Haupt, so it opens inside that
            ' container rather than as a separate top-level window.
            KM.MdiParent = Haupt
            KM.Show()
        Else
            MsgBox("Sie müssen dem Lizenzvertrag zustimmen!", MsgBoxStyle.Critical)
        End If

    End Sub

    ''' <summary>
    ''' Runs the full import: pick a file, load it into the staging tables, then run Anfügen1,
    ''' Anfügen2 and schlüsselakt in that order. Each step reads what the previous one wrote:
    ''' ImportPerson and ImportVertrag first, then the Browser tables.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If Lizenzvertrag.Checked = True Then
            'Datenquelle auswählen
            Dim OMDS_File As String
            With OpenFileDialog1
                .Filter = "Alle Dateien (*.*)|*.*"
                .FilterIndex = 1
                .Title = "Datenquelle Öffnen"
                ' FileName is preset to the literal "OpenFileDialog1" and used as a marker. The
                ' result of ShowDialog is not checked, and a cancelled dialog leaves FileName at
                ' this text, which the test below treats as a cancel.
                .FileName = "OpenFileDialog1"
                .ShowDialog()
                ' After a confirmed choice FileName holds the full path of the selected file;
                ' after a cancel it still holds the marker text.
                OMDS_File = .FileName
            End With
            ' AndAlso keeps OMDSImport from running when the dialog was cancelled. OMDSImport
            ' returns False only when the user chose to abort after an error; then the follow-up
            ' steps are skipped and the cancel message is shown. A read that stopped early at
            ' VERS_UNTERNEHMEN still returns True, so the follow-up steps run on whatever had been
            ' loaded by then.
            If OMDS_File <> "OpenFileDialog1" AndAlso OMDSImport(OMDS_File) Then
                Anfügen1()
                Anfügen2()
                schlüsselakt()
                MsgBox("Import erfolgreich abgeschlossen!")
            Else
                MsgBox("Vorgang abgebrochen!")
            End If
        Else
            MsgBox("Sie müssen dem Lizenzvertrag zustimmen!", MsgBoxStyle.Critical)
        End If

    End Sub

    Private Function OMDSImport(ByVal OMDS_File As String)
        'Eingabewerte
        Dim r As XmlReader = New XmlTextReader(OMDS_File)

        'Deklaration
        Dim OMDS As Integer = 1 'Zum Testen dieses Programms deklarieren wir OMDS als Integer
        ' cnn is used only for the DELETE statements below. The recordset is opened with the
        ' DBConnection string itself and so works on a connection of its own.
        Dim cnn As New Connection
        Dim rst As New Recordset
        ' VUNr, PERSONENNR, POLIZZENNR and the other String variables keep the last value read
        ' from an attribute of that name, no matter which element carried it. They are never reset
        ' between elements.
        Dim sSQL, Element_Name, VUNr, PERSONENNR, POLIZZENNR, OBJLFNR, SPARTENCD, SPARTENERWEITERUNG, SCHADENNR, BETLFNR As String
        Dim HERKUNFT As String
        ' These Integers and the Longs on the next line hold IDs read from rows just added
        ' (VERTRAG.ID, SPARTE.SID, VERS_OBJEKT.VOID, RISIKO.RID, SCHADEN.SchID and others). Each
        ' stays set until an element of the same kind overwrites it, so a child row always gets
        ' the key of the nearest preceding parent of that kind.
        Dim PRIMARYKEY, SpID, VOID, RisID, RISIKOLFNR As Integer
        Dim SCHID, SCHBID, VID, SacheID, MAID, VFID As Long
        ' Neu is False while the first attribute of an element is handled. The per-table key block
        ' runs at that moment and sets Neu True, and the reset after the attribute loop arms it
        ' again for the next element.
        Dim Neu As Boolean
        ' Kill is set only by the error handler. It is checked after each element, where it
        ' cancels a pending row, closes the recordset and is cleared again.
        Dim Kill As Boolean
        ' NeueTabelle turns True once the first row has been saved. From then on, a change of
        ' element name closes the open recordset before the next table is opened; before that
        ' nothing is open to close.
        Dim NeueTabelle As Boolean
        ' Any runtime error from here on jumps to OnError. The result is set True first, so only
        ' an explicit abort in the handler returns False.
        On Error GoTo OnError
        OMDSImport = True
        'Verbindung aufbauen zu xml 
        'Connection öffnen
        cnn.Open(DBConnection)
        'In Tabelle löschen
        cnn.Execute("DELETE FROM VERTRAGSFONDS")
        ' All staging tables are emptied before reading. Anfügen1 and Anfügen2 later copy these
        ' tables with SELECTs that have no filter, so rows left over from an earlier file would be
        ' merged again. The key tables and MIGRATIONSINFORMATION are not cleared here.
        cnn.Execute("DELETE FROM PORTFOLIO")
        cnn.Execute("DELETE FROM FONDS")
        cnn.Execute("DELETE FROM Elemente")
        cnn.Execute("DELETE FROM MAHNUNG")
        cnn.Execute("DELETE FROM KLAUSEL")
        cnn.Execute("DELETE FROM PAKET")
        cnn.Execute("DELETE FROM PROVISION")
        cnn.Execute("DELETE FROM ZAHLUNG")
        cnn.Execute("DELETE FROM GESCHAEDIGTES_OBJEKT")
        cnn.Execute("DELETE FROM SCHADEN_BETEILIGTER")
        cnn.Execute("DELETE FROM SCHADEN_ELEMENT")
        cnn.Execute("DELETE FROM SCHADEN")
        cnn.Execute("DELETE FROM VERS_KFZ")
        cnn.Execute("DELETE FROM VERS_PERSON")
        cnn.Execute("DELETE FROM VERS_SACHE")
        cnn.Execute("DELETE FROM RISIKO")
        cnn.Execute("DELETE FROM SPARTE")
        cnn.Execute("DELETE FROM VERS_OBJEKT")
        cnn.Execute("DELETE FROM VERS_ELEMENT")
        cnn.Execute("DELETE FROM VERTRAGSPERSON")
        cnn.Execute("DELETE FROM VERTRAG")
        cnn.Execute("DELETE FROM NATUERLICHE_PERSON")
        cnn.Execute("DELETE FROM SONSTIGE_PERSON")
        cnn.Execute("DELETE FROM PERSONEN_ELEMENT")
        cnn.Execute("DELETE FROM PERSON")
        cnn.Execute("DELETE FROM LOESCHANSTOSS")
        'Datenbank lesen
        Do While r.Read()
            ' Wir überspringen alles, bis wir zu einem Element kommen.
            ' Nun stehen wir am Wurzelelement OMDS.
            Select Case r.NodeType
                ' Only element nodes are handled. Attributes are reached through
                ' MoveToNextAttribute below; text, comments and end tags fall through the Select
                ' unchanged.
                Case XmlNodeType.Element
                    If r.Name = "OMDS" Then
                        ' nix machen, nur ein Hinweis, das root Element heißt OMDS
                    Else
                        'BOV Daten überprüfen
                        If r.Name = "VERS_UNTERNEHMEN" Then
                            ' A VERS_UNTERNEHMEN element ends the whole read at once through Ende,
                            ' even if data follows it in the file, and the function still returns
                            ' True. Schlüsseltabellen (Button5) is the method that loads
                            ' VERS_UNTERNEHMEN rows.
                            MsgBox("Achtung, in Ihrem Datensatz sind Stammdaten enthalten, diese werden nicht aktualisiert. Sollten noch weitere Daten enthalten sein werden diese nicht mehr importiert. Kontaktieren sie den Support!", MsgBoxStyle.Information, "Daten eventuell nicht vollständig importiert!")
                            GoTo Ende
                        Else
                            ' For names where fctLeft(name, 2) gives "EL", the row goes to the
                            ' single Elemente table. Any other element name is used verbatim as a
                            ' table name, so an element without a matching table fails at Open and
                            ' lands in OnError.
                            If fctLeft(r.Name, 2) <> "EL" Then
                                ' Square brackets let the element name be used as a table name
                                ' even where it is not a plain identifier.
                                sSQL = "SELECT * FROM [" & r.Name & "]"
                            Else
                                sSQL = "SELECT * FROM Elemente"
                            End If
                            'Tabelle öffnen
                            If Element_Name <> "" And r.Name = Element_Name Then
                                ' Consecutive elements with the same name as the last written
                                ' table reuse the open recordset and only start a new row.
                                ' Example: PERSON, PERSON, PERSON opens PERSON once and adds three
                                ' rows, while PERSON, NATUERLICHE_PERSON, PERSON closes and
                                ' reopens a table for each of the three.
                                rst.AddNew()
                            Else
                                If NeueTabelle = True Then
                                    ' The previous recordset is closed only once a row has been
                                    ' saved. For the very first element there is nothing open yet.
                                    rst.Close()
                                End If
                                ' Opens a static cursor with optimistic locking over the whole
                                ' table, on a separate connection built from the DBConnection
                                ' string. AddNew then starts the row that the attribute loop fills
                                ' and Update saves.
                                rst.Open(sSQL, DBConnection, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                                rst.AddNew()
                            End If
                            ' --> Durchlaufen
                            If r.AttributeCount > 0 Then
                                ' Element_Name is set before the attribute loop, so the key
                                ' Select, the Herkunft check and the EL-Flaeche test all refer to
                                ' the element being written. It also decides whether the next
                                ' element may reuse this recordset.
                                Element_Name = r.Name
                                ' Walks the attributes in document order. Each attribute is first
                                ' captured into its context variable if it has one of the key
                                ' names, and then written to the column of the same name.
                                Do While (r.MoveToNextAttribute())
                                    Select Case r.Name
                                        ' Captured values outlive the element that carried them. A
                                        ' Polizzennr read on VERTRAG is still in POLIZZENNR when
                                        ' the SPARTE, RISIKO or EL rows after it are written,
                                        ' until another element carries a Polizzennr attribute.
                                        Case "VUNr"
                                            VUNr = r.Value
                                        Case "Personennr"
                                            PERSONENNR = r.Value
                                        Case "Polizzennr"
                                            POLIZZENNR = r.Value
                                        Case "ObjLfnr"
                                            OBJLFNR = r.Value
                                            'Wenn häufiger auftretendes Listenelement deklarieren, haben natürlich alle die selbe nummer?
                                        Case "SpartenCd"
                                            SPARTENCD = r.Value
                                        Case "SpartenErweiterung"
                                            SPARTENERWEITERUNG = r.Value
                                        Case "Schadennr"
                                            SCHADENNR = r.Value
                                        Case "BetLfnr"
                                            BETLFNR = r.Value
                                        Case "RisikoLfnr"
                                            ' RISIKOLFNR is an Integer, so the attribute text is
                                            ' converted on assignment; text that cannot be read as
                                            ' a number raises an error that goes to OnError.
                                            RISIKOLFNR = r.Value
                                        Case "SacheID"
                                            VID = r.Value
                                    End Select
                                    ' The key block runs once per element, while its first
                                    ' attribute is current, because Neu is reset only after the
                                    ' loop. At that point only the first attribute has been
                                    ' captured, so every other key still holds the value from
                                    ' earlier elements. Reading an auto-number column right after
                                    ' AddNew stores the new row's own key for the children that
                                    ' follow.
                                    If Neu = False Then
                                        Select Case Element_Name
                                            Case "MIGRATIONSINFORMATION"
                                                rst.Fields("VUNr").Value = VUNr
                                            Case "KLAUSEL"
                                                rst.Fields("VUNr").Value = VUNr
                                            Case "PERSON"
                                                ' PERSON writes no key field itself; it only sets
                                                ' HERKUNFT. EL rows that follow it get Herkunft
                                                ' "PERSON" until a NATUERLICHE_PERSON or
                                                ' SONSTIGE_PERSON changes HERKUNFT.
                                                HERKUNFT = "PERSON"
                                            Case "NATUERLICHE_PERSON"
                                                ' Natural and other persons take the Personennr
                                                ' captured last, from the preceding PERSON or from
                                                ' their own first attribute. Setting HERKUNFT here
                                                ' lets Anfügen1 find the text elements of natural
                                                ' persons through Elemente.Herkunft.
                                                rst.Fields("Personennr").Value = PERSONENNR
                                                HERKUNFT = "NATUERLICHE_PERSON"
                                            Case "SONSTIGE_PERSON"
                                                rst.Fields("Personennr").Value = PERSONENNR
                                                HERKUNFT = "SONSTIGE_PERSON"
                                            Case "VERTRAG"
                                                rst.Fields("VUNr").Value = VUNr
                                                HERKUNFT = "VERTRAG"
                                                ' Every later VERTRAGSPERSON, VERS_* row, SPARTE,
                                                ' RISIKO and most EL rows take this ID as VID until
                                                ' the next VERTRAG. Example: a VERTRAG row that gets
                                                ' ID 17 gives VID 17 to its SPARTE and RISIKO rows
                                                ' written after it.
                                                PRIMARYKEY = rst.Fields("ID").Value
                                            Case "VERTRAGSPERSON"
                                                rst.Fields("VUNr").Value = VUNr
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("VID").Value = PRIMARYKEY
                                            Case "VERS_OBJEKT"
                                                rst.Fields("VUNr").Value = VUNr
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("VID").Value = PRIMARYKEY
                                                ' The VOID of the new object row is kept for the EL
                                                ' rows that follow it.
                                                VOID = rst.Fields("VOID").Value
                                                HERKUNFT = "VERS_OBJEKT"
                                            Case "VERS_PERSON"
                                                rst.Fields("VUNr").Value = VUNr
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("ObjLfnr").Value = OBJLFNR
                                                rst.Fields("VID").Value = PRIMARYKEY
                                            Case "VERS_SACHE"
                                                rst.Fields("VUNr").Value = VUNr
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("ObjLfnr").Value = OBJLFNR
                                                rst.Fields("VID").Value = PRIMARYKEY
                                                'SACHEID abholen und verwenden
                                                SacheID = rst.Fields("SacheID").Value
                                            Case "VERS_KFZ"
                                                rst.Fields("VUNr").Value = VUNr
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("ObjLfnr").Value = OBJLFNR
                                                rst.Fields("VID").Value = PRIMARYKEY
                                            Case "SCHADEN"
                                                rst.Fields("VUNr").Value = VUNr
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                ' SchID is carried into SCHADEN_BETEILIGTER,
                                                ' GESCHAEDIGTES_OBJEKT and several EL rows.
                                                ' SCHADENNR, by contrast, comes only from the last
                                                ' Schadennr attribute captured.
                                                SCHID = rst.Fields("SchID").Value
                                                HERKUNFT = "SCHADEN"
                                            Case "EL-KFZ-Kennzeichen"
                                                rst.Fields("VUNr").Value = VUNr
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                            Case "SCHADEN_BETEILIGTER"
                                                'PK
                                                rst.Fields("VUNr").Value = VUNr
                                                rst.Fields("SchID").Value = SCHID
                                                rst.Fields("Schadennr").Value = SCHADENNR
                                                ' The SchBID of this participant links the
                                                ' GESCHAEDIGTES_OBJEKT and ZAHLUNG rows written
                                                ' after it.
                                                SCHBID = rst.Fields("SchBID").Value
                                            Case "GESCHAEDIGTES_OBJEKT"
                                                rst.Fields("VUNr").Value = VUNr
                                                rst.Fields("Schadennr").Value = SCHADENNR
                                                'PK
                                                rst.Fields("SchID").Value = SCHID
                                                rst.Fields("BetLfnr").Value = BETLFNR
                                                ' Ohne PK
                                                rst.Fields("SchBID").Value = SCHBID
                                            Case "ZAHLUNG"
                                                rst.Fields("VUNr").Value = VUNr
                                                rst.Fields("Schadennr").Value = SCHADENNR
                                                rst.Fields("BetLfnr").Value = BETLFNR
                                                rst.Fields("SchBID").Value = SCHBID
                                            Case "PROVISION"
                                                rst.Fields("VUNr").Value = VUNr
                                            Case "SPARTE"
                                                rst.Fields("VUNr").Value = VUNr
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("VID").Value = PRIMARYKEY
                                                ' The SID of the new SPARTE row is copied into each
                                                ' following RISIKO and into EL rows, so a RISIKO is
                                                ' tied to the nearest SPARTE before it in the file.
                                                SpID = rst.Fields("SID").Value
                                                HERKUNFT = "SPARTE"
                                            Case "RISIKO"
                                                rst.Fields("VUNr").Value = VUNr
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("VID").Value = PRIMARYKEY
                                                ' RISIKO is the only table that also takes SpartenCd
                                                ' and SpartenErweiterung from context, that is, from
                                                ' the last attributes of those names seen in the
                                                ' file.
                                                rst.Fields("SpartenCd").Value = SPARTENCD
                                                rst.Fields("SpartenErweiterung").Value = SPARTENERWEITERUNG
                                                rst.Fields("SID").Value = SpID
                                                rst.Fields("ObjLfnr").Value = OBJLFNR
                                                ' RID links the EL rows written after this RISIKO.
                                                RisID = rst.Fields("RID").Value
                                                HERKUNFT = "RISIKO"
                                            Case "LOESCHANSTOSS"
                                                rst.Fields("VUNr").Value = VUNr
                                            Case "MAHNUNG"
                                                ' MAID holds the MAHNUNG key. Only EL-Text rows
                                                ' store it, in their MID column.
                                                MAID = rst.Fields("IDMAHNUNG").Value
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                HERKUNFT = "MAHNUNG"
                                            Case "VERTRAGSFONDS"
                                                ' VFID ties the following PORTFOLIO and FONDS rows
                                                ' to this VERTRAGSFONDS. Anfügen2 copies that link
                                                ' into BrowserPORTFOLIO and BrowserFONDS.
                                                VFID = rst.Fields("IDVERTRAGSFONDS").Value
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                HERKUNFT = "VERTRAGSFONDS"
                                            Case "PORTFOLIO"
                                                rst.Fields("IDVERTRAGSFONDS").Value = VFID
                                            Case "FONDS"
                                                rst.Fields("IDVERTRAGSFONDS").Value = VFID
                                            ' All EL rows share Elemente, so Element_Name is
                                            ' stored to tell the element types apart. Each type
                                            ' also gets the parent keys listed for it, taken from
                                            ' the current context variables.
                                            Case "EL-Antrag"
                                                rst.Fields("VID").Value = PRIMARYKEY
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("Element_Name").Value = Element_Name
                                            Case "EL-Anzahl"
                                                rst.Fields("Personennr").Value = PERSONENNR
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("VID").Value = PRIMARYKEY
                                                rst.Fields("RID").Value = RisID
                                                rst.Fields("SchID").Value = SCHID
                                                rst.Fields("SID").Value = SpID
                                                rst.Fields("VOID").Value = VOID
                                                rst.Fields("Element_Name").Value = Element_Name
                                            Case "EL-Betrag"
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("VID").Value = PRIMARYKEY
                                                rst.Fields("RID").Value = RisID
                                                rst.Fields("SchID").Value = SCHID
                                                rst.Fields("SID").Value = SpID
                                                rst.Fields("VOID").Value = VOID
                                                rst.Fields("Element_Name").Value = Element_Name
                                            Case "EL-Objekt"
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("VID").Value = PRIMARYKEY
                                                rst.Fields("RID").Value = RisID
                                                rst.Fields("SchID").Value = SCHID
                                                rst.Fields("SID").Value = SpID
                                                rst.Fields("VOID").Value = VOID
                                                rst.Fields("Element_Name").Value = Element_Name
                                                ' EL-Objekt sets HERKUNFT before the Herkunft column
                                                ' is written below. So this row records "EL-Objekt"
                                                ' as its own origin, and every later EL row records
                                                ' it too until another element changes HERKUNFT.
                                                ' EL-Objektdaten behaves the same way.
                                                HERKUNFT = "EL-Objekt"
                                            Case "EL-Bezugsberechtigung"
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("VID").Value = PRIMARYKEY
                                                rst.Fields("RID").Value = RisID
                                                rst.Fields("SID").Value = SpID
                                                rst.Fields("Element_Name").Value = Element_Name
                                            Case "EL-Einstufung"
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("Personennr").Value = PERSONENNR
                                                rst.Fields("VID").Value = PRIMARYKEY
                                                rst.Fields("RID").Value = RisID
                                                rst.Fields("SchID").Value = SCHID
                                                rst.Fields("SID").Value = SpID
                                                rst.Fields("VOID").Value = VOID
                                                rst.Fields("Element_Name").Value = Element_Name
                                            Case "EL-Entscheidungsfrage"
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("Personennr").Value = PERSONENNR
                                                rst.Fields("VID").Value = PRIMARYKEY
                                                rst.Fields("RID").Value = RisID
                                                rst.Fields("SchID").Value = SCHID
                                                rst.Fields("SID").Value = SpID
                                                rst.Fields("VOID").Value = VOID
                                                rst.Fields("Element_Name").Value = Element_Name
                                            Case "EL-Gewinnbeteiligung"
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("RID").Value = RisID
                                                rst.Fields("SID").Value = SpID
                                                rst.Fields("Element_Name").Value = Element_Name
                                            Case "EL-Grenzwert"
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("RID").Value = RisID
                                                rst.Fields("SID").Value = SpID
                                                rst.Fields("VOID").Value = VOID
                                                rst.Fields("Element_Name").Value = Element_Name
                                            Case "EL-Identifizierung"
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("RID").Value = RisID
                                                rst.Fields("SID").Value = SpID
                                                rst.Fields("VOID").Value = VOID
                                                rst.Fields("VID").Value = PRIMARYKEY
                                                rst.Fields("Element_Name").Value = Element_Name
                                            Case "EL-Index"
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("RID").Value = RisID
                                                rst.Fields("SID").Value = SpID
                                                rst.Fields("Element_Name").Value = Element_Name
                                            Case "EL-Klausel"
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("RID").Value = RisID
                                                rst.Fields("SID").Value = SpID
                                                rst.Fields("VID").Value = PRIMARYKEY
                                                rst.Fields("Element_Name").Value = Element_Name
                                            Case "EL-Rahmenvertrag"
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("RID").Value = RisID
                                                rst.Fields("SID").Value = SpID
                                                rst.Fields("VID").Value = PRIMARYKEY
                                                rst.Fields("Element_Name").Value = Element_Name
                                            Case "EL-Kommunikation"
                                                rst.Fields("VUNr").Value = VUNr
                                                rst.Fields("Element_Name").Value = Element_Name
                                            Case "EL-Legitimation"
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("Personennr").Value = PERSONENNR
                                                rst.Fields("Element_Name").Value = Element_Name
                                            Case "EL-Polizzennummer"
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("VID").Value = PRIMARYKEY
                                                rst.Fields("SchID").Value = SCHID
                                                rst.Fields("Element_Name").Value = Element_Name
                                            Case "EL-Praemienfreistellung"
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("VID").Value = PRIMARYKEY
                                                rst.Fields("Element_Name").Value = Element_Name
                                            Case "EL-Praemienkorrektur"
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("VID").Value = PRIMARYKEY
                                                rst.Fields("RID").Value = RisID
                                                rst.Fields("SID").Value = SpID
                                                rst.Fields("Element_Name").Value = Element_Name
                                            Case "EL-Rahmenvereinbarung"
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("VID").Value = PRIMARYKEY
                                                rst.Fields("Element_Name").Value = Element_Name
                                            Case "EL-Rente"
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("RID").Value = RisID
                                                rst.Fields("SID").Value = SpID
                                                rst.Fields("Element_Name").Value = Element_Name
                                            Case "EL-Selbstbehalt"
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("RID").Value = RisID
                                                rst.Fields("Element_Name").Value = Element_Name
                                            Case "EL-Steuer"
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("RID").Value = RisID
                                                rst.Fields("SID").Value = SpID
                                                rst.Fields("Element_Name").Value = Element_Name
                                            Case "EL-Text"
                                                rst.Fields("Personennr").Value = PERSONENNR
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("VID").Value = PRIMARYKEY
                                                rst.Fields("RID").Value = RisID
                                                rst.Fields("SchID").Value = SCHID
                                                rst.Fields("SID").Value = SpID
                                                rst.Fields("VOID").Value = VOID
                                                ' EL-Text is the only element type that carries the
                                                ' MAHNUNG key.
                                                rst.Fields("MID").Value = MAID
                                                rst.Fields("Element_Name").Value = Element_Name
                                            Case "EL-Versicherungssumme"
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("RID").Value = RisID
                                                rst.Fields("Element_Name").Value = Element_Name
                                            Case "EL-Zeitraum"
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("VID").Value = PRIMARYKEY
                                                rst.Fields("RID").Value = RisID
                                                rst.Fields("SID").Value = SpID
                                                rst.Fields("Element_Name").Value = Element_Name
                                            Case "EL-Objektdaten"
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                ' The SacheID of the last VERS_SACHE row links
                                                ' object data and area elements to that object.
                                                rst.Fields("SacheID").Value = SacheID
                                                rst.Fields("Element_Name").Value = Element_Name
                                                HERKUNFT = "EL-Objektdaten"
                                            Case "EL-Flaeche"
                                                rst.Fields("Polizzennr").Value = POLIZZENNR
                                                rst.Fields("SacheID").Value = SacheID
                                                rst.Fields("Element_Name").Value = Element_Name
                                        End Select
                                        ' Herkunft stores the kind of the most recent element that
                                        ' set HERKUNFT. Anfügen1 later filters on Herkunft =
                                        ' 'NATUERLICHE_PERSON' to pick titles, jobs and
                                        ' salutations for ImportPerson.
                                        If fctLeft(Element_Name, 2) = "EL" Then rst.Fields("Herkunft").Value = HERKUNFT
                                        Neu = True
                                    End If
                                    ' The Nummer attribute of EL-Flaeche goes to ElNummer. Every
                                    ' other attribute needs a column with exactly its name;
                                    ' otherwise the assignment fails and goes to OnError. An
                                    ' attribute with the same name as a key field set above
                                    ' overwrites that field.
                                    If Element_Name = "EL-Flaeche" And r.Name = "Nummer" Then
                                        rst.Fields("ElNummer").Value = r.Value
                                    Else
                                        rst.Fields(r.Name).Value = r.Value
                                    End If
                                Loop
                                ' Resetting Neu arms the key block for the next element. Update
                                ' then saves the row built from the key block and the attributes.
                                Neu = False
                                NeueTabelle = True
                                rst.Update()
                            End If
                            ' Only the error handler sets Kill. After the user chooses to
                            ' continue, any row still pending is cancelled and the recordset
                            ' closed before the next element is read.
                            If Kill = True Then
                                rst.CancelUpdate()
                                rst.Close()
                                Kill = False
                            End If
                        End If
                    End If
            End Select
        Loop

' Ende is reached at the end of the file, after VERS_UNTERNEHMEN, or on an abort. On Error Resume
' Next lets all closes run even when the recordset was already closed or never opened.
Ende:
        On Error Resume Next
        rst.Close()
        r.Close()
        r = Nothing
        cnn.Close()
        Exit Function

        'Fehlerrecovery
OnError:
        ' Shows the error number and text, then marks the current element with Kill so its
        ' recordset is dropped after the attribute loop.
        MsgBox(Err.Number & " " & Err.Description)
        Kill = True
        ' Only the answer Yes sets the result False and leaves through Ende. Button2 then skips
        ' Anfügen1, Anfügen2 and schlüsselakt.
        If MsgBox("Wollen Sie den Import abbrechen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Import beenden?") = MsgBoxResult.Yes Then
            OMDSImport = False
            Resume Ende
        End If
        ' Resume Next continues with the statement after the one that failed, so the reader loop
        ' carries on with the remaining attributes and elements.
        Resume Next
    End Function

    ''' <summary>
    ''' Loads a key-table file. It clears SCHLUESSEL, SCHLUESSELART and VERS_UNTERNEHMEN, then for
    ''' each element other than OMDS and PAKET opens the table of that name, adds one row from the
    ''' attributes and closes it again. There is no error handler, so an unknown table or column
    ''' raises an exception out of Button5_Click. The function returns no value.
    ''' </summary>
    Private Function Schlüsseltabellen(ByVal OMDS_File As String)
        Dim r As XmlReader = New XmlTextReader(OMDS_File)
        'Deklaration
        Dim cnn As New Connection
        Dim rst As New Recordset

        Dim sSQL_Bezeichnung, SchlArt, Bezeichnung As String
        'Verbindung aufbauen zu xml 

        'Connection öffnen
        cnn.Open(DBConnection)
        'In Tabelle löschen
        cnn.Execute("DELETE FROM SCHLUESSEL")
        cnn.Execute("DELETE FROM SCHLUESSELART")
        cnn.Execute("DELETE FROM VERS_UNTERNEHMEN")
        'Datenbank lesen
        Do While r.Read()
            ' Wir überspringen alles, bis wir zu einem Element kommen.
            ' Nun stehen wir am Wurzelelement OMDS.
            Select Case r.NodeType
                Case XmlNodeType.Element
                    ' PAKET elements are skipped here, while OMDSImport writes them to PAKET like
                    ' any other table name.
                    If r.Name <> "OMDS" And r.Name <> "PAKET" Then
                        'Tabelle emulieren
                        sSQL_Bezeichnung = "SELECT * FROM " & r.Name
                        ' Bezeichnung keeps the element name, because r.Name switches to the
                        ' attribute names once MoveToNextAttribute runs.
                        Bezeichnung = r.Name
                        'Tabelle öffnen
                        rst.Open(sSQL_Bezeichnung, DBConnection, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                        ' Every element opens its table, but only elements with attributes get a
                        ' row; the recordset is closed after each element either way.
                        If r.AttributeCount > 0 Then
                            rst.AddNew()
                            'Attribut emulieren
                            Do While (r.MoveToNextAttribute())
                                ' SchlArt holds the last SchlArtCd attribute seen anywhere in the
                                ' file, so a SCHLUESSEL row without its own SchlArtCd inherits it.
                                ' Example: SCHLUESSELART with SchlArtCd="ZahlRhythmCd" followed by
                                ' SCHLUESSEL with SchlWert="1" gives a SCHLUESSEL row with
                                ' SchlArtCD "ZahlRhythmCd" and SchlWert "1". That is the pair the
                                ' joins in Anfügen1 and schlüsselakt match on.
                                If r.Name = "SchlArtCd" Then
                                    SchlArt = r.Value
                                End If
                                If r.Name = "SCHLUESSEL" Then
                                    rst.Fields("SchlArtCD").Value = SchlArt
                                End If
                                ' For SCHLUESSEL rows the inherited code is written on every
                                ' attribute pass. If the element has its own SchlArtCd attribute,
                                ' that attribute updates SchlArt first, so from then on its own
                                ' value is stored.
                                If Bezeichnung = "SCHLUESSEL" Then
                                    rst.Fields("SchlArtCD").Value = SchlArt
                                End If
                                ' Every attribute is stored in the column of the same name, so the
                                ' table must have that column or an exception ends the load.
                                rst.Fields(r.Name).Value = r.Value
                            Loop
                            rst.Update()
                        End If
                        rst.Close()
                    End If
            End Select
        Loop

        r.Close()
        r = Nothing
        cnn.Close()
    End Function

    ''' <summary>
    ''' Prepares the staging data for the merge. It converts text amounts to numbers, cleans names
    ''' and KFZ power values, copies dates and values from Elemente into VERTRAG, and fills
    ''' ImportPerson and ImportVertrag. The order is fixed: VERTRAG and ImportPerson are updated by
    ''' joins on raw ZRArtCd and TxtArtCd codes, and those codes are replaced by SCHLUESSEL texts
    ''' only at the very end.
    ''' </summary>
    Private Sub Anfügen1()
        'Connection erzeugen
        Dim cnn As New Connection
        Dim rst As New Recordset
        Dim sSQL, sSQLReplace, SS1, SS2 As String
        ' cnn runs the bulk UPDATE and INSERT statements. The cleanup loops below use rst, which
        ' opens its own connection from the DBConnection string.
        cnn.Open(DBConnection)

        'ImportPerson löschen (leeren)
        cnn.Execute("DELETE FROM ImportPerson")
        ' ImportPerson and ImportVertrag are rebuilt from scratch on each run, because Anfügen2
        ' treats every row in them as part of the current import.
        cnn.Execute("DELETE FROM ImportVertrag")

        'Preise konvertieren (WIEN zu österreich) Nachkommata verschwinden sonst!
        cnn.Execute("UPDATE VERTRAG SET PraemieNtoVtg2 = Val(PraemieNtoVtg) WHERE PraemieNtoVtg IS NOT NULL")
        ' Each amount stays as text in its own column and is parsed with Val into the parallel
        ' column ending in 2. Val reads a leading number with '.' as the decimal separator, e.g.
        ' "123.45" becomes 123.45. ImportVertrag and the Browser tables are filled from these
        ' converted columns, not from the text ones.
        cnn.Execute("UPDATE VERTRAG SET PraemieBtoVtg2 = Val(PraemieBtoVtg) WHERE PraemieBtoVtg IS NOT NULL")
        cnn.Execute("UPDATE SPARTE SET PraemieNtoSp2 = Val(PraemieNtoSp) WHERE PraemieNtoSp IS NOT NULL")
        cnn.Execute("UPDATE SPARTE SET PraemieBtoSp2 = Val(PraemieBtoSp) WHERE PraemieBtoSp IS NOT NULL")
        cnn.Execute("UPDATE PROVISION SET ProvGrdlg2 = Val(ProvGrdlg) WHERE ProvGrdlg IS NOT NULL")
        cnn.Execute("UPDATE PROVISION SET ProvBetrag2 = Val(ProvBetrag) WHERE ProvBetrag IS NOT NULL")
        cnn.Execute("UPDATE MAHNUNG SET MahnBetrag2 = Val(MahnBetrag) WHERE MahnBetrag IS NOT NULL")
        cnn.Execute("UPDATE MAHNUNG SET Mahnspesen2 = Val(Mahnspesen) WHERE Mahnspesen IS NOT NULL")
        cnn.Execute("UPDATE PORTFOLIO SET Wert2 = Val(Wert) WHERE Wert IS NOT NULL")
        cnn.Execute("UPDATE PORTFOLIO SET Kurs2 = Val(Kurs) WHERE Kurs IS NOT NULL")
        cnn.Execute("UPDATE FONDS SET Wert2 = Val(Wert) WHERE Wert IS NOT NULL")
        cnn.Execute("UPDATE FONDS SET Kurs2 = Val(Kurs) WHERE Kurs IS NOT NULL")
        cnn.Execute("UPDATE RISIKO SET PraemieNto2 = Val(PraemieNto) WHERE PraemieNto IS NOT NULL")
        cnn.Execute("UPDATE Elemente SET VSBetrag2 = Val(VSBetrag) WHERE VSBetrag IS NOT NULL")
        cnn.Execute("UPDATE Elemente SET Wert2 = Val(Wert) WHERE Wert IS NOT NULL")
        cnn.Execute("UPDATE ZAHLUNG SET ZahlBetrag2 = Val(ZahlBetrag) WHERE ZahlBetrag IS NOT NULL")

        'Sonstige Personen auf Apostroph prüfen
        sSQLReplace = "SELECT * FROM SONSTIGE_PERSON"
        ' Removes apostrophes from SONSTIGE_PERSON.Name, which becomes ImportPerson.Familienname
        ' and is compared in Anfügen2. Update is never called explicitly: in ADO, moving off a
        ' changed record with MoveNext saves it.
        rst.Open(sSQLReplace, DBConnection, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Do Until rst.EOF
            SS1 = rst.Fields("Name").Value
            SS2 = Replace(SS1, "'", "")
            rst.Fields("Name").Value = SS2
            rst.MoveNext()
        Loop
        rst.Close()

        'Vers_KFZ
        sSQLReplace = "SELECT * FROM VERS_KFZ"
        rst.Open(sSQLReplace, DBConnection, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Do Until rst.EOF

            ' Replaces '.' with ',' in the power values, e.g. "85.5" becomes "85,5". Null values
            ' are skipped by the IsDBNull test; the edit is saved by MoveNext as above.
            If IsDBNull(rst.Fields("Leistung").Value) = False Then rst.Fields("Leistung").Value = Replace(rst.Fields("Leistung").Value, ".", ",")
            If IsDBNull(rst.Fields("Leistung_ElektroMot").Value) = False Then rst.Fields("Leistung_ElektroMot").Value = Replace(rst.Fields("Leistung_ElektroMot").Value, ".", ",")
            rst.MoveNext()
        Loop
        rst.Close()

        'Datumfelder umschreiben
        Threading.Thread.Sleep(2000)
        ' The recordsets above ran on their own connections, not on cnn; the two-second pause sits
        ' between their edits and these statements on cnn. These joins copy the ZRArtCd '5' period
        ' from Elemente into VBMDatumVon and VBMDatumBis. They must run before ImportVertrag is
        ' filled and before ZRArtCd is replaced by text at the end of this method; after that, '5'
        ' would no longer match.
        cnn.Execute("UPDATE VERTRAG INNER JOIN Elemente ON VERTRAG.ID = Elemente.VID SET VERTRAG.VBMDatumBis = [ZREnd] WHERE Elemente.ZRArtCd = '5';")
        cnn.Execute("UPDATE VERTRAG INNER JOIN Elemente ON VERTRAG.ID = Elemente.VID SET VERTRAG.VBMDatumVon = [ZRBeg] WHERE Elemente.ZRArtCd = '5';")
        ' VBM and VBMIntern take EstWert from elements with EstArtCd 'T' and 'TVU'. EstArtCd is
        ' not rewritten anywhere in this method.
        cnn.Execute("UPDATE VERTRAG INNER JOIN Elemente ON VERTRAG.ID = Elemente.VID SET VERTRAG.VBM = [EstWert] WHERE Elemente.EstArtCd = 'T';")
        cnn.Execute("UPDATE VERTRAG INNER JOIN Elemente ON VERTRAG.ID = Elemente.VID SET VERTRAG.VBMIntern = [EstWert] WHERE Elemente.EstArtCd = 'TVU';")


        'ImportPerson ergänzen natürliche Person
        sSQL = "INSERT INTO ImportPerson ( Personennr, Familienname, Vorname, GeschlechtCd, Gebdat, LandesCdN, FamilienstandCd, PersArtCd, LandesCdP, PLZ, Ort, Strasse, Hausnr, DordezoElemente, Anrede, Titel, Beruf, Zusatz, PAC, GebLandCd, HauptWohnLandCd ) SELECT DISTINCT NATUERLICHE_PERSON.Personennr, NATUERLICHE_PERSON.Familienname, NATUERLICHE_PERSON.Vorname, NATUERLICHE_PERSON.GeschlechtCd, NATUERLICHE_PERSON.Gebdat, NATUERLICHE_PERSON.LandesCd, NATUERLICHE_PERSON.FamilienstandCd, PERSON.PersArtCd, PERSON.LandesCd, PERSON.PLZ, PERSON.Ort, PERSON.Strasse, PERSON.Hausnr, PERSON.DordezoElemente, NATUERLICHE_PERSON.Anrede, NATUERLICHE_PERSON.Titel, NATUERLICHE_PERSON.Beruf, PERSON.Zusatz, PERSON.PAC, NATUERLICHE_PERSON.GebLandCd, NATUERLICHE_PERSON.HauptWohnLandCd FROM NATUERLICHE_PERSON LEFT JOIN PERSON ON NATUERLICHE_PERSON.Personennr = PERSON.Personennr; "
        ' Natural persons are LEFT joined to PERSON, so a person without a PERSON row is still
        ' imported, with empty address fields. NATUERLICHE_PERSON.LandesCd goes to LandesCdN and
        ' PERSON.LandesCd to LandesCdP. DISTINCT drops only rows that are identical in every
        ' selected column.
        cnn.Execute(sSQL)
        'ImportPerson ergänzen sonstige Person
        sSQL = "INSERT INTO ImportPerson ( Personennr, PersArtCd, LandesCdP, PLZ, Ort, Strasse, Familienname, Kurzname, SonstPersArtCd, Hausnr, DordezoElemente, Anrede, Titel, Beruf, Zusatz, PAC, GesFormCd ) SELECT DISTINCT SONSTIGE_PERSON.Personennr, PERSON.PersArtCd, PERSON.LandesCd, PERSON.PLZ, PERSON.Ort, PERSON.Strasse, SONSTIGE_PERSON.Name, SONSTIGE_PERSON.Kurzname, SONSTIGE_PERSON.SonstPersArtCd, PERSON.Hausnr, PERSON.DordezoElemente, SONSTIGE_PERSON.Anrede, SONSTIGE_PERSON.Titel, SONSTIGE_PERSON.Beruf, PERSON.Zusatz, PERSON.PAC, SONSTIGE_PERSON.GesFormCd FROM SONSTIGE_PERSON LEFT JOIN PERSON ON SONSTIGE_PERSON.Personennr = PERSON.Personennr;"
        ' Other persons go into the same table: their Name fills Familienname, and Vorname and
        ' Gebdat stay Null. Anfügen2 matches those Null values with IS Null.
        cnn.Execute(sSQL)
        'Wichtige Felder behalten in Vertrag 20150813 neu
        sSQL = "INSERT INTO ImportVertrag ( VUNr, Polizzennr, Vermnr, VtgProdCd, VtgProdukt, ZahlRhythmCd, ZahlWegCd, VtgStatusCd, VtgStatusBeg, VtgBeg, VtgEnd, Hptfaelligkeit, DurchfDat, GueltigBeg, AendGrundCd, AendGrundbez, PraemieNtoVtg, PraemieBtoVtg, WaehrungsCd, BLZ, Ktonr, ID, Personennr, Vertragsid, DordezoElemente, VtgSparteCd, VIBAN, VBIC, VBM, VBMIntern, VBMDatumVon, VBMDatumBis ) SELECT DISTINCT VERTRAG.VUNr, VERTRAG.Polizzennr, VERTRAG.Vermnr, VERTRAG.VtgProdCd, VERTRAG.VtgProdukt, VERTRAG.ZahlRhythmCd, VERTRAG.ZahlWegCd, VERTRAG.VtgStatusCd, VERTRAG.VtgStatusBeg, VERTRAG.VtgBeg, VERTRAG.VtgEnd, VERTRAG.Hptfaelligkeit, VERTRAG.DurchfDat, VERTRAG.GueltigBeg, VERTRAG.AendGrundCd, VERTRAG.AendGrundbez, VERTRAG.PraemieNtoVtg2, VERTRAG.PraemieBtoVtg2, VERTRAG.WaehrungsCd, VERTRAG.BLZ, VERTRAG.Ktonr, VERTRAG.ID, VERTRAGSPERSON.Personennr, VERTRAG.Vertragsid, VERTRAG.DordezoElemente, VERTRAG.VtgSparteCd, VERTRAG.IBAN, VERTRAG.BIC, VERTRAG.VBM, VERTRAG.VBMIntern, VERTRAG.VBMDatumVon, VERTRAG.VBMDatumBis FROM VERTRAG INNER JOIN VERTRAGSPERSON ON (VERTRAG.ID = VERTRAGSPERSON.VID) AND (VERTRAG.VUNr = VERTRAGSPERSON.VUNr) WHERE VERTRAGSPERSON.VtgRolleCd = 'VN'"
        ' Takes only contracts that have a VERTRAGSPERSON with role 'VN', matched on both ID/VID
        ' and VUNr, and stores that person's Personennr with the contract. A contract without a
        ' 'VN' row is not imported, and one with two 'VN' rows gives two rows. Premiums come from
        ' the converted columns, and IBAN/BIC go to VIBAN/VBIC.
        cnn.Execute(sSQL)
        'ImportPerson alte wichtige Felder behalten
        sSQL = "UPDATE ImportPerson INNER JOIN Elemente ON ImportPerson.Personennr = Elemente.Personennr SET ImportPerson.Titel = [TxtInhalt] WHERE Elemente.Herkunft = 'NATUERLICHE_PERSON' AND Elemente.TxtArtCd = 'TIT';"
        ' Titles, jobs and salutations that arrived as text elements under a natural person
        ' (TxtArtCd 'TIT', 'BER', 'ANR') overwrite the ImportPerson values. They are matched on
        ' the raw codes, before TxtArtCd is replaced by text below.
        cnn.Execute(sSQL)
        'ImportPerson alte wichtige Felder behalten
        sSQL = "UPDATE ImportPerson INNER JOIN Elemente ON ImportPerson.Personennr = Elemente.Personennr SET ImportPerson.Beruf = [TxtInhalt] WHERE Elemente.Herkunft = 'NATUERLICHE_PERSON' AND Elemente.TxtArtCd = 'BER';"
        cnn.Execute(sSQL)
        'ImportPerson alte wichtige Felder behalten
        sSQL = "UPDATE ImportPerson INNER JOIN Elemente ON ImportPerson.Personennr = Elemente.Personennr SET ImportPerson.Anrede = [TxtInhalt] WHERE Elemente.Herkunft = 'NATUERLICHE_PERSON' AND Elemente.TxtArtCd = 'ANR';"
        cnn.Execute(sSQL)

        'Schlüsselfelder --> ausgeschrieben
        sSQL = "UPDATE Elemente INNER JOIN SCHLUESSEL ON Elemente.ZRArtCd = SCHLUESSEL.SchlWert SET Elemente.ZRArtCd = [SchlBez] WHERE SCHLUESSEL.SchlArtCd = 'ZRArtCd'"
        ' Replaces ZRArtCd and TxtArtCd in Elemente with the SchlBez of the SCHLUESSEL row of that
        ' key type; values without a match stay as codes. The code comparisons earlier in this
        ' method stop matching once this has run, so these two statements have to stay last.
        cnn.Execute(sSQL)
        'Schlüsselfelder --> ausgeschrieben
        sSQL = "UPDATE Elemente INNER JOIN SCHLUESSEL ON Elemente.TxtArtCd = SCHLUESSEL.SchlWert SET Elemente.TxtArtCd = [SchlBez] WHERE SCHLUESSEL.SchlArtCd = 'TxtArtCd'"
        cnn.Execute(sSQL)

        cnn.Close()
    End Sub

    ''' <summary>
    ''' Merges ImportPerson and ImportVertrag into BrowserPerson and BrowserVertrag, reusing an
    ''' existing BrowserPerson with the same name and birth date. Then it copies the other staging
    ''' tables into their Browser tables. Where a Browser table has a delete step here, rows whose
    ''' Polizzennr, Personennr, Schadennr or LoeschID appear in the new data are removed first, so
    ''' re-imported policies are replaced rather than doubled.
    ''' </summary>
    Private Sub Anfügen2()
        Dim cnn As New Connection
        Dim SS1 As String
        Dim Personennr As String
        Dim Personennrbrowser As String
        Dim sSQLImport As String
        Dim sSQLVorhanden As String
        Dim i As Integer
        Dim rst As New Recordset
        Dim rst2 As New Recordset

        ' cnn executes the deletes and inserts. rst and rst2 are opened on connections of their
        ' own from the DBConnection string.
        cnn.Open(DBConnection)

        'Zusammenfassung

        'BrowserPerson mit Personendaten füllen
        sSQLImport = "SELECT DISTINCT * FROM ImportPerson"
        ' rst walks every ImportPerson row and stays open until the end of the method.
        rst.Open(sSQLImport, DBConnection, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        'BrowserVertrag füllen

        cnn.Execute("DELETE FROM BrowserVertrag WHERE Polizzennr IN (SELECT Polizzennr FROM ImportVertrag)")
        ' Removes the persons and contracts of this import from the Browser tables first, so a
        ' re-imported Personennr or Polizzennr is replaced. As a result, a BrowserPerson found by
        ' the search below carries a different Personennr, unless it was inserted earlier in this
        ' same loop.
        cnn.Execute("DELETE FROM BrowserPerson WHERE Personennr IN (SELECT Personennr FROM ImportPerson)")

        Do Until rst.EOF
            ' The search matches on Familienname, Vorname and Gebdat. Apostrophes are doubled for
            ' the SQL literal, so a'b becomes 'a''b'. A Null Vorname or Gebdat is matched with IS
            ' Null instead of a comparison.
            SS1 = "Familienname like '" & Replace(Convert.ToString(rst.Fields("Familienname").Value), "'", "''") & "'"
            If IsDBNull(rst.Fields("Vorname").Value) = False Then
                SS1 = SS1 & " AND Vorname like '" & Replace(Convert.ToString(rst.Fields("Vorname").Value), "'", "''") & "'"
            Else
                SS1 = SS1 & " AND Vorname IS Null"
            End If
            If IsDBNull(rst.Fields("Gebdat").Value) = False Then
                ' Formatting with yyyy-MM-dd keeps the date literal independent of the regional
                ' date order, e.g. 1 March 1980 becomes #1980-03-01#.
                SS1 = SS1 & " AND Gebdat = #" & Format(rst.Fields("Gebdat").Value, "yyyy-MM-dd") & "#"
            Else
                SS1 = SS1 & " AND Gebdat IS Null"
            End If
            sSQLVorhanden = "Select DISTINCT * FROM BrowserPerson WHERE " & SS1
            ' rst2 holds the BrowserPerson rows that look like the same person.
            rst2.Open(sSQLVorhanden, DBConnection, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

            ' This Personennr selects the person's ImportVertrag rows in both branches, even when
            ' the contracts end up stored under another number.
            Personennr = rst.Fields("Personennr").Value

            ' BOF right after Open means the query returned no rows, i.e. no matching
            ' BrowserPerson exists yet.
            If rst2.BOF = True Then

                cnn.Execute("INSERT INTO BrowserPerson ( Personennr, PersArtCd, LandesCdP, PLZ, Ort, Strasse, Familienname, Vorname, GeschlechtCd, Gebdat, LandesCdN, FamilienstandCd, Kurzname, SonstPersArtCd, Hausnr, DordezoElemente, Anrede, Titel, Beruf, Zusatz, PAC, GesFormCd, GebLandCd, HauptWohnLandCd  ) SELECT DISTINCT ImportPerson.Personennr, ImportPerson.PersArtCd, ImportPerson.LandesCdP, ImportPerson.PLZ, ImportPerson.Ort, ImportPerson.Strasse, ImportPerson.Familienname, ImportPerson.Vorname, ImportPerson.GeschlechtCd, ImportPerson.Gebdat, ImportPerson.LandesCdN, ImportPerson.FamilienstandCd, ImportPerson.Kurzname, ImportPerson.SonstPersArtCd, ImportPerson.Hausnr, ImportPerson.DordezoElemente, ImportPerson.Anrede, ImportPerson.Titel, ImportPerson.Beruf, ImportPerson.Zusatz, ImportPerson.PAC, ImportPerson.GesFormCd, ImportPerson.GebLandCd, ImportPerson.HauptWohnLandCd FROM ImportPerson WHERE Personennr = '" & Replace(Personennr, "'", "''") & "'")

                ' The person's contracts are copied from ImportVertrag by Personennr, which
                ' Anfügen1 set to the contract's 'VN' person.
                cnn.Execute("INSERT INTO BrowserVertrag ( VUNr, Polizzennr, Vermnr, VtgProdCd, VtgProdukt, ZahlRhythmCd, ZahlWegCd, VtgStatusCd, VtgStatusBeg, VtgBeg, VtgEnd, Hptfaelligkeit, DurchfDat, GueltigBeg, AendGrundCd, AendGrundbez, PraemieNtoVtg, PraemieBtoVtg, WaehrungsCd, BLZ, Ktonr, ID, Personennr, Vertragsid, DordezoElemente, VtgSparteCd, VIBAN, VBIC, VBM, VBMIntern, VBMDatumVon, VBMDatumBis ) SELECT ImportVertrag.VUNr, ImportVertrag.Polizzennr, ImportVertrag.Vermnr, ImportVertrag.VtgProdCd, ImportVertrag.VtgProdukt, ImportVertrag.ZahlRhythmCd, ImportVertrag.ZahlWegCd, ImportVertrag.VtgStatusCd, ImportVertrag.VtgStatusBeg, ImportVertrag.VtgBeg, ImportVertrag.VtgEnd, ImportVertrag.Hptfaelligkeit, ImportVertrag.DurchfDat, ImportVertrag.GueltigBeg, ImportVertrag.AendGrundCd, ImportVertrag.AendGrundbez, ImportVertrag.PraemieNtoVtg, ImportVertrag.PraemieBtoVtg, ImportVertrag.WaehrungsCd, ImportVertrag.BLZ, ImportVertrag.Ktonr, ImportVertrag.ID, ImportVertrag.Personennr, ImportVertrag.Vertragsid, ImportVertrag.DordezoElemente, ImportVertrag.VtgSparteCd, ImportVertrag.VIBAN, ImportVertrag.VBIC, ImportVertrag.VBM, ImportVertrag.VBMIntern, ImportVertrag.VBMDatumVon, ImportVertrag.VBMDatumBis FROM ImportVertrag WHERE Personennr = '" & Replace(Personennr, "'", "''") & "'")


            Else

                ' A match is found: the person is not inserted again, and the contracts are stored
                ' under the Personennr of the first matching BrowserPerson. Example: ImportPerson
                ' 200 matches BrowserPerson 100, so the contracts of 200 are saved with Personennr
                ' 100.
                Personennrbrowser = rst2.Fields("Personennr").Value
                cnn.Execute("INSERT INTO BrowserVertrag ( VUNr, Polizzennr, Vermnr, VtgProdCd, VtgProdukt, ZahlRhythmCd, ZahlWegCd, VtgStatusCd, VtgStatusBeg, VtgBeg, VtgEnd, Hptfaelligkeit, DurchfDat, GueltigBeg, AendGrundCd, AendGrundbez, PraemieNtoVtg, PraemieBtoVtg, WaehrungsCd, BLZ, Ktonr, ID, Vertragsid, Personennr, DordezoElemente, VtgSparteCd, VIBAN, VBIC, VBM, VBMIntern, VBMDatumVon, VBMDatumBis ) SELECT ImportVertrag.VUNr, ImportVertrag.Polizzennr, ImportVertrag.Vermnr, ImportVertrag.VtgProdCd, ImportVertrag.VtgProdukt, ImportVertrag.ZahlRhythmCd, ImportVertrag.ZahlWegCd, ImportVertrag.VtgStatusCd, ImportVertrag.VtgStatusBeg, ImportVertrag.VtgBeg, ImportVertrag.VtgEnd, ImportVertrag.Hptfaelligkeit, ImportVertrag.DurchfDat, ImportVertrag.GueltigBeg, ImportVertrag.AendGrundCd, ImportVertrag.AendGrundbez, ImportVertrag.PraemieNtoVtg, ImportVertrag.PraemieBtoVtg, ImportVertrag.WaehrungsCd, ImportVertrag.BLZ, ImportVertrag.Ktonr, ImportVertrag.ID, ImportVertrag.Vertragsid, '" & Replace(Personennrbrowser, "'", "''") & "', ImportVertrag.DordezoElemente, ImportVertrag.VtgSparteCd, ImportVertrag.VIBAN, ImportVertrag.VBIC, ImportVertrag.VBM, ImportVertrag.VBMIntern, ImportVertrag.VBMDatumVon, ImportVertrag.VBMDatumBis FROM ImportVertrag WHERE Personennr = '" & Replace(Personennr, "'", "''") & "'")
                i = i + 1

            End If

            ' rst2 is closed on each pass because the next person reopens it with a different
            ' query.
            rst2.Close()
            rst.MoveNext()
        Loop

        cnn.Close()

        ' cnn is closed, and a two-second pause comes before it is reopened for the detail tables.
        System.Threading.Thread.Sleep(2000)

        cnn.Open(DBConnection)

        ' Each Browser detail table first loses the rows whose key appears in its staging table,
        ' and then receives every staging row. The deletes must come first, or the rows just
        ' appended would be deleted along with the old ones.
        cnn.Execute("DELETE * FROM BrowserVERS_ELEMENT WHERE BrowserVERS_ELEMENT.Polizzennr In (SELECT Polizzennr FROM VERS_ELEMENT);")
        cnn.Execute("DELETE * FROM BrowserVERS_KFZ WHERE BrowserVERS_KFZ.Polizzennr In (SELECT Polizzennr FROM VERS_KFZ);")
        cnn.Execute("DELETE * FROM BrowserVERS_OBJEKT WHERE BrowserVERS_OBJEKT.Polizzennr In (SELECT Polizzennr FROM VERS_OBJEKT);")
        cnn.Execute("DELETE * FROM BrowserVERS_SACHE WHERE BrowserVERS_SACHE.Polizzennr In (SELECT Polizzennr FROM VERS_SACHE);")
        cnn.Execute("DELETE * FROM BrowserRISIKO WHERE BrowserRISIKO.Polizzennr In (SELECT Polizzennr FROM RISIKO);")
        cnn.Execute("DELETE * FROM BrowserSPARTE WHERE BrowserSPARTE.Polizzennr In (SELECT Polizzennr FROM SPARTE);")
        cnn.Execute("DELETE * FROM BrowserPROVISION WHERE BrowserPROVISION.Polizzennr In (SELECT Polizzennr FROM PROVISION);")
        ' BrowserVERTRAGSPERSON is cleared for the policies of both VERTRAGSPERSON and
        ' VERS_PERSON, because rows from both are appended to it below.
        cnn.Execute("DELETE * FROM BrowserVERTRAGSPERSON WHERE BrowserVERTRAGSPERSON.Polizzennr In (SELECT Polizzennr FROM VERTRAGSPERSON);")
        cnn.Execute("DELETE * FROM BrowserVERTRAGSPERSON WHERE BrowserVERTRAGSPERSON.Polizzennr In (SELECT Polizzennr FROM VERS_PERSON);")
        cnn.Execute("DELETE * FROM BrowserElemente WHERE BrowserElemente.Polizzennr In (SELECT Polizzennr FROM Elemente);")
        ' Elements are removed by policy and also by Personennr, so element rows of re-imported
        ' persons are replaced too.
        cnn.Execute("DELETE * FROM BrowserElemente WHERE BrowserElemente.Personennr In (SELECT Personennr FROM Elemente);")
        ' Claim tables are matched by Schadennr and LOESCHANSTOSS by LoeschID, using the key
        ' values in the current staging rows.
        cnn.Execute("DELETE * FROM BrowserSchaden WHERE BrowserSchaden.Schadennr In (SELECT Schadennr FROM Schaden);")
        cnn.Execute("DELETE * FROM BrowserGESCHAEDIGTES_OBJEKT WHERE BrowserGESCHAEDIGTES_OBJEKT.Schadennr In (SELECT Schadennr FROM GESCHAEDIGTES_OBJEKT);")
        cnn.Execute("DELETE * FROM BrowserZahlung WHERE BrowserZahlung.Schadennr In (SELECT Schadennr FROM Zahlung);")
        cnn.Execute("DELETE * FROM BrowserSCHADEN_BETEILIGTER WHERE BrowserSCHADEN_BETEILIGTER.Schadennr In (SELECT Schadennr FROM SCHADEN_BETEILIGTER);")
        cnn.Execute("DELETE * FROM BrowserMAHNUNG WHERE BrowserMAHNUNG.Polizzennr In (SELECT Polizzennr FROM MAHNUNG);")
        cnn.Execute("DELETE * FROM MIGRATIONSINFORMATION WHERE MIGRATIONSINFORMATION.VUNr In (SELECT VUNr FROM MIGRATIONSINFORMATION);")
        cnn.Execute("DELETE * FROM BrowserVERTRAGSFONDS WHERE BrowserVERTRAGSFONDS.Polizzennr In (SELECT Polizzennr FROM VERTRAGSFONDS);")
        cnn.Execute("DELETE * FROM BrowserLOESCHANSTOSS WHERE BrowserLOESCHANSTOSS.LoeschID In (SELECT LoeschID FROM LOESCHANSTOSS);")


        ' These copies are not filtered, and every staging row is appended. This is why OMDSImport
        ' empties the staging tables before reading.
        cnn.Execute("INSERT INTO BrowserVERTRAGSPERSON ( VUNr, Polizzennr, VtgRolleCd, Lfnr, Personennr, VID ) SELECT VERTRAGSPERSON.VUNr, VERTRAGSPERSON.Polizzennr, VERTRAGSPERSON.VtgRolleCd, VERTRAGSPERSON.Lfnr, VERTRAGSPERSON.Personennr, VERTRAGSPERSON.VID FROM VERTRAGSPERSON; ")
        cnn.Execute("INSERT INTO BrowserVERS_ELEMENT ( VUNr, Polizzennr, VersElemLfnr, SpartenCd, SpartenErweiterung, RisikoLfnr, ObjLfnr, ElemTyp, ElemKomponente, VersElemGrpnr, VersElemWert, VID ) SELECT VERS_ELEMENT.VUNr, VERS_ELEMENT.Polizzennr, VERS_ELEMENT.VersElemLfnr, VERS_ELEMENT.SpartenCd, VERS_ELEMENT.SpartenErweiterung, VERS_ELEMENT.RisikoLfnr, VERS_ELEMENT.ObjLfnr, VERS_ELEMENT.ElemTyp, VERS_ELEMENT.ElemKomponente, VERS_ELEMENT.VersElemGrpnr, VERS_ELEMENT.VersElemWert, VERS_ELEMENT.VID FROM VERS_ELEMENT;")
        cnn.Execute("INSERT INTO BrowserVERS_KFZ ( VUNr, Polizzennr, ObjLfnr, FzgArtCd, Marke, Handelsbez, TypVarVer, Leasingkz, Modelljahr, Leistung, Plaetze, Nutzlast, Hubraum, AntriebsArtCd, Katkz, ABSKz, Fahrgestnr, Motornr, VerwendzweckCd, Erstzulassdat, LandesCd, Pol_Kennz, VID, CO2_Ausstoss, Leistung_ElektroMot, CO2_WLTP_WMTC, Kraftstoffverbr_NEFZ, Kraftstoffverbr_WLTP_WMTC, VerbrEinhCd, HGeschw, AufbauArtCd, Stromverbr, HybridArtCd ) SELECT VERS_KFZ.VUNr, VERS_KFZ.Polizzennr, VERS_KFZ.ObjLfnr, VERS_KFZ.FzgArtCd, VERS_KFZ.Marke, VERS_KFZ.Handelsbez, VERS_KFZ.TypVarVer, VERS_KFZ.Leasingkz, VERS_KFZ.Modelljahr, VERS_KFZ.Leistung, VERS_KFZ.Plaetze, VERS_KFZ.Nutzlast, VERS_KFZ.Hubraum, VERS_KFZ.AntriebsArtCd, VERS_KFZ.Katkz, VERS_KFZ.ABSKz, VERS_KFZ.Fahrgestnr, VERS_KFZ.Motornr, VERS_KFZ.VerwendzweckCd, VERS_KFZ.Erstzulassdat, VERS_KFZ.LandesCd, VERS_KFZ.Pol_Kennz, VERS_KFZ.VID, VERS_KFZ.CO2_Ausstoss, VERS_KFZ.Leistung_ElektroMot, VERS_KFZ.CO2_WLTP_WMTC, VERS_KFZ.Kraftstoffverbr_NEFZ, VERS_KFZ.Kraftstoffverbr_WLTP_WMTC, VERS_KFZ.VerbrEinhCd, VERS_KFZ.HGeschw, VERS_KFZ.AufbauArtCd, VERS_KFZ.Stromverbr, VERS_KFZ.HybridArtCd  FROM VERS_KFZ;")
        cnn.Execute("INSERT INTO BrowserVERS_OBJEKT ( VUNr, Polizzennr, ObjLfnr, VersObjTxt, VID, Zusatz, VOID ) SELECT VERS_OBJEKT.VUNr, VERS_OBJEKT.Polizzennr, VERS_OBJEKT.ObjLfnr, VERS_OBJEKT.VersObjTxt, VERS_OBJEKT.VID, VERS_OBJEKT.Zusatz, VERS_OBJEKT.VOID FROM VERS_OBJEKT;")
        cnn.Execute("INSERT INTO BrowserVERS_SACHE ( VUNr, Polizzennr, ObjLfnr, VersSacheCd, LandesCd, PLZ, Ort, Strasse, VID, Hausnr, Zusatz, GebaeudeArtCd, GebaeudeBez, BauartCd, GebaeudeHoeheCd, AusstattungCd, DachungCd, NutzungCd, SichergKz, [EL-Text], DachungsArtCd ) SELECT VERS_SACHE.VUNr, VERS_SACHE.Polizzennr, VERS_SACHE.ObjLfnr, VERS_SACHE.VersSacheCd, VERS_SACHE.LandesCd, VERS_SACHE.PLZ, VERS_SACHE.Ort, VERS_SACHE.Strasse, VERS_SACHE.VID, VERS_SACHE.Hausnr, VERS_SACHE.Zusatz, VERS_SACHE.GebaeudeArtCd, VERS_SACHE.GebaeudeBez, VERS_SACHE.BauartCd, VERS_SACHE.GebaeudeHoeheCd, VERS_SACHE.AusstattungCd, VERS_SACHE.DachungCd, VERS_SACHE.NutzungCd, VERS_SACHE.SichergKz, VERS_SACHE.[EL-Text], VERS_SACHE.DachungsArtCd FROM VERS_SACHE;")
        ' RISIKO, and further down SPARTE, PROVISION, Elemente, ZAHLUNG, MAHNUNG, PORTFOLIO and
        ' FONDS, supply their Val-converted columns in place of the text amounts.
        cnn.Execute("INSERT INTO BrowserRISIKO ( VUNr, Polizzennr, SpartenCd, SpartenErweiterung, RisikoLfnr, ObjLfnr1, ObjLfnr2, ObjLfnr3, RisikoArtCd, RisikoBez, PraemFristCd, PraemieNto, VID, SID, RID ) SELECT RISIKO.VUNr, RISIKO.Polizzennr, RISIKO.SpartenCd, RISIKO.SpartenErweiterung, RISIKO.RisikoLfnr, RISIKO.ObjLfnr1, RISIKO.ObjLfnr2, RISIKO.ObjLfnr3, RISIKO.RisikoArtCd, RISIKO.RisikoBez, RISIKO.PraemFristCd, RISIKO.PraemieNto2, RISIKO.VID, RISIKO.SID, RISIKO.RID FROM RISIKO;")
        cnn.Execute("INSERT INTO BrowserSPARTE ( VUNr, Polizzennr, SpartenCd, SpartenErweiterung, VerbandSparteCd, Spartentxt, HauptTarifBez, SichergKz, DirBeteiligtKz, SondervereinbarungKz, PraemieNtoSp, PraemieBtoSp, VID, DordezoElemente, SID, SpartenBeg, SpartenEnd ) SELECT SPARTE.VUNr, SPARTE.Polizzennr, SPARTE.SpartenCd, SPARTE.SpartenErweiterung, SPARTE.VerbandSparteCd, SPARTE.Spartentxt, SPARTE.HauptTarifBez, SPARTE.SichergKz, SPARTE.DirBeteiligtKz, SPARTE.SondervereinbarungKz, SPARTE.PraemieNtoSp2, SPARTE.PraemieBtoSp2, SPARTE.VID, SPARTE.DordezoElemente, SPARTE.SID, SPARTE.SpartenBeg, SPARTE.SpartenEnd FROM SPARTE;")
        cnn.Execute("INSERT INTO BrowserPROVISION ( VUNr, ProvisionsID, Vermnr, Polizzennr, SpartenCd, SpartenErweiterung, BuchDat, ProvVon, ProvBis, ProvArtCd, ProvTxt, ProvGrdlg, ProvSatz, ProvBetrag, WaehrungsCd, VertragsID, ProvArtText, Vorpolizze, ProvTeilung ) SELECT PROVISION.VUNr, PROVISION.ProvisionsID, PROVISION.Vermnr, PROVISION.Polizzennr, PROVISION.SpartenCd, PROVISION.SpartenErweiterung, PROVISION.BuchDat, PROVISION.ProvVon, PROVISION.ProvBis, PROVISION.ProvArtCd, PROVISION.ProvTxt, PROVISION.ProvGrdlg2, PROVISION.ProvSatz, PROVISION.ProvBetrag2, PROVISION.WaehrungsCd, PROVISION.VertragsID, PROVISION.ProvArtText, PROVISION.Vorpolizze, PROVISION.ProvTeilung FROM PROVISION;")
        ' Insured persons become extra BrowserVERTRAGSPERSON rows with role text 'Vers_Person' and
        ' Objektnummer 'Objekt' followed by ObjLfnr, e.g. ObjLfnr 2 gives 'Objekt2'. The INNER
        ' JOIN keeps only VERS_PERSON rows whose Personennr exists in PERSON.
        cnn.Execute("INSERT INTO BrowserVERTRAGSPERSON ( VUNr, Polizzennr, VtgRolleCd, Objektnummer, Personennr, VID ) SELECT VERS_PERSON.VUNr, VERS_PERSON.Polizzennr, 'Vers_Person' AS Ausdr1, 'Objekt' & VERS_PERSON.ObjLfnr AS Ausdr2, VERS_PERSON.Personennr, VERS_PERSON.VID FROM VERS_PERSON INNER JOIN PERSON ON VERS_PERSON.Personennr = PERSON.Personennr;")
        ' Elemente rows keep ELEMENT_Name and Herkunft, and Wert and VSBetrag come from the
        ' converted columns. ZRArtCd and TxtArtCd already hold texts here, because Anfügen1
        ' replaced them.
        cnn.Execute("INSERT INTO BrowserElemente ( IDE, Personennr, VID, SID, RID, SCHID, Polizzennr, ELEMENT_Name, Nummer, Datum, TxtArtCd, TxtInhalt, VOID, Bezeichnung, Wert, BetragArtCd, WaehrungsCd, BBArtCd, BBTxt, EstArtCd, EstWert, EFrageCd, EFrageAntw, GrwArtCd, GrWert, GrwTyp, IdfArtCd, IdfSchluessel, IdfDatum, IndexArtCd, Klauselnr, KomArtCd, Kennung, VUNr, LegArtCd, Ausstellungsbehoerde, PolArtCd, PolNr, PfrArtCd, PfrBeg, PfrEnde, PraemKorrArtCd, PraemKorrWert, PraemKorrText, RahmenVebnr, RntRhythmCd, RntBeg, RntBetrag, SbhArtCd, SbhBetrag, SbhProzent, StArtCd, StBetrag, VSArtCd, VSBetrag, VSBez, ZRArtCd, ZRBeg, ZREnd, Herkunft, MID, SacheID, ObjektdatenCd, ObjektdatenInfo, FlaechenAttributCd, ElNummer, InnenFlaeche, VerbauteFlaeche, Fahrgestnr, GueltigBis, RahmenvertragsartCd, Rahmenvertragsnummer ) SELECT Elemente.IDE, Elemente.Personennr, Elemente.VID, Elemente.SID, Elemente.RID, Elemente.SCHID, Elemente.Polizzennr, Elemente.ELEMENT_Name, Elemente.Nummer, Elemente.Datum, Elemente.TxtArtCd, Elemente.TxtInhalt, Elemente.VOID, Elemente.Bezeichnung, Elemente.Wert2, Elemente.BetragArtCd, Elemente.WaehrungsCd, Elemente.BBArtCd, Elemente.BBTxt, Elemente.EstArtCd, Elemente.EstWert, Elemente.EFrageCd, Elemente.EFrageAntw, Elemente.GrwArtCd, Elemente.GrWert, Elemente.GrwTyp, Elemente.IdfArtCd, Elemente.IdfSchluessel, Elemente.IdfDatum, Elemente.IndexArtCd, Elemente.Klauselnr, Elemente.KomArtCd, Elemente.Kennung, Elemente.VUNr, Elemente.LegArtCd, Elemente.Ausstellungsbehoerde, Elemente.PolArtCd, Elemente.PolNr, Elemente.PfrArtCd, Elemente.PfrBeg, Elemente.PfrEnde, Elemente.PraemKorrArtCd, Elemente.PraemKorrWert, Elemente.PraemKorrText, Elemente.RahmenVebnr, Elemente.RntRhythmCd, Elemente.RntBeg, Elemente.RntBetrag, Elemente.SbhArtCd, Elemente.SbhBetrag, Elemente.SbhProzent, Elemente.StArtCd, Elemente.StBetrag, Elemente.VSArtCd, Elemente.VSBetrag2, Elemente.VSBez, Elemente.ZRArtCd, Elemente.ZRBeg, Elemente.ZREnd, Elemente.Herkunft, Elemente.MID, Elemente.SacheID, Elemente.ObjektdatenCd, Elemente.ObjektdatenInfo, Elemente.FlaechenAttributCd, Elemente.ElNummer, Elemente.InnenFlaeche, Elemente.VerbauteFlaeche, Elemente.Fahrgestnr, Elemente.GueltigBis, Elemente.RahmenvertragsartCd, Elemente.Rahmenvertragsnummer FROM Elemente;")

        ' SchID and SchBID are the IDs read during OMDSImport. They link the BrowserSchaden,
        ' BrowserSCHADEN_BETEILIGTER, BrowserGESCHAEDIGTES_OBJEKT and BrowserZAHLUNG rows of the
        ' same import.
        cnn.Execute("INSERT INTO BrowserSchaden ( VUNr, Schadennr, Polizzennr, SpartenCd, Ereigniszpkt, Meldedat, SchadUrsCd, SchadUrsTxt, VerschuldenCd, MalusWirksamKz, BearbStandCd, ErledDat, SachbearbVU, LeistungGeschaetzt, WaehrungsCd, VertragsID, Vermnr, DordezoElemente, SpartenErweiterung, SchID ) SELECT SCHADEN.VUNr, SCHADEN.Schadennr, SCHADEN.Polizzennr, SCHADEN.SpartenCd, SCHADEN.Ereigniszpkt, SCHADEN.Meldedat, SCHADEN.SchadUrsCd, SCHADEN.SchadUrsTxt, SCHADEN.VerschuldenCd, SCHADEN.MalusWirksamKz, SCHADEN.BearbStandCd, SCHADEN.ErledDat, SCHADEN.SachbearbVU, SCHADEN.LeistungGeschaetzt, SCHADEN.WaehrungsCd, SCHADEN.VertragsID, SCHADEN.Vermnr, SCHADEN.DordezoElemente, SCHADEN.SpartenErweiterung, SCHADEN.SchID FROM SCHADEN;")
        cnn.Execute("INSERT INTO BrowserGESCHAEDIGTES_OBJEKT ( VUNr, Schadennr, BetLfnr, GeschObjektLfnr, SchadenBeschreibung, VUNrGesch, PolNrGesch, SchadennrGesch, LandesCd_GeschKfz, Kennz_GeschKfz, VUNameGesch, SchID, SchBID ) SELECT GESCHAEDIGTES_OBJEKT.VUNr, GESCHAEDIGTES_OBJEKT.Schadennr, GESCHAEDIGTES_OBJEKT.BetLfnr, GESCHAEDIGTES_OBJEKT.GeschObjektLfnr, GESCHAEDIGTES_OBJEKT.SchadenBeschreibung, GESCHAEDIGTES_OBJEKT.VUNrGesch, GESCHAEDIGTES_OBJEKT.PolNrGesch, GESCHAEDIGTES_OBJEKT.SchadennrGesch, GESCHAEDIGTES_OBJEKT.LandesCd_GeschKfz, GESCHAEDIGTES_OBJEKT.Kennz_GeschKfz, GESCHAEDIGTES_OBJEKT.VUNameGesch, GESCHAEDIGTES_OBJEKT.SchID, GESCHAEDIGTES_OBJEKT.SchBID FROM GESCHAEDIGTES_OBJEKT;")
        cnn.Execute("INSERT INTO BrowserSCHADEN_BETEILIGTER ( VUNr, Schadennr, BetLfnr, Personennr, BetRolleCd, BetTxt, SchID, SchBID ) SELECT SCHADEN_BETEILIGTER.VUNr, SCHADEN_BETEILIGTER.Schadennr, SCHADEN_BETEILIGTER.BetLfnr, SCHADEN_BETEILIGTER.Personennr, SCHADEN_BETEILIGTER.BetRolleCd, SCHADEN_BETEILIGTER.BetTxt, SCHADEN_BETEILIGTER.SchID, SCHADEN_BETEILIGTER.SchBID FROM SCHADEN_BETEILIGTER;")
        cnn.Execute("INSERT INTO BrowserZAHLUNG ( VUNr, Schadennr, BetLfnr, ZahlungsLfnr, WaehrungsCd, ZahlBetrag, ZahlDat, ZahlGrundCd, ZahlWegCd, BLZ, Kontonr, IBAN, BIC, SchBID ) SELECT ZAHLUNG.VUNr, ZAHLUNG.Schadennr, ZAHLUNG.BetLfnr, ZAHLUNG.ZahlungsLfnr, ZAHLUNG.WaehrungsCd, ZAHLUNG.ZahlBetrag2, ZAHLUNG.ZahlDat, ZAHLUNG.ZahlGrundCd, ZAHLUNG.ZahlWegCd, ZAHLUNG.BLZ, ZAHLUNG.Kontonr, ZAHLUNG.IBAN, ZAHLUNG.BIC, ZAHLUNG.SchBID FROM ZAHLUNG;")
        cnn.Execute("INSERT INTO BrowserMAHNUNG ( IDMAHNUNG, MahnverfahrenNr, MahnungNr, Polizzennr, Vermnr, MahnBetrag, MahnStufeCd, MahnStufeTextVU, MahnStelleVU, MahnStufeGueltigAb, MahnStufeCdNext, MahnStufeTextVUNext, MahnStufeGueltigAbNext, MahnLetzteZahlung, MahnAeltesteFaelligkeit, VertragsID, Mahnspesen, MahnStelleBeauftragt, MahnStufeGueltigBis, MahnAnzahlFaelligkeiten, GrundRuecklaufCd, MahnDeckungBis, VtgSparteCD ) SELECT MAHNUNG.IDMAHNUNG, MAHNUNG.MahnverfahrenNr, MAHNUNG.MahnungNr, MAHNUNG.Polizzennr, MAHNUNG.Vermnr, MAHNUNG.MahnBetrag2, MAHNUNG.MahnStufeCd, MAHNUNG.MahnStufeTextVU, MAHNUNG.MahnStelleVU, MAHNUNG.MahnStufeGueltigAb, MAHNUNG.MahnStufeCdNext, MAHNUNG.MahnStufeTextVUNext, MAHNUNG.MahnStufeGueltigAbNext, MAHNUNG.MahnLetzteZahlung, MAHNUNG.MahnAeltesteFaelligkeit, MAHNUNG.VertragsID, MAHNUNG.Mahnspesen2, MAHNUNG.MahnStelleBeauftragt, MAHNUNG.MahnStufeGueltigBis, MAHNUNG.MahnAnzahlFaelligkeiten, MAHNUNG.GrundRuecklaufCd, MAHNUNG.MahnDeckungBis, MAHNUNG.VtgSparteCD FROM MAHNUNG;")
        cnn.Execute("INSERT INTO BrowserVERTRAGSFONDS ( IDVERTRAGSFONDS, Polizzennr, VertragsID ) SELECT VERTRAGSFONDS.IDVERTRAGSFONDS, VERTRAGSFONDS.Polizzennr, VERTRAGSFONDS.VertragsID FROM VERTRAGSFONDS;")
        ' PORTFOLIO and FONDS rows keep IDVERTRAGSFONDS, the VERTRAGSFONDS key captured during
        ' OMDSImport, which links them to BrowserVERTRAGSFONDS.
        cnn.Execute("INSERT INTO BrowserPORTFOLIO ( IDPORTFOLIO, PortfolioID, ISIN, WKN, Bezeichnung, AnteilWertpapier, Prozentsatz, WaehrungsCd, Stichtag, Kurs, Wert, IDVERTRAGSFONDS ) SELECT PORTFOLIO.IDPORTFOLIO, PORTFOLIO.PortfolioID, PORTFOLIO.ISIN, PORTFOLIO.WKN, PORTFOLIO.Bezeichnung, PORTFOLIO.AnteilWertpapier, PORTFOLIO.Prozentsatz, PORTFOLIO.WaehrungsCd, PORTFOLIO.Stichtag, PORTFOLIO.Kurs2, PORTFOLIO.Wert2, PORTFOLIO.IDVERTRAGSFONDS FROM PORTFOLIO;")
        cnn.Execute("INSERT INTO BrowserFONDS ( IDFONDS, PortfolioID, ISIN, WKN, Bezeichnung, AnteilWertpapier, Prozentsatz, WaehrungsCd, Stichtag, Kurs, Wert, IDVERTRAGSFONDS ) SELECT FONDS.IDFONDS, FONDS.PortfolioID, FONDS.ISIN, FONDS.WKN, FONDS.Bezeichnung, FONDS.AnteilWertpapier, FONDS.Prozentsatz, FONDS.WaehrungsCd, FONDS.Stichtag, FONDS.Kurs2, FONDS.Wert2, FONDS.IDVERTRAGSFONDS FROM FONDS;")
        cnn.Execute("INSERT INTO BrowserLOESCHANSTOSS (  VUNr, GueltigAb, Polizzennr, Personennr, Schadennr, Upd0904, LoeschID, VertragsID, ProvisionsID, MahnverfahrenNr, LoeschCd, SystemQuelle ) SELECT LOESCHANSTOSS.VUNr, LOESCHANSTOSS.GueltigAb, LOESCHANSTOSS.Polizzennr, LOESCHANSTOSS.Personennr, LOESCHANSTOSS.Schadennr, LOESCHANSTOSS.Upd0904, LOESCHANSTOSS.LoeschID, LOESCHANSTOSS.VertragsID, LOESCHANSTOSS.ProvisionsID, LOESCHANSTOSS.MahnverfahrenNr, LOESCHANSTOSS.LoeschCd, LOESCHANSTOSS.SystemQuelle FROM LOESCHANSTOSS;")
        rst.Close()

        cnn.Close()
    End Sub

    ''' <summary>
    ''' Empties every Browser table and every staging and Import table after the license check.
    ''' SCHLUESSEL, SCHLUESSELART and VERS_UNTERNEHMEN are not in this list, so the key tables
    ''' loaded with Button5 remain for the next import.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        'Löscht die Daten aus den Tabellen
        Dim cnn As New Connection
        If Lizenzvertrag.Checked = True Then
            'Connection erzeugen
            cnn.Open(DBConnection)


            cnn.Execute("DELETE FROM BrowserVERTRAGSPERSON;")
            cnn.Execute("DELETE FROM BrowserSCHADEN_BETEILIGTER;")
            cnn.Execute("DELETE FROM BrowserElemente;")
            cnn.Execute("DELETE FROM BrowserSPARTE;")
            cnn.Execute("DELETE FROM BrowserRISIKO;")
            cnn.Execute("DELETE FROM BrowserVERS_ELEMENT;")
            cnn.Execute("DELETE FROM BrowserVERS_OBJEKT;")
            cnn.Execute("DELETE FROM BrowserVERS_KFZ;")
            cnn.Execute("DELETE FROM BrowserVERS_SACHE;")
            cnn.Execute("DELETE FROM BrowserPerson;")
            cnn.Execute("DELETE FROM BrowserVertrag;")
            cnn.Execute("DELETE FROM BrowserPROVISION;")
            cnn.Execute("DELETE FROM BrowserGESCHAEDIGTES_OBJEKT")
            cnn.Execute("DELETE FROM BrowserSCHADEN")
            cnn.Execute("DELETE FROM BrowserZAHLUNG")
            cnn.Execute("DELETE FROM BrowserMAHNUNG")
            cnn.Execute("DELETE FROM BrowserVERTRAGSFONDS")
            cnn.Execute("DELETE FROM BrowserPORTFOLIO")
            cnn.Execute("DELETE FROM BrowserFONDS")
            cnn.Execute("DELETE FROM BrowserLOESCHANSTOSS")
            cnn.Execute("DELETE FROM Elemente;")
            cnn.Execute("DELETE FROM KLAUSEL")
            cnn.Execute("DELETE FROM PAKET")
            cnn.Execute("DELETE FROM PROVISION")
            cnn.Execute("DELETE FROM ZAHLUNG")
            cnn.Execute("DELETE FROM GESCHAEDIGTES_OBJEKT")
            cnn.Execute("DELETE FROM SCHADEN_BETEILIGTER")
            cnn.Execute("DELETE FROM SCHADEN_ELEMENT")
            cnn.Execute("DELETE FROM SCHADEN")
            cnn.Execute("DELETE FROM VERS_KFZ")
            cnn.Execute("DELETE FROM VERS_PERSON")
            cnn.Execute("DELETE FROM VERS_SACHE")
            cnn.Execute("DELETE FROM RISIKO")
            cnn.Execute("DELETE FROM SPARTE")
            cnn.Execute("DELETE FROM VERS_OBJEKT")
            cnn.Execute("DELETE FROM VERS_ELEMENT")
            cnn.Execute("DELETE FROM VERTRAGSPERSON")
            cnn.Execute("DELETE FROM VERTRAG")
            cnn.Execute("DELETE FROM NATUERLICHE_PERSON")
            cnn.Execute("DELETE FROM SONSTIGE_PERSON")
            cnn.Execute("DELETE FROM PERSONEN_ELEMENT")
            cnn.Execute("DELETE FROM PERSON")
            cnn.Execute("DELETE FROM MAHNUNG")
            cnn.Execute("DELETE FROM ImportPerson;")
            cnn.Execute("DELETE FROM ImportVertrag;")
            cnn.Execute("DELETE FROM VERTRAGSFONDS")
            cnn.Execute("DELETE FROM PORTFOLIO")
            cnn.Execute("DELETE FROM FONDS")
            cnn.Execute("DELETE FROM LOESCHANSTOSS")
            cnn.Execute("DELETE FROM MIGRATIONSINFORMATION")


            'Disconnect
            cnn.Close()
            MsgBox("Fertig !")
        Else
            MsgBox("Sie müssen dem Lizenzvertrag zustimmen!", MsgBoxStyle.Critical)
        End If
    End Sub

    ''' <summary>
    ''' Repeats the follow-up steps of Button2 on the staging tables as they are, without reading a
    ''' file. Key tables loaded with Button5 can thus take effect without re-reading the data file.
    ''' Anfügen2 deletes the matching Browser rows before appending, so a rerun replaces those rows.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        If Lizenzvertrag.Checked = True Then
            Anfügen1()
            Anfügen2()
            schlüsselakt()
            MsgBox("Import erfolgreich abgeschlossen!")
        Else
            MsgBox("Sie müssen dem Lizenzvertrag zustimmen!", MsgBoxStyle.Critical)
        End If
    End Sub

    ''' <summary>
    ''' Loads key tables from a chosen file through Schlüsseltabellen, using the same marker file
    ''' name as Button2 to detect a cancelled dialog. The success message appears whenever
    ''' Schlüsseltabellen returns, since it reports nothing back; an exception there ends the
    ''' handler before the message.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        If Lizenzvertrag.Checked = True Then
            'Datenquelle auswählen
            Dim OMDS_File As String
            With OpenFileDialog1
                .Filter = "Alle Dateien (*.*)|*.*"
                .FilterIndex = 1
                .Title = "Datenquelle Öffnen"
                .FileName = "OpenFileDialog1"
                .ShowDialog()
                OMDS_File = .FileName
            End With
            If OMDS_File <> "OpenFileDialog1" Then
                Schlüsseltabellen(OMDS_File)
                MsgBox("Import erfolgreich abgeschlossen!")
            Else
                MsgBox("Vorgang abgebrochen!")
            End If
        Else
            MsgBox("Sie müssen dem Lizenzvertrag zustimmen!", MsgBoxStyle.Critical)
        End If
    End Sub

    ''' <summary>
    ''' Post-processes the Browser tables in place. Empty address strings become Null, codes are
    ''' replaced by SCHLUESSEL or fixed texts, and BrowserVertrag gets a Faktor for each payment
    ''' rhythm. It works on whole tables, not just this import's rows; rows already converted by an
    ''' earlier run no longer hold the codes and are left as they are.
    ''' </summary>
    Private Sub schlüsselakt()
        Dim cnn As New Connection
        'Connection erzeugen
        cnn.Open(DBConnection)

        'Nullwerte


        cnn.Execute("UPDATE BrowserPerson SET BrowserPerson.PLZ = Null WHERE BrowserPerson.PLZ = ''")
        cnn.Execute("UPDATE BrowserPerson SET BrowserPerson.Ort = Null WHERE BrowserPerson.Ort = ''")
        cnn.Execute("UPDATE BrowserPerson SET BrowserPerson.Strasse = Null WHERE BrowserPerson.Strasse = ''")

        'Schlüssel

        cnn.Execute("UPDATE SCHLUESSEL INNER JOIN BrowserPerson ON SCHLUESSEL.SchlWert = BrowserPerson.PersArtCd SET BrowserPerson.PersArtCd = [Schlbez] WHERE SCHLUESSEL.SchlArtCd = 'PersArtCd'")
        ' Person code columns are overwritten with their SchlBez text, matched by SchlWert within
        ' the key type named in SchlArtCd. Codes without a SCHLUESSEL row stay unchanged.
        cnn.Execute("UPDATE SCHLUESSEL INNER JOIN BrowserPerson ON SCHLUESSEL.SchlWert = BrowserPerson.SonstPersArtCd SET BrowserPerson.SonstPersArtCd = [Schlbez] WHERE SCHLUESSEL.SchlArtCd = 'SonstPersArtCd'")
        cnn.Execute("UPDATE SCHLUESSEL INNER JOIN BrowserPerson ON SCHLUESSEL.SchlWert = BrowserPerson.FamilienstandCd SET BrowserPerson.FamilienstandCd = [Schlbez] WHERE SCHLUESSEL.SchlArtCd = 'FamilienstandCd'")
        cnn.Execute("UPDATE SCHLUESSEL INNER JOIN BrowserPerson ON SCHLUESSEL.SchlWert = BrowserPerson.GeschlechtCd SET BrowserPerson.GeschlechtCd = [Schlbez] WHERE SCHLUESSEL.SchlArtCd = 'GeschlechtCd'")


        'Admin
        cnn.Execute("UPDATE BrowserVertrag SET BrowserVertrag.Faktor = 5 WHERE BrowserVertrag.ZahlRhythmCd = '0'")
        ' Faktor is derived from ZahlRhythmCd: '1' gives 1, '2' gives 2, '4' gives 4, '6' gives
        ' 12, '5' gives 0, and '0', '9' or Null give 5. Other codes leave Faktor as it was. Code
        ' '0' also sets Beitragsfrei to -1, which the status step below tests.
        cnn.Execute("UPDATE BrowserVertrag SET BrowserVertrag.Beitragsfrei = -1 WHERE BrowserVertrag.ZahlRhythmCd = '0'")
        cnn.Execute("UPDATE BrowserVertrag SET BrowserVertrag.Faktor = 1 WHERE BrowserVertrag.ZahlRhythmCd = '1'")
        cnn.Execute("UPDATE BrowserVertrag SET BrowserVertrag.Faktor = 2 WHERE BrowserVertrag.ZahlRhythmCd = '2'")
        cnn.Execute("UPDATE BrowserVertrag SET BrowserVertrag.Faktor = 4 WHERE BrowserVertrag.ZahlRhythmCd = '4'")
        cnn.Execute("UPDATE BrowserVertrag SET BrowserVertrag.Faktor = 0 WHERE BrowserVertrag.ZahlRhythmCd = '5'")
        cnn.Execute("UPDATE BrowserVertrag SET BrowserVertrag.Faktor = 12 WHERE BrowserVertrag.ZahlRhythmCd = '6'")
        cnn.Execute("UPDATE BrowserVertrag SET BrowserVertrag.Faktor = 5 WHERE BrowserVertrag.ZahlRhythmCd = '9'")
        cnn.Execute("UPDATE BrowserVertrag SET BrowserVertrag.Faktor = 5 WHERE BrowserVertrag.ZahlRhythmCd IS Null")


        'Schlüssel

        cnn.Execute("UPDATE BrowserVertrag INNER JOIN SCHLUESSEL ON BrowserVertrag.ZahlRhythmCd = SCHLUESSEL.SchlWert SET BrowserVertrag.ZahlRhythm = [Schlbez] WHERE SCHLUESSEL.SchlArtCd = 'ZahlRhythmCd'")

        ' The payment rhythm text goes into the separate ZahlRhythm column, so ZahlRhythmCd keeps
        ' its code and the Faktor updates still match on later runs. ZahlWegCd, by contrast, is
        ' replaced in place.
        cnn.Execute("UPDATE BrowserVertrag INNER JOIN SCHLUESSEL ON BrowserVertrag.ZahlWegCd = SCHLUESSEL.SchlWert SET BrowserVertrag.ZahlWegCd = [Schlbez] WHERE SCHLUESSEL.SchlArtCd = 'ZahlWegCd'")

        'Vertrag

        cnn.Execute("UPDATE BrowserVertrag SET BrowserVertrag.VtgStatusCd = 'unbekannt' WHERE BrowserVertrag.VtgStatusCd = '0'")

        ' Status codes '0', '1', '2', '3' and '9' become fixed texts; any other VtgStatusCd stays
        ' as imported.
        cnn.Execute("UPDATE BrowserVertrag SET BrowserVertrag.VtgStatusCd = 'Polizziert' WHERE BrowserVertrag.VtgStatusCd = '1'")

        cnn.Execute("UPDATE BrowserVertrag SET BrowserVertrag.VtgStatusCd = 'suspendiert' WHERE BrowserVertrag.VtgStatusCd = '2'")

        cnn.Execute("UPDATE BrowserVertrag SET BrowserVertrag.VtgStatusCd = 'Antrag' WHERE BrowserVertrag.VtgStatusCd = '3'")

        cnn.Execute("UPDATE BrowserVertrag SET BrowserVertrag.VtgStatusCd = 'Storniert' WHERE BrowserVertrag.VtgStatusCd = '9'")

        ' Contracts with Beitragsfrei = -1 get the word appended to their status text, e.g. code
        ' '1' becomes 'Polizziert' and then 'PolizziertBeitragsfrei'. The Not Like test keeps
        ' later runs over the whole table from appending it a second time.
        cnn.Execute("UPDATE BrowserVertrag SET BrowserVertrag.VtgStatusCd = VtgStatusCd & 'Beitragsfrei' WHERE BrowserVertrag.Beitragsfrei = -1 AND BrowserVertrag.VtgStatusCd Not Like '%Beitragsfrei%'")

        'Schlüsselfelder --> ausgeschrieben
        cnn.Execute("UPDATE BrowserVERS_KFZ INNER JOIN SCHLUESSEL ON BrowserVERS_KFZ.AntriebsArtCd = SCHLUESSEL.SchlWert SET BrowserVERS_KFZ.AntriebsArtCd = [Schlbez] WHERE SCHLUESSEL.SchlArtCd = 'AntriebsArtCd'")

        ' Commission kinds are mapped to fixed texts rather than to SCHLUESSEL: 'A', 'F', 'E' and
        ' '99'. Any other ProvArtCd stays as imported.
        cnn.Execute("UPDATE BrowserPROVISION SET BrowserPROVISION.ProvArtCd = 'Abschluss' WHERE BrowserPROVISION.ProvArtCd = 'A'")

        cnn.Execute("UPDATE BrowserPROVISION SET BrowserPROVISION.ProvArtCd = 'Folge' WHERE BrowserPROVISION.ProvArtCd = 'F'")

        cnn.Execute("UPDATE BrowserPROVISION SET BrowserPROVISION.ProvArtCd = 'Einmal' WHERE BrowserPROVISION.ProvArtCd = 'E'")

        cnn.Execute("UPDATE BrowserPROVISION SET BrowserPROVISION.ProvArtCd = 'Sonstige' WHERE BrowserPROVISION.ProvArtCd = '99'")
        cnn.Close()
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs)
        Anfügen1()

    End Sub

    ''' <summary>
    ''' Keeps Lizenz equal to the checkbox state on every change.
    ''' </summary>
    Private Sub Lizenzvertrag_CheckedChanged(sender As Object, e As EventArgs) Handles Lizenzvertrag.CheckedChanged
        If Lizenzvertrag.Checked = True Then
            Lizenz = True
        Else : Lizenz = False
        End If
    End Sub

    ''' <summary>
    ''' Clears only the commission data: the staging PROVISION table and its BrowserPROVISION copy.
    ''' A later Button4 run does not bring them back, because Anfügen2 copies PROVISION from the now
    ''' empty staging table.
    ''' </summary>
    Private Sub Button6_Click_1(sender As Object, e As EventArgs) Handles Button6.Click
        Dim cnn As New Connection
        If Lizenzvertrag.Checked = True Then
            'Connection erzeugen
            cnn.Open(DBConnection)
            'En Tabelle löschen
            cnn.Execute("DELETE FROM BrowserPROVISION;")
            cnn.Execute("DELETE FROM PROVISION")
            'Disconnect
            cnn.Close()
            MsgBox("Fertig !")
        Else
            MsgBox("Sie müssen dem Lizenzvertrag zustimmen!", MsgBoxStyle.Critical)
        End If
    End Sub

    ''' <summary>
    ''' Reads datenpfad.txt from the startup folder. If the file is missing, the StreamReader
    ''' constructor throws FileNotFoundException and the form fails to load. Only the first line is
    ''' used; for an empty file ReadLine returns Nothing.
    ''' </summary>
    Private Sub frmStart_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim sr As New StreamReader(Application.StartupPath & "\datenpfad.txt")
        Dim pfad As String
        pfad = sr.ReadLine
        ' Closed at once: Haupt writes datenpfad.txt when no valid path is in it.
        sr.Close()
        DB.Text = pfad
        PR.Text = Application.StartupPath

    End Sub

End Class
