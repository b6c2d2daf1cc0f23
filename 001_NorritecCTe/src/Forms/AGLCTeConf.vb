' Declares fields for a partial form adapter class; WithEvents fields let Handles clauses bind to
' their events.
Imports B1.Forms.Adapters
Imports B1.Forms

Namespace Forms
Partial Public Class AGLCTeConf
    Inherits B1.Forms.Adapters.FormAdapter

    Friend WithEvents btnDirCT As ButtonAdapter

    Private _Ds As SAPbouiCOM.DBDataSource
    Private _Chave As String
    Private WithEvents _Application As SAPbouiCOM.Application
    ''' <summary>
    ''' These are two separate helper instances, so each one raises its own events.
    ''' </summary>
    Private WithEvents _Zoom As Helpers.ZoomHelper
    Private WithEvents _ZoomFuso As Helpers.ZoomHelper

End Class
End Namespace
