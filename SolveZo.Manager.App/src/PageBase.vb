' A base UserControl for application pages that gives the IPage members neutral defaults: the page
' is its own control, activation and close queries do nothing, and the info image and text are
' empty. Localization requests arrive through ILocalizable and are forwarded to the overridable
' LocalizePage with the application string table.
Imports System.Drawing
Imports Alnovik.ApplicationFramework.PageManager
Imports Alnovik.ApplicationFramework
Imports SolveZo.Common
Imports Alnovik.BusinessServices

Public Class PageBase
    Inherits System.Windows.Forms.UserControl
    Implements IPage
    Implements ILocalizable
    Public Sub New()
        MyBase.New()

        'This call is required by the designer.
        InitializeComponent()

    End Sub

    Public ReadOnly Property PageControl() As System.Windows.Forms.Control Implements IPage.PageControl
        Get
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' Subclasses set cancel to True to keep the page open; the base leaves it unchanged.
    ''' </summary>
    Public Overridable Sub QueryClose(ByRef cancel As Boolean) Implements IPage.QueryClose
    End Sub

    Public Overridable Sub Activated() Implements PageManager.IPage.Activated
    End Sub


    Public Overridable ReadOnly Property InfoImage() As System.Drawing.Image Implements Alnovik.ApplicationFramework.PageManager.IPage.InfoImage
        Get
            Return Nothing
        End Get
    End Property

    Public Overridable ReadOnly Property InfoText() As String Implements Alnovik.ApplicationFramework.PageManager.IPage.InfoText
        Get
            Return String.Empty
        End Get
    End Property

#Region "ILocalizable implementation"
    Private Sub LocalizeILocalizable() Implements Alnovik.ApplicationFramework.ILocalizable.Localize
        LocalizePage(ManagerApplication.Singleton.Resources.Strings)
    End Sub

    'Override this method to Localize the page.
    Protected Overridable Sub LocalizePage(ByVal strings As ManagerStringTable)
    End Sub
#End Region

    ''' <summary>
    ''' Closing a page navigates back to the previous page through the application's page
    ''' navigation.
    ''' </summary>
    Protected Sub ClosePage()
        ManagerApplication.Singleton.Pages.Navigation.NavigateToPreviousPage()
    End Sub

    Public Property PageProvider() As IPageProvider _
        Implements PageManager.IPage.PageProvider
        Get
            Return _provider
        End Get
        Set(ByVal value As IPageProvider)
            _provider = value
        End Set
    End Property
    Private _provider As IPageProvider
End Class
