''' <summary>
''' Every GetArgs field defaults to True, so a new GetArgs allows every action. Callers must set
''' False for each action they want to deny.
''' </summary>
Public Interface IVisitListArgs

#Region " Structure GetArgs "

    ''' <summary>
    ''' collection of arguments used when calling the userlist
    ''' </summary>
    ''' <remarks></remarks>
    Class GetArgs

        ' holds the information to apply to the collection
        Public IsEdit As Boolean = True
        Public IsDelete As Boolean = True
        Public IsImport As Boolean = True
        Public IsAdmin As Boolean = True
        Public IsAdd As Boolean = True


    End Class

#End Region

End Interface
