''' <summary>
''' Base of the controls of the badge template editor: each makes one control of the canvas and
''' follows its selection, moves and changes.
''' </summary>
Public MustInherit Class AbstractControlFactory
    Implements IAbstractControlFactory

    Public Event NotifyDataDirtyEvent As IAbstractControlFactory.NotifyDataDirtyHandler Implements IAbstractControlFactory.NotifyDataDirtyEvent

    Private _controlSelected As Boolean
    Private _mouseClicked As Boolean
    Private _selectedControl As Control
    Private _dataDirty As Boolean

    Public MustOverride Function CreateControl() As Control Implements IAbstractControlFactory.CreateControl

    Public MustOverride Function CreateContol(ByRef controlInfo As Object) As Control Implements IAbstractControlFactory.CreateContol

    Public MustOverride Property ControlLocation As Point Implements IAbstractControlFactory.ControlLocation

    Public MustOverride Property ControlSize As Size Implements IAbstractControlFactory.ControlSize

    Public Property ControlSelected As Boolean Implements IAbstractControlFactory.ControlSelected
        Get
            Return _controlSelected
        End Get
        Set(value As Boolean)
            _controlSelected = value
        End Set
    End Property

    Public Property MouseClicked As Boolean Implements IAbstractControlFactory.MouseClicked
        Get
            Return _mouseClicked
        End Get
        Set(value As Boolean)
            _mouseClicked = value
        End Set
    End Property

    Public Property SelectedControl As Control Implements IAbstractControlFactory.SelectedControl
        Get
            Return _selectedControl
        End Get
        Set(value As Control)
            _selectedControl = value
        End Set
    End Property

    ''' <summary>
    ''' Setting it to True tells the page that the layout changed.
    ''' </summary>
    Public Property DataDirty As Boolean Implements IAbstractControlFactory.DataDirty
        Get
            Return _dataDirty
        End Get
        Set(value As Boolean)
            _dataDirty = value
            If value Then RaiseEvent NotifyDataDirtyEvent(Me, EventArgs.Empty)
        End Set
    End Property

End Class
