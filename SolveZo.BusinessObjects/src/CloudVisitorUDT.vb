''' <summary>
''' Holds a visitor's contact and identification details. Every string property starts as
''' String.Empty and UserState starts at 0. A fresh instance, such as the one CloudSMSVisitOccasion
''' creates for its Visitor, therefore yields empty text rather than Nothing until it is set.
''' </summary>
Public Class CloudVisitorUDT
    Public Property UniqueGUID As Guid
    Public Property FullName As String = String.Empty
    Public Property Company As String = String.Empty
    Public Property Email As String = String.Empty
    Public Property Phone As String = String.Empty
    Public Property Department As String = String.Empty
    Public Property Location As String = String.empty
    Public Property Cellphone As String = String.Empty
    Public Property Description As String = String.Empty
    Public Property VisitorIDNumber As String = String.Empty
    Public Property Citizenship As String = String.Empty
    Public Property CarRegistrationNo As String = String.Empty
    Public Property UserState As Integer = 0
    Public Property IsRowDeleted() As Boolean = False
    Public Property SyncRowVersion() As Long


End Class
