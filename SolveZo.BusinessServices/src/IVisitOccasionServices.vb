' Declares the write and maintenance side of visit occasions, covering save, bulk and single
' check-out, history stamping, logout and login updates, deletes, anonymisation and message flags.
' Every member takes a ServiceSession rather than a transaction. Several operations have a
' single-object form taking a VisitOccasion and a bulk form taking an ocString or ID string.
Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices

Partial Public Interface IVisitOccasionServices



    Sub Save(ByVal session As ServiceSession, ByVal vo As VisitOccasion)

    ''' <summary>
    ''' The logout and valid-to times are each passed twice, once as a string and once as a Date,
    ''' together with the check-out source and the string of occasions to act on.
    ''' </summary>
    Sub CheckOutBulk(ByVal session As ServiceSession, ByVal logoutTime As String, ByVal logoutTimeValue As Date, ByVal validToTime As String, ByVal validToTimeValue As Date, ByVal CheckOutSource As VisitOccasion.SourceInfo, ByVal ocString As String, staffMessage As String)
    Sub CheckOutStaffBulk(ByVal session As ServiceSession)

    Sub StampHistoryBulk(ByVal session As ServiceSession, ByVal ocString As String)
    Sub StampHistory(ByVal session As ServiceSession, ByVal vo As VisitOccasion)
    Sub SaveLocationHistory(ByVal session As ServiceSession, ByVal vo As VisitOccasion)
    ''' <summary>
    ''' Reads the end time for one occasion from history by its ID.
    ''' </summary>
    Function GetEndTimeFromHistory(ByVal session As ServiceSession, ByVal visitorOccassionId As Long) As NullableDate

    Sub UpdateLogOut(ByVal session As ServiceSession, ByVal vo As VisitOccasion)

    Sub UpdateLogOutAllOccasionsByHost(ByVal session As ServiceSession, ByVal vo As VisitOccasion)

    Sub UpdateLogInLastOccasionsByHost(ByVal session As ServiceSession, ByVal vo As VisitOccasion)

    Sub UpdateSMSToHost(ByVal session As ServiceSession, ByVal vo As VisitOccasion)

    Sub UpdateEmailToHost(ByVal session As ServiceSession, ByVal vo As VisitOccasion)

    Sub UpdateValidTime(ByVal session As ServiceSession, ByVal vo As VisitOccasion)

    Sub UpdateLocation(ByVal session As ServiceSession, ByVal locationID As Long)

    Sub UpdateLogIn(ByVal session As ServiceSession, ByVal vo As VisitOccasion)
    Sub Delete(ByVal session As ServiceSession, ByVal vo As VisitOccasion)

    Sub DeleteHistory(ByVal session As ServiceSession, ByVal id As Long)
    ''' <summary>
    ''' This overload deletes by a string instead of by object, the same way StampHistoryBulk takes
    ''' ocString.
    ''' </summary>
    Sub Delete(ByVal session As ServiceSession, ByVal voString As String)
    Sub DeleteByVisitor(ByVal session As ServiceSession, ByVal visitorID As Long)
    ''' <summary>
    ''' DeleteByHost..
    ''' </summary>
    Sub DeleteByHost(ByVal session As ServiceSession, ByVal hostID As Long)


    ''' <summary>
    ''' Takes the host IDs as one string instead of a single Long as DeleteByHost does.
    ''' </summary>
    Sub DeleteByHostIdIn(ByVal session As ServiceSession, ByVal hostIDIn As String)

    Sub DeleteByLocation(ByVal session As ServiceSession, ByVal locationID As Long)

    Sub SetWIFIInfo(ByVal session As ServiceSession, ByVal vo As VisitOccasion)
    Sub SetGDPRInfo(ByVal session As ServiceSession, ByVal vo As VisitOccasion)
    Sub SetRCOInfo(ByVal session As ServiceSession, ByVal vo As VisitOccasion)
    Sub SetEXTCode(ByVal session As ServiceSession, ByVal vo As VisitOccasion)

    ''' <summary>
    ''' Takes a day count, whereas MakeAnonymousbyloggedoutvisit takes an explicit string of
    ''' occasion IDs.
    ''' </summary>
    Sub MakeAnonymous(ByVal session As ServiceSession, ByVal AnonymousDays As Integer)
    Sub MakeAnonymousbyloggedoutvisit(ByVal session As ServiceSession, ByVal visitoccasionids As String)

    Sub SetMailSent(ByVal session As ServiceSession, ByVal vo As VisitOccasion)
    Sub SetDelayMailSent(ByVal session As ServiceSession, ByVal vo As VisitOccasion)
    ''' <summary>
    ''' The occasion is identified by the vid string, and the access group by both its integer ID
    ''' and its name.
    ''' </summary>
    Sub AssignAccessGroupRightsToHost(ByVal session As ServiceSession, ByVal vid As String, ByVal accessgroupid As Integer, ByVal accessgroupname As String)
    Sub DeleteVirtualCardRemoveAccessGroupRightFromCard(ByVal session As ServiceSession, ByVal vid As String)
    Sub UpdateIsSignOutMessage(ByVal session As ServiceSession, ByVal vid As String)
    Sub UpdateIsSignInMessage(ByVal session As ServiceSession, ByVal vid As String)

    Sub UpdatePrebookStatus(ByVal session As ServiceSession, ByVal vo As VisitOccasion)
    Function GetOccasionHistoryKeyList(ByVal session As ServiceSession) As VisitOccasionHistoryKeyList

End Interface
