<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FPersAdd
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FPersAdd))
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.tbVorname = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tbNachname = New System.Windows.Forms.TextBox()
        Me.tbPNR = New System.Windows.Forms.TextBox()
        Me.tbDvernr = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.chkExtern = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbMitarbeitertypen = New System.Windows.Forms.ComboBox()
        CType(Me.tbDvernr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdClose.Location = New System.Drawing.Point(122, 3)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 6
        Me.cmdClose.Text = "Schließen"
        Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Image = Global.GarlaRen.My.Resources.Resources.add
        Me.cmdAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAdd.Location = New System.Drawing.Point(34, 3)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(82, 23)
        Me.cmdAdd.TabIndex = 5
        Me.cmdAdd.Text = "Hinzufügen"
        Me.cmdAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'tbVorname
        '
        Me.tbVorname.Location = New System.Drawing.Point(85, 64)
        Me.tbVorname.MaxLength = 50
        Me.tbVorname.Name = "tbVorname"
        Me.tbVorname.Size = New System.Drawing.Size(221, 20)
        Me.tbVorname.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 67)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Vorname"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Nachname"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "PNR"
        '
        'tbNachname
        '
        Me.tbNachname.Location = New System.Drawing.Point(85, 38)
        Me.tbNachname.MaxLength = 50
        Me.tbNachname.Name = "tbNachname"
        Me.tbNachname.Size = New System.Drawing.Size(221, 20)
        Me.tbNachname.TabIndex = 3
        '
        'tbPNR
        '
        Me.tbPNR.Location = New System.Drawing.Point(85, 12)
        Me.tbPNR.MaxLength = 7
        Me.tbPNR.Name = "tbPNR"
        Me.tbPNR.Size = New System.Drawing.Size(103, 20)
        Me.tbPNR.TabIndex = 1
        '
        'tbDvernr
        '
        Me.tbDvernr.Location = New System.Drawing.Point(256, 12)
        Me.tbDvernr.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.tbDvernr.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.tbDvernr.Name = "tbDvernr"
        Me.tbDvernr.Size = New System.Drawing.Size(50, 20)
        Me.tbDvernr.TabIndex = 2
        Me.tbDvernr.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(194, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "DVERNR."
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdClose)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdAdd)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(106, 149)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(200, 29)
        Me.FlowLayoutPanel1.TabIndex = 10
        '
        'chkExtern
        '
        Me.chkExtern.AutoSize = True
        Me.chkExtern.Location = New System.Drawing.Point(15, 90)
        Me.chkExtern.Name = "chkExtern"
        Me.chkExtern.Size = New System.Drawing.Size(153, 17)
        Me.chkExtern.TabIndex = 11
        Me.chkExtern.Text = "Externe Person hinzufügen"
        Me.chkExtern.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 119)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Mitarbeitertyp"
        '
        'cbMitarbeitertypen
        '
        Me.cbMitarbeitertypen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMitarbeitertypen.Enabled = False
        Me.cbMitarbeitertypen.FormattingEnabled = True
        Me.cbMitarbeitertypen.Location = New System.Drawing.Point(85, 116)
        Me.cbMitarbeitertypen.Name = "cbMitarbeitertypen"
        Me.cbMitarbeitertypen.Size = New System.Drawing.Size(221, 21)
        Me.cbMitarbeitertypen.TabIndex = 13
        '
        'FPersAdd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(316, 183)
        Me.Controls.Add(Me.cbMitarbeitertypen)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.chkExtern)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.tbDvernr)
        Me.Controls.Add(Me.tbPNR)
        Me.Controls.Add(Me.tbNachname)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tbVorname)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FPersAdd"
        Me.Text = "Person hinzufügen"
        CType(Me.tbDvernr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents tbVorname As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbNachname As System.Windows.Forms.TextBox
    Friend WithEvents tbPNR As System.Windows.Forms.TextBox
    Friend WithEvents tbDvernr As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents chkExtern As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cbMitarbeitertypen As System.Windows.Forms.ComboBox
End Class
