''' <summary>
''' Locks the Windows accessibility shortcuts while the kiosk runs, so a visitor cannot open the
''' Sticky Keys, Toggle Keys or Filter Keys prompts (e.g. Shift pressed five times) over the kiosk;
''' RestoreAccessability puts the user's own settings back. Features the user has switched on are
''' left as they are. Other systems than Windows have no such shortcuts and are left alone.
''' </summary>
Public Class KioskManager

    Private Declare Auto Function SystemParametersInfo Lib "user32.dll" (ByVal action As Integer, ByVal param As Integer, ByVal data As Integer(), ByVal winIni As Integer) As Boolean

    ' SPI_GETSTICKYKEYS, SPI_GETTOGGLEKEYS, SPI_GETFILTERKEYS (the SET action is one higher) and
    ' the size of each structure in Integers.
    Private Shared ReadOnly _features As Integer(,) = {{&H3A, 2}, {&H34, 2}, {&H32, 6}}
    Private _saved As List(Of Integer())

    Public Sub SetKioskAccessability()
        If Environment.OSVersion.Platform <> PlatformID.Win32NT Then Return
        _saved = New List(Of Integer())
        For i As Integer = 0 To _features.GetUpperBound(0)
            Dim data(_features(i, 1) - 1) As Integer
            data(0) = data.Length * 4
            SystemParametersInfo(_features(i, 0), data(0), data, 0)
            _saved.Add(CType(data.Clone(), Integer()))
            ' Flag 1 = feature on; 4 and 8 = its hot key and the hot key's confirmation.
            If (data(1) And 1) = 0 Then
                data(1) = data(1) And Not 12
                SystemParametersInfo(_features(i, 0) + 1, data(0), data, 0)
            End If
        Next
    End Sub

    Public Sub RestoreAccessability()
        If _saved Is Nothing Then Return
        For i As Integer = 0 To _saved.Count - 1
            SystemParametersInfo(_features(i, 0) + 1, _saved(i)(0), _saved(i), 0)
        Next
    End Sub

End Class
