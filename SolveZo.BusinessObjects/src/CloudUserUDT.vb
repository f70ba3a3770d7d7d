''' <summary>
''' Carries one user record as plain settable properties with no logic of its own.
''' </summary>
Public Class CloudUserUDT
    Public Property UniqueGUID As Guid
    Public Property Username As String
    Public Property Password As String
    Public Property DisplayName As String
    Public Property Email As String
    Public Property PhoneNumber As String
    Public Property Cellphone As String
    Public Property Comments As String
    ''' <summary>
    ''' These flags are nullable Short rather than Boolean, so Nothing stays distinct from 0 and any
    ''' Short value is accepted.
    ''' </summary>
    Public Property EnableAutoLogin As Short?
    Public Property EnableADSameLogon As Short?
    Public Property IsSuperUser As Short?
    Public Property DNPath As String
    Public Property DefaultLocationUniqueGUID As Guid?
    Public Property DefaultGroupUniqueGUID As Guid?
    Public Property IsRowDeleted As Boolean = False
    Public Property SyncRowVersion As Long
End Class
