' Excel imports, external person data and photos on the plan. The imports open
' their workbooks under the paths the plug-in writes; under Mono such a path names a file in the
' working directory, where the test writes a small workbook.
Imports System.IO
Imports TORTERIO.TORTERIO2DEngine.TORTERIODocuments
Imports TORTERIO.TORTERIO2DEngine.TORTERIOGraphObjects

''' <summary>
''' The tests write each workbook under the fixed path the import opens, run the import through its
''' menu item, and delete the file again.
''' </summary>
Public Class ImportPlanTests
    Inherits TestHost

    ''' <summary>
    ''' File.Create and File.Delete with these constants act on the same name the import opens.
    ''' </summary>
    Private Const Mappe1 As String = "C:\temp\PersdatenSOLDERIO.xlsx"
    Private Const Mappe2 As String = "C:\Users\benutzer\Desktop\Firma\SOLDERIO\Personaldaten\PersdatenSOLDERIO.xlsx"
    Private Const Telefonliste As String = "C:\Temp\Telefonliste_201607.xls"

    ''' <summary>Schreibt eine Arbeitsmappe (xlsx) mit einem Blatt; Nothing lässt die Zelle leer.</summary>
    Private Shared Sub Mappe(datei As String, ParamArray zeilen As Object()())
        ' This is the common prefix of the OOXML namespace URIs used by the parts below.
        Dim ns = "http://schemas.openxmlformats.org/"
        ' Rows are numbered from 1 and columns lettered from A, so only 26 columns fit. Value
        ' index 3 in the third row, for example, becomes cell D3.
        Dim zellen = String.Concat(zeilen.Select(Function(z, r) "<row r=""" & r + 1 & """>" & String.Concat(z.Select(Function(v, c)
            Dim ref = ChrW(65 + c) & (r + 1)
            ' Nothing writes no cell element, so the reader sees an empty cell and later cells
            ' keep their letters.
            If v Is Nothing Then Return ""
            ' Strings are stored inline and escaped, so no shared-strings part is needed.
            If TypeOf v Is String Then Return "<c r=""" & ref & """ t=""inlineStr""><is><t>" & Security.SecurityElement.Escape(v) & "</t></is></c>"
            Return "<c r=""" & ref & """><v>" & v & "</v></c>"
        End Function)) & "</row>"))
        ' These five parts are what the package needs: content types, the package relationship,
        ' the workbook, its relationships and one sheet.
        Dim teile As New Dictionary(Of String, String) From {
            {"[Content_Types].xml", "<Types xmlns=""" & ns & "package/2006/content-types""><Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/><Override PartName=""/xl/workbook.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml""/><Override PartName=""/xl/worksheets/sheet1.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml""/></Types>"},
            {"_rels/.rels", "<Relationships xmlns=""" & ns & "package/2006/relationships""><Relationship Id=""rId1"" Type=""" & ns & "officeDocument/2006/relationships/officeDocument"" Target=""xl/workbook.xml""/></Relationships>"},
            {"xl/workbook.xml", "<workbook xmlns=""" & ns & "spreadsheetml/2006/main"" xmlns:r=""" & ns & "officeDocument/2006/relationships""><sheets><sheet name=""Tabelle1"" sheetId=""1"" r:id=""rId1""/></sheets></workbook>"},
            {"xl/_rels/workbook.xml.rels", "<Relationships xmlns=""" & ns & "package/2006/relationships""><Relationship Id=""rId1"" Type=""" & ns & "officeDocument/2006/relationships/worksheet"" Target=""worksheets/sheet1.xml""/></Relationships>"},
            {"xl/worksheets/sheet1.xml", "<worksheet xmlns=""" & ns & "spreadsheetml/2006/main""><sheetData>" & zellen & "</sheetData></worksheet>"}}
        ' In Create mode only one entry may be open at a time, so each writer is closed before the
        ' next entry. Disposing the archive also closes the file stream.
        Using zip As New Compression.ZipArchive(File.Create(datei), Compression.ZipArchiveMode.Create)
            For Each t In teile
                Using w As New StreamWriter(zip.CreateEntry(t.Key).Open())
                    w.Write(t.Value)
                End Using
            Next
        End Using
    End Sub

    ''' <summary>Klickt einen Menüeintrag, den der Designer gesperrt lässt und keine Rechteprüfung freigibt.</summary>
    Private Shared Sub Menue(item As ToolStripItem)
        ' PerformClick does nothing on a disabled item.
        item.Enabled = True
        item.PerformClick()
    End Sub

    ''' <summary>Klickt den Import wie <see cref="Menue"/> und löscht danach die Arbeitsmappe.</summary>
    Private Shared Sub Importiere(datei As String, item As ToolStripItem)
        ' The workbook is deleted even if the click throws, so no file is left for a later import
        ' or test.
        Try
            Menue(item)
        Finally
            File.Delete(datei)
        End Try
    End Sub

    Private Function Werte(sql As String) As String
        ' Rows are joined with "|" and fields with ";". A NULL field appears as an empty string,
        ' as in "0004712;1;".
        Return String.Join("|", Ds.RunQuery(sql).Rows.Cast(Of DataRow).Select(Function(r) String.Join(";", r.ItemArray)))
    End Function

    <Fact>
    Public Sub Personaldatenimport_schreibt_Personen_Kontakte_Erweiterung_und_Kostenstellen()
        Person("0004711", "Huber", "Eva", 10)
        Ds.ExcecuteNonQuery("insert into T_FM_BELEGKOSTEN_PERS (pnr, kosten_id) values ('0000001', 'alt')")
        Ds.ExcecuteNonQuery("insert into T_FM_BELEGPERS (VERSION_ID, PNR) values (1, '0004711')")
        ' Row 2 carries the group: K100 becomes kosten_id and the rest becomes dstnrk with a
        ' trailing space. Column D holds the number, padded to seven digits (4711 gives 0004711).
        ' The row after the empty row is not imported.
        Mappe(Mappe1, {"Kopf"},
              {"Gruppe K100 Verwaltung Wien"},
              {"x", "y", Nothing, 4711, "Huber", "Eva", "01.02.2010", Nothing, "eva@firma.at", "0664 1", "KU1"},
              {"x", "y", Nothing, 4712, "Muster", "Max", "03.04.2015", Nothing, Nothing, Nothing, Nothing},
              {"Einzeln"}, {Nothing}, {"nach der Leerzeile", "z", Nothing, 4713})
        Try
            Starte()
            Main.cmnSOLDERIOImport.PerformClick()
        Finally
            File.Delete(Mappe1)
        End Try
        Assert.Equal("", Fehlerprotokoll())
        Assert.Equal("0004711;01.02.2010;Verwaltung Wien |0004712;03.04.2015;Verwaltung Wien ", Werte("select pnr, eindat, dstnrk from T_FMS_PERSON order by pnr"))
        Assert.Equal("Max;Muster;10", Werte("select vnam, fnam, perstype from T_FMS_PERSON where pnr='0004712'"))
        Assert.Equal("0004711;Eva;Huber;eva@firma.at;0664 1;1|0004712;Max;Muster;;;1", Werte("select id, vorname, nachname, email, handy, AbteilungsID from T_telvz_vwMitarbeiterErw order by id"))
        ' Column K of the first person becomes the extended bemerkung.
        Assert.Equal("0004711;1;KU1|0004712;1;", Werte("select pnr, dvernr, bemerkung from T_FMS_PERSON_EXTENDED order by pnr"))
        Assert.Equal("0004711;1;K100;100|0004712;1;K100;100", Werte("select pnr, dvernr, kosten_id, prozent from T_FM_BELEGKOSTEN_PERS order by pnr"))
        Assert.Equal("0004711;Verwaltung Wien ", Werte("select ipa_pnr, ipa_dstnrk from T_FM_BELEGPERS"))
        Assert.StartsWith("Meldung wurde in die Zwischenablage kopiert", Meldungen(1))
        ' The second message reports an update statement for t_fms_person copied to the clipboard.
        Assert.Contains("update t_fms_person set audat='23.10.2012'", Clipboard.GetText())
        Assert.Equal("Import erfolgreich", Meldungen(2))

        ' Ein Blatt, das alle 500 gelesenen Zeilen füllt, endet nach der letzten.
        Mappe(Mappe1, New Object()() {New Object() {"Kopf"}, New Object() {"Gruppe K200 Voll"}}.Concat(
              Enumerable.Range(1, 498).Select(Function(n) New Object() {"x", "y", Nothing, 5000 + n, "Name", "Vorname", "01.01.2020"})).ToArray)
        Importiere(Mappe1, Main.cmnSOLDERIOImport)
        Assert.Equal("", Fehlerprotokoll())
        Assert.Equal(498, CInt(Ds.GetValue("select count(*) from T_FM_BELEGKOSTEN_PERS where kosten_id='K200'")))

        ' Bricht der Import an einer Zeile ohne Nummer ab, bleiben die Tabellen wie sie waren.
        Mappe(Mappe1, {"Kopf"}, {"Gruppe K300 Neu"}, {"x", "y", Nothing, Nothing, "Ohne", "Nummer", "01.01.2020"})
        Importiere(Mappe1, Main.cmnSOLDERIOImport)
        Assert.Contains("Fehler beim Datenimport", Fehlerprotokoll())
        Assert.Equal(498, CInt(Ds.GetValue("select count(*) from T_FM_BELEGKOSTEN_PERS where kosten_id='K200'")))
    End Sub

    <Fact>
    Public Sub Import2_schreibt_Kostenstellen_aus_Kopfzeile_und_Folgezeile()
        Ds.ExcecuteNonQuery("insert into T_FM_BELEGKOSTEN_PERS (pnr, kosten_id) values ('0000001', 'alt')")
        ' The expected cost centres come from column A and the group number: 105 under 200 gives
        ' 101200, and 7 under 300 gives 7300. The number 12345678 keeps its last seven digits.
        Mappe(Mappe2, {"Kopf"},
              {"Gruppe 200 Text"},
              {105, "y", Nothing, 4711},
              {"Gruppe 300"},
              {7, "y", Nothing, 12345678})
        Try
            Starte()
            Menue(Main.SOLDERIOImport2ToolStripMenuItem)
        Finally
            File.Delete(Mappe2)
        End Try
        Assert.Equal("", Fehlerprotokoll())
        Assert.Equal("0004711;1;101200;100;999|2345678;1;7300;100;999", Werte("select pnr, dvernr, kosten_id, prozent, vers_id from T_FM_BELEGKOSTEN_PERS order by pnr"))
        Assert.Equal("Import erfolgreich", Meldungen.Last)

        ' Bricht der Import an einer Zeile ohne Nummer ab, bleiben die Kostenstellen wie sie waren.
        Mappe(Mappe2, {"Kopf"}, {"Gruppe 500"}, {7, "y"})
        Importiere(Mappe2, Main.SOLDERIOImport2ToolStripMenuItem)
        Assert.Contains("Fehler beim Datenimport", Fehlerprotokoll())
        Assert.Equal("0004711;101200|2345678;7300", Werte("select pnr, kosten_id from T_FM_BELEGKOSTEN_PERS order by pnr"))
    End Sub

    <Fact>
    Public Sub Abgleich_der_Telefonliste_legt_Personen_an_und_setzt_Kontakte()
        Person("0000001", "Huber", "Eva", 10)
        Person("0000002", "Muster", "Max", 10)
        Person("0000003", "Klein", "Kai", 10)
        ' An existing contact row with klappe alt is expected to lose that value.
        Ds.ExcecuteNonQuery("insert into T_telvz_vwMitarbeiterErw (id, klappe) values ('0000002', 'alt')")
        ' Eine xlsx unter dem Namen .xls: der Leser erkennt das Format am Inhalt.
        Mappe(Telefonliste, {"Name", "Vorname"},
              {"Neu", "Nora", Nothing, Nothing, "Neu", "Nora", Nothing, Nothing, Nothing, Nothing, Nothing, "nora@firma.at"},
              {"Huber", "Eva", Nothing, "Extern", "Huber", "Eva", Nothing, Nothing, Nothing, Nothing, Nothing, "eva@firma.at"},
              {"Muster", "Max", Nothing, "Lync", "Muster", "Max", Nothing, Nothing, Nothing, Nothing, Nothing, "max@firma.at"},
              {"Klein", "Kai", Nothing, "Lync", "Klein", "Kai", Nothing, Nothing, Nothing, Nothing, Nothing, "kai@firma.at"},
              {"Lang", "Lea", Nothing, "Lync", "Lang", "Lea", Nothing, Nothing, Nothing, Nothing, Nothing, "lea@firma.at"},
              {"Fax", "Fritz", Nothing, "Fax", "Fax", "Fritz", Nothing, Nothing, Nothing, Nothing, Nothing, "fritz@firma.at"},
              {Nothing, Nothing, "Ende"},
              {"Danach", "Dora"})
        Try
            Starte()
            Menue(Main.SOLVALIXPersdatenabgleichToolStripMenuItem)
        Finally
            File.Delete(Telefonliste)
        End Try
        Assert.Equal("", Fehlerprotokoll())
        Assert.Equal("0000004;Neu;Nora;SOLVALIX;SOLVALIX;10|0000005;Lang;Lea;SOLVALIX;SOLVALIX;10|0000006;Fax;Fritz;SOLVALIX;SOLVALIX;10", Werte("select pnr, fnam, vnam, dstnrk, orgbezz, perstype from T_FMS_PERSON where pnr not in ('0000001','0000002','0000003') order by pnr"))
        ' The Fax row gets a person but no contact row. Only Lync rows carry hauptnrbez. The
        ' pre-existing contact row keeps an empty abteilungsid, while the others get 0.
        Assert.Equal("0000001;Huber Eva;;eva@firma.at;;0|0000002;Muster Max;;max@firma.at;Lync;|0000003;Klein Kai;;kai@firma.at;Lync;0|0000004;Neu Nora;;nora@firma.at;;0|0000005;Lang Lea;;lea@firma.at;Lync;0",
                     Werte("select id, klappe, handy, email, hauptnrbez, abteilungsid from T_telvz_vwMitarbeiterErw order by id"))
        Assert.Equal("durch", Meldungen.Last)
    End Sub

    <Fact>
    Public Sub Fehlende_Importdatei_wird_gemeldet()
        Starte()
        Main.cmnSOLDERIOImport.PerformClick()
        Menue(Main.SOLDERIOImport2ToolStripMenuItem)
        ' Both imports are expected to report the missing file, each after its start message.
        Assert.Equal({"Datenimport starten", "Importfile ist nicht vorhanden ", "Datenimport starten", "Importfile ist nicht vorhanden "}, Meldungen)
        Menue(Main.SOLVALIXPersdatenabgleichToolStripMenuItem)
        ' The comparison with no list only logs an error.
        Assert.Contains("Fehler beim Abgleich der Daten", Fehlerprotokoll())
    End Sub

    <Fact>
    Public Sub Externe_Personendaten_zeigen_und_speichern_die_Tabelle()
        Ds.ExcecuteNonQuery("insert into T_GKKDW_EXTPERS (PNR, FNAM, VNAM) values ('9000001', 'Huber', 'Eva'), ('9000002', 'Muster', 'Max')")
        Starte()
        Main.cmnuZALROTIXPersonaldatenimport.PerformClick()
        Dim f = Application.OpenForms.OfType(Of TORTERIO.GenericDataGridView).Single
        Try
            ' The grid's empty new row is not counted.
            Assert.Equal(2, f.Grid.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
            f.Grid.CurrentCell = f.Grid.Rows(1).Cells("VNAM")
            f.Grid.BeginEdit(True)
            ' The edit goes through the editing control, the way typing would, before Speichern
            ' writes the table.
            f.Grid.EditingControl.Text = "Moritz"
            Klick(Alle(f).OfType(Of Button).Single(Function(b) b.Text = "Speichern"))
        Finally
            ' The form is closed even on failure so it does not stay in Application.OpenForms for
            ' later tests.
            f.Close()
        End Try
        Assert.Equal("9000001;Huber;Eva|9000002;Muster;Moritz", Werte("select PNR, FNAM, VNAM from T_GKKDW_EXTPERS order by PNR"))
    End Sub

    ''' <summary>Plan mit einem Foto (20 x 30, blau) unter ImagePath; die Elemente werden gewählt und der Plan gezeichnet.</summary>
    Private Function Zeichne(doc As ISHGDocument, ParamArray elemente As ISHGBase()) As Bitmap
        ' The elements become the main form's selection, which decides which photos the plan
        ' draws.
        Dim auswahl As New TORTERIO.TORTERIOCollections.TORTERIOHashArrayList
        auswahl.AddRange(elemente)
        Main.SelectedGraphElementsChanged(auswahl)
        Dim bild As New Bitmap(200, 200)
        Using g = Graphics.FromImage(bild)
            g.Clear(Color.White)
            doc.Draw(g)
        End Using
        Return bild
    End Function

    Private Sub Fotos()
        Dim ordner = Path.Combine(Folder, "Fotos")
        Directory.CreateDirectory(ordner)
        Using foto As New Bitmap(20, 30), g = Graphics.FromImage(foto)
            g.Clear(Color.Blue)
            foto.Save(Path.Combine(ordner, "R1.png"), Imaging.ImageFormat.Png)
        End Using
        ' Photos are looked up under this setting. The element RKVId R1 matches R1.png, while
        ' ohneFoto has no file.
        Setze("ELDATIAView.Kunstmanagement.ImagePath", ordner)
    End Sub

    <Fact>
    Public Sub Foto_einer_gewaehlten_Person_wird_gerahmt_auf_den_Plan_gezeichnet()
        Fotos()
        Dim doc As New ISHGDocument
        ' The plan is installed as the current document and reset in Finally so later tests do not
        ' draw it.
        XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc = doc
        Try
            Starte()
            ' 10 Bildpunkte je Einheit: Punkt (50,50), um 0,3 Einheiten versetzt; Foto 25 x 38, Rahmen 5 breit.
            Dim bild = Zeichne(doc, New ISHGBase With {.GewerkID = 310, .RKVId = "R1", .Location = New PointF(5, 5)})
            ' These points sample the photo, the brown frame, the light yellow area and untouched
            ' background.
            Assert.Equal(Color.Blue.ToArgb, bild.GetPixel(65, 70).ToArgb)
            Assert.Equal(Color.Brown.ToArgb, bild.GetPixel(48, 48).ToArgb)
            Assert.Equal(Color.LightYellow.ToArgb, bild.GetPixel(50, 60).ToArgb)
            Assert.Equal(Color.White.ToArgb, bild.GetPixel(150, 150).ToArgb)
        Finally
            XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc = Nothing
        End Try
        Assert.Equal("", Fehlerprotokoll())
    End Sub

    <Fact>
    Public Sub Nur_Personen_mit_Foto_werden_gezeichnet_und_ein_neuer_Plan_beginnt_leer()
        Fotos()
        Dim doc As New ISHGDocument
        XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc = doc
        Try
            Starte()
            ' Neither element is drawn: one has GewerkID 300 and the other has no photo file. The
            ' diagonal and row 60 must stay white.
            Dim weiss = Zeichne(doc, New ISHGBase With {.GewerkID = 300, .RKVId = "R1", .Location = New PointF(5, 5)},
                                     New ISHGBase With {.GewerkID = 310, .RKVId = "ohneFoto", .Location = New PointF(10, 10)})
            Assert.True(Enumerable.Range(0, 200).All(Function(x) weiss.GetPixel(x, x).ToArgb = Color.White.ToArgb AndAlso weiss.GetPixel(x, 60).ToArgb = Color.White.ToArgb))

            Zeichne(doc, New ISHGBase With {.GewerkID = 310, .RKVId = "R1", .Location = New PointF(5, 5)})
            Dim neu As New ISHGDocument
            ' XMLDocChanged tells the main form the plan was replaced.
            XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc = neu
            Main.XMLDocChanged(XMLDocument.XMLDoc.CurrentXMLDoc)
            Dim bild As New Bitmap(200, 200)
            Using g = Graphics.FromImage(bild)
                neu.Draw(g)
            End Using
            ' This bitmap was never cleared, so alpha 0 at the photo position means the new plan
            ' starts without the old drawing.
            Assert.Equal(0, bild.GetPixel(65, 70).A)
            ' A new selection draws the photo on the new plan.
            Assert.Equal(Color.Blue.ToArgb, Zeichne(neu, New ISHGBase With {.GewerkID = 310, .RKVId = "R1", .Location = New PointF(5, 5)}).GetPixel(65, 70).ToArgb)
        Finally
            XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc = Nothing
        End Try
    End Sub

End Class
