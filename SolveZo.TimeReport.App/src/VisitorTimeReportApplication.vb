' Starts the visitor time report program: Main creates the application object and passes the
' command-line arguments to the inherited Run. The Singleton and Resources properties cast the
' base class's shared instance and resources to this application's own types.
Imports Alnovik.ApplicationFramework
Imports SolveZo.BusinessServices
Imports SolveZo.Common
Imports SolveZo.BusinessObjects
Imports SX

Public Class VisitorTimeReportApplication
    Inherits SolveZo.Common.SolveZoApplicationBase

    <STAThread()> _
    Public Shared Sub Main(ByVal args() As String)

        Dim referenceToApplication As VisitorTimeReportApplication = New VisitorTimeReportApplication()

        referenceToApplication.Run(args)
    End Sub

    Public Overloads Overrides Function GetSplashStatus() As String
        Return Singleton.Resources.Strings.VisitorTimeReport_SplashStatus
    End Function

    ''' <summary>
    ''' Builds a new VisitorTimeReport form on each call, to serve as the main dialog.
    ''' </summary>
    Protected Overrides Function CreateNewMainDialog() As Form
        Return New VisitorTimeReport()
    End Function

    Public Sub New()
        ' Must be a ManagerResources, because the Resources property below casts it to that type.
        MyBase.Resources = New SolveZo.Common.ManagerResources()
    End Sub

    Public Shared Shadows ReadOnly Property Singleton() As VisitorTimeReportApplication
        Get
            ' CType throws if the shared instance is not a VisitorTimeReportApplication.
            Return CType(Alnovik.ApplicationFramework.CommonApplication.Singleton, VisitorTimeReportApplication)
        End Get
    End Property

    Public Overloads ReadOnly Property Resources() As SolveZo.Common.ManagerResources
        Get
            Return CType(MyBase.Resources, SolveZo.Common.ManagerResources)
        End Get
    End Property

End Class
