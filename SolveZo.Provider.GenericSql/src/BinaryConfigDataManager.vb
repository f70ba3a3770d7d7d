Imports Alnovik.BusinessServices
Imports Alnovik.Provider.GenericSql

''' <summary>
''' Stores images in the binaryconfigdata table, under a key and an optional parent key.
''' </summary>
Public Class BinaryConfigDataManager
    Inherits ConfigDataManagerBase

    Public Const TABLE_NAME As String = "binaryconfigdata"

    Protected Overrides ReadOnly Property TableName() As String
        Get
            Return TABLE_NAME
        End Get
    End Property

    Protected Overrides ReadOnly Property DBValueType() As DbType
        Get
            Return DbType.Binary
        End Get
    End Property

    Protected Overrides Function DBValueToObject(ByVal obj As Object, ByVal objectType As Type) As Object
        Return SqlUtils.BytesToImage(TryCast(obj, Byte()))
    End Function

    Protected Overrides Function ObjectToDBValue(ByVal obj As Object) As Object
        Return SqlUtils.ImageToBytes(TryCast(obj, Image))
    End Function

    Protected Overrides Function ObjectToDBValueNoNamespace(ByVal obj As Object) As Object
        Return ObjectToDBValue(obj)
    End Function

    Public Function LoadImage(ByVal key As String, ByVal tran As IServiceTransaction, ByVal provider As IDBProvider) As Image
        Return DirectCast(LoadObject(key, GetType(Image), tran, provider, 0), Image)
    End Function

    Public Function LoadImage(ByVal key As String, ByVal parentKey As String, ByVal tran As IServiceTransaction, ByVal provider As IDBProvider) As Image
        Return DirectCast(LoadObject(key, parentKey, GetType(Image), tran, provider, 0), Image)
    End Function

    Public Sub SaveImage(ByVal key As String, ByVal image As Image, ByVal tran As IServiceTransaction, ByVal provider As IDBProvider)
        SaveObject(key, image, tran, provider, 0)
    End Sub

    Public Sub SaveImage(ByVal key As String, ByVal parentKey As String, ByVal image As Image, ByVal tran As IServiceTransaction, ByVal provider As IDBProvider)
        SaveObject(key, parentKey, image, tran, provider, 0)
    End Sub

End Class
