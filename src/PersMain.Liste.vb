' Loads the staff list shown in the grid dgPers and lets another module jump to one person in it.
' LoadData builds one SQL statement from the filter controls, runs it through m_datasource into
' the shared table m_Pers and, above a group level of 100, drops rows whose sites grant no read
' right. It then calls FillList, which lays a free-text filter over m_Pers through a DataView and
' passes the result to Fill. OnSessionValueChanged resets the filter controls, lets the UI settle
' and then selects and scrolls to the matching row. FillList depends on m_Pers having been loaded
' by LoadData first.
Imports TORTERIO.ADGV
Imports TORTERIO.XMLStructure
Imports Secure.Interface
Imports TORTERIO.RKVView.CommonUIControls.Tools.DataGridViewServiceProvider

Partial Public Class PersMain
    Inherits TORTERIO.PlugInLib.AbstractPlugInUC



#Region "Daten anzeigen"


    ''' <summary>
    ''' Sammelt alle Mitarbeiterdaten, die z.B. für die Anzeige in einem Grid benötigt werden
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadData()
        ' Any failure while building, running or site-filtering the query ends in the message box
        ' at the bottom. FillList is then skipped and the grid keeps its previous content.
        Try
            Dim strSql As String = ""
            strSql &= "Select " & vbNewLine
            ' distinct removes rows duplicated by the left joins below, for example a person with
            ' two badge rows that carry identical values.
            strSql &= "distinct fms.pnr, fms.PNRExtern as extPNR, fms.dvernr,rtrim(fms.ident)  as ident,rtrim(fnam) as fnam,rtrim(vnam) as vnam" & vbNewLine
            strSql &= ",erw.Email,erw.HauptNrBez,erw.Klappe,erw.Fax,erw.Handy " & vbNewLine
            strSql &= ",rtrim(fms.DSTNR) as dstnr,rtrim(fms.DSTNRZ) as dstnrz,rtrim(fms.DSTNRK) as dstnrk,rtrim(fms.DSTNRZK) DSTNRZK ,rtrim(fms.ORGBEZ) as orgbez,rtrim(fms.ORGBEZZ) as orgbezz,rtrim(fms.ORGBEZZ) as orgbezz,rtrim(fms.ZUGEWKURZ) as zugewkurz,rtrim(fms.ZUGEWLANG) as zugewlang,  " & vbNewLine
            strSql &= "fms.DPOABWE,fms.ABWBIS,fms.ABWVON,fms.EINDAT,fms.AUSDAT,fms.PENSDT,fms.GESCHL," & vbNewLine
            strSql &= "fms.akgrk,fms.akgrl,fms.akgr2k,fms.akgr2l,fms.btitk,fms.btitl,fms.ftitk,fms.ftitl,fms.atitk,fms.atitl," & vbNewLine
            strSql &= " fms.gebdat,fms.perstype,typ.bezeichnung as PerstypeBez,fms.dort,fms.knam,fms.BEXAUSM as BEXAUSM," & vbNewLine
            ' The site IDs are concatenated with a trailing comma, so one matching site gives
            ' "ID," and two give "ID1,ID2,". The site-rights loop trims this comma before
            ' splitting.
            strSql &= " (select LIEGID + ',' as [text()] from T_LIEGENSCHAFT lieg where lieg.KBEZ= fms.dort FOR XML path('') ) as liegids," & vbNewLine
            ' The cost centres are joined with ", " and reversed, stuff removes the first two
            ' characters of the reversed string, and the second reverse restores the order. "K1,
            ' K2, " becomes "K1, K2". Only cost rows of a stock version with ber_id 7 are counted.
            strSql &= " reverse(stuff(reverse((select bk.KOSTEN_ID + ', ' as [text()] from (select belegkosten.KOSTEN_ID,pnr from T_FM_BELEGKOSTEN_PERS belegkosten inner join T_FM_VERSION vers on vers.id = belegkosten.VERS_ID and vers.Bestand <> 0 and vers.ber_id = 7) bk where bk.pnr= fms.pnr FOR XML path('') )), 1, 2, '')) kostenstellen, " & vbNewLine

            ' Counts the person's documents in the category DOC_CAT with one of the three item
            ' WIDs and renders the count as text such as "Dokumente (3)".
            strSql &= "(select 'Dokumente ('+ convert(nvarchar,COUNT(wid)) +')' " & " from T_DOC_EXT where T_DOC_EXT.RKV_ID=fms.PNR and CategoryID=" & DOC_CAT & " and (WID=" & DOC_WID_ITEM & " or WID = " & DOC_WID_ITEMBescheinigung & " or WID = " & DOC_WID_ITEMZeugnis & ") ) as anzahlDokumente" & vbNewLine

            ' The dates are stored as text in the form dd.mm.yyyy. Rebuilding them as yyyymmdd
            ' from characters 7-10, 4-5 and 1-2 gives a string that sorts in date order.
            strSql &= ",SUBSTRING(fms.ABWBIS,7,4) + SUBSTRING(fms.ABWBIS,4,2)+ SUBSTRING(fms.ABWBIS,1,2) as sortABWBIS," & vbNewLine
            strSql &= "SUBSTRING(fms.ABWVON,7,4) + SUBSTRING(fms.ABWVON,4,2)+ SUBSTRING(fms.ABWVON,1,2) as sortABWVON," & vbNewLine
            strSql &= "SUBSTRING(fms.eindat,7,4) + SUBSTRING(fms.eindat,4,2)+ SUBSTRING(fms.eindat,1,2) as sortEindat," & vbNewLine
            strSql &= "SUBSTRING(fms.AUSDAT,7,4) + SUBSTRING(fms.AUSDAT,4,2)+ SUBSTRING(fms.AUSDAT,1,2) as sortAUSDAT," & vbNewLine
            strSql &= "SUBSTRING(fms.PENSDT,7,4) + SUBSTRING(fms.PENSDT,4,2)+ SUBSTRING(fms.PENSDT,1,2) as sortPENSDAT," & vbNewLine

            strSql &= "fms.STR,fms.STR2,fms.ORT,fms.ORT2,fms.PLZ,fms.PLZ2," & vbNewLine
            strSql &= "FNAM + ' ' + VNAM as sortIdent, persext.Beschaeftigungsart, persext.Rohrpost, persext.keineBelegungNotwendig" & vbNewLine
            'Ausweis
            strSql &= ",ausweis.ausweisnr,ausweis.anmerkung,ausweis.ausdat as ausgabedatum,ausweis.rueckdat as rueckgabedatum,ausweis.autoid as ausweisautoid" & vbNewLine

            ' The room-allocation columns are only selected when the allocation policy allows
            ' reading and the checkbox is set. The same condition guards the derived table "db"
            ' further down, so both parts of the query always appear together.
            If m_SecPolicyBelegung.AllowRead AndAlso chkBelegDaten.Checked Then
                strSql &= ",db.TUERSNR,db.NUTZUNG,db.RAUM_TYP,db.BELEG_Wirtschaftskoerper,db.BELEG_ObjektName,db.BELEG_GeschossName,db.ABT_NAME,db.ABT_NAME_LANG" & vbNewLine
            End If

            strSql &= "from t_fms_person fms" & vbNewLine
            ' erw.id is left-padded with zeros and cut to its last 7 characters to match the PNR
            ' format, so "123" becomes "0000123".
            strSql &= "left join T_telvz_vwMitarbeiterErw erw on fms.PNR = right('0000000' + erw.id,7)" & vbNewLine
            strSql &= "left join T_FMS_PERSON_TYP typ on typ.id=fms.perstype" & vbNewLine
            strSql &= "left join T_FMS_PERS_AUSWEIS ausweis on ausweis.pnr= fms.pnr" & vbNewLine
            strSql &= "left join T_FMS_PERSON_EXTENDED persext on fms.pnr = persext.pnr " & vbNewLine


            If m_SecPolicyBelegung.AllowRead AndAlso chkBelegDaten.Checked Then

                'join mit der Datenbelegung der Personen 

                strSql &= "Left Join" & vbNewLine
                strSql &= "(" & vbNewLine
                ' The derived table yields one row per allocation of a person in a stock version,
                ' with its room and department names.
                strSql &= vbTab & "Select  db.PNR,db.DVERNR, qrr.TUERSNR,qrr.NUTZUNG,rtyp.NAME As RAUM_TYP," & vbNewLine
                strSql &= " lieg.Wirtschaftskoerper BELEG_Wirtschaftskoerper," & vbNewLine
                strSql &= vbTab & "ISNULL(obj.bez, fmsObj.Name) As BELEG_ObjektName," & vbNewLine
                strSql &= vbTab & "fmsGesch.Name as BELEG_GeschossName," & vbNewLine
                strSql &= vbTab & "abt.NAME as ABT_NAME, abt.NAME_LANG as ABT_NAME_LANG"
                strSql &= vbNewLine
                strSql &= vbTab & "From T_FM_BELEGPERS db" & vbNewLine
                strSql &= vbTab & "inner Join T_FM_BELEGPERS_RAUM dbr on db.RAUMNR = dbr.RAUMNR And db.VERSION_ID = dbr.VERSION_ID" & vbNewLine
                strSql &= vbTab & "inner Join T_FM_VERSION v on db.VERSION_ID = v.ID And v.Bestand <> 0" & vbNewLine
                strSql &= vbTab & "left Join T_FM_ABTEILUNG abt on db.ABT_ID = abt.ID" & vbNewLine
                strSql &= vbTab & "inner Join T_FM_RAUMTYP rtyp on dbr.RAUMTYP=rtyp.ID" & vbNewLine
                strSql &= vbNewLine

                ' Site, object and floor are matched on RKV_ID prefixes of 6, 10 and 14
                ' characters. The object name falls back to fmsProject when T_OBJEKT has no match.
                strSql &= vbTab & "Left Join QRR_RAUM qrr on dbr.RKV_ID = qrr.RKV_ID" & vbNewLine
                strSql &= vbTab & "Left Join T_LIEGENSCHAFT lieg On left(qrr.RKV_ID, 6) = lieg.LIEGID" & vbNewLine
                strSql &= vbTab & "Left Join T_OBJEKT obj On left(qrr.RKV_ID, 10) = obj.LIEGID + '-' + obj.OBJID" & vbNewLine
                strSql &= vbTab & "Left Join fmsProject fmsObj On left(qrr.RKV_ID, 10) = fmsObj.RKV_KEY" & vbNewLine
                strSql &= vbTab & "Left Join fmsProject fmsGesch On left(qrr.RKV_ID, 14) = fmsGesch.RKV_KEY" & vbNewLine


                ' Only allocations with APFREI = 0 are joined.
                strSql &= " WHERE db.APFREI = 0 and v.BESTAND <> 0" & vbNewLine
                ' The join uses PNR and DVERNR together, so each allocation attaches only to the
                ' matching employment record.
                strSql &= ") as db on fms.PNR = db.PNR And db.DVERNR = fms.DVERNR" & vbNewLine

            End If

            ' "1=1" lets every optional condition below start with "and" whatever combination is
            ' active.
            strSql &= "where 1=1" & vbNewLine

            ' The date filter only applies when chkFilter is checked. cmbAuswahl picks the date
            ' column.
            If dtpFilterDatum.Value.ToString <> String.Empty AndAlso chkFilter.Checked Then
                ' The operator must exactly match one of the combo's items. Typed text that
                ' matches no item throws, so only listed operators reach the SQL.
                Dim idxOperator As Integer = cmbGTLT.FindStringExact(cmbGTLT.Text)
                If idxOperator < 0 Then
                    Throw New ArgumentException("Ungültiger Vergleichsoperator: " & cmbGTLT.Text)
                End If
                Dim strOperator As String = cmbGTLT.GetItemText(cmbGTLT.Items(idxOperator))
                If cmbAuswahl.Text = "Austrittsdatum" Then
                    ' len > 0 skips empty date strings before conversion. Style 103 reads the
                    ' stored text and the picker text day first.
                    strSql &= "and len(fms.ausdat) > 0  and convert(date,fms.AUSDAT,103) " & strOperator & " convert(date,'" & dtpFilterDatum.Value.ToString & "',103)" & vbNewLine
                ElseIf cmbAuswahl.Text = "Eintrittsdatum" Then
                    strSql &= "and len(fms.eindat) > 0  and convert(date,fms.eindat,103) " & strOperator & " convert(date,'" & dtpFilterDatum.Value.ToString & "',103)" & vbNewLine
                ElseIf cmbAuswahl.Text = "Pensionsantritt" Then
                    strSql &= "and len(fms.pensdt) > 0  and convert(date,fms.penSDT,103) " & strOperator & " convert(date,'" & dtpFilterDatum.Value.ToString & "',103)" & vbNewLine
                ElseIf cmbAuswahl.Text = "Abwesend von" Then
                    strSql &= "and len(fms.AbwVon) > 0  and convert(date,fms.AbwVon,103) " & strOperator & " convert(date,'" & dtpFilterDatum.Value.ToString & "',103)" & vbNewLine
                ElseIf cmbAuswahl.Text = "Abwesend bis" Then
                    strSql &= "and len(fms.AbwBis) > 0  and convert(date,fms.AbwBis,103) " & strOperator & "convert(date,'" & dtpFilterDatum.Value.ToString & "',103)" & vbNewLine
                End If
            End If

            ' The department filter is skipped for the placeholder "Bitte wählen" and for empty
            ' text. It matches either of the two department short codes.
            If cmbAbteilung.Text <> "Bitte wählen" AndAlso cmbAbteilung.Text <> String.Empty Then
                strSql &= " and (fms.dstnrk='" & cmbAbteilung.Text.Replace("'", "''") & "' or fms.dstnrzk='" & cmbAbteilung.Text.Replace("'", "''") & "')" & vbNewLine
            End If

            ' A selected value of -1 means that no person type is filtered.
            If cmbPerstypen.SelectedValue <> -1 Then
                strSql &= "and fms.perstype=" & cmbPerstypen.SelectedValue & vbNewLine
            End If
            ' With the checkbox set, only people are kept whose exit date and pension date are
            ' empty or not before today. Style 104 parses dd.mm.yyyy.
            If chkAusgetretene.Checked Then
                strSql &= " and (rtrim(ISNULL(fms.ausdat,'')) = '' or CONVERT(date,fms.ausdat,104) >= convert(date,GETDATE(),104)) " & vbNewLine
                strSql &= "and (rtrim(ISNULL(fms.pensdt,'')) =  '' or CONVERT(date,fms.pensdt,104) >= convert(date,GETDATE(),104))" & vbNewLine
            End If


            ' ISNULL(MANDANT_ID, x) = x keeps rows of the current client and also rows that have
            ' no client at all.
            If m_MandantId.HasValue Then
                strSql &= " and ISNULL(MANDANT_ID," & m_MandantId & ")=" & m_MandantId
            End If

            strSql &= "order by sortIdent,fms.pnr,dvernr" & vbNewLine

            ' The query result replaces m_Pers completely. Every later filter in FillList works on
            ' this table.
            m_Pers = m_datasource.RunQuery(strSql)
            ' Site filtering runs only for a GroupLevel above 100.
            If m_SecPolicy.GroupLevel > 100 Then

                ' Rows are collected first and removed after the loop, because removing them from
                ' Rows inside the For Each would break the enumeration.
                Dim toRemove As New ArrayList
                For Each dr As DataRow In m_Pers.Rows
                    Try
                        Dim hasRight As Boolean = True
                        ' A row is kept as soon as one of its site IDs grants read; rows where no
                        ' site ID does are removed. If the check throws for a row, that row is
                        ' removed too.
                        For Each ID As String In dr("liegids").ToString.TrimEnd(",").Split(",")
                            If m_SecProvider.GetInheritedSecPolicyProjectDependend(ProvidedName, ID).AllowRead Then
                                hasRight = False
                                Exit For
                            End If
                        Next
                        If hasRight Then
                            toRemove.Add(dr)
                        End If
                    Catch ex As Exception
                        toRemove.Add(dr)
                    End Try

                Next
                For Each dr As DataRow In toRemove
                    m_Pers.Rows.Remove(dr)
                Next
            End If

            ' Called without a filter, FillList shows the whole loaded table.
            FillList()
        Catch ex As Exception
            MsgBox("Fehler beim Laden der Personendaten!" & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Fehler...")
        End Try
    End Sub

    ''' <summary>
    ''' Einfüllen der geladenen Daten in die Tabelle
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FillList(Optional ByVal Filter As String = "")
        ' Builds a DataView filter expression from one search text over all columns of m_Pers.
        ' Each column contributes a clause and the clauses are joined with OR.
        Dim strCriteria As String = ""

        ' 1. Die Filterfelder werden geprüft und erzeugen den nachfolgenden Filter
        If Filter <> String.Empty AndAlso Filter <> My.Resources.strFilterBox Then
            ' A string column gets a Like '*text*' clause, with single quotes doubled so the text
            ' stays inside the literal.
            For Each Col As DataColumn In m_Pers.Columns
                If Col.DataType.FullName = GetType(String).FullName Then
                    strCriteria &= Col.ColumnName & " Like '*" & Filter.Replace("'", "''") & "*' OR "
                ElseIf IsNumeric(Filter) AndAlso Col.DataType IsNot GetType(DateTime) Then
                    Dim NewFilter As String = Filter.Replace(",", ".")
                    While NewFilter.StartsWith(".")
                        NewFilter = NewFilter.TrimStart(".")
                    End While
                    While NewFilter.EndsWith(".")
                        NewFilter = NewFilter.TrimEnd(".")
                    End While
                    If CharCount(NewFilter, ".") = 1 Then
                        strCriteria &= Col.ColumnName & "=" & NewFilter & " OR "
                    End If
                End If
            Next
        End If
        Dim trimChars As Char() = {"O"c, "R"c, " "c}
        ' Trimming the characters O, R and space removes the trailing " OR ". "pnr Like '*x*' OR "
        ' becomes "pnr Like '*x*'".
        strCriteria = strCriteria.TrimEnd(trimChars)

        ' 2. Der aktuelle Filter wird auf die Datentabelle gelegt und diese eingefüllt
        If strCriteria <> String.Empty AndAlso m_Pers IsNot Nothing Then
            ' The view shows current rows that match the expression, with no sort order of its
            ' own.
            Dim dv As New DataView(m_Pers, strCriteria.TrimEnd("O"), "", DataViewRowState.CurrentRows)
            Fill(dgPers, dv)
        ElseIf strCriteria = String.Empty Or Filter = My.Resources.strFilterBox Then
            Fill(dgPers, m_Pers)
        End If
    End Sub


    ''' <summary>
    ''' Zählt die Anzahl der übergebenen Zeichen (Match) im übergebenen String (Str)
    ''' </summary>
    ''' <param name="Str">Zu untersuchender String</param>
    ''' <param name="Match">Zeichen, das gezählt wird</param>
    ''' <returns>Anzahl</returns>
    ''' <remarks></remarks>
    Private Function CharCount(ByVal Str As String, ByVal Match As String) As Integer
        ' An empty string leaves intCount at its default of 0.
        Dim intCount As Integer
        If Str <> String.Empty Then
            intCount = 0
            For i As Integer = 0 To Str.Length - 1
                ' The comparison is made one character at a time, so a Match longer than one
                ' character never counts.
                If Str.Substring(i, 1) = Match Then intCount += 1
            Next
        End If
        Return intCount
    End Function

    ''' <summary>
    ''' Bekommt die neue Person, wenn z.B. im Projektmodul 2 Personen-Belegungstabs offen sind und im zweiten auf die Dvernr eines BPe´s geklickt wurde
    ''' Dieser Personentab wird dann geschlossen und diese Person im 1. Tab ausgewählt
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub OnSessionValueChanged(sender As Object, e As TORTERIO.SessionValueChangedEventArgs)
        Try


            ' Only the key "PersMain_SelectSpecificMember" is handled. Every other session key is
            ' ignored.
            Select Case e.Key
                Case "PersMain_SelectSpecificMember"
                    Dim PNR, Dvernr, AbAusgetretene As String

                    ' The value is expected as "PNR;DVERNR;flag". Any other number of parts
                    ' ignores the request.
                    Dim PersPar As String() = e.NewValue.ToString.Split(";")
                    If (PersPar.Count = 3) Then
                        PNR = PersPar(0)
                        Dvernr = PersPar(1)
                        AbAusgetretene = PersPar(2)

                        ' Person type, department, text filter and date filter are reset so that
                        ' the target person is not hidden by a filter.
                        cmbPerstypen.SelectedIndex = 0
                        cmbAbteilung.SelectedIndex = 0
                        filterBoxListen.SetFiltertext = ""
                        filterBoxListen.Refresh()
                        chkFilter.Checked = False
                        ' A non-empty third part unchecks the checkbox, so people who have left
                        ' are listed as well.
                        If AbAusgetretene <> String.Empty Then chkAusgetretene.Checked = False

                        ' DoEvents processes the events raised by the control changes above before
                        ' the grid rows are scanned.
                        Application.DoEvents()

                        ' The rows are compared by PNR and DVERNR as strings. The first match is
                        ' focused, made the only selection and scrolled to the top.
                        For Each dg As DataGridViewRow In dgPers.Rows
                            Dim curpnr As String = CType(dg.DataBoundItem, DataRowView).Row("PNR").ToString
                            Dim curdvernr = CType(dg.DataBoundItem, DataRowView).Row("DVERNR").ToString

                            If curpnr = PNR AndAlso curdvernr = Dvernr Then
                                dgPers.Select()
                                dgPers.ClearSelection()
                                dg.Selected = True
                                dgPers.FirstDisplayedScrollingRowIndex = dg.Index
                                Exit For
                            End If
                        Next
                    End If
            End Select
        Catch ex As Exception
            ' Failures are only logged, and the grid keeps whatever selection it had.
            TORTERIO.LogHandler.LogError(GetType(PersMain), "Fehler beim Switchen zu einer Person aus anderem Modul:", ex)
        End Try
    End Sub

#End Region

End Class
