Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LORLEZAVersionStepsPGB
    Inherits B1.Forms.Adapters.FormAdapter

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'Me
        '
        Me.BorderType = SAPbouiCOM.BoFormBorderStyle.fbs_FixedNoTitle
        Me.Location = New System.Drawing.Point(-500, -500)
        Me.LocationCenter = True
        Me.Name = "LORLEZAVersionStepsPGB"
        Me.Size = New System.Drawing.Size(10, 11)
        Me.Title = "Progress Bar"
        Me.WithEvents = True
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
