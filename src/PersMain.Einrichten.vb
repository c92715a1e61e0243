' Sets up the personnel plug-in control and ties it to the active project and to the graph
' document. InitializeControlState prepares the container form and panels, LoadStruktur builds the
' grid columns, and ApplyRights then shows, hides or enables menus, tabs and columns using the
' group levels of several security policies. CheckDataSource enables the main tab once the active
' project offers the configured data source, stores it in m_datasource for the list loaders, and
' replays the current graph selection. SelectedGraphElementsChanged fills m_ImageCache and
' m_SelectCache together, and ExternalDraw, registered as a draw delegate on the graph document,
' reads both to paint a framed image at each selected person element.
Imports TORTERIO
Imports TORTERIO.XMLStructure
Imports TORTERIO.BLL
Imports TORTERIO.RKVView.CommonUIControls
Imports Secure.Interface
Imports TORTERIO.PlugInLib
Imports TORTERIO.TORTERIO2DEngine.TORTERIOGraphObjects
Imports TORTERIO.TORTERIOGeometrics
Imports TORTERIO.TORTERIO2DEngine.TORTERIODocuments
Imports TORTERIO.TORTERIOCollections

Partial Public Class PersMain
    Inherits TORTERIO.PlugInLib.AbstractPlugInUC


    ''' <summary>
    ''' Only enables the UI when the data source exists; if it is missing, nothing here hides or
    ''' disables the controls again, so they keep their previous state.
    ''' </summary>
    Private Sub CheckDataSource()
        If XMLProject.ActiveProject IsNot Nothing AndAlso
           XMLProject.ActiveProject.GetDataSource(My.Settings.DataSource) IsNot Nothing Then
            tabMain.Enabled = True
            panNoDataSource.Visible = False
            dgPers.Visible = True
            ' m_datasource is what LoadComboMitarbeitertypen and LoadView read from, so it must be
            ' set before either runs.
            m_datasource = XMLProject.ActiveProject.GetDataSource(My.Settings.DataSource)
        End If
        ' Re-running the selection handler rebuilds both image caches against the current
        ' document, so a project switch does not leave images from the old selection to be drawn.
        If XMLDocument.XMLDoc.CurrentXMLDoc IsNot Nothing Then
            If XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc IsNot Nothing Then
                SelectedGraphElementsChanged(XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc.SelectedObjects)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each block is checked separately, so one policy can grant a menu while another hides a tab.
    ''' </summary>
    Private Sub ApplyRights()
        Try

            ' A lower GroupLevel means more rights; 100 is the rights threshold.
            If m_SecPolicy.GroupLevel <= 100 Then
                cmdVerwaltung.Visible = True
                cmnSOLDERIOImport.Enabled = True
                cmnuDatenimport.Enabled = False

                ' Adds a grid column only for users at level 100 or below, so the grid's column
                ' set depends on the user's rights.
                Call TORTERIO.BLL.FMCommon.AddDeleteColumnToDG(dgPers)
                cmnuIdentVirtuelleUpdate.Enabled = True
                cmsAdd.Enabled = True
            Else
                cmsAdd.Enabled = False
                cmdVerwaltung.Visible = False
                cmnuIdentVirtuelleUpdate.Enabled = False
            End If

            ' These columns are created at the end of LoadStruktur; if ApplyRights ran first,
            ' Columns("colRechtZuUser") would return Nothing, the property access would throw, and
            ' the catch below would skip every later rights step.
            If m_SecPolicy.GroupLevel > 400 Then
                'Setzt die Sicht auf USER nur für oberste Rechteebene
                dgPers.Columns("colRechtZuUser").Visible = False
                dgPers.Columns("colAbtReicht").Visible = False
            End If


            ' A level below 9999 keeps the ID card tab; 9999 or more removes it entirely. Inside
            ' the kept case, only a level of 100 or less also shows the data import menu.
            If m_SecPolicyAusweis.GroupLevel < 9999 Then
                If m_SecPolicyAusweis.GroupLevel <= 100 Then
                    cmnuDatenimport.Visible = True
                End If
            Else
                tabListen.TabPages.Remove(tabListen.TabPages("tabAusweis"))
            End If
            ' The else branch leaves cmnuVirtuellePersonEdit untouched, so its state stays
            ' whatever the designer or earlier code set.
            If m_SecPolicyVirtuellePerson.GroupLevel <= 100 Then
                cmnuVirtuellePersonAdd.Enabled = True
                cmnuVirtuellePersonAdd.Visible = True
                cmnuVirtuellePersonEdit.Enabled = True
            Else
                cmnuVirtuellePersonAdd.Enabled = False
                cmnuVirtuellePersonAdd.Visible = False
            End If
            ' Same 9999 threshold as the ID card policy: any level below it shows and enables this
            ' personnel data import.
            If m_SecPolicyZALROTIX.GroupLevel < 9999 Then
                cmnuZALROTIXPersonaldatenimport.Enabled = True
                cmnuZALROTIXPersonaldatenimport.Visible = True
            Else
                cmnuZALROTIXPersonaldatenimport.Enabled = False
                cmnuZALROTIXPersonaldatenimport.Visible = False
            End If
        Catch ex As Exception
            ' Any exception aborts the remaining steps, so controls after the failing line keep
            ' their previous visibility.
            LogHandler.ShowError(GetType(PersMain), "Fehler bei den Berechtigungen " & ex.Message, ex)
        End Try

    End Sub
    ''' <summary>
    ''' Reads the employee types through FMPerson using m_datasource, so CheckDataSource must have
    ''' found a data source first, otherwise the call receives Nothing.
    ''' </summary>
    Private Sub LoadComboMitarbeitertypen()
        Try
            With cmbPerstypen
                ' ValueMember and DisplayMember are set before DataSource so the binding picks up
                ' the id and bezeichnung columns immediately.
                .ValueMember = "id"
                .DisplayMember = "bezeichnung"
                Dim ltdb As DataTable
                ltdb = FMPerson.GetMitarbeitertypen(m_datasource, True, False, "T_FMS_PERSON_TYP")

                ' Inserts a placeholder row labelled "Bitte wählen" so the combo can show that
                ' nothing is chosen yet.
                FMCommon.InsertLeerzeileToDatatable(ltdb, "id", "bezeichnung", "Bitte wählen")
                .DataSource = ltdb
                ' Stores the combo's first value after binding, which is the inserted placeholder
                ' row if the helper puts it first.
                SelectedPerstypenValue = cmbPerstypen.SelectedValue
            End With
        Catch ex As Exception
            LogHandler.ShowError(GetType(PersMain), "Fehler beim Befüllen der Mitarbeitertypen " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Layout is suspended while panels are added and visibility flags set, so the control is laid
    ''' out once at ResumeLayout.
    ''' </summary>
    Private Sub InitializeControlState()
        Me.SuspendLayout()

        ContainerFormMenu.Visible = False

        ' The container form gets 10 more width and 30 more height than the
        ' control's minimum. A minimum of 600 x 400 gives 610 x 430.
        ContainerForm.MinimumSize = New Size(Me.MinimumSize.Width + 10, Me.MinimumSize.Height + 30)
        ' Converts the resource bitmap to an icon through its GDI handle.
        ContainerForm.Icon = Icon.FromHandle(My.Resources.PlugInIcon.GetHicon)

        ' With auto-generation off, the grid shows only the columns that LoadStruktur adds
        ' explicitly, no matter which fields the bound data carries.
        dgPers.AutoGenerateColumns = False

        Tools.DataGridViewServiceProvider.Register(dgPers)

        ' The main tab stays hidden and the data source notice stays hidden until later code
        ' decides what to show.
        tabMain.Visible = False
        panPers.Visible = True
        panNoDataSource.Visible = False
        panMain.Controls.Add(panPers)
        panMain.Controls.Add(panNoDataSource)
        Me.ResumeLayout(True)

        ' Sized after ResumeLayout so Me.Width and Me.Height are current; with a width of 800 and
        ' panMain.Left of 10, panMain becomes 790 wide and reaches the right edge.
        panMain.Width = Me.Width - panMain.Left
        panMain.Height = Me.Height - panMain.Top

        panPers.Dock = DockStyle.Fill

    End Sub
    ''' <summary>
    ''' Report windows are closed together with the container form.
    ''' </summary>
    Private Sub ContainerFormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs)
        CloseAllReportWindows()
    End Sub
    ''' <summary>
    ''' A project switch may add or remove the configured data source, so the check is repeated.
    ''' </summary>
    Private Sub ActiveProjectChanged(sender As Object, e As ActiveProjectChangedEventArgs)
        CheckDataSource()
    End Sub

    ''' <summary>
    ''' Old images are disposed before the cache is cleared, because an Image holds GDI resources
    ''' that clearing the dictionary alone would not release.
    ''' </summary>
    Public Overrides Sub SelectedGraphElementsChanged(ByVal Elements As TORTERIOHashArrayList)
        For Each i As System.Drawing.Image In m_ImageCache.Values
            i.Dispose()
        Next
        m_ImageCache.Clear()

        m_SelectCache.Clear()

        ' A Nothing or empty list simply leaves both caches empty, so ExternalDraw draws nothing.
        If Elements IsNot Nothing Then
            If Elements.Count > 0 Then
                For Each o As ISHGBase In Elements
                    If o.GewerkID = 310 Then 'Person Gewerk
                        ' Elements without an image are neither cached nor added to m_SelectCache,
                        ' which guarantees that every element ExternalDraw visits has an entry in
                        ' m_ImageCache.
                        Dim aImage As System.Drawing.Image = M_Shared.ImageFromInventarNr(o.RKVId)
                        If aImage IsNot Nothing Then
                            ' Two selected elements with the same RKVId share one cache entry; the
                            ' image loaded last replaces the first.
                            m_ImageCache(o.RKVId) = aImage
                            m_SelectCache.Add(o)
                        End If
                    End If
                Next
            End If
        End If
        ' The details view, if open, receives the full unfiltered selection, not only the person
        ' elements.
        If m_Details IsNot Nothing Then
            m_Details.SelectedGraphElementsChanged(Elements)
        End If
    End Sub
    ''' <summary>
    ''' The delegate is stored on the graph document under the key "KUM" with the value 99. Any
    ''' exception, including a NullReferenceException when CurrentXMLDoc is Nothing, is swallowed,
    ''' and then nothing is registered.
    ''' </summary>
    Private Sub RegisterExternalDelegate()
        Try
            If XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc IsNot Nothing Then
                Dim delDrawObjects As ISHGDocument.ExternalDrawObjects
                delDrawObjects = New ISHGDocument.ExternalDrawObjects(AddressOf ExternalDraw)
                XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc.SetExternalDrawObjectsDelegate("KUM", delDrawObjects, 99)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Draws nothing when no graphics object is given or no person with an image is selected.
    ''' </summary>
    Private Sub ExternalDraw(sender As Object, e As ExternalDrawObjectsEventArgs)
        If e.Graphics IsNot Nothing AndAlso m_SelectCache.Count > 0 Then
            Dim aDoc As ISHGDocument = XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc
            For Each o As ISHGBase In m_SelectCache
                ' Looked up by RKVId, so two selected elements with the same RKVId both draw the
                ' image that was cached last.
                Dim aImage As System.Drawing.Image = m_ImageCache(o.RKVId)
                Dim newPoint As PointF = aDoc.TransformPoint(o)

                ' Two copies of the current transform: one is rotated for drawing, the other
                ' restores the original state afterwards.
                Dim aMatrix As Drawing2D.Matrix = e.Graphics.Transform.Clone
                Dim aMatrixOrg As Drawing2D.Matrix = e.Graphics.Transform.Clone
                Dim factor As Integer
                ' Width is a fixed 2.5 document units; height keeps the image's aspect ratio, so a
                ' 200 x 300 image gets 2.5 / 200 * 300 = 3.75 units, converted to screen distance.
                Dim ImgWidth As Integer = aDoc.TransformDist2d(2.5, 0)
                Dim ImgHeight As Integer = aDoc.TransformDist2d(2.5 / aImage.Width * aImage.Height, 0)
                Dim shadow As Integer = aDoc.TransformDist2d(0.3, 0)
                ' The anchor point is moved right and down by the transformed 0.3 unit distance
                ' before the frame and image are drawn.
                newPoint.X += shadow
                newPoint.Y += shadow

                ' Document rotation is in radians and is turned into degrees around the anchor
                ' point, so π/2 gives 90 degrees and the image turns with the drawing.
                aMatrix.RotateAt(CSng(aDoc.Rotation / Math.PI * 180), New PointF(newPoint.X, newPoint.Y))
                e.Graphics.Transform = aMatrix
                factor = 1
                ' Five rectangles shrink by one pixel per side each time, and every later one is
                ' painted over the earlier one, which leaves a frame of 1-pixel bands in
                ' alternating colours around the image; factor scales all band widths.
                e.Graphics.FillRectangle(Brushes.Brown, newPoint.X - 5 * factor, newPoint.Y - 5 * factor, ImgWidth + 10 * factor, ImgHeight + 10 * factor)
                e.Graphics.FillRectangle(Brushes.BurlyWood, newPoint.X - 4 * factor, newPoint.Y - 4 * factor, ImgWidth + 8 * factor, ImgHeight + 8 * factor)
                e.Graphics.FillRectangle(Brushes.LightYellow, newPoint.X - 3 * factor, newPoint.Y - 3 * factor, ImgWidth + 6 * factor, ImgHeight + 6 * factor)
                e.Graphics.FillRectangle(Brushes.BurlyWood, newPoint.X - 2 * factor, newPoint.Y - 2 * factor, ImgWidth + 4 * factor, ImgHeight + 4 * factor)
                e.Graphics.FillRectangle(Brushes.Brown, newPoint.X - 1 * factor, newPoint.Y - 1 * factor, ImgWidth + 2 * factor, ImgHeight + 2 * factor)
                e.Graphics.DrawImage(aImage, newPoint.X, newPoint.Y, ImgWidth, ImgHeight)

                ' Restoring the saved transform keeps the rotation from building up across
                ' elements and from leaking into later drawing on the same Graphics.
                e.Graphics.Transform = aMatrixOrg
            Next
        End If
    End Sub

    ''' <summary>
    ''' Columns are added in display order; each call passes column name, header text and the bound
    ''' data field, among other settings.
    ''' </summary>
    Private Sub LoadStruktur()
        Try
            AddTextboxColumnToDG(Me.dgPers, "colpnr", "PNR", "pnr", 10, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(Me.dgPers, "coldvernr", "DVNR", "dvernr", 10, 64, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(Me.dgPers, "colident", "Name", "ident", 10, 180, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(Me.dgPers, "colKname", "Kürzel", "knam", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)

            Dim col4 As New TORTERIO_LinkColumn
            col4.DataPropertyName = "anzahlDokumente"
            col4.Name = "colDokumente"
            col4.Width = 110
            col4.HeaderText = "Dokumente"
            col4.SortMode = DataGridViewColumnSortMode.Automatic
            Me.dgPers.Columns.Add(col4)

            AddTextboxColumnToDG(Me.dgPers, "colemail", "Email", "email", 10, 150, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(Me.dgPers, "colhandy", "Handy", "handy", 10, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(Me.dgPers, "colHauptnr", "Hauptnr.", "hauptnrbez", 10, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(Me.dgPers, "colklappe", "Klappe", "klappe", 10, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(Me.dgPers, "colfax", "Fax", "fax", 10, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(Me.dgPers, "colDsntr", "DstNr.", "dstnr", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(Me.dgPers, "colDsntrz", "zugew. DstNr.", "dstnrz", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)

            AddTextboxColumnToDG(Me.dgPers, "colDsntrk", "Dst. Bez.", "dstnrk", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(Me.dgPers, "colDsntrzk", "zugew. Dst. Bez.", "dstnrzk", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            Me.AddTextboxColumnToDG(Me.dgPers, "colOrgbez", "Organisation", "orgbez", 10, 180, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            Me.AddTextboxColumnToDG(Me.dgPers, "colOrgbezz", "zugew. Organisation", "orgbezz", 10, 180, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)

            AddTextboxColumnToDG(Me.dgPers, "colZugewKurz", "Zugew. Kurz", "ZUGEWKURZ", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(Me.dgPers, "colZugewLang", "Zugew. Lang", "ZUGEWLANG", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(Me.dgPers, "colExtPNR", "ExtPNR", "extPNR", 10, 130, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(Me.dgPers, "colABWVONGrund", "Abw. Grund", "DPOABWE", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(Me.dgPers, "colABWVON", "Abwesend von", "ABWVON", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(Me.dgPers, "colABWBIS", "Abwesend bis", "ABWBIS", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(Me.dgPers, "colEINDAT", "Eintritts- datum", "EINDAT", 10, 85, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(Me.dgPers, "colAUSDAT", "Austritts- datum", "AUSDAT", 10, 85, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(Me.dgPers, "colPENSDT", "Pensions- antrittsdatum", "PENSDT", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            ' Occupancy columns are created only for users with read rights on that policy, and
            ' even then they start hidden.
            If Me.m_SecPolicyBelegung.AllowRead Then
                AddTextboxColumnToDG(Me.dgPers, "colBELEG_TUERSNR", "Raum Nr", "TUERSNR", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
                Call FMCommon.AddCheckboxColumnToDG(Me.dgPers, "colBELEG_PersExt_keineBelegungNotwendig", "Keine Belegung Notwendig", "keineBelegungNotwendig", 50, DataGridViewAutoSizeColumnsMode.None, True, True, False)

                AddTextboxColumnToDG(Me.dgPers, "colBELEG_RNUTZ", "Raum Nutzung", "NUTZUNG", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
                AddTextboxColumnToDG(Me.dgPers, "colBELEG_RTYP", "Raumtyp", "RAUM_TYP", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
                AddTextboxColumnToDG(Me.dgPers, "colBELEG_BELLIEG", "Liegenschaft", "BELEG_Wirtschaftskoerper", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
                AddTextboxColumnToDG(Me.dgPers, "colBELEG_BELOBJ", "Objekt", "BELEG_ObjektName", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
                AddTextboxColumnToDG(Me.dgPers, "colBELEG_BELGES", "Geschoss", "BELEG_GeschossName", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
                AddTextboxColumnToDG(Me.dgPers, "colBELEG_ABTNAME", "Bel. Abteilung", "ABT_NAME", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
                AddTextboxColumnToDG(Me.dgPers, "colBELEG_ABTNAME_LANG", "Bel. Abteilung lang", "ABT_NAME_LANG", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)

                ' The wildcard also matches colBELEG_PersExt_keineBelegungNotwendig, so the
                ' checkbox column is hidden along with the text columns.
                For Each dgCol As DataGridViewColumn In Me.dgPers.Columns
                    If dgCol.Name Like "colBELEG_*" Then
                        dgCol.Visible = False
                    End If
                Next
            End If

            ' These two columns match colPersExt_* and are hidden by the loop below; the cost
            ' centre column added next does not match and stays visible.
            AddTextboxColumnToDG(Me.dgPers, "colPersExt_Rohrpost", "Rohrpost", "Rohrpost", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(Me.dgPers, "colPersExt_Beschaeftigungsart", "Beschaeftigungsart", "Beschaeftigungsart", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)

            AddTextboxColumnToDG(Me.dgPers, "colBelegKosten_Kostenstellen", "Kostenstelle(n)", "Kostenstellen", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)


            ' This pattern does not match colBELEG_PersExt_keineBelegungNotwendig, because Like
            ' anchors the pattern at the start of the name.
            For Each dgCol As DataGridViewColumn In Me.dgPers.Columns
                If dgCol.Name Like "colPersExt_*" Then
                    dgCol.Visible = False
                End If
            Next

            ' Added after the hide loops, so title and employee type columns are always visible.
            AddTextboxColumnToDG(Me.dgPers, "colTitel", "ATITK", "ATITK", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(Me.dgPers, "colPersTyp", "Mitarbeitertyp", "PerstypeBez", 10, 160, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)


            ' Keys are lowercased column names, so "colABWVON" is stored as "colabwvon", each
            ' mapped to a separate sort field name.
            dgPers.SortDescription.Add("colident".ToLower, "sortIdent")
            dgPers.SortDescription.Add("colABWVON".ToLower, "sortAbwVon")
            dgPers.SortDescription.Add("colABWBIS".ToLower, "sortAbwBis")
            dgPers.SortDescription.Add("colEINDAT".ToLower, "sortEindat")
            dgPers.SortDescription.Add("colAUSDAT".ToLower, "sortAusdat")
            dgPers.SortDescription.Add("colPENSDT".ToLower, "sortPensdat")


            ' Added last; ApplyRights reads these two columns by name and hides them for levels
            ' above 400.
            TORTERIO.BLL.FMCommon.AddImageColumnToDG(dgPers, "colRechtZuUser", My.Resources.Report, 30, Nothing)
            TORTERIO.BLL.FMCommon.AddImageColumnToDG(dgPers, "colAbtReicht", My.Resources.Report, 30, Nothing)
            Me.dgPers.Columns("colRechtZuUser").ToolTipText = "Rechte zu User"
            Me.dgPers.Columns("colAbtReicht").ToolTipText = "Abteilungsrechte"
        Catch ex As Exception
            ' Any exception stops adding the remaining columns, so the grid is left with only the
            ' columns added up to that point.
            LogHandler.ShowError(GetType(PersMain), "Fehler beim Laden der Struktur" & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Applies the saved list view named "Uebersicht" for the current user to dgPers, using
    ''' m_datasource and this plug-in's ProvidedName.
    ''' </summary>
    Private Sub LoadView()

        FMWPFLayer.ApplyListenansicht(m_datasource, ProvidedName, "Uebersicht", PlugInManager.Instance.SecurityProvider.CurrentUser.ID, dgPers)

    End Sub

End Class
