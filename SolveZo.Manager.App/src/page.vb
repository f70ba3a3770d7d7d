' Supplies page instances to the page manager through IPageProvider. GenericPageProvider builds a
' new page on every GetPage call. GenericSingletonPageProvider builds one on the first call and
' returns that same instance afterwards.
Imports Alnovik.ApplicationFramework.PageManager

Public Class GenericPageProvider(Of pageType As {Class, Alnovik.ApplicationFramework.PageManager.IPage, New})
  Implements Alnovik.ApplicationFramework.PageManager.IPageProvider

  Public Function GetPage() As Alnovik.ApplicationFramework.PageManager.IPage Implements Alnovik.ApplicationFramework.PageManager.IPageProvider.GetPage
    Return New pageType
  End Function
End Class

Public Class GenericSingletonPageProvider(Of pageType As {Class, Alnovik.ApplicationFramework.PageManager.IPage, New})
  Implements Alnovik.ApplicationFramework.PageManager.IPageProvider

  Private _page As pageType

  Public Function GetPage() As Alnovik.ApplicationFramework.PageManager.IPage Implements Alnovik.ApplicationFramework.PageManager.IPageProvider.GetPage
    ' The page is created lazily and cached in _page, so its state persists across navigations.
    If _page Is Nothing Then _page = New pageType
    Return _page
  End Function
End Class
