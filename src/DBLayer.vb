' Reads and writes staff records and their lookup tables through a TORTERIODataSource that each
' shared function takes as a parameter. Person rows in T_FMS_PERSON are keyed by pnr plus dvernr,
' while contact data in T_telvz_vwMitarbeiterErw is keyed by pnr alone. Employee types,
' title-to-property mappings and reminders are kept in their own tables. Reminder functions also
' keep a scheduled event and attached documents in step with each reminder row, keyed by its
' autoid. String values placed inside SQL literals pass through SqlText, while integers are
' appended as they are.
Imports ISH
Imports ISH.XMLStructure
Imports ISH.BLL
Imports ISH.PM.Runtime.ClientInterface.PMClient
Imports ISH.BLL.FMCommon
Imports ISH.BLL.Documents.DocumentHelper
Imports ISH.BLL.PM.Parameters

''' <summary>
''' Shared data-access functions over an TORTERIODataSource. Errors are shown through MsgBox or
''' LogHandler, and the function then returns False, 0 or Nothing instead of throwing, so callers
''' must check the result.
''' </summary>
Public Class DBLayer

  Private m_ds As TORTERIODataSource
  Private tDocID As New List(Of Integer)

  ''' <summary>
  ''' RTRIM merges values that differ only in trailing blanks into one row. LEN ignores trailing
  ''' blanks and is NULL for NULL, so blank and NULL DSTNRK values are left out.
  ''' </summary>
  Public Shared Function GetDistinctDstnrk(ByVal ds As TORTERIODataSource) As DataTable

    Try
      Dim strSQL As String = "select distinct rtrim(dstnrk) as dstnrk from T_FMS_Person where len(DSTNRK) > 0 order by DSTNRK"

      Return ds.RunQuery(strSQL)

    Catch ex As Exception
      MsgBox("Fehler beim Auslesen der dstnrk's " & ex.Message, MsgBoxStyle.Critical)
      Return Nothing
    End Try

  End Function


  ''' <summary>
  ''' dr is updated as well as the database: ident is rebuilt, and every date whose flag is False is
  ''' cleared to "", so the caller's row matches what was saved.
  ''' </summary>
  Public Shared Function UpdatePerson(ByVal ds As TORTERIODataSource, ByRef dr As DataRow, ByVal Perstype As Integer, ByVal abwVon As Boolean, ByVal abwBis As Boolean,
                                      ByVal Eindat As Boolean, ByVal Ausdat As Boolean, ByVal PensDat As Boolean, PersTypeVisible As Boolean,
                                      GebDat As Boolean, BEXAUSM As Boolean) As Boolean

    Try

      Dim strSQL As String = "select  count(dvernr) as cntdvernr from t_fms_person where pnr='" & SqlText(dr("pnr")) & "'"
      Dim DVERNRCount As Integer = ds.GetValue(strSQL, "cntdvernr")
      ' Compares dvernr with the number of rows for this pnr. With 2 rows, dvernr 3 passes (2 > 2
      ' is false) and dvernr 4 is refused (3 > 2).
      If ((dr("dvernr") - 1) > DVERNRCount) Then
        MsgBox("DVNERNR ist ungültig")
        Return False
      End If

      Dim insup As New InsertUpateManager(ds, "T_FMS_PERSON")
      insup.AddDataParameter("FNAM", dr("FNAM"))
      insup.AddDataParameter("VNAM", dr("VNAM"))
      insup.AddDataParameter("KNAM", dr("KNAM"))

      Dim AkadRK As String = ""
      Dim AkadLK As String = ""

      ' A grade counts only if it is not NULL, not blank and not the placeholder "bitte wählen" in
      ' any letter case. The trailing or leading space lets it join the name.
      If Not IsDBNull(dr("AKGRK")) AndAlso dr("AKGRK").ToString.Replace(" ", "") <> String.Empty AndAlso dr("AKGRK").ToString.ToLower <> "bitte wählen" Then AkadRK = dr("AKGRK").ToString.Trim + " "
      If Not IsDBNull(dr("AKGR2K")) AndAlso dr("AKGR2K").ToString.Replace(" ", "") <> String.Empty AndAlso dr("AKGR2K").ToString.ToLower <> "bitte wählen" Then AkadLK = " " & dr("AKGR2K").ToString.Trim

      ' Example: AKGRK "Dr.", FNAM "X  ", VNAM "Y", AKGR2K "MBA" gives "Dr. X Y MBA". With no
      ' grades it is just "X Y".
      dr("ident") = AkadRK + dr("FNAM").ToString.TrimEnd(" ") & " " & dr("VNAM").ToString.TrimEnd(" ") + AkadLK

      insup.AddDataParameter("ident", dr("ident"))
      insup.AddDataParameter("GESCHL", dr("GESCHL"))
      insup.AddDataParameter("DSTNRK", dr("DSTNRK"))
      insup.AddDataParameter("DSTNRZK", dr("DSTNRZK"))
      insup.AddDataParameter("DSTNR", dr("DSTNR"))
      insup.AddDataParameter("DSTNRZ", dr("DSTNRZ"))
      insup.AddDataParameter("ORGBEZ", dr("ORGBEZ"))
      insup.AddDataParameter("ORGBEZZ", dr("ORGBEZZ"))
      insup.AddDataParameter("ZUGEWKURZ", dr("ZUGEWKURZ"))
      insup.AddDataParameter("ZUGEWLANG", dr("ZUGEWLANG"))

      insup.AddDataParameter("STR", dr("STR"))
      insup.AddDataParameter("STR2", dr("STR2"))
      insup.AddDataParameter("ORT", dr("ORT"))
      insup.AddDataParameter("ORT2", dr("ORT2"))
      insup.AddDataParameter("PLZ", dr("PLZ"))
      insup.AddDataParameter("PLZ2", dr("PLZ2"))

      insup.AddDataParameter("PNRExtern", dr("extPNR"))

      ' Each date flag works the same way: True saves the row's value, and False writes "" to both
      ' the database and dr.
      If abwVon = True Then
        insup.AddDataParameter("ABWVON", dr("ABWVON"))
      Else
        insup.AddDataParameter("ABWVON", "")
        dr("ABWVON") = ""
      End If

      If abwBis = True Then
        insup.AddDataParameter("ABWBIS", dr("ABWBIS"))
      Else
        insup.AddDataParameter("ABWBIS", "")
        dr("ABWBIS") = ""
      End If

      If Eindat = True Then
        insup.AddDataParameter("EINDAT", dr("EINDAT"))
      Else
        insup.AddDataParameter("EINDAT", "")
        dr("EINDAT") = ""
      End If

      If Ausdat = True Then
        insup.AddDataParameter("AUSDAT", dr("AUSDAT"))
      Else
        insup.AddDataParameter("AUSDAT", "")
        dr("AUSDAT") = ""
      End If

      If PensDat = True Then
        insup.AddDataParameter("PENSDT", dr("PENSDT"))
      Else
        insup.AddDataParameter("PENSDT", "")
        dr("PENSDT") = ""
      End If


      ' Unlike the date flags, a False BEXAUSM leaves the column out of the update, so its stored
      ' value stays as it was.
      If BEXAUSM = True Then
        insup.AddDataParameter("BEXAUSM", dr("BEXAUSM"))
      End If


      If GebDat = True Then
        insup.AddDataParameter("GebDat", dr("GebDat"))
      Else
        insup.AddDataParameter("GebDat", "")
        dr("GebDat") = ""
      End If

      insup.AddDataParameter("AKGRK", dr("AKGRK"))
      insup.AddDataParameter("AKGRL", dr("AKGRL"))
      insup.AddDataParameter("AKGR2K", dr("AKGR2K"))
      insup.AddDataParameter("AKGR2L", dr("AKGR2L"))
      insup.AddDataParameter("BTITK", dr("BTITK"))
      insup.AddDataParameter("BTITL", dr("BTITL"))
      insup.AddDataParameter("FTITK", dr("FTITK"))
      insup.AddDataParameter("FTITL", dr("FTITL"))
      insup.AddDataParameter("ATITK", dr("atitk"))
      insup.AddDataParameter("ATITL", dr("atitL"))

      ' perstype is written only when PersTypeVisible is True and Perstype is not 10. Otherwise
      ' the stored type is kept.
      If Not (Perstype = 10 Or Not PersTypeVisible) Then insup.AddDataParameter("perstype", Perstype)


      ' Both keys are needed, so only this one employment row of the person is changed.
      insup.AddWhereParameter("pnr", dr("pnr"))
      insup.AddWhereParameter("dvernr", dr("dvernr"))

      insup.PerformUpdate()

      ' The contact table is keyed by pnr only, so its data is shared by all dvernr rows of the
      ' person. An insert or an update is chosen by whether the row exists.
      strSQL="select id from T_telvz_vwMitarbeiterErw where id='"&SqlText(dr("pnr"))&"'"
      Dim dtExists as DataTable = ds.RunQuery(strSQl)

      Dim InsUpExtended As New InsertUpateManager(ds, "T_telvz_vwMitarbeiterErw")
      InsUpExtended.AddDataParameter("hauptnrbez", dr("hauptnrbez"))
      InsUpExtended.AddDataParameter("klappe", dr("klappe"))
      InsUpExtended.AddDataParameter("handy", dr("handy"))
      InsUpExtended.AddDataParameter("fax", dr("fax"))
      InsUpExtended.AddDataParameter("email", dr("email"))

      ' A new row also needs id and an AbteilungsID, set to a single space. An existing row keeps
      ' its AbteilungsID and only has its contact columns updated.
      If dtExists.Rows.Count = 0 Then
        InsUpExtended.AddDataParameter("AbteilungsID", " ")
        InsUpExtended.AddDataParameter("id", dr("pnr"))
        InsUpExtended.PerformInsert()
      Else
        InsUpExtended.AddWhereParameter("id", dr("pnr"))
        InsUpExtended.PerformUpdate()
      End If
      Return True
    Catch ex As Exception
      MsgBox("Fehler beim Update der Personen " & ex.Message, MsgBoxStyle.Critical)
      Return False
    End Try

  End Function

  ''' <summary>
  ''' True means the external number is free, i.e. no other pnr uses it. On an exception the
  ''' error is shown and the function returns False, the default of Boolean.
  ''' </summary>
  Public Shared Function CheckExtPNRFree(ds As TORTERIODataSource, extpnr As String, pnr As String) As Boolean
    Try
      ' An empty number is free; other persons without one do not use it.
      If extpnr = String.Empty Then Return True

      ' The person's own pnr is excluded, so saving a person again with the number they already
      ' have still counts as free.
      Dim strSQL As String = "Select * from T_FMS_Person where PNRExtern = '" & SqlText(extpnr) & "' and pnr <> '" & SqlText(pnr) & "'"
      If ds.RunQuery(strSQL).Rows.Count > 0 Then
        Return False
      End If

      Return True

    Catch ex As Exception
      LogHandler.ShowError(GetType(DBLayer), "Fehler beim Prüfen der externen PNR " & ex.Message, ex)
    End Try

  End Function

  ''' <summary>
  ''' True as soon as any row with this pnr exists, whatever its dvernr.
  ''' </summary>
  Public Shared Function GetPnrVorhanden(ds As TORTERIODataSource, PNR As String) As Boolean
    Try
      Dim strSQL As String = "select * from t_fms_person where pnr='" & SqlText(PNR) & "'"
      If ds.RunQuery(strSQL).Rows.Count = 0 Then
        Return False
      Else
        Return True
      End If
    Catch ex As Exception
      MsgBox("Fehler bei der Auslese ob PNR vorhanden" & ex.Message, MsgBoxStyle.Critical)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Returns a row holding Mandant_Name, not a string. Nothing is returned when the person row has
  ''' no MANDANT_ID column. Any exception here is swallowed silently and also ends in Nothing.
  ''' </summary>
  Public Shared Function GetMandantName(ds As TORTERIODataSource, pnr As String) As DataRow
    Try

      Dim strSQL As String = "Select * from T_FMS_Person where pnr = '" & SqlText(pnr) & "'"
      Dim dr As DataRow = ds.GetFirstRow(strSQL)

      If dr.Table.Columns.Contains("MANDANT_ID") Then
        strSQL = "Select Mandant_Name from T_FM_MANDANT WHERE MANDANT_ID = '" & SqlText(dr("MANDANT_ID")) & "'"
        Return ds.GetFirstRow(strSQL)
      End If
    Catch ex As Exception

    End Try
    Return Nothing

  End Function


  ''' <summary>
  ''' Returns 0 when the lookup throws. The error is shown in a message box first.
  ''' </summary>
  Public Shared Function GetIxUserId(ds As TORTERIODataSource, pnr As String) As Integer
    Dim intIxUserId As Integer = 0
    Dim strSQL As String = "select Id from ixUser where PNR ='" & SqlText(pnr) & "'"
    Try
      intIxUserId = ds.GetValue(strSQL, "Id")

    Catch ex As Exception
      MsgBox("Fehler beim Auslesen der Userid " & ex.Message, MsgBoxStyle.Critical)
    End Try
    Return intIxUserId
  End Function

  ''' <summary>
  ''' The where clause includes perstype 11000, so only a row of that type with this pnr is renamed,
  ''' and ident is set to the same text as fnam. True is returned whenever PerformUpdate raises
  ''' nothing, even if no row matched.
  ''' </summary>
  Public Shared Function UpdateVirtuellePerson(ds As TORTERIODataSource, PNR As String, FNamVirtuell As String) As Boolean
    Try
      Dim insup As New InsertUpateManager(ds, "T_FMS_PERSON")
      insup.AddDataParameter("fnam", FNamVirtuell)
      insup.AddDataParameter("ident", FNamVirtuell)
      insup.AddWhereParameter("pnr", PNR)
      insup.AddWhereParameter("perstype", 11000)
      insup.PerformUpdate()
      Return True
    Catch ex As Exception
      LogHandler.ShowError(GetType(DBLayer), "Fehler beim Speichern der Änderungen(virtuelle Person) " & vbNewLine & ex.Message, ex)
      Return False
    End Try
  End Function

  Public Shared Function GetAlleTitelToLiegID(ds As TORTERIODataSource) As DataTable
    Try

      ' The left join keeps mappings whose liegid has no property row. For those rows
      ' wirtschaftskoerper comes back as NULL.
      Dim strSQL As String = "select titel.*,wirtschaftskoerper from T_FMS_PERSON_TITEL_TO_LIEGID as titel" & vbNewLine
      strSQL += "left join t_liegenschaft lieg on titel.liegid=lieg.liegid" & vbNewLine
      strSQL += "order by oldvalue" & vbNewLine

      Return ds.RunQuery(strSQL)
    Catch ex As Exception
      LogHandler.ShowError(GetType(DBLayer), "Fehler beim Auslesen der ""neuen"" Titel " & ex.Message, ex)
      Return Nothing
    End Try
  End Function

  Public Shared Function GetAlleTitel(ds As TORTERIODataSource, Spaltenname As String) As DataTable
    Try

      ' Spaltenname is inserted as a column name without SqlText, so the caller must pass the name
      ' of an existing T_FMS_PERSON column.
      Dim strSQL As String = "select distinct " & Spaltenname & " as titel from T_FMS_PERSON order by " & Spaltenname

      Return ds.RunQuery(strSQL)
    Catch ex As Exception
      LogHandler.ShowError(GetType(DBLayer), "Fehler beim Auslesen der Titel " & ex.Message, ex)
      Return Nothing
    End Try
  End Function

  Public Shared Function InsertNewTitel(ds As TORTERIODataSource, OldValue As String, NewValue As String, LiegID As String, Titelunterscheidung As String, Geschlecht As String, userId As Integer) As Boolean
    Try

      Dim insup As New InsertUpateManager(ds, "T_FMS_PERSON_TITEL_TO_LIEGID")
      ' Only oldvalue has its trailing blanks removed before storing. Creator and changer are both
      ' set to userId and the same moment on insert.
      insup.AddDataParameter("oldvalue", OldValue.TrimEnd)
      insup.AddDataParameter("newvalue", NewValue)
      insup.AddDataParameter("unterscheidung", Titelunterscheidung)
      insup.AddDataParameter("liegid", LiegID)
      insup.AddDataParameter("geschl", Geschlecht)
      insup.AddDataParameter("cruid", userId)
      insup.AddDataParameter("crdat", Now)
      insup.AddDataParameter("chuid", userId)
      insup.AddDataParameter("chdat", Now)
      insup.PerformInsert()

      Return True
    Catch ex As Exception
      LogHandler.ShowError(GetType(DBLayer), "Fehler beim Auslesen der Titel " & ex.Message, ex)
      Return False
    End Try
  End Function


  ''' <summary>
  ''' Matches on autoid and changes the value, property and gender columns plus the change stamp.
  ''' unterscheidung and the creation stamp are left alone.
  ''' </summary>
  Public Shared Function UpdateNewTitel(ds As TORTERIODataSource, dr As DataRow, userId As Integer) As Boolean
    Try

      Dim insup As New InsertUpateManager(ds, "T_FMS_PERSON_TITEL_TO_LIEGID")
      insup.AddDataParameter("oldvalue", dr("OldValue"))
      insup.AddDataParameter("newvalue", dr("NewValue"))
      insup.AddDataParameter("liegid", dr("LiegID"))
      insup.AddDataParameter("geschl", dr("geschl"))
      insup.AddDataParameter("chuid", userId)
      insup.AddDataParameter("chdat", Now)
      insup.AddWhereParameter("autoid", dr("Autoid"))
      insup.PerformUpdate()

      Return True
    Catch ex As Exception
      LogHandler.ShowError(GetType(DBLayer), "Fehler beim Auslesen der Titel " & ex.Message, ex)
      Return False
    End Try
  End Function

  Public Shared Function DeleteNewTitel(ds As TORTERIODataSource, AutoidNewtitel As Integer) As Boolean
    Try

      Dim strSQL As String = "delete from T_FMS_PERSON_TITEL_TO_LIEGID where autoid=" & AutoidNewtitel
      ds.ExcecuteNonQuery(strSQL)

      Return True
    Catch ex As Exception
      LogHandler.ShowError(GetType(DBLayer), "Fehler beim Löschen der Titel " & ex.Message, ex)
      Return False
    End Try
  End Function

  Public Shared Function InsertMitarbeitertyp(ds As TORTERIODataSource, Mitarbeitertyp As String) As Boolean
    Try

      ' The new id is the highest id below 10000 plus 10. For example, a highest id of 40 gives
      ' 50. Ids from 10000 up, such as the 11000 used for virtual persons, are ignored by this
      ' step.
      Dim strSQL As String = "select max(id) as maxid from t_fms_person_typ where id < 10000"
      Dim maxid As Integer = ds.GetValue(strSQL, "maxid")

      Dim insup As New InsertUpateManager(ds, "t_fms_person_typ")
      insup.AddDataParameter("bezeichnung", Mitarbeitertyp)
      insup.AddDataParameter("id", maxid + 10)
      insup.PerformInsert()

      Return True
    Catch ex As Exception
      MsgBox("Fehler beim Anlegen des Mitarbeitertyps " & ex.Message, MsgBoxStyle.Critical)
      Return False
    End Try
  End Function
  ''' <summary>
  ''' As a Sub it gives no result. A failure is visible only through the message box.
  ''' </summary>
  Public Shared Sub UpdateMitarbeitertyp(ds As TORTERIODataSource, dr As DataRow)
    Try

      Dim insup As New InsertUpateManager(ds, "t_fms_person_typ")
      insup.AddDataParameter("bezeichnung", dr("Bezeichnung").ToString)
      insup.AddWhereParameter("id", dr("id"))
      insup.PerformUpdate()
    Catch ex As Exception
      MsgBox("Fehler beim Update des Mitarbeitertyps " & ex.Message, MsgBoxStyle.Critical)
    End Try
  End Sub
  Public Shared Function DeleteMitarbeitertyp(ds As TORTERIODataSource, perstype As Integer) As Boolean
    Try

      ' The type is deleted only while no person row uses it. Otherwise an information box is
      ' shown and False is returned without deleting.
      Dim SQLSTR As String = "select distinct perstype from t_fms_person where perstype=" & perstype
      If ds.RunQuery(SQLSTR).Rows.Count = 0 Then
        SQLSTR = "delete from t_fms_person_typ where id=" & perstype
        ds.ExcecuteNonQuery(SQLSTR)
      Else
        MsgBox("Mitarbeitertyp kann nicht gelöscht werden." & vbNewLine & "Ist noch zugewiesen. ", MsgBoxStyle.Information)
        Return False
      End If


      Return True
    Catch ex As Exception
      MsgBox("Fehler beim Löschen des Mitarbeitertyps " & ex.Message, MsgBoxStyle.Critical)
      Return False
    End Try
  End Function

  Public Shared Function SpeichernZusaetzlicheDaten(ds As TORTERIODataSource, pnr As String, Dvernr As Integer, Bemerkung As String, Vorgesetzter As String, Beschaeftigungsart As String, Mentor As String, Rohrpost As String, keineBelegungNotwendig As Boolean) As Boolean
    Try

      ' Insert-or-update on the pnr and dvernr pair. The two keys go in as data columns for an
      ' insert and as where conditions for an update.
      Dim strSQL As String = "select * from T_FMS_PERSON_EXTENDED where pnr='" & SqlText(pnr) & "' and dvernr=" & Dvernr
      Dim dt As DataTable = ds.RunQuery(strSQL)

      Dim insup As New InsertUpateManager(ds, "T_FMS_PERSON_EXTENDED")
      insup.AddDataParameter("bemerkung", Bemerkung)
      insup.AddDataParameter("beschaeftigungsart", Beschaeftigungsart)
      insup.AddDataParameter("vorgesetzter", Vorgesetzter)
      insup.AddDataParameter("Mentor", Mentor)
      insup.AddDataParameter("Rohrpost", Rohrpost)
      insup.AddDataParameter("keineBelegungNotwendig", keineBelegungNotwendig)

      If dt.Rows.Count = 0 Then
        insup.AddDataParameter("dvernr", Dvernr)
        insup.AddDataParameter("pnr", pnr)
        insup.PerformInsert()
      Else
        insup.AddWhereParameter("dvernr", Dvernr)
        insup.AddWhereParameter("pnr", pnr)

        insup.PerformUpdate()
      End If

      Return True
    Catch ex As Exception
      LogHandler.ShowError(GetType(DBLayer), "Fehler beim Speichern der Zusätzilchen Daten " & ex.Message, ex)
      Return False
    End Try


  End Function

  Public Shared Function GetErinnerungsdatumByPNR(ds As TORTERIODataSource, PNR As String, FilterArt As String, NurZukuenftigeAnzeigen As Boolean, ShowInaktive As Boolean) As DataTable
    Try
      ' Style 104 renders the date as dd.mm.yyyy text in erinnerungdt, which UpdateErinnerung
      ' later reads back with CDate. The constant columns give the grid a "Dokumente" label and an
      ' empty ZusaetzlicheEmail slot to fill below.
      Dim strSQL As String = "select *,convert(nvarchar,erinnerungsdatum,104) as erinnerungdt,'Dokumente' as dokumente,'' as ZusaetzlicheEmail" & vbNewLine
      strSQL += " from t_fms_person_erinnerung where pnr='" & SqlText(PNR) & "'" & vbNewLine

      ' The placeholder text "Bitte wählen" means no filter on art.
      If FilterArt <> "Bitte wählen" Then strSQL += "and art='" & SqlText(FilterArt) & "'" & vbNewLine
      ' GETDATE includes the time of day, so a reminder dated earlier today is already left out.
      If NurZukuenftigeAnzeigen = True Then strSQL += " and Erinnerungsdatum > GETDATE() " & vbNewLine

      ' A NULL inaktiv counts as active.
      If ShowInaktive = False Then strSQL += " and (inaktiv = 0 or inaktiv is null)" & vbNewLine

      Dim dt As DataTable
      dt = ds.RunQuery(strSQL)

      For Each dr As DataRow In dt.Rows
        If Not IsDBNull(dr("zusaetzlichePNR")) Then
          dr("ZusaetzlicheEmail") = GetEmailFromPNR(ds, dr("zusaetzlichePNR"), False, "")
        End If
      Next
      ' The filled e-mails are no edit, so the rows stay unchanged and are not saved again.
      dt.AcceptChanges()

      Return dt
    Catch ex As Exception
      MsgBox("Fehler bei der Auslesen der Erinnerungsdaten" & ex.Message, MsgBoxStyle.Critical)
      Return Nothing
    End Try
  End Function

  Public Shared Function InsertErinnerung(ds As TORTERIODataSource, PNR As String, Erinnerungsdatum As DateTime, Art As String, Anmerkung As String, Beschreibung As String, userId As Integer) As Boolean
    Try
      Dim insup As New InsertUpateManager(ds, "T_FMS_PERSON_Erinnerung")
      insup.AddDataParameter("pnr", PNR)
      insup.AddDataParameter("Erinnerungsdatum", Erinnerungsdatum)
      insup.AddDataParameter("art", Art)
      insup.AddDataParameter("anmerkung", Anmerkung)
      insup.AddDataParameter("Beschreibung", Beschreibung)

      insup.AddDataParameter("cruid", userId)
      insup.AddDataParameter("crdat", Now)
      insup.PerformInsert()

      ' The highest autoid is taken as the id of the row just inserted. That id becomes the event
      ' key, so the insert has to come before this read.
      Dim maxAutoid As Integer = GetMaxAutoIDFromTable(ds, "T_FMS_PERSON_Erinnerung", "autoid")
      ' The module name, event type and autoid passed here are the key that UpdateErinnerung and
      ' DeleteErinnerung use again for the same reminder.
      Dim t As New Termin(String.Empty, "Erinnerung an einen Termin(Personaldatenverwaltung)", "Personaldatenverwaltung", "Erinnerung_Personal", maxAutoid, String.Empty, Erinnerungsdatum)
      t.Beschreibung = "Erinnerung " & Beschreibung
      ' A new reminder has no additional person, so only Email1 is filled.
      t.Email1 = FMCommon.GetEmailFromPNR(ds, PNR, False, "")
      t.Art = Art

      CreateEventAbortExsisting(ds, "Personaldatenverwaltung", "Erinnerung_Personal", maxAutoid, t, userId)

      Return True
    Catch ex As Exception
      LogHandler.ShowError(GetType(DBLayer), "Fehler beim Einfügen der Erinnerung " & ex.Message, ex)
      Return False
    End Try

  End Function

  Public Shared Function UpdateErinnerung(ds As TORTERIODataSource, dr As DataRow, userId As Integer) As Boolean
    Try
      Dim insup As New InsertUpateManager(ds, "T_FMS_PERSON_Erinnerung")
      insup.AddDataParameter("pnr", dr("PNR"))
      ' Erinnerungdt is the dd.mm.yyyy text from GetErinnerungsdatumByPNR, so the row must come
      ' from that query. CDate parses it with the current culture.
      insup.AddDataParameter("Erinnerungsdatum", CDate(dr("Erinnerungdt")))
      insup.AddDataParameter("art", dr("Art"))
      insup.AddDataParameter("anmerkung", dr("Anmerkung"))
      insup.AddDataParameter("Beschreibung", dr("Beschreibung"))
      insup.AddDataParameter("chuid", userId)
      insup.AddDataParameter("zusaetzlichePNR", (dr("zusaetzlichePNR")))
      insup.AddDataParameter("Inaktiv", (dr("inaktiv")))
      insup.AddDataParameter("chdat", Now)
      insup.AddWhereParameter("autoid", dr("Autoid"))
      insup.PerformUpdate()

      ' Rebuilds the event with the same key as InsertErinnerung and adds the additional person's
      ' e-mail as Email2.
      Dim t As New Termin(String.Empty, "Erinnerung an einen Termin(Personaldatenverwaltung)", "Personaldatenverwaltung", "Erinnerung_Personal", dr("autoid"), String.Empty, CDate(dr("Erinnerungdt")))
      t.Beschreibung = "Erinnerung " & dr("Beschreibung").ToString
      t.Email1 = FMCommon.GetEmailFromPNR(ds, dr("pnr").ToString, False, "")
      t.Email2 = FMCommon.GetEmailFromPNR(ds, dr("zusaetzlichePNR").ToString, False, "")
      t.Art = dr("Art")
      CreateEventAbortExsisting(ds, "Personaldatenverwaltung", "Erinnerung_Personal", dr("autoid"), t, userId)

      ' The history entry records the autoid and the date text as shown in the row.
      FMCommon.InsertIntoHistory(ds, "Personaldatenverwaltung", "Erinnerung", "Ändern einer Erinnerung", "ErinnerungsAutoid:" & dr("autoid") & " Neuer Wert: " & dr("Erinnerungdt"), userId)
      Return True
    Catch ex As Exception
      LogHandler.ShowError(GetType(DBLayer), "Fehler beim Speichern der Erinnerung " & ex.Message, ex)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Order of steps: reminder row, then its documents, then its event. If removing a document
  ''' throws, the event is not aborted, and False is returned even though the row is already
  ''' deleted.
  ''' </summary>
  Public Shared Function DeleteErinnerung(ds As TORTERIODataSource, autoidErinnerung As Integer, ListDocID As List(Of Integer), PluginManager As PlugInLib.PlugInManager) As Boolean
    Try
      Dim strSQL As String = "delete from t_fms_person_erinnerung where autoid=" & autoidErinnerung
      ds.ExcecuteNonQuery(strSQL)

      For Each docid In ListDocID
        RemoveDocument(ds, docid, PluginManager)
      Next

      ' Uses the same module, event type and autoid key that InsertErinnerung used, so it reaches
      ' that reminder's event.
      AbortEvent(ds, "Personaldatenverwaltung", "Erinnerung_Personal", autoidErinnerung)

      Return True
    Catch ex As Exception
      LogHandler.ShowError(GetType(DBLayer), "Fehler beim Löschen der Erinnerung " & ex.Message, ex)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Collects the ids of reminder documents in the person-data category linked through rkv_id. The
  ''' list feeds ListDocID of DeleteErinnerung. It is empty when nothing matches and Nothing when
  ''' the query fails.
  ''' </summary>
  Public Shared Function GetDokumenteErinnerungtoPNR(ds As TORTERIODataSource, RKV_ID As String) As List(Of Integer)
    Try
      Dim strSQL As String = "select docid from T_DOC_EXT" & vbNewLine
      strSQL += "where categoryid = " & PersMain.DOC_CAT & " and wid=" & PersMain.DOC_WID_ITEM_Erinnerung & vbNewLine
      strSQL += "and rkv_id = '" & SqlText(RKV_ID) & "'"


      Dim dt As DataTable = ds.RunQuery(strSQL)
      Dim ListDocID As New List(Of Integer)
      For Each dr As DataRow In dt.Rows
        ListDocID.Add(dr("docid"))
      Next

      Return ListDocID
    Catch ex As Exception
      LogHandler.ShowError(GetType(DBLayer), "Fehler beim Auslesen der Dokumente " & ex.Message, ex)
      Return Nothing
    End Try
  End Function

  ''' <summary>
  ''' NULL and DBNull become "". Single quotes are doubled so the value stays inside a quoted SQL
  ''' literal, for example O'Neil becomes O''Neil. It is only for values placed between quotes.
  ''' </summary>
  Private Shared Function SqlText(ByVal value As Object) As String
    If value Is Nothing OrElse IsDBNull(value) Then Return ""
    Return value.ToString.Replace("'", "''")
  End Function

End Class
