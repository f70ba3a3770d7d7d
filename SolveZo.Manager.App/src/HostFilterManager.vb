Imports SolveZo.BusinessObjects

''' <summary>
''' Tells whether a host passes host filter conditions.
''' </summary>
Public Class HostFilterManager

    ''' <summary>
    ''' True when the host meets the conditions (or there are none).
    ''' </summary>
    Public Shared Function IsFilterHost(ByVal host As Host, ByVal filterList As List(Of FilterCondition)) As Boolean
        If filterList Is Nothing OrElse filterList.Count = 0 Then Return True
        Dim one As New Host.List From {host}
        Return SolveZo.BusinessServices.ImportHostListManager.GetFilterList(filterList, one).Count > 0
    End Function

End Class
