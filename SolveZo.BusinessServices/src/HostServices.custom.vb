Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices

Partial Public Interface IVisitorHostServices
    ''' <summary>
    ''' GetList
    ''' </summary>
    ''' <param name="session"></param>
    ''' <param name="options"></param>
    ''' <returns></returns>
    Function GetList(ByVal session As ServiceSession, ByVal options As GetListOptions) As List(Of VisitorHost)
End Interface
