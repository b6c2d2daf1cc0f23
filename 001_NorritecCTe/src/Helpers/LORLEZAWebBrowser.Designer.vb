Imports B1.Forms

Namespace Helpers
    Partial Class LORLEZAWebBrowser
        Inherits B1.Forms.Adapters.FormAdapter

        Friend WithEvents lblUrl As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents txtUrl As B1.Forms.Adapters.EditTextAdapter

        'NOTA: o procedimento a seguir é exigido pelo Designer do Windows Form
        'Pode ser modificado usando o Designer do Windows Form.  
        'Não o modifique usando o editor de códigos.
        Private Sub InitializeComponent()
            Me.txtUrl = New B1.Forms.Adapters.EditTextAdapter()
            Me.lblUrl = New B1.Forms.Adapters.StaticTextAdapter()
            Me.SuspendLayout
            '
            'txtUrl
            '
            Me.txtUrl.Active = false
            Me.txtUrl.AffectsFormMode = true
            Me.txtUrl.BackColor = -1
            Me.txtUrl.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txtUrl.DataSourceTableName = Nothing
            Me.txtUrl.DataSourceUID = Nothing
            Me.txtUrl.Description = ""
            Me.txtUrl.DisplayDesc = false
            Me.txtUrl.FontSize = -1
            Me.txtUrl.FromPane = 0
            Me.txtUrl.LenDataSource = 4000
            Me.txtUrl.LinkTo = "lblUrl"
            Me.txtUrl.Location = New System.Drawing.Point(54, 11)
            Me.txtUrl.Multiline = true
            Me.txtUrl.Name = "txtUrl"
            Me.txtUrl.QuebraAutomaticaLinha = false
            Me.txtUrl.RightJustified = false
            Me.txtUrl.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txtUrl.Size = New System.Drawing.Size(940, 14)
            Me.txtUrl.String = ""
            Me.txtUrl.SuppressZeros = false
            Me.txtUrl.TabIndex = 42
            Me.txtUrl.TabOrder = 0
            Me.txtUrl.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.txtUrl.ToPane = 1
            Me.txtUrl.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
            Me.txtUrl.Value = ""
            Me.txtUrl.WithEvents = true
            '
            'lblUrl
            '
            Me.lblUrl.AffectsFormMode = true
            Me.lblUrl.Caption = "URL:"
            Me.lblUrl.Description = ""
            Me.lblUrl.DisplayDesc = false
            Me.lblUrl.FontSize = -1
            Me.lblUrl.FromPane = 0
            Me.lblUrl.Image = Nothing
            Me.lblUrl.LinkTo = "txtUrl"
            Me.lblUrl.Location = New System.Drawing.Point(13, 11)
            Me.lblUrl.Name = "lblUrl"
            Me.lblUrl.RightJustified = false
            Me.lblUrl.Size = New System.Drawing.Size(45, 14)
            Me.lblUrl.TabIndex = 41
            Me.lblUrl.Text = "URL:"
            Me.lblUrl.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.lblUrl.ToPane = 0
            Me.lblUrl.WithEvents = false
            '
            'LORLEZAWebBrowser
            '
            Me.Controls.Add(Me.txtUrl)
            Me.Controls.Add(Me.lblUrl)
            Me.LocationCenter = true
            Me.Name = "LORLEZAWebBrowser"
            Me.Size = New System.Drawing.Size(1007, 572)
            Me.Title = "Web Browser"
            Me.ResumeLayout(false)
            Me.PerformLayout

        End Sub

    End Class
End Namespace
