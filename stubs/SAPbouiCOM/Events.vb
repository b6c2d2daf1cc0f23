' Stand-in for the SAP Business One UI API (SAPbouiCOM): the event arguments the client hands to its add-ons.

''' <summary>A Choose From List event is an item event with the rows the user picked.</summary>
Partial Public Interface IChooseFromListEvent
    ReadOnly Property ItemUID As String
    ReadOnly Property ChooseFromListUID As String
    ReadOnly Property SelectedObjects As DataTable
End Interface

Partial Public Interface ChooseFromListEvent
    Inherits IChooseFromListEvent
End Interface

Partial Public Class ItemEvent
    Implements ChooseFromListEvent

    ''' <summary>
    ''' Unlike in the SAP client, where add-ons can only read these event properties, they can be
    ''' set here so that the stub's forms can build each event.
    ''' </summary>
    Public Property EventType As BoEventTypes
    Public Property BeforeAction As Boolean
    Public Property ActionSuccess As Boolean
    Public Property FormUID As String = ""
    Public Property FormType As Integer
    Public Property FormTypeEx As String = ""
    Public Property FormMode As Integer
    Public Property ItemUID As String = ""
    Public Property ColUID As String = ""
    Public Property Row As Integer = -1
    Public Property CharPressed As Integer
    Public Property Modifiers As BoModifiersEnum
    Public Property ChooseFromListUID As String = "" Implements IChooseFromListEvent.ChooseFromListUID
    Public Property SelectedObjects As DataTable Implements IChooseFromListEvent.SelectedObjects

    Public Property Action_Success As Boolean
        Get
            Return ActionSuccess
        End Get
        Set(value As Boolean)
            ActionSuccess = value
        End Set
    End Property

    Private ReadOnly Property CflItemUID As String Implements IChooseFromListEvent.ItemUID
        Get
            Return ItemUID
        End Get
    End Property
End Class

Partial Public Class MenuEvent
    Public Property MenuUID As String = ""
    Public Property BeforeAction As Boolean
End Class

Partial Public Class ContextMenuInfo
    Public Property EventType As BoEventTypes = BoEventTypes.et_RIGHT_CLICK
    Public Property BeforeAction As Boolean
    Public Property ActionSuccess As Boolean
    Public Property FormUID As String = ""
    Public Property ItemUID As String = ""
    Public Property ColUID As String = ""
    Public Property Row As Integer = -1
End Class

Partial Public Class BusinessObjectInfo
    Public Property EventType As BoEventTypes
    Public Property BeforeAction As Boolean
    Public Property ActionSuccess As Boolean
    Public Property FormUID As String = ""
    Public Property FormTypeEx As String = ""
    Public Property Type As String = ""
    Public Property ObjectKey As String = ""
End Class
