' Holds the settings for one directory source: a name, a path, a search filter and a search scope.
' The two-argument constructor sets only the name and path, leaving the filter Nothing and the
' scope SubTree.
Imports System

Public Class DirectoryClass

    ''' <summary>
    ''' Base is 0, OneLevel 1 and SubTree 2, so One equals OneLevel and Sub equals SubTree when
    ''' compared. Turning such a value into text may give either name.
    ''' </summary>
    Public Enum ScopeType
        Base
        OneLevel
        SubTree
        ' Names the callers use; most stand for the same values as those above.
        One = OneLevel
        [Sub] = SubTree
    End Enum

    Private name, path, filter As String
    Private scope As ScopeType = ScopeType.SubTree

    Public Sub New()

    End Sub

    Public Sub New(ByVal name As String, ByVal path As String)
        Me.name = name
        Me.path = path
    End Sub


    Public Property DirectoryName() As String
        Get
            Return name
        End Get

        Set(ByVal value As String)
            name = value
        End Set
    End Property

    Public Property DirectoryPath() As String
        Get
            Return path
        End Get

        Set(ByVal value As String)
            path = value
        End Set
    End Property

    Public Property DirectoryFilter() As String
        Get
            Return filter
        End Get

        Set(ByVal value As String)
            filter = value
        End Set
    End Property

    Public Property DirectoryScope() As ScopeType
        Get
            Return scope
        End Get

        Set(ByVal value As ScopeType)
            scope = value
        End Set
    End Property
End Class
