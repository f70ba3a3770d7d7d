''' <summary>
''' Asks the current provider for the highest visitor queue number, passing five counter settings
''' captured by the constructor, and leaves the answer in VisitorQueueNum.
''' </summary>
Public Class BsVisitorGetMaxQueueNum
    Inherits Alnovik.BusinessServices.BusinessService
    'Define a Result field to return the result
    Public VisitorQueueNum As Long
    Public _iscounterperday As Boolean
    Public _countertime As DateTime
    Public _isconuterloop As Boolean
    Public _conuterloopend As Integer
    Public _counterloopendtime As DateTime
#Region " Constructors "
    ''' <summary>
    ''' conuterloopendtime is ByRef but only read. DateTime is a value type, so the field holds a
    ''' copy and the caller's variable is never changed.
    ''' </summary>
    Public Sub New(ByVal iscounterperday As Boolean, ByVal countertime As DateTime, ByVal isconuterloop As Boolean, ByVal conuterloopend As Integer, ByRef conuterloopendtime As DateTime)
        MyBase.New()

        _iscounterperday = iscounterperday
        _countertime = countertime
        _isconuterloop = isconuterloop
        _conuterloopend = conuterloopend
        _counterloopendtime = conuterloopendtime
    End Sub
#End Region
#Region " Service execution "

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

        ' All five fields go to the provider in constructor order.
        Me.VisitorQueueNum = ServiceManager.CurrentProvider.Visitor.GetMaxVisitorQueueNum(session.Transaction, _iscounterperday, _countertime, _isconuterloop, _conuterloopend, _counterloopendtime)

    End Sub
#End Region
End Class
