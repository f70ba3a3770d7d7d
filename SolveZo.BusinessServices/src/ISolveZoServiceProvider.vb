' Extends IServiceProvider with one read-only property per business service, so callers can reach
' each domain's operations from a single provider object as well as through the inherited
' GetService(Type) lookup. The properties cover visitors, visits and hosts with their files,
' surveys with their questions, locations and history, settings and messaging. They also cover
' badge settings, the user, group, role-command and location access links, group visits, scratch
' codes and the user log.
Imports Alnovik.BusinessServices

Public Interface ISolveZoServiceProvider
    Inherits IServiceProvider

    ReadOnly Property ASync() As IAsyncServices
    ReadOnly Property CloudMessage() As ICloudMessageServices
    ReadOnly Property Host() As IHostServices
    ReadOnly Property HostFile() As IHostFileServices
    ReadOnly Property Visitor() As IVisitorServices
    ReadOnly Property VisitorHost() As IVisitorHostServices
    ReadOnly Property VisitOccasion() As IVisitOccasionServices
    ReadOnly Property Settings() As ISettingsServices
    ReadOnly Property Survey As ISurveyServices
    ReadOnly Property Question As IQuestionServices
    ReadOnly Property SurveyLocation As ISurveyLocationServices
    ReadOnly Property SurveyQuestion As ISurveyQuestionServices
    ReadOnly Property VisitorSurveyHistory As IVisitorSurveyHistoryServices

    ReadOnly Property BadgeSettings() As IBadgeSettings
    ReadOnly Property User() As IUserServices
    ReadOnly Property Location() As ILocationServices
    ReadOnly Property Group() As IGroupServices
    ReadOnly Property GroupRole() As IGroupRoleCommandServices
    ReadOnly Property GroupLocation() As IGroupLocationServices
    ReadOnly Property UserGroup() As IUserGroupServices
    ReadOnly Property UserRole() As IUserRoleCommandServices
    ReadOnly Property UserLocation() As IUserLocationServices
    ReadOnly Property GroupVisit() As IGroupVisitServices
    ReadOnly Property WIFIScratchCode() As IWIFIScratchCodeServices
    ReadOnly Property UserLog() As IUserLogServices

End Interface
