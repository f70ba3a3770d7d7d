''' <summary>
''' Holds a numeric identity with a GUID alongside, and reports whether the number marks an
''' identity.
''' </summary>
Public Class Identity
    Public Number As Long = 0
    Property UniqueGUID As Guid = Guid.Empty

    <Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property Value() As Long
        Get
            Return Number
        End Get
    End Property

    Public ReadOnly Property HasIdentity() As Boolean
        Get
            ' Zero and negative numbers both mean no identity; ClearIdentity sets 0.
            Return (Number > 0)
        End Get
    End Property


    Public Function Equals(ByVal id As Identity) As Boolean
        ' Compares Number only, so UniqueGUID is ignored; passing Nothing throws a
        ' NullReferenceException.
        Return (id.Number = Number)
    End Function
End Class
