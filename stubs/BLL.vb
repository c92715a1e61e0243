' Stand-in for the host framework's business layer (BLL): the shared person, grid, document,
' list-view and property functions that the plug-in calls, over the SQLite stand-in database.
Imports System.Windows.Forms
Imports TORTERIO.XMLStructure

Namespace Global.TORTERIO.BLL

    Public Enum enumPersTypes
        virtuell = 11000
        externeVirtuell = 11500
    End Enum

    Public Enum EnumRueckgabeNumericOrString
        Numeric
        mitKonkatenationundAnfuehrungszeichenString
    End Enum

    Public Class FMCommon

        ''' <summary>Erster Wert der Abfrage oder Nothing.</summary>
        Friend Shared Function Wert(ds As TORTERIODataSource, sql As String, ParamArray p() As System.Data.Common.DbParameter) As Object
            Dim dt = ds.RunQuery(sql, p)
            Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0)(0))
        End Function

        Private Shared Function Param(ds As TORTERIODataSource, name As String, value As Object) As System.Data.Common.DbParameter
            Return ds.GetNewParameter(name, value)
        End Function

        Public Shared Sub AddTextboxColumnToDG(dg As DataGridView, Spaltenname As String, Headertext As String, Datenfeldname As String, maxLength As Integer, Spaltenbreite As Integer, Optional auffuellen As DataGridViewAutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None, Optional onlyread As Boolean = False, Optional Visible As Boolean = True, Optional FormatStyle As String = "", Optional Ausrichtung As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleLeft, Optional Parser As Parsers.IParser = Nothing)
            Dim col As New DataGridViewTextBoxColumn With {.Name = Spaltenname, .HeaderText = Headertext, .DataPropertyName = Datenfeldname, .Width = Spaltenbreite, .ReadOnly = onlyread, .Visible = Visible, .Tag = Parser}
            If maxLength > 0 Then col.MaxInputLength = maxLength
            If auffuellen = DataGridViewAutoSizeColumnsMode.Fill Then col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            If FormatStyle <> "" Then col.DefaultCellStyle.Format = FormatStyle
            col.DefaultCellStyle.Alignment = Ausrichtung
            dg.Columns.Add(col)
        End Sub

        Public Shared Sub AddDatumColumnToDG(dg As DataGridView, Spaltenname As String, Headertext As String, Datenfeldname As String, Spaltenbreite As Integer, auffuellen As DataGridViewAutoSizeColumnsMode, onlyread As Boolean, Visible As Boolean, Optional FormatStyle As String = "", Optional Ausrichtung As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dg, Spaltenname, Headertext, Datenfeldname, 0, Spaltenbreite, auffuellen, onlyread, Visible, FormatStyle, Ausrichtung)
        End Sub

        Public Shared Sub AddCheckboxColumnToDG(dg As DataGridView, Spaltenname As String, Headertext As String, Datenfeldname As String, Spaltenbreite As Integer, auffuellen As DataGridViewAutoSizeColumnsMode, onlyread As Boolean, Visible As Boolean, Optional ThreeState As Boolean = False)
            dg.Columns.Add(New DataGridViewCheckBoxColumn With {.Name = Spaltenname, .HeaderText = Headertext, .DataPropertyName = Datenfeldname, .Width = Spaltenbreite, .ReadOnly = onlyread, .Visible = Visible, .ThreeState = ThreeState})
        End Sub

        Public Shared Sub AddCmbBoxColumnToDG(dg As DataGridView, Spaltenname As String, Headertext As String, Datenfeldname As String, Spaltenbreite As Integer, Daten As DataTable, ValueMember As String, DisplayMember As String, auffuellen As DataGridViewAutoSizeColumnsMode, onlyread As Boolean, Visible As Boolean, Optional FormatStyle As String = "", Optional Ausrichtung As DataGridViewContentAlignment = DataGridViewContentAlignment.NotSet)
            dg.Columns.Add(New DataGridViewComboBoxColumn With {.Name = Spaltenname, .HeaderText = Headertext, .DataPropertyName = Datenfeldname, .Width = Spaltenbreite, .DataSource = Daten, .ValueMember = ValueMember, .DisplayMember = DisplayMember, .ReadOnly = onlyread, .Visible = Visible})
        End Sub

        Public Shared Sub AddLinkColumnToDG(dg As DataGridView, Spaltenname As String, Headertext As String, Text As String, Spaltenbreite As Integer, auffuellen As DataGridViewAutoSizeColumnsMode, onlyread As Boolean, Visible As Boolean)
            Dim col As New DataGridViewLinkColumn With {.Name = Spaltenname, .HeaderText = Headertext, .Width = Spaltenbreite, .ReadOnly = onlyread, .Visible = Visible}
            dg.Columns.Add(col)
            col.UseColumnTextForLinkValue = True
            col.Text = Text
        End Sub

        Public Shared Sub AddImageColumnToDG(dg As DataGridView, Spaltenname As String, Bild As Image, Spaltenbreite As Integer, Headertext As String)
            dg.Columns.Add(New DataGridViewImageColumn With {.Name = Spaltenname, .Image = Bild, .Width = Spaltenbreite, .HeaderText = If(Headertext, "")})
        End Sub

        Public Shared Sub AddDeleteColumnToDG(dg As DataGridView)
            dg.Columns.Add(New DataGridViewImageColumn With {.Name = "colDelete", .Image = New Bitmap(16, 16), .Width = 30, .HeaderText = ""})
        End Sub

        Public Shared Sub AddEditColumnToDG(dg As DataGridView)
            dg.Columns.Add(New DataGridViewImageColumn With {.Name = "colEdit", .Image = New Bitmap(16, 16), .Width = 30, .HeaderText = ""})
        End Sub

        ''' <summary>Fügt am Anfang eine Zeile "Bitte wählen" (Wert -1) ein.</summary>
        Public Shared Sub InsertLeerzeileToDatatable(dt As DataTable, SpaltennameValue As String, SpaltennameDisplay As String, Text As String)
            Dim dr = dt.NewRow
            dr(SpaltennameValue) = If(dt.Columns(SpaltennameValue).DataType Is GetType(String), CObj(Text), -1)
            dr(SpaltennameDisplay) = Text
            dt.Rows.InsertAt(dr, 0)
        End Sub

        Public Shared Function GetDistinctWerteAusEinerSpalte(ds As TORTERIODataSource, Spalte As String, Tabelle As String, Where As String) As DataTable
            Return ds.RunQuery("select distinct " & Spalte & " as Distinctwert from " & Tabelle & " where " & Spalte & " is not null" & If(Where <> "", " and " & Where, "") & " order by 1")
        End Function

        Public Shared Function GetPerson(ds As TORTERIODataSource, pnr As String) As DataRow
            Return ds.RunQuery("select * from T_FMS_PERSON where pnr=@pnr", Param(ds, "@pnr", pnr)).Rows.Cast(Of DataRow).FirstOrDefault
        End Function

        Public Shared Function GetIdentFromPNR(ds As TORTERIODataSource, pnr As String) As String
            Return Convert.ToString(FMCommon.Wert(ds, "select rtrim(ident) from T_FMS_PERSON where pnr=@pnr", Param(ds, "@pnr", pnr)))
        End Function

        ''' <summary>E-Mail-Adressen zu einer PNR oder einer Liste "pnr;pnr;", mit ";" getrennt.</summary>
        Public Shared Function GetEmailFromPNR(ds As TORTERIODataSource, PNRs As String, mitName As Boolean, Trenner As String) As String
            Dim result As New List(Of String)
            For Each pnr In Convert.ToString(PNRs).Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim mail = Convert.ToString(FMCommon.Wert(ds, "select email from T_telvz_vwMitarbeiterErw where id=@pnr", Param(ds, "@pnr", pnr.Trim)))
                If mail <> "" Then result.Add(mail)
            Next
            Return String.Join(";", result)
        End Function

        Public Shared Function GetMaxAutoIDFromTable(ds As TORTERIODataSource, Tabelle As String, Spalte As String) As Integer
            Dim v = ds.GetValue("select max(" & Spalte & ") from " & Tabelle)
            Return If(IsDBNull(v) OrElse v Is Nothing, 0, CInt(v))
        End Function

        Public Shared Sub InsertIntoHistory(ds As TORTERIODataSource, Modul As String, Art As String, Aktion As String, Text As String, userId As Integer)
            ds.ExcecuteNonQuery("insert into T_FM_HISTORY (MODUL, BEREICH, AKTION, BESCHREIBUNG, USERID, DATUM) values (@m,@a,@ak,@t,@u,@d)",
                                Param(ds, "@m", Modul), Param(ds, "@a", Art), Param(ds, "@ak", Aktion), Param(ds, "@t", Text), Param(ds, "@u", userId), Param(ds, "@d", Now))
        End Sub

        ''' <summary>Wählt die Zeile mit der PNR (Spalte colpnr) und macht sie sichtbar.</summary>
        Public Shared Sub SucheZeileUndMarkiere(dg As DataGridView, Wert As String, Spalte As String)
            Dim col = If(Spalte = "", "colpnr", Spalte)
            For Each row As DataGridViewRow In dg.Rows
                If Convert.ToString(row.Cells(col).Value) = Wert AndAlso row.Visible Then
                    dg.ClearSelection()
                    dg.CurrentCell = row.Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
                    row.Selected = True
                    Return
                End If
            Next
        End Sub
    End Class

    Public Class FMPerson

        Public Shared Function GetMitarbeitertypen(ds As TORTERIODataSource, alle As Boolean, nurIntern As Boolean, Tabelle As String) As DataTable
            Return ds.RunQuery("select id, bezeichnung from " & Tabelle & If(alle, "", " where id < 10000") & " order by id")
        End Function

        Public Shared Function GetDistinctComboBoxSQL(Spalte As String) As String
            Return "select distinct rtrim(" & Spalte & ") as " & Spalte & " from T_FMS_PERSON where rtrim(isnull(" & Spalte & ",'')) <> '' order by 1"
        End Function

        ''' <summary>Nächste freie PNR mit 7 Stellen: intern ab 0000001, extern ab 5000000.</summary>
        Public Shared Function GetNextPNR(ds As TORTERIODataSource, Extern As Boolean, Optional Perstype As Object = Nothing) As String
            Dim low As Integer = If(Extern, 5000000, 1)
            Dim high As Integer = If(Extern, 9999999, 4999999)
            Dim max As Integer = low - 1
            For Each r As DataRow In ds.RunQuery("select pnr from T_FMS_PERSON").Rows
                Dim n As Integer
                If Integer.TryParse(Convert.ToString(r(0)).Trim, n) AndAlso n >= low AndAlso n <= high AndAlso n > max Then max = n
            Next
            Return (max + 1).ToString("0000000")
        End Function

        Public Shared Function FMSPersonExists(ds As TORTERIODataSource, pnr As String) As Boolean
            Return ds.RunQuery("select pnr from T_FMS_PERSON where pnr=@p", ds.GetNewParameter("@p", pnr)).Rows.Count > 0
        End Function

        Public Shared Function GetPersonByPNR(ds As TORTERIODataSource, pnr As String) As DataTable
            Return ds.RunQuery("select * from T_FMS_PERSON where pnr=@p", ds.GetNewParameter("@p", pnr))
        End Function

        Public Shared Function GetPersonen(ds As TORTERIODataSource, Leerzeile As Boolean, LeerText As String, Perstype As Integer, nurAktive As Boolean, MandantId As Object, Tabelle As String, TypTabelle As String) As DataTable
            Dim sql = "select p.pnr, p.dvernr, rtrim(p.ident) as ident, p.fnam, p.vnam, p.perstype, t.bezeichnung from " & Tabelle & " p left join " & TypTabelle & " t on t.id = p.perstype where p.perstype=@t"
            If MandantId IsNot Nothing AndAlso Not IsDBNull(MandantId) Then sql &= " and ifnull(p.MANDANT_ID, @m) = @m"
            Dim dt = ds.RunQuery(sql & " order by p.ident", ds.GetNewParameter("@t", Perstype), ds.GetNewParameter("@m", MandantId))
            If Leerzeile Then
                Dim dr = dt.NewRow
                dr("pnr") = ""
                dr("ident") = LeerText
                dt.Rows.InsertAt(dr, 0)
            End If
            Return dt
        End Function

        Public Shared Function InsertPerson(ds As TORTERIODataSource, pnr As String, Vorname As String, Nachname As String, Dvernr As String, Extern As Boolean, Perstype As Integer) As Boolean
            ds.ExcecuteNonQuery("insert into T_FMS_PERSON (pnr, dvernr, fnam, vnam, ident, perstype, MANDANT_ID) values (@p,@d,@f,@v,@i,@t,@m)",
                ds.GetNewParameter("@p", pnr), ds.GetNewParameter("@d", CInt(Dvernr)), ds.GetNewParameter("@f", Nachname), ds.GetNewParameter("@v", Vorname),
                ds.GetNewParameter("@i", (Nachname & " " & Vorname).Trim), ds.GetNewParameter("@t", Perstype),
                ds.GetNewParameter("@m", PlugInLib.PlugInManager.Instance.SecurityProvider.CurrentUser.MandantId))
            Return True
        End Function

        Public Shared Function DeleteFMSPerson(ds As TORTERIODataSource, pnr As String, dvernr As Object) As Boolean
            Return ds.ExcecuteNonQuery("delete from T_FMS_PERSON where pnr=@p and dvernr=@d", ds.GetNewParameter("@p", pnr), ds.GetNewParameter("@d", dvernr)) > 0
        End Function

        ''' <summary>Setzt das Austrittsdatum; False, wenn die Person schon ausgetreten ist.</summary>
        Public Shared Function UpdatePersonAusDat(ds As TORTERIODataSource, pnr As String, dvernr As Object, Datum As Date) As Boolean
            Return ds.ExcecuteNonQuery("update T_FMS_PERSON set ausdat=@a where pnr=@p and dvernr=@d and rtrim(ifnull(ausdat,''))=''",
                ds.GetNewParameter("@a", Datum.ToString("dd.MM.yyyy")), ds.GetNewParameter("@p", pnr), ds.GetNewParameter("@d", dvernr)) > 0
        End Function

        ''' <summary>Wo die Personen zugewiesen sind: virtuelle Personen und Raumbelegung.</summary>
        Public Shared Function GetZuweisungenPers(ds As TORTERIODataSource, PNRs As List(Of String)) As DataTable
            Dim dt As New DataTable
            For Each c In {"Modulname", "beschreibung", "beschreibung2", "Wirtschaftskoerper", "Objektbez", "pnr", "ident"}
                dt.Columns.Add(c, GetType(String))
            Next
            For Each pnr In PNRs.Distinct
                Dim p = ds.GetNewParameter("@p", pnr)
                dt.Merge(ds.RunQuery("select 'Virtuelle Person' as Modulname, rtrim(vp.ident) as beschreibung, ifnull(v.Namensbemerkung,'') as beschreibung2, '' as Wirtschaftskoerper, '' as Objektbez, v.zuwpnr as pnr, '' as ident from T_FMS_PERSON_VIRTUELLE v left join T_FMS_PERSON vp on vp.pnr = v.REFPNR where v.zuwpnr=@p", p), False, MissingSchemaAction.Ignore)
                dt.Merge(ds.RunQuery("select 'Belegung' as Modulname, db.RAUMNR as beschreibung, ifnull(qrr.NUTZUNG,'') as beschreibung2, ifnull(lieg.Wirtschaftskoerper,'') as Wirtschaftskoerper, ifnull(obj.bez,'') as Objektbez, db.pnr, '' as ident from T_FM_BELEGPERS db left join T_FM_BELEGPERS_RAUM dbr on db.RAUMNR = dbr.RAUMNR and db.VERSION_ID = dbr.VERSION_ID left join QRR_RAUM qrr on dbr.RKV_ID = qrr.RKV_ID left join T_LIEGENSCHAFT lieg on substr(qrr.RKV_ID,1,6) = lieg.LIEGID left join T_OBJEKT obj on substr(qrr.RKV_ID,1,10) = obj.LIEGID || '-' || obj.OBJID where db.pnr=@p", ds.GetNewParameter("@p", pnr)), False, MissingSchemaAction.Ignore)
            Next
            Return dt
        End Function
    End Class

    ''' <summary>Zuweisungen realer Personen zu virtuellen Personen (T_FMS_PERSON_VIRTUELLE).</summary>
    Public Class FMPersonVirtuelle
        Private Const Gueltig As String = " and ifnull(v.inaktiv,0)=0 and (v.von is null or date(v.von) <= date('now','localtime')) and (v.bis is null or date(v.bis) >= date('now','localtime'))"

        Public Shared Sub InsertVirtuellePerson(ds As TORTERIODataSource, REFPNR As String, zuwpnr As String, userId As Integer)
            ds.ExcecuteNonQuery("insert into T_FMS_PERSON_VIRTUELLE (uid, REFPNR, zuwpnr, inaktiv, cruid, crdat) values (@u,@r,@z,0,@c,@d)",
                ds.GetNewParameter("@u", Guid.NewGuid.ToString), ds.GetNewParameter("@r", REFPNR), ds.GetNewParameter("@z", zuwpnr), ds.GetNewParameter("@c", userId), ds.GetNewParameter("@d", Now))
        End Sub

        Public Shared Sub DelZuweisungVirtuelle(ds As TORTERIODataSource, zuwpnr As String, REFPNR As String)
            ds.ExcecuteNonQuery("delete from T_FMS_PERSON_VIRTUELLE where zuwpnr=@z and REFPNR=@r", ds.GetNewParameter("@z", zuwpnr), ds.GetNewParameter("@r", REFPNR))
        End Sub

        Public Shared Function DelZuweisungVirtuellePerson(ds As TORTERIODataSource, row As DataRowView) As Boolean
            Return ds.ExcecuteNonQuery("delete from T_FMS_PERSON_VIRTUELLE where uid=@u", ds.GetNewParameter("@u", row("uid"))) > 0
        End Function

        ''' <summary>Virtuelle Personen, denen die Person zugewiesen ist (alle oder nur die gültigen); pnr ist die der virtuellen Person.</summary>
        Public Shared Function GetZuweisungVirtuellePerson(ds As TORTERIODataSource, zuwpnr As String, alle As Boolean) As DataTable
            Return ds.RunQuery("select v.uid, v.REFPNR as pnr, rtrim(p.ident) as Bezeichnung, v.von, v.bis, v.inaktiv from T_FMS_PERSON_VIRTUELLE v left join T_FMS_PERSON p on p.pnr = v.REFPNR where v.zuwpnr=@z" & If(alle, "", Gueltig) & " order by Bezeichnung",
                               ds.GetNewParameter("@z", zuwpnr))
        End Function

        ''' <summary>Die der virtuellen Person zugewiesenen Personen mit ihren Daten und Belegung.</summary>
        Public Shared Function GetZuweisungVirtuellePersonAktivInaktiv(ds As TORTERIODataSource, REFPNR As String, mitInaktiven As Boolean) As DataTable
            Return ds.RunQuery("select v.uid, v.zuwpnr as pnr, v.zuwpnr, rtrim(p.ident) as ident, v.von, v.bis, v.Namensbemerkung, v.inaktiv, p.DSTNRZK, " &
                "qrr.TUERSNR, qrr.NUTZUNG, rtyp.NAME as RAUM_TYP, lieg.Wirtschaftskoerper as BELEG_Wirtschaftskoerper, obj.bez as BELEG_ObjektName, '' as BELEG_GeschossName, abt.NAME as ABT_NAME, abt.NAME_LANG as ABT_NAME_LANG " &
                "from T_FMS_PERSON_VIRTUELLE v left join T_FMS_PERSON p on p.pnr = v.zuwpnr " &
                "left join T_FM_BELEGPERS db on db.PNR = v.zuwpnr left join T_FM_BELEGPERS_RAUM dbr on db.RAUMNR = dbr.RAUMNR and db.VERSION_ID = dbr.VERSION_ID " &
                "left join QRR_RAUM qrr on dbr.RKV_ID = qrr.RKV_ID left join T_FM_RAUMTYP rtyp on dbr.RAUMTYP = rtyp.ID left join T_FM_ABTEILUNG abt on db.ABT_ID = abt.ID " &
                "left join T_LIEGENSCHAFT lieg on substr(qrr.RKV_ID,1,6) = lieg.LIEGID left join T_OBJEKT obj on substr(qrr.RKV_ID,1,10) = obj.LIEGID || '-' || obj.OBJID " &
                "where v.REFPNR=@r" & If(mitInaktiven, "", " and ifnull(v.inaktiv,0)=0") & " order by ident", ds.GetNewParameter("@r", REFPNR))
        End Function

        Public Shared Sub UpdateDatenVirtuellePerson(ds As TORTERIODataSource, row As DataRow, userId As Integer)
            ds.ExcecuteNonQuery("update T_FMS_PERSON_VIRTUELLE set von=@v, bis=@b, Namensbemerkung=@n, inaktiv=@i, chuid=@c, chdat=@d where uid=@u",
                ds.GetNewParameter("@v", row("von")), ds.GetNewParameter("@b", row("bis")), ds.GetNewParameter("@n", row("Namensbemerkung")),
                ds.GetNewParameter("@i", row("inaktiv")), ds.GetNewParameter("@c", userId), ds.GetNewParameter("@d", Now), ds.GetNewParameter("@u", row("uid")))
        End Sub

        Public Shared Sub UpdateFNameFuerVirtuelle(ds As TORTERIODataSource, Name As String, pnr As String)
            ds.ExcecuteNonQuery("update T_FMS_PERSON set fnam=@f where pnr=@p", ds.GetNewParameter("@f", Name), ds.GetNewParameter("@p", pnr))
        End Sub

        ''' <summary>Die Zuweisung endet am Tag vor Datum; ab Datum gilt sie für die neue Person.</summary>
        Public Shared Sub UpdateVirtuelleAnderePerson(ds As TORTERIODataSource, row As DataGridViewRow, neuePNR As String, Datum As Date, userId As Integer)
            Dim alt = CType(row.DataBoundItem, DataRowView)
            Dim v = ds.RunQuery("select * from T_FMS_PERSON_VIRTUELLE where uid=@u", ds.GetNewParameter("@u", alt("uid"))).Rows(0)
            ds.ExcecuteNonQuery("update T_FMS_PERSON_VIRTUELLE set bis=@b, chuid=@c, chdat=@d where uid=@u",
                ds.GetNewParameter("@b", Datum.Date.AddDays(-1)), ds.GetNewParameter("@c", userId), ds.GetNewParameter("@d", Now), ds.GetNewParameter("@u", alt("uid")))
            ds.ExcecuteNonQuery("insert into T_FMS_PERSON_VIRTUELLE (uid, REFPNR, zuwpnr, von, bis, Namensbemerkung, inaktiv, cruid, crdat) values (@u,@r,@z,@v,@b,@n,0,@c,@d)",
                ds.GetNewParameter("@u", Guid.NewGuid.ToString), ds.GetNewParameter("@r", v("REFPNR")), ds.GetNewParameter("@z", neuePNR.Trim(";"c)),
                ds.GetNewParameter("@v", Datum.Date), ds.GetNewParameter("@b", v("bis")), ds.GetNewParameter("@n", v("Namensbemerkung")), ds.GetNewParameter("@c", userId), ds.GetNewParameter("@d", Now))
        End Sub
    End Class

    Public Class FMLiegenschaftsLayer
        Public Shared Function GetAlleLiegenschaften(ds As TORTERIODataSource, OrderBy As String) As DataTable
            Return ds.RunQuery("select * from T_LIEGENSCHAFT order by " & OrderBy)
        End Function
    End Class

    Public Class FMDocuments
        Public Shared Sub CreateCategory(ds As TORTERIODataSource, CategoryID As Integer, Modul As String, Name As String, Bezeichnung As String)
            ds.ExcecuteNonQuery("insert or ignore into T_DOC_CATEGORY (CATEGORYID, MODUL, NAME, BEZEICHNUNG) values (@i,@m,@n,@b)",
                ds.GetNewParameter("@i", CategoryID), ds.GetNewParameter("@m", Modul), ds.GetNewParameter("@n", Name), ds.GetNewParameter("@b", Bezeichnung))
        End Sub
        Public Shared Sub CreateWord(ds As TORTERIODataSource, CategoryID As Integer, WID As Integer, Bezeichnung As String)
            ds.ExcecuteNonQuery("insert or ignore into T_DOC_WORD (categoryid, wid, bezeichnung) values (@c,@w,@b)",
                ds.GetNewParameter("@c", CategoryID), ds.GetNewParameter("@w", WID), ds.GetNewParameter("@b", Bezeichnung))
        End Sub
    End Class

    ''' <summary>Gespeicherte Listenansichten (Spaltenbreite und -reihenfolge je Benutzer).</summary>
    Public Class FMWPFLayer
        Public Shared Sub SaveListenansicht(ds As TORTERIODataSource, Modul As String, Ansicht As String, userId As Integer, Spalte As String, Eigenschaft As String, Wert As Object)
            Dim p = {ds.GetNewParameter("@m", Modul), ds.GetNewParameter("@a", Ansicht), ds.GetNewParameter("@u", userId), ds.GetNewParameter("@s", Spalte), ds.GetNewParameter("@e", Eigenschaft), ds.GetNewParameter("@w", Convert.ToString(Wert))}
            ds.ExcecuteNonQuery("delete from T_FM_LISTENANSICHT where modul=@m and ansicht=@a and userid=@u and spalte=@s and eigenschaft=@e", p.Take(5).ToArray)
            ds.ExcecuteNonQuery("insert into T_FM_LISTENANSICHT (modul, ansicht, userid, spalte, eigenschaft, wert) values (@m,@a,@u,@s,@e,@w)", p.Select(Function(x) ds.GetNewParameter(x.ParameterName, x.Value)).ToArray)
        End Sub

        Public Shared Sub ApplyListenansicht(ds As TORTERIODataSource, Modul As String, Ansicht As String, userId As Integer, dg As DataGridView)
            Dim dt = ds.RunQuery("select spalte, eigenschaft, wert from T_FM_LISTENANSICHT where modul=@m and ansicht=@a and userid=@u order by eigenschaft desc, cast(wert as integer)",
                                 ds.GetNewParameter("@m", Modul), ds.GetNewParameter("@a", Ansicht), ds.GetNewParameter("@u", userId))
            For Each r As DataRow In dt.Rows
                Dim col = dg.Columns(CStr(r("spalte")))
                If col Is Nothing Then Continue For
                If CStr(r("eigenschaft")) = "Width" Then col.Width = CInt(r("wert")) Else col.DisplayIndex = Math.Min(CInt(r("wert")), dg.Columns.Count - 1)
            Next
        End Sub
    End Class

    ''' <summary>Spalten für den Auswahldialog FAuswahl.</summary>
    Public Class dtSpalten
        Public ReadOnly Property Spalten As New List(Of DataGridViewColumn)
        Public Sub AddNeueSpalte(Name As String, Header As String, Datenfeld As String, Breite As Integer, Modus As DataGridViewAutoSizeColumnMode)
            Spalten.Add(New DataGridViewTextBoxColumn With {.Name = Name, .HeaderText = Header, .DataPropertyName = Datenfeld, .Width = Breite, .AutoSizeMode = Modus})
        End Sub
    End Class

End Namespace

Namespace Global.TORTERIO.BLL.Common
    ''' <summary>Schlüssel der im Plan gewählten Objekte (der Plan ist hier ein Stand-in).</summary>
    Public Class ObjectKeyProvider
        Public Shared Function GetFloorIds_FromROOMs_SQLIn() As String
            Return ""
        End Function
        Public Shared Function GetRKVIds_FromCurrentSel_SQLIn(Art As String) As String
            Dim doc = XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc
            If doc Is Nothing Then Return ""
            Return String.Join(",", doc.SelectedObjects.Cast(Of TORTERIO2DEngine.TORTERIOGraphObjects.ISHGBase).Select(Function(o) "'" & o.RKVId & "'"))
        End Function
    End Class
End Namespace

Namespace Global.TORTERIO.BLL.Localization
    ''' <summary>Texte der Oberfläche nach Schlüssel "Modul.Ansicht.LabelText$Label" (Deutsch).</summary>
    Public Class ISHResourceManager
        Public Shared ReadOnly Property SR As New ISHResourceManager
        Private ReadOnly m_Texts As New Dictionary(Of String, String) From {
            {"lbTFMSZugewDienstNr", "Zugew. Dienststellennr."}, {"lbTFMSZugewDienstNBez", "Zugew. Dienststelle"},
            {"lbTFMSAbwesendBis", "Abwesend bis"}, {"lbTFMSAbwesendVon", "Abwesend von"}, {"lbTFMSExtPnr", "Externe PNR"}}
        Public Function GetResource(key As String) As String
            Dim s As String = Nothing
            Return If(m_Texts.TryGetValue(key.Substring(key.IndexOf("$"c) + 1), s), s, key)
        End Function
    End Class
End Namespace
