''' <summary>
''' Base of the SQL services that keep the provider they run on.
''' </summary>
Public MustInherit Class GenericSqlServices

    Protected _provider As IDBProvider

    Protected Sub New(ByVal provider As IDBProvider)
        _provider = provider
    End Sub

End Class
