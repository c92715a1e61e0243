''' <summary>
''' Shared data-access functions of the ID cards (T_FMS_PERS_AUSWEIS, dates as dd.MM.yyyy text)
''' and their history. Errors are shown through LogHandler, and the function then returns False
''' or Nothing instead of throwing.
''' </summary>
Public Class DBLayerAusweis

  Private Const KeineAusgabe As String = "Keine Ausgabe"

  ''' <summary>
  ''' Formats a date as dd.MM.yyyy text, the form every date column of the card table is stored and
  ''' compared in; the time part is dropped.
  ''' </summary>
  Private Shared Function Datum(d As Date) As String
    Return d.ToString("dd.MM.yyyy")
  End Function

  Private Shared Function SelectAusweise(ds As TORTERIODataSource, where As String, ParamArray params() As System.Data.Common.DbParameter) As DataTable
    ' For a card with a PNR the holder name comes from the person table, trimmed; otherwise the
    ' name typed on the card itself is shown.
    Dim strSQL As String = "select a.autoid, a.ausweisnr, a.anmerkung, a.dienststelle, case when isnull(a.pnr,'') = '' then a.ident else rtrim(p.ident) end as ident, a.pnr," & vbNewLine
    ' ausdat is selected twice, so the issue date is also available under the column name
    ' ausgabedatum.
    strSQL &= "a.gebdat, a.ausdat, a.ausdat as ausgabedatum, a.rueckdat, a.vorRueckDat from T_FMS_PERS_AUSWEIS a" & vbNewLine
    ' The person table is grouped by pnr with min(ident), so a card yields one row even when
    ' several person rows share its PNR. The where text is appended as given, so callers pass only
    ' fixed clauses and put values in params.
    strSQL &= "left join (select pnr, min(ident) as ident from T_FMS_PERSON group by pnr) p on p.pnr = a.pnr " & where & " order by a.ausweisnr"
    Dim dt As DataTable = ds.RunQuery(strSQL, params)
    ' zuwpnr is computed here rather than in SQL. A null pnr converts to an empty string, so it
    ' gives False.
    dt.Columns.Add("zuwpnr", GetType(Boolean))
    For Each dr As DataRow In dt.Rows
      dr("zuwpnr") = dr("pnr").ToString <> String.Empty
    Next
    ' Accepting the changes keeps the computed zuwpnr values from marking every row as Modified.
    dt.AcceptChanges()
    Return dt
  End Function

  Public Shared Function GetAllePersausweise(ds As TORTERIODataSource) As DataTable
    Try
      ' An empty where text selects every card, ordered by card number.
      Return SelectAusweise(ds, "")
    Catch ex As Exception
      LogHandler.ShowError(GetType(DBLayerAusweis), "Fehler beim Auslesen der Ausweise " & ex.Message, ex)
      Return Nothing
    End Try
  End Function

  Public Shared Function GetAllePersausweiseByAutoid(ds As TORTERIODataSource, autoid As Integer) As DataTable
    Try
      Return SelectAusweise(ds, "where a.autoid = @autoid", ds.GetNewParameter("@autoid", autoid))
    Catch ex As Exception
      LogHandler.ShowError(GetType(DBLayerAusweis), "Fehler beim Auslesen des Ausweises " & ex.Message, ex)
      Return Nothing
    End Try
  End Function

  ''' <summary>
  ''' Neu inserts the card and hands the new autoid and the mode Bearbeiten back; Bearbeiten
  ''' updates the card autoid. With a person assigned (a PNR; FEditAusweis passes "" in free mode
  ''' and "-1" when none was picked) the card holds that PNR and no typed holder, office or birth
  ''' date, otherwise the typed holder. PnrZuw is not read: FEditAusweis keeps it as loaded, not
  ''' as the mode combo is switched. The placeholder "Keine Ausgabe" writes nothing and sets
  ''' autoid to no card.
  ''' </summary>
  Public Shared Function InsertUpdateAusweis(ds As TORTERIODataSource, Ausweisnr As String, Anmerkung As String, ByRef Modus As EnumAusweis, PnrZuw As Boolean, ByRef AusweisAutoid As Object,
                                             Dienststelle As String, Name As String, Pnr As String, Gebdat As String, GebdatGesetzt As Boolean, VorRueckGesetzt As Boolean, VorRueckDat As Date) As Boolean
    Try
      If Ausweisnr = KeineAusgabe Then
        AusweisAutoid = DBNull.Value
        Return True
      End If
      Dim insup As New InsertUpateManager(ds, "T_FMS_PERS_AUSWEIS")
      insup.AddDataParameter("ausweisnr", Ausweisnr)
      insup.AddDataParameter("anmerkung", Anmerkung)
      ' Exactly one side is stored: the PNR, or the typed holder, office and birth date. The other
      ' side is written as Nothing, so switching a card between modes clears the old values.
      If Pnr <> "" AndAlso Pnr <> "-1" Then
        insup.AddDataParameter("pnr", Pnr)
        insup.AddDataParameter("ident", Nothing)
        insup.AddDataParameter("dienststelle", Nothing)
        insup.AddDataParameter("gebdat", Nothing)
      Else
        insup.AddDataParameter("pnr", Nothing)
        insup.AddDataParameter("ident", Name)
        insup.AddDataParameter("dienststelle", Dienststelle)
        ' Gebdat is parsed only when GebdatGesetzt is True, using the current culture's date
        ' rules.
        insup.AddDataParameter("gebdat", If(GebdatGesetzt, Datum(CDate(Gebdat)), Nothing))
      End If
      insup.AddDataParameter("vorRueckDat", If(VorRueckGesetzt, Datum(VorRueckDat), Nothing))
      If Modus = EnumAusweis.Neu Then
        insup.AddDataParameter("cruid", PlugInManager.Instance.SecurityProvider.CurrentUser.ID)
        insup.AddDataParameter("crdat", Now)
        insup.PerformInsert()
        ' After the insert, the new card's autoid is read back as the highest autoid in the table.
        AusweisAutoid = CInt(ds.GetValue("select max(autoid) from T_FMS_PERS_AUSWEIS"))
        ' Switching the mode makes the caller's next save of the same card an update instead of a
        ' second insert.
        Modus = EnumAusweis.Bearbeiten
      Else
        insup.AddDataParameter("chuid", PlugInManager.Instance.SecurityProvider.CurrentUser.ID)
        insup.AddDataParameter("chdat", Now)
        insup.AddWhereParameter("autoid", AusweisAutoid)
        insup.PerformUpdate()
      End If
      Return True
    Catch ex As Exception
      LogHandler.ShowError(GetType(DBLayerAusweis), "Fehler beim Speichern des Ausweises " & ex.Message, ex)
      Return False
    End Try
  End Function

  ''' <summary>An empty VorRueckDat (Nothing) stores no expected return date.</summary>
  Public Shared Function SetAusgabeDatum(ds As TORTERIODataSource, Ausgabedatum As Date, autoid As Integer, VorRueckDat As Date, Pnr As String, userId As Integer) As Boolean
    Try
      ' Issuing a card clears rueckdat, and SetRueckgabeDatum clears ausdat and pnr, so a row
      ' holds either an issue or a return state.
      Dim strSQL As String = "update T_FMS_PERS_AUSWEIS set ausdat = @ausdat, rueckdat = null, vorRueckDat = @vor, chuid = @user, chdat = @jetzt"
      ' With an empty Pnr the update leaves the stored pnr as it is.
      If Pnr <> String.Empty Then strSQL &= ", pnr = @pnr"
      ds.ExcecuteNonQuery(strSQL & " where autoid = @autoid", ds.GetNewParameter("@ausdat", Datum(Ausgabedatum)), ds.GetNewParameter("@vor", If(VorRueckDat = Nothing, Nothing, Datum(VorRueckDat))),
                          ds.GetNewParameter("@user", userId), ds.GetNewParameter("@jetzt", Now), ds.GetNewParameter("@pnr", Pnr), ds.GetNewParameter("@autoid", autoid))
      ' The history row is written after the card update. If it throws, the Catch returns False
      ' even though the card row has already changed.
      InsertHistoryEintrag(ds, Datum(Ausgabedatum), autoid, "Ausgabe", userId)
      Return True
    Catch ex As Exception
      LogHandler.ShowError(GetType(DBLayerAusweis), "Fehler bei der Ausgabe des Ausweises " & ex.Message, ex)
      Return False
    End Try
  End Function

  Public Shared Function SetRueckgabeDatum(ds As TORTERIODataSource, Rueckgabedatum As Date, autoid As Integer, userId As Integer) As Boolean
    Try
      ds.ExcecuteNonQuery("update T_FMS_PERS_AUSWEIS set rueckdat = @rueck, ausdat = null, pnr = null, chuid = @user, chdat = @jetzt where autoid = @autoid",
                          ds.GetNewParameter("@rueck", Datum(Rueckgabedatum)), ds.GetNewParameter("@user", userId), ds.GetNewParameter("@jetzt", Now), ds.GetNewParameter("@autoid", autoid))
      InsertHistoryEintrag(ds, Datum(Rueckgabedatum), autoid, "Rückgabe", userId)
      Return True
    Catch ex As Exception
      LogHandler.ShowError(GetType(DBLayerAusweis), "Fehler bei der Rückgabe des Ausweises " & ex.Message, ex)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' There is no Try here, so a failure reaches the calling function's Catch. Datum is expected
  ''' already formatted as dd.MM.yyyy, and Art holds "Ausgabe" or "Rückgabe" in the shown callers.
  ''' </summary>
  Public Shared Sub InsertHistoryEintrag(ds As TORTERIODataSource, Datum As String, autoid As Integer, Art As String, userId As Integer)
    ds.ExcecuteNonQuery("insert into T_FMS_PERS_AUSWEIS_HISTORY (ausweisautoid, datum, art, benutzer) values (@autoid, @datum, @art, @user)",
                        ds.GetNewParameter("@autoid", autoid), ds.GetNewParameter("@datum", Datum), ds.GetNewParameter("@art", Art), ds.GetNewParameter("@user", userId))
  End Sub

End Class
