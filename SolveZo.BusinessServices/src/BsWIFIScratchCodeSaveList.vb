' Saves a list of WIFI scratch codes in order within the session's transaction. It uses day-code
' saves when the router's UseDayCode is set and normal saves otherwise.
Imports SolveZo.BusinessObjects

Public Class BsWIFIScratchCodeSaveList
    Inherits Alnovik.BusinessServices.BusinessService

#Region " Privat properties "
    Private _scratchCodeList As WIFIScratchCodeList
    Private _router As RouterScratchCodes = Nothing
#End Region

#Region " Constructors "

    ''' <summary>
    ''' Convenience constructor that wraps a single code in a new list.
    ''' </summary>
    Public Sub New(ByVal scratchCode As WIFIScratchCode, ByVal router As RouterScratchCodes)
        MyBase.New()
        _scratchCodeList = New WIFIScratchCodeList()
        _scratchCodeList.Add(scratchCode)
        _router = router
    End Sub

    Public Sub New(ByVal scratchCodeList As WIFIScratchCodeList, ByVal router As RouterScratchCodes)
        MyBase.New()
        _scratchCodeList = scratchCodeList
        _router = router
    End Sub

#End Region

#Region " Service execution "
    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

        ' An exception from any save stops the loop, leaving later codes unsaved.
        For Each scratchCode As WIFIScratchCode In _scratchCodeList
            ' Checked for every code. With UseDayCode True, three codes mean three SaveCodeDayCode
            ' calls and no SaveCode calls.
            If _router.UseDayCode Then
                ServiceManager.CurrentProvider.WIFIScratchCode.SaveCodeDayCode(session.Transaction, scratchCode)
            Else
                ServiceManager.CurrentProvider.WIFIScratchCode.SaveCode(session.Transaction, scratchCode)
            End If

        Next

    End Sub
#End Region

End Class
