Imports Microsoft.VisualBasic
Namespace Interfaces
''' <summary>
''' Enumera as possibilidades de estado da entidade que são:
''' RecordNew - Novo Registro.
''' RecordClean - Registro Limpo sem alterações
''' RecordDirty - Registro com alterações que podem gerar UPDAT
''' RecordGhost - Registro excluído logicamente, porém ainda na lista. 
''' </summary>
''' <remarks></remarks>
Public Enum StateEntity As Integer
    ''' <summary>
    ''' RecordNew is zero, so an unassigned StateEntity reads as RecordNew.
    ''' </summary>
    RecordNew = 0
    RecordClean = 1
    RecordDirty = 2
    RecordGhost = 3
End Enum
End Namespace
