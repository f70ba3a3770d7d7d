''' <summary>
''' Runs the provider's visitor anonymisation with a day count supplied at construction.
''' </summary>
Public Class BsVisitorMakeAnonymous
    Inherits Alnovik.BusinessServices.BusinessService

#Region " Privat properties "
    Private _anonymousDays As Integer
#End Region

#Region " Public properties "
    ''' <summary>
    ''' Returns the day count passed to the constructor.
    ''' </summary>
    Public ReadOnly Property VisitorsContainString() As Integer
        Get
            Return _anonymousDays
        End Get
    End Property
#End Region

#Region "Public methods"

    ''' <summary>
    ''' There is no explicit MyBase.New call; Visual Basic calls the parameterless base constructor
    ''' implicitly.
    ''' </summary>
    Public Sub New(ByVal AnonymousDays As Integer)
        _anonymousDays = AnonymousDays
    End Sub

#End Region

#Region " Service execution "
    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        ' Anonymize visitorroutine
        ServiceManager.CurrentProvider.Visitor.MakeAnonymous(session, _anonymousDays)
    End Sub
#End Region

End Class
