Imports SAPbouiCOM

Namespace Helpers
''' <summary>
''' Classe para ajudar a manipular os itens do SAPBusinessOne
''' </summary>
Public Module SBOItemHelper
    ''' <summary>
    ''' Shared by every form for the life of the add-in. Entries are keyed by form UID plus item UID
    ''' and are never removed.
    ''' </summary>
    Private _lPanelsControl As List(Of PanelsControl)
    Private ReadOnly Property lPanelsControl As List(Of PanelsControl)
        Get
            If _lPanelsControl Is Nothing Then
                _lPanelsControl = New List(Of PanelsControl)
            End If
            Return _lPanelsControl
        End Get
    End Property

    Private Class PanelsControl
        Public Property FormUid As String
        Public Property Uid As String
        Public Property ToPane As Integer
        Public Property FromPane As Integer
    End Class

    ''' <summary>
    ''' Faz com que um objeto fique visivel apenas no painel em que foi aberto
    ''' </summary>
    ''' <param name="Obj">Objeto do SBO</param>
    ''' <param name="Form">Form</param>
    ''' <param name="IsVisible">Visivel / Não Visivel</param>
    ''' <remarks>Deve ser executado no After Draw / After Resize. Esse evento deve ser desativado na inicialização do form</remarks>
    Public Sub SetControlPane(Obj As IItem, Form As Form, IsVisible As Boolean)
        Dim _FormUid = Form.UniqueID
        Dim PaneLevel = Form.PaneLevel

        ' Only the first call for an item saves its FromPane/ToPane. Later calls compare against
        ' that saved ToPane, because the lines below overwrite the item's own values.
        Dim _PanelsControl = lPanelsControl.FirstOrDefault(Function(f) f.FormUid = _FormUid And f.Uid = Obj.UniqueID)
        If _PanelsControl Is Nothing Then
            _PanelsControl = New PanelsControl With {.FormUid = _FormUid, .Uid = Obj.UniqueID, .FromPane = Obj.FromPane, .ToPane = Obj.ToPane}
            lPanelsControl.Add(_PanelsControl)
        End If

        ' The item is shown only while the form sits on the pane saved as its original ToPane, and
        ' only when IsVisible is True.
        If _PanelsControl.ToPane = PaneLevel And IsVisible = True Then
            Obj.ToPane = PaneLevel
            Obj.FromPane = PaneLevel
        Else
            ' With both bounds at -999 the item stays hidden on every pane unless the form's
            ' PaneLevel is -999.
            Obj.ToPane = -999
            Obj.FromPane = -999
        End If
    End Sub

    ''' <summary>
    ''' Faz com que um objeto fique visivel apenas no painel em que foi aberto
    ''' </summary>
    ''' <param name="Obj">Objeto do SBO</param>
    ''' <param name="Form">Form</param>
    ''' <param name="IsVisible">Visivel / Não Visivel</param>
    ''' <remarks>Deve ser executado no After Draw / After Resize. Esse evento deve ser desativado na inicialização do form</remarks>
    Public Sub SetControlPane(Obj As Item, Form As Form, IsVisible As Boolean)
        Dim _FormUid = Form.UniqueID
        Dim PaneLevel = Form.PaneLevel

        ' Same rules as the IItem overload. Both overloads share one cache, so an item keeps the
        ' panes saved by whichever call registered it first.
        Dim _PanelsControl = lPanelsControl.FirstOrDefault(Function(f) f.FormUid = _FormUid And f.Uid = Obj.UniqueID)
        If _PanelsControl Is Nothing Then
            _PanelsControl = New PanelsControl With {.FormUid = _FormUid, .Uid = Obj.UniqueID, .FromPane = Obj.FromPane, .ToPane = Obj.ToPane}
            lPanelsControl.Add(_PanelsControl)
        End If

        If _PanelsControl.ToPane = PaneLevel And IsVisible = True Then
            Obj.ToPane = PaneLevel
            Obj.FromPane = PaneLevel
        Else
            Obj.ToPane = -999
            Obj.FromPane = -999
        End If
    End Sub
End Module
End Namespace
