Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices

Partial Public Interface IBadgeSettings
    ''' <summary>
    ''' The getter and SetDragDropColumns share the BadgeColumnSettingsList type.
    ''' </summary>
    Function GetDragDropColumns(ByVal tran As IServiceTransaction) As BadgeColumnSettingsList
    Sub SetDragDropColumns(ByVal tran As IServiceTransaction, ByVal BadgeColumnSettingsList As BadgeColumnSettingsList)
End Interface
