Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices

Partial Public Interface IVisitOccasionServices
End Interface
