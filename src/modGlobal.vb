''' <summary>
''' Holds program-wide shared values and the helpers that maintain the Access/Jet database file. The
''' public fields are a single copy for the whole process, and db_update reads DBConnection, so that
''' field must hold an ADO connection string before db_update is called. CompactDatabase works on
''' file paths through the JRO Jet engine and never touches DBConnection. To compact in place, it
''' writes to a temporary file and swaps it in only after the engine succeeds. db_update opens its
''' own ADO connection, runs a fixed list of CREATE statements against it and closes it again.
''' fctLeft and fctMid are small zero-based string cutters that work like Left and Mid.
''' </summary>
Module modGlobal

    ''' <summary>
    ''' Starts as Nothing until some code assigns it; nothing in this module reads it.
    ''' </summary>
    Public DBPfad As String
    ' Datenbankcomponenten
    Public VSuche As Long
    ''' <summary>
    ''' A Long like VSuche, so it reads 0 until assigned, not Nothing.
    ''' </summary>
    Public ESuche As Long
    ''' <summary>
    ''' The String search fields start as Nothing, not as an empty string, until something assigns
    ''' them.
    ''' </summary>
    Public PSuche As String
    Public PVSuche As String
    Public PolSuche As String
    Public SchSuche As String
    Public SchBSuche As String 'Besichtiger
    ''' <summary>
    ''' A plain String holder with no default; its value is whatever was assigned to it last.
    ''' </summary>
    Public ElementQuelle As String
    ''' <summary>
    ''' Shared like the other search fields, so one assignment is seen by every later reader in the
    ''' process.
    ''' </summary>
    Public SpartenSuche As String                                       'Anpassung Anlegenparameter
    ''' <summary>
    ''' Defaults to False until assigned.
    ''' </summary>
    Public Lizenz As Boolean 'Ist die Programmversion gesperrt


    ' Pfade

    Public AppPath As String
    ''' <summary>
    ''' Passed unchanged to ADODB.Connection.Open by db_update, so it must be a full connection
    ''' string, not a bare file path like the one CompactDatabase takes.
    ''' </summary>
    Public DBConnection As String


    ''' <summary>
    ''' Compacts the Jet database at sInputName into sOutputName and returns True on success. On a
    ''' COM error from the engine it shows a message box and returns False. Passing the same path
    ''' twice compacts the file in place. With two different paths, an existing file at sOutputName
    ''' is deleted first and then replaced by the compacted copy. sInputName is left alone in that
    ''' case.
    ''' </summary>
    Public Function CompactDatabase(ByVal sInputName As String, ByVal sOutputName As String) As Boolean
        ' Example: ("a.mdb", "a.mdb") gives "a.mdb~", which is later renamed to a.mdb. ("a.mdb",
        ' "b.mdb") gives "b.mdb", so the engine writes straight to the output.
        Dim sTempName As String
        ' Compacting a file onto itself goes through a name with "~" appended, because the target
        ' file must not exist yet.
        sTempName = sOutputName & IIf(sInputName = sOutputName, "~", "")

        ' The JRO compact call fails when its destination file already exists, so any leftover
        ' temp file or old output file is removed here. For distinct paths, this deletes the
        ' previous sOutputName before the compact has run.
        If System.IO.File.Exists(sTempName) Then
            System.IO.File.Delete(sTempName)
        End If

        ' A JRO JetEngine COM object, created fresh for every call; all of the real compacting
        ' happens inside this object.
        Dim dbe As New JRO.JetEngine

        Try
            ' Both sides use the Jet OLEDB 4.0 provider. Engine Type=5 on the destination asks for
            ' the Jet 4.0 file format, so the output is written in that format whatever the format
            ' of the source.
            dbe.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" _
                             & sInputName, "Provider=Microsoft.Jet.OLEDB.4.0;" _
        & "Data Source=" & sTempName & ";Jet OLEDB:Engine Type=5")
        Catch COMExc As System.Runtime.InteropServices.COMException
            ' Only COMException is caught here; any other exception type passes on to the caller.
            ' Returning from inside Try still runs the Finally block before the function exits.
            MsgBox(COMExc.Message & vbCrLf & COMExc.StackTrace)
            Return False
        Finally
            ' Drops this variable's reference to the COM object on both the success path and the
            ' error path.
            dbe = Nothing
        End Try

        'this section gives us a complete dB 2 dB compact
        If sInputName = sOutputName Then
            ' The original is only replaced after the compact succeeded; on a COM error the
            ' function has already returned False.
            System.IO.File.Delete(sOutputName)
            ' Rename from the Visual Basic runtime moves "name~" onto the original name. This runs
            ' only after the old file has been deleted, because the target of a rename must not
            ' exist.
            Rename(sTempName, sOutputName)
        End If

        ' Reached only when the compact call did not throw. For an in-place compact it also means
        ' the temp file has replaced the original.
        Return True
    End Function

    ''' <summary>
    ''' Brings the database at DBConnection up to the program's layout: each table and saved query
    ''' that is missing is created. Jet refuses to create one that exists, and that error is passed
    ''' over, so existing tables and queries keep their layout and rows.
    ''' </summary>
    Public Sub db_update()
        ' A connection local to this call, not shared with other code; it is opened and closed
        ' within this sub.
        Dim cnn As New ADODB.Connection
        Dim sSQL As String
        ' Opening happens before On Error Resume Next, so a bad DBConnection or an unreachable
        ' file raises an error to the caller. No statement is run in that case.
        cnn.Open(DBConnection)
        ' From here to the end of the sub, every runtime error is ignored. A CREATE that fails for
        ' any reason, not only "already exists", is skipped without notice and the loop goes on.
        ' An error from Close is ignored as well.
        On Error Resume Next
        ' The statements run in array order. The two CREATE VIEW statements come last because they
        ' select from BrowserPerson and BrowserVertrag; querVerträge needs ZahlRhythm, a column
        ' only BrowserVertrag has. Existing tables are never altered, so a column added to one of
        ' these definitions reaches only databases where that table is still missing. The main
        ' tables keep amounts as TEXT with a DOUBLE twin ending in 2, such as PraemieNtoVtg and
        ' PraemieNtoVtg2; the Browser tables hold amounts directly as DOUBLE. Keys that are
        ' COUNTER in a main table appear as plain LONG in its Browser copy, so they keep the
        ' numbers written into them. BrowserVERS_SACHE is the one exception: its SacheID is its
        ' own COUNTER.
        For Each sSQL In New String() {
            "CREATE TABLE PAKET (VUNr TEXT(255))",
            "CREATE TABLE VERS_UNTERNEHMEN (VUNr TEXT(255), VUBezeichnung TEXT(255))",
            "CREATE TABLE SCHLUESSELART (SchlArtCd TEXT(255))",
            "CREATE TABLE SCHLUESSEL (SchlArtCd TEXT(255), SchlWert TEXT(255), Schlbez TEXT(255))",
            "CREATE TABLE PERSON (Personennr TEXT(255), PersArtCd TEXT(255), LandesCd TEXT(255), PLZ TEXT(255), Ort TEXT(255), Strasse TEXT(255), Hausnr TEXT(255), Zusatz TEXT(255), PAC TEXT(255), DordezoElemente MEMO)",
            "CREATE TABLE NATUERLICHE_PERSON (Personennr TEXT(255), Familienname TEXT(255), Vorname TEXT(255), GeschlechtCd TEXT(255), Gebdat DATETIME, LandesCd TEXT(255), FamilienstandCd TEXT(255), Anrede TEXT(255), Titel TEXT(255), Beruf TEXT(255), GebLandCd TEXT(255), HauptWohnLandCd TEXT(255))",
            "CREATE TABLE SONSTIGE_PERSON (Personennr TEXT(255), Name TEXT(255), Kurzname TEXT(255), SonstPersArtCd TEXT(255), Anrede TEXT(255), Titel TEXT(255), Beruf TEXT(255), GesFormCd TEXT(255))",
            "CREATE TABLE PERSONEN_ELEMENT (Personennr TEXT(255))",
            "CREATE TABLE VERTRAG (ID COUNTER PRIMARY KEY, VUNr TEXT(255), Polizzennr TEXT(255), Vermnr TEXT(255), VtgProdCd TEXT(255), VtgProdukt TEXT(255), ZahlRhythmCd TEXT(255), ZahlWegCd TEXT(255), VtgStatusCd TEXT(255), VtgStatusBeg DATETIME, VtgBeg DATETIME, VtgEnd DATETIME, Hptfaelligkeit TEXT(255), DurchfDat DATETIME, GueltigBeg DATETIME, AendGrundCd TEXT(255), AendGrundbez TEXT(255), PraemieNtoVtg TEXT(255), PraemieBtoVtg TEXT(255), PraemieNtoVtg2 DOUBLE, PraemieBtoVtg2 DOUBLE, WaehrungsCd TEXT(255), BLZ TEXT(255), Ktonr TEXT(255), IBAN TEXT(255), BIC TEXT(255), Vertragsid TEXT(255), DordezoElemente MEMO, VtgSparteCd TEXT(255), VBM TEXT(255), VBMIntern TEXT(255), VBMDatumVon DATETIME, VBMDatumBis DATETIME)",
            "CREATE TABLE VERTRAGSPERSON (VUNr TEXT(255), Polizzennr TEXT(255), VtgRolleCd TEXT(255), Lfnr TEXT(255), Personennr TEXT(255), VID LONG)",
            "CREATE TABLE VERS_OBJEKT (VOID COUNTER PRIMARY KEY, VUNr TEXT(255), Polizzennr TEXT(255), ObjLfnr TEXT(255), VersObjTxt TEXT(255), Zusatz TEXT(255), VID LONG)",
            "CREATE TABLE VERS_PERSON (VUNr TEXT(255), Polizzennr TEXT(255), ObjLfnr TEXT(255), Personennr TEXT(255), VID LONG)",
            "CREATE TABLE VERS_KFZ (VUNr TEXT(255), Polizzennr TEXT(255), ObjLfnr TEXT(255), FzgArtCd TEXT(255), Marke TEXT(255), Handelsbez TEXT(255), TypVarVer TEXT(255), Leasingkz TEXT(255), Modelljahr TEXT(255), Leistung TEXT(255), Plaetze TEXT(255), Nutzlast TEXT(255), Hubraum TEXT(255), AntriebsArtCd TEXT(255), Katkz TEXT(255), ABSKz TEXT(255), Fahrgestnr TEXT(255), Motornr TEXT(255), VerwendzweckCd TEXT(255), Erstzulassdat DATETIME, LandesCd TEXT(255), Pol_Kennz TEXT(255), CO2_Ausstoss TEXT(255), Leistung_ElektroMot TEXT(255), CO2_WLTP_WMTC TEXT(255), Kraftstoffverbr_NEFZ TEXT(255), Kraftstoffverbr_WLTP_WMTC TEXT(255), VerbrEinhCd TEXT(255), HGeschw TEXT(255), AufbauArtCd TEXT(255), Stromverbr TEXT(255), HybridArtCd TEXT(255), VID LONG)",
            "CREATE TABLE VERS_SACHE (SacheID COUNTER PRIMARY KEY, VUNr TEXT(255), Polizzennr TEXT(255), ObjLfnr TEXT(255), VersSacheCd TEXT(255), LandesCd TEXT(255), PLZ TEXT(255), Ort TEXT(255), Strasse TEXT(255), Hausnr TEXT(255), Zusatz TEXT(255), GebaeudeArtCd TEXT(255), GebaeudeBez TEXT(255), BauartCd TEXT(255), GebaeudeHoeheCd TEXT(255), AusstattungCd TEXT(255), DachungCd TEXT(255), DachungsArtCd TEXT(255), NutzungCd TEXT(255), SichergKz TEXT(255), [EL-Text] TEXT(255), VID LONG)",
            "CREATE TABLE VERS_ELEMENT (VUNr TEXT(255), Polizzennr TEXT(255), VersElemLfnr TEXT(255), SpartenCd TEXT(255), SpartenErweiterung TEXT(255), RisikoLfnr TEXT(255), ObjLfnr TEXT(255), ElemTyp TEXT(255), ElemKomponente TEXT(255), VersElemGrpnr TEXT(255), VersElemWert TEXT(255), VID LONG)",
            "CREATE TABLE SPARTE (SID COUNTER PRIMARY KEY, VUNr TEXT(255), Polizzennr TEXT(255), SpartenCd TEXT(255), SpartenErweiterung TEXT(255), VerbandSparteCd TEXT(255), Spartentxt TEXT(255), HauptTarifBez TEXT(255), SichergKz TEXT(255), DirBeteiligtKz TEXT(255), SondervereinbarungKz TEXT(255), PraemieNtoSp TEXT(255), PraemieBtoSp TEXT(255), PraemieNtoSp2 DOUBLE, PraemieBtoSp2 DOUBLE, SpartenBeg DATETIME, SpartenEnd DATETIME, DordezoElemente MEMO, VID LONG)",
            "CREATE TABLE RISIKO (RID COUNTER PRIMARY KEY, VUNr TEXT(255), Polizzennr TEXT(255), SpartenCd TEXT(255), SpartenErweiterung TEXT(255), RisikoLfnr TEXT(255), ObjLfnr TEXT(255), ObjLfnr1 TEXT(255), ObjLfnr2 TEXT(255), ObjLfnr3 TEXT(255), RisikoArtCd TEXT(255), RisikoBez TEXT(255), PraemFristCd TEXT(255), PraemieNto TEXT(255), PraemieNto2 DOUBLE, VID LONG, SID LONG)",
            "CREATE TABLE SCHADEN (SchID COUNTER PRIMARY KEY, VUNr TEXT(255), Schadennr TEXT(255), Polizzennr TEXT(255), VertragsID TEXT(255), Vermnr TEXT(255), SpartenCd TEXT(255), SpartenErweiterung TEXT(255), Ereigniszpkt DATETIME, Meldedat DATETIME, SchadUrsCd TEXT(255), SchadUrsTxt TEXT(255), VerschuldenCd TEXT(255), MalusWirksamKz TEXT(255), BearbStandCd TEXT(255), ErledDat DATETIME, SachbearbVU TEXT(255), LeistungGeschaetzt TEXT(255), WaehrungsCd TEXT(255), DordezoElemente MEMO)",
            "CREATE TABLE SCHADEN_ELEMENT (Schadennr TEXT(255))",
            "CREATE TABLE SCHADEN_BETEILIGTER (SchBID COUNTER PRIMARY KEY, VUNr TEXT(255), Schadennr TEXT(255), BetLfnr TEXT(255), Personennr TEXT(255), BetRolleCd TEXT(255), BetTxt TEXT(255), SchID LONG)",
            "CREATE TABLE GESCHAEDIGTES_OBJEKT (VUNr TEXT(255), Schadennr TEXT(255), BetLfnr TEXT(255), GeschObjektLfnr TEXT(255), SchadenBeschreibung TEXT(255), VUNrGesch TEXT(255), PolNrGesch TEXT(255), SchadennrGesch TEXT(255), LandesCd_GeschKfz TEXT(255), Kennz_GeschKfz TEXT(255), VUNameGesch TEXT(255), SchID LONG, SchBID LONG)",
            "CREATE TABLE ZAHLUNG (VUNr TEXT(255), Schadennr TEXT(255), BetLfnr TEXT(255), ZahlungsLfnr TEXT(255), WaehrungsCd TEXT(255), ZahlBetrag TEXT(255), ZahlBetrag2 DOUBLE, ZahlDat DATETIME, ZahlGrundCd TEXT(255), ZahlWegCd TEXT(255), BLZ TEXT(255), Kontonr TEXT(255), IBAN TEXT(255), BIC TEXT(255), SchBID LONG)",
            "CREATE TABLE PROVISION (VUNr TEXT(255), ProvisionsID TEXT(255), Vermnr TEXT(255), Polizzennr TEXT(255), VertragsID TEXT(255), SpartenCd TEXT(255), SpartenErweiterung TEXT(255), BuchDat DATETIME, ProvVon DATETIME, ProvBis DATETIME, ProvArtCd TEXT(255), ProvArtText TEXT(255), ProvTxt TEXT(255), ProvGrdlg TEXT(255), ProvGrdlg2 DOUBLE, ProvSatz TEXT(255), ProvBetrag TEXT(255), ProvBetrag2 DOUBLE, WaehrungsCd TEXT(255), Vorpolizze TEXT(255), ProvTeilung TEXT(255))",
            "CREATE TABLE MAHNUNG (IDMAHNUNG COUNTER PRIMARY KEY, MahnverfahrenNr TEXT(255), MahnungNr TEXT(255), Polizzennr TEXT(255), VertragsID TEXT(255), Vermnr TEXT(255), VtgSparteCD TEXT(255), MahnBetrag TEXT(255), MahnBetrag2 DOUBLE, Mahnspesen TEXT(255), Mahnspesen2 DOUBLE, MahnStufeCd TEXT(255), MahnStufeTextVU TEXT(255), MahnStelleVU TEXT(255), MahnStelleBeauftragt TEXT(255), MahnStufeGueltigAb DATETIME, MahnStufeGueltigBis DATETIME, MahnStufeCdNext TEXT(255), MahnStufeTextVUNext TEXT(255), MahnStufeGueltigAbNext DATETIME, MahnLetzteZahlung DATETIME, MahnAeltesteFaelligkeit DATETIME, MahnAnzahlFaelligkeiten TEXT(255), GrundRuecklaufCd TEXT(255), MahnDeckungBis DATETIME)",
            "CREATE TABLE KLAUSEL (VUNr TEXT(255))",
            "CREATE TABLE VERTRAGSFONDS (IDVERTRAGSFONDS COUNTER PRIMARY KEY, Polizzennr TEXT(255), VertragsID TEXT(255))",
            "CREATE TABLE PORTFOLIO (IDPORTFOLIO COUNTER PRIMARY KEY, PortfolioID TEXT(255), ISIN TEXT(255), WKN TEXT(255), Bezeichnung TEXT(255), AnteilWertpapier TEXT(255), Prozentsatz TEXT(255), WaehrungsCd TEXT(255), Stichtag DATETIME, Kurs TEXT(255), Kurs2 DOUBLE, Wert TEXT(255), Wert2 DOUBLE, IDVERTRAGSFONDS LONG)",
            "CREATE TABLE FONDS (IDFONDS COUNTER PRIMARY KEY, PortfolioID TEXT(255), ISIN TEXT(255), WKN TEXT(255), Bezeichnung TEXT(255), AnteilWertpapier TEXT(255), Prozentsatz TEXT(255), WaehrungsCd TEXT(255), Stichtag DATETIME, Kurs TEXT(255), Kurs2 DOUBLE, Wert TEXT(255), Wert2 DOUBLE, IDVERTRAGSFONDS LONG)",
            "CREATE TABLE LOESCHANSTOSS (LoeschID COUNTER PRIMARY KEY, VUNr TEXT(255), GueltigAb DATETIME, Polizzennr TEXT(255), Personennr TEXT(255), Schadennr TEXT(255), VertragsID TEXT(255), ProvisionsID TEXT(255), MahnverfahrenNr TEXT(255), LoeschCd TEXT(255), SystemQuelle TEXT(255), Upd0904 TEXT(255))",
            "CREATE TABLE MIGRATIONSINFORMATION (VUNr TEXT(255))",
            "CREATE TABLE Elemente (IDE COUNTER PRIMARY KEY, Element_Name TEXT(255), Herkunft TEXT(255), VUNr TEXT(255), Personennr TEXT(255), Polizzennr TEXT(255), VID LONG, VOID LONG, SID LONG, RID LONG, SchID LONG, MID LONG, SacheID LONG, Nummer TEXT(255), Datum DATETIME, TxtArtCd TEXT(255), TxtInhalt MEMO, Bezeichnung TEXT(255), Wert TEXT(255), BetragArtCd TEXT(255), WaehrungsCd TEXT(255), BBArtCd TEXT(255), BBTxt TEXT(255), EstArtCd TEXT(255), EstWert TEXT(255), EFrageCd TEXT(255), EFrageAntw TEXT(255), GrwArtCd TEXT(255), GrWert TEXT(255), GrwTyp TEXT(255), IdfArtCd TEXT(255), IdfSchluessel TEXT(255), IdfDatum DATETIME, IndexArtCd TEXT(255), Klauselnr TEXT(255), KomArtCd TEXT(255), Kennung TEXT(255), LegArtCd TEXT(255), Ausstellungsbehoerde TEXT(255), PolArtCd TEXT(255), PolNr TEXT(255), PfrArtCd TEXT(255), PfrBeg DATETIME, PfrEnde DATETIME, PraemKorrArtCd TEXT(255), PraemKorrWert TEXT(255), PraemKorrText TEXT(255), RahmenVebnr TEXT(255), RntRhythmCd TEXT(255), RntBeg DATETIME, RntBetrag TEXT(255), SbhArtCd TEXT(255), SbhBetrag TEXT(255), SbhProzent TEXT(255), StArtCd TEXT(255), StBetrag TEXT(255), VSArtCd TEXT(255), VSBetrag TEXT(255), VSBez TEXT(255), ZRArtCd TEXT(255), ZRBeg DATETIME, ZREnd DATETIME, ObjektdatenCd TEXT(255), ObjektdatenInfo TEXT(255), FlaechenAttributCd TEXT(255), ElNummer TEXT(255), InnenFlaeche TEXT(255), VerbauteFlaeche TEXT(255), Fahrgestnr TEXT(255), GueltigBis DATETIME, RahmenvertragsartCd TEXT(255), Rahmenvertragsnummer TEXT(255), Wert2 DOUBLE, VSBetrag2 DOUBLE)",
            "CREATE TABLE ImportPerson (Personennr TEXT(255), PersArtCd TEXT(255), Familienname TEXT(255), Vorname TEXT(255), Kurzname TEXT(255), SonstPersArtCd TEXT(255), GesFormCd TEXT(255), GeschlechtCd TEXT(255), Gebdat DATETIME, FamilienstandCd TEXT(255), Anrede TEXT(255), Titel TEXT(255), Beruf TEXT(255), LandesCdN TEXT(255), GebLandCd TEXT(255), HauptWohnLandCd TEXT(255), LandesCdP TEXT(255), PLZ TEXT(255), Ort TEXT(255), Strasse TEXT(255), Hausnr TEXT(255), Zusatz TEXT(255), PAC TEXT(255), DordezoElemente MEMO)",
            "CREATE TABLE ImportVertrag (ID LONG, VUNr TEXT(255), Polizzennr TEXT(255), Vermnr TEXT(255), VtgProdCd TEXT(255), VtgProdukt TEXT(255), ZahlRhythmCd TEXT(255), ZahlWegCd TEXT(255), VtgStatusCd TEXT(255), VtgStatusBeg DATETIME, VtgBeg DATETIME, VtgEnd DATETIME, Hptfaelligkeit TEXT(255), DurchfDat DATETIME, GueltigBeg DATETIME, AendGrundCd TEXT(255), AendGrundbez TEXT(255), PraemieNtoVtg DOUBLE, PraemieBtoVtg DOUBLE, WaehrungsCd TEXT(255), BLZ TEXT(255), Ktonr TEXT(255), VIBAN TEXT(255), VBIC TEXT(255), Personennr TEXT(255), Vertragsid TEXT(255), DordezoElemente MEMO, VtgSparteCd TEXT(255), VBM TEXT(255), VBMIntern TEXT(255), VBMDatumVon DATETIME, VBMDatumBis DATETIME)",
            "CREATE TABLE BrowserPerson (Personennr TEXT(255), PersArtCd TEXT(255), Familienname TEXT(255), Vorname TEXT(255), Kurzname TEXT(255), SonstPersArtCd TEXT(255), GesFormCd TEXT(255), GeschlechtCd TEXT(255), Gebdat DATETIME, FamilienstandCd TEXT(255), Anrede TEXT(255), Titel TEXT(255), Beruf TEXT(255), LandesCdN TEXT(255), GebLandCd TEXT(255), HauptWohnLandCd TEXT(255), LandesCdP TEXT(255), PLZ TEXT(255), Ort TEXT(255), Strasse TEXT(255), Hausnr TEXT(255), Zusatz TEXT(255), PAC TEXT(255), DordezoElemente MEMO)",
            "CREATE TABLE BrowserVertrag (ID LONG, VUNr TEXT(255), Polizzennr TEXT(255), Vermnr TEXT(255), VtgProdCd TEXT(255), VtgProdukt TEXT(255), ZahlRhythmCd TEXT(255), ZahlWegCd TEXT(255), VtgStatusCd TEXT(255), VtgStatusBeg DATETIME, VtgBeg DATETIME, VtgEnd DATETIME, Hptfaelligkeit TEXT(255), DurchfDat DATETIME, GueltigBeg DATETIME, AendGrundCd TEXT(255), AendGrundbez TEXT(255), PraemieNtoVtg DOUBLE, PraemieBtoVtg DOUBLE, WaehrungsCd TEXT(255), BLZ TEXT(255), Ktonr TEXT(255), VIBAN TEXT(255), VBIC TEXT(255), Personennr TEXT(255), Vertragsid TEXT(255), DordezoElemente MEMO, VtgSparteCd TEXT(255), VBM TEXT(255), VBMIntern TEXT(255), VBMDatumVon DATETIME, VBMDatumBis DATETIME, ZahlRhythm TEXT(255), Faktor LONG, Beitragsfrei YESNO)",
            "CREATE TABLE BrowserVERTRAGSPERSON (VUNr TEXT(255), Polizzennr TEXT(255), VtgRolleCd TEXT(255), Lfnr TEXT(255), Objektnummer TEXT(255), Personennr TEXT(255), VID LONG)",
            "CREATE TABLE BrowserVERS_OBJEKT (VUNr TEXT(255), Polizzennr TEXT(255), ObjLfnr TEXT(255), VersObjTxt TEXT(255), VID LONG, Zusatz TEXT(255), VOID LONG)",
            "CREATE TABLE BrowserVERS_KFZ (VUNr TEXT(255), Polizzennr TEXT(255), ObjLfnr TEXT(255), FzgArtCd TEXT(255), Marke TEXT(255), Handelsbez TEXT(255), TypVarVer TEXT(255), Leasingkz TEXT(255), Modelljahr TEXT(255), Leistung TEXT(255), Plaetze TEXT(255), Nutzlast TEXT(255), Hubraum TEXT(255), AntriebsArtCd TEXT(255), Katkz TEXT(255), ABSKz TEXT(255), Fahrgestnr TEXT(255), Motornr TEXT(255), VerwendzweckCd TEXT(255), Erstzulassdat DATETIME, LandesCd TEXT(255), Pol_Kennz TEXT(255), CO2_Ausstoss TEXT(255), Leistung_ElektroMot TEXT(255), CO2_WLTP_WMTC TEXT(255), Kraftstoffverbr_NEFZ TEXT(255), Kraftstoffverbr_WLTP_WMTC TEXT(255), VerbrEinhCd TEXT(255), HGeschw TEXT(255), AufbauArtCd TEXT(255), Stromverbr TEXT(255), HybridArtCd TEXT(255), VID LONG)",
            "CREATE TABLE BrowserVERS_SACHE (VUNr TEXT(255), Polizzennr TEXT(255), ObjLfnr TEXT(255), VersSacheCd TEXT(255), LandesCd TEXT(255), PLZ TEXT(255), Ort TEXT(255), Strasse TEXT(255), VID LONG, Hausnr TEXT(255), Zusatz TEXT(255), GebaeudeArtCd TEXT(255), SacheID COUNTER PRIMARY KEY, GebaeudeBez TEXT(255), BauartCd TEXT(255), GebaeudeHoeheCd TEXT(255), AusstattungCd TEXT(255), DachungCd TEXT(255), DachungsArtCd TEXT(255), NutzungCd TEXT(255), SichergKz TEXT(255), [EL-Text] TEXT(255))",
            "CREATE TABLE BrowserVERS_ELEMENT (VUNr TEXT(255), Polizzennr TEXT(255), VersElemLfnr TEXT(255), SpartenCd TEXT(255), SpartenErweiterung TEXT(255), RisikoLfnr TEXT(255), ObjLfnr TEXT(255), ElemTyp TEXT(255), ElemKomponente TEXT(255), VersElemGrpnr TEXT(255), VersElemWert TEXT(255), VID LONG)",
            "CREATE TABLE BrowserSPARTE (VUNr TEXT(255), Polizzennr TEXT(255), SpartenCd TEXT(255), SpartenErweiterung TEXT(255), VerbandSparteCd TEXT(255), Spartentxt TEXT(255), HauptTarifBez TEXT(255), SichergKz TEXT(255), DirBeteiligtKz TEXT(255), SondervereinbarungKz TEXT(255), PraemieNtoSp DOUBLE, PraemieBtoSp DOUBLE, VID LONG, SID LONG, DordezoElemente MEMO, SpartenBeg DATETIME, SpartenEnd DATETIME)",
            "CREATE TABLE BrowserRISIKO (VUNr TEXT(255), Polizzennr TEXT(255), SpartenCd TEXT(255), SpartenErweiterung TEXT(255), RisikoLfnr TEXT(255), ObjLfnr1 TEXT(255), ObjLfnr2 TEXT(255), ObjLfnr3 TEXT(255), RisikoArtCd TEXT(255), RisikoBez TEXT(255), PraemFristCd TEXT(255), PraemieNto DOUBLE, VID LONG, SID LONG, RID LONG)",
            "CREATE TABLE BrowserSchaden (VUNr TEXT(255), Schadennr TEXT(255), Polizzennr TEXT(255), SpartenCd TEXT(255), Ereigniszpkt DATETIME, Meldedat DATETIME, SchadUrsCd TEXT(255), SchadUrsTxt TEXT(255), VerschuldenCd TEXT(255), MalusWirksamKz TEXT(255), BearbStandCd TEXT(255), ErledDat DATETIME, SachbearbVU TEXT(255), LeistungGeschaetzt TEXT(255), WaehrungsCd TEXT(255), VertragsID TEXT(255), Vermnr TEXT(255), DordezoElemente MEMO, SpartenErweiterung TEXT(255), SchID LONG)",
            "CREATE TABLE BrowserSCHADEN_BETEILIGTER (VUNr TEXT(255), Schadennr TEXT(255), BetLfnr TEXT(255), Personennr TEXT(255), BetRolleCd TEXT(255), BetTxt TEXT(255), SchID LONG, SchBID LONG)",
            "CREATE TABLE BrowserGESCHAEDIGTES_OBJEKT (VUNr TEXT(255), Schadennr TEXT(255), BetLfnr TEXT(255), GeschObjektLfnr TEXT(255), SchadenBeschreibung TEXT(255), VUNrGesch TEXT(255), PolNrGesch TEXT(255), SchadennrGesch TEXT(255), LandesCd_GeschKfz TEXT(255), Kennz_GeschKfz TEXT(255), VUNameGesch TEXT(255), SchID LONG, SchBID LONG)",
            "CREATE TABLE BrowserZAHLUNG (VUNr TEXT(255), Schadennr TEXT(255), BetLfnr TEXT(255), ZahlungsLfnr TEXT(255), WaehrungsCd TEXT(255), ZahlBetrag DOUBLE, ZahlDat DATETIME, ZahlGrundCd TEXT(255), ZahlWegCd TEXT(255), BLZ TEXT(255), Kontonr TEXT(255), IBAN TEXT(255), BIC TEXT(255), SchBID LONG)",
            "CREATE TABLE BrowserPROVISION (VUNr TEXT(255), ProvisionsID TEXT(255), Vermnr TEXT(255), Polizzennr TEXT(255), VertragsID TEXT(255), SpartenCd TEXT(255), SpartenErweiterung TEXT(255), BuchDat DATETIME, ProvVon DATETIME, ProvBis DATETIME, ProvArtCd TEXT(255), ProvArtText TEXT(255), ProvTxt TEXT(255), ProvGrdlg DOUBLE, ProvSatz TEXT(255), ProvBetrag DOUBLE, WaehrungsCd TEXT(255), Vorpolizze TEXT(255), ProvTeilung TEXT(255))",
            "CREATE TABLE BrowserMAHNUNG (IDMAHNUNG LONG, MahnverfahrenNr TEXT(255), MahnungNr TEXT(255), Polizzennr TEXT(255), VertragsID TEXT(255), Vermnr TEXT(255), VtgSparteCD TEXT(255), MahnBetrag DOUBLE, Mahnspesen DOUBLE, MahnStufeCd TEXT(255), MahnStufeTextVU TEXT(255), MahnStelleVU TEXT(255), MahnStelleBeauftragt TEXT(255), MahnStufeGueltigAb DATETIME, MahnStufeGueltigBis DATETIME, MahnStufeCdNext TEXT(255), MahnStufeTextVUNext TEXT(255), MahnStufeGueltigAbNext DATETIME, MahnLetzteZahlung DATETIME, MahnAeltesteFaelligkeit DATETIME, MahnAnzahlFaelligkeiten TEXT(255), GrundRuecklaufCd TEXT(255), MahnDeckungBis DATETIME)",
            "CREATE TABLE BrowserVERTRAGSFONDS (IDVERTRAGSFONDS LONG, Polizzennr TEXT(255), VertragsID TEXT(255))",
            "CREATE TABLE BrowserPORTFOLIO (IDPORTFOLIO LONG, PortfolioID TEXT(255), ISIN TEXT(255), WKN TEXT(255), Bezeichnung TEXT(255), AnteilWertpapier TEXT(255), Prozentsatz TEXT(255), WaehrungsCd TEXT(255), Stichtag DATETIME, Kurs DOUBLE, Wert DOUBLE, IDVERTRAGSFONDS LONG)",
            "CREATE TABLE BrowserFONDS (IDFONDS LONG, PortfolioID TEXT(255), ISIN TEXT(255), WKN TEXT(255), Bezeichnung TEXT(255), AnteilWertpapier TEXT(255), Prozentsatz TEXT(255), WaehrungsCd TEXT(255), Stichtag DATETIME, Kurs DOUBLE, Wert DOUBLE, IDVERTRAGSFONDS LONG)",
            "CREATE TABLE BrowserElemente (IDE LONG, Element_Name TEXT(255), Herkunft TEXT(255), VUNr TEXT(255), Personennr TEXT(255), Polizzennr TEXT(255), VID LONG, VOID LONG, SID LONG, RID LONG, SchID LONG, MID LONG, SacheID LONG, Nummer TEXT(255), Datum DATETIME, TxtArtCd TEXT(255), TxtInhalt MEMO, Bezeichnung TEXT(255), Wert DOUBLE, BetragArtCd TEXT(255), WaehrungsCd TEXT(255), BBArtCd TEXT(255), BBTxt TEXT(255), EstArtCd TEXT(255), EstWert TEXT(255), EFrageCd TEXT(255), EFrageAntw TEXT(255), GrwArtCd TEXT(255), GrWert TEXT(255), GrwTyp TEXT(255), IdfArtCd TEXT(255), IdfSchluessel TEXT(255), IdfDatum DATETIME, IndexArtCd TEXT(255), Klauselnr TEXT(255), KomArtCd TEXT(255), Kennung TEXT(255), LegArtCd TEXT(255), Ausstellungsbehoerde TEXT(255), PolArtCd TEXT(255), PolNr TEXT(255), PfrArtCd TEXT(255), PfrBeg DATETIME, PfrEnde DATETIME, PraemKorrArtCd TEXT(255), PraemKorrWert TEXT(255), PraemKorrText TEXT(255), RahmenVebnr TEXT(255), RntRhythmCd TEXT(255), RntBeg DATETIME, RntBetrag TEXT(255), SbhArtCd TEXT(255), SbhBetrag TEXT(255), SbhProzent TEXT(255), StArtCd TEXT(255), StBetrag TEXT(255), VSArtCd TEXT(255), VSBetrag DOUBLE, VSBez TEXT(255), ZRArtCd TEXT(255), ZRBeg DATETIME, ZREnd DATETIME, ObjektdatenCd TEXT(255), ObjektdatenInfo TEXT(255), FlaechenAttributCd TEXT(255), ElNummer TEXT(255), InnenFlaeche TEXT(255), VerbauteFlaeche TEXT(255), Fahrgestnr TEXT(255), GueltigBis DATETIME, RahmenvertragsartCd TEXT(255), Rahmenvertragsnummer TEXT(255))",
            "CREATE TABLE BrowserLOESCHANSTOSS (LoeschID LONG, VUNr TEXT(255), GueltigAb DATETIME, Polizzennr TEXT(255), Personennr TEXT(255), Schadennr TEXT(255), VertragsID TEXT(255), ProvisionsID TEXT(255), MahnverfahrenNr TEXT(255), LoeschCd TEXT(255), SystemQuelle TEXT(255), Upd0904 TEXT(255))",
            "CREATE VIEW querKunden AS SELECT Personennr, PersArtCd, Familienname, Vorname, Strasse, Hausnr, Zusatz, PLZ, Ort, LandesCdP, LandesCdN, PAC, GeschlechtCd, Gebdat, FamilienstandCd, Kurzname, SonstPersArtCd, Anrede, Titel, Beruf, DordezoElemente FROM BrowserPerson",
            "CREATE VIEW querVerträge AS SELECT ID, VUNr, Polizzennr, Vermnr, VtgProdCd, VtgProdukt, ZahlRhythm, ZahlWegCd, VtgStatusCd, VtgStatusBeg, VtgBeg, VtgEnd, Hptfaelligkeit, DurchfDat, GueltigBeg, AendGrundCd, AendGrundbez, PraemieNtoVtg, PraemieBtoVtg, WaehrungsCd, VBMDatumVon, VBMDatumBis, VBM, VBMIntern FROM BrowserVertrag"
        }
            ' Each entry is a single DDL statement executed on its own. When one fails, Resume
            ' Next carries control to the next loop pass, and the earlier statements stay applied.
            cnn.Execute(sSQL)
        Next
        ' The connection is closed only here, at the end of the sub.
        cnn.Close()
    End Sub

    ''' <summary>
    ''' Zero-based equivalent of Left: returns the first nLen characters of sText. Example:
    ''' fctLeft("abcdef", 2) gives "ab" and fctLeft("abc", 0) gives "". A negative nLen makes
    ''' Substring throw ArgumentOutOfRangeException, and a Nothing sText throws
    ''' NullReferenceException on .Length.
    ''' </summary>
    Public Function fctLeft(ByVal sText As String, ByVal nLen As Integer) As String
        ' Clamps to the text length: fctLeft("abc", 5) gives "abc".
        If nLen > sText.Length Then nLen = sText.Length
        ' After the clamp, nLen is at most the text length, so Substring cannot run past the end
        ' for lengths of 0 or more.
        Return (sText.Substring(0, nLen))
    End Function

    ''' <summary>
    ''' Unlike the Visual Basic Mid function, nvon is a zero-based index, not a one-based position.
    ''' fctMid("abc", 0) gives the whole text.
    ''' </summary>
    Public Function fctMid(ByVal sText As String, ByVal nvon As Integer) As String
        ' Holds the count of characters from nvon to the end of the text.
        Dim sAnzZ As Integer

        ' Returns everything from index nvon to the end: fctMid("abcdef", 2) gives "cdef".
        sAnzZ = sText.Length - nvon
        ' nvon equal to the text length gives a count of 0 and an empty result: fctMid("abc", 3)
        ' gives "". A larger nvon makes the count negative, and so does fctMid("abc", 4), which
        ' gives Substring(4, -1); both throw ArgumentOutOfRangeException, because there is no
        ' clamp here as there is in fctLeft.
        Return sText.Substring(nvon, sAnzZ)
    End Function
End Module
