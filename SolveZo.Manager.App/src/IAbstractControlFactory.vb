''' <summary>
''' Interface all control factories should implement
''' </summary>
''' <remarks>
''' NOTE: Interfaces are immutable, so properties should only refer to other immutable types
''' or enumerations.
''' </remarks>

Public Interface IAbstractControlFactory

    ''' <summary>
    ''' Same parameter shape as System.EventHandler, so any method taking (Object, EventArgs)
    ''' can be attached with AddressOf. Because it is declared inside the interface,
    ''' implementers refer to it as IAbstractControlFactory.NotifyDataDirtyHandler.
    ''' </summary>
    Delegate Sub NotifyDataDirtyHandler(ByVal sender As Object, ByVal e As EventArgs)

    ' raise the notify changed event
    Event NotifyDataDirtyEvent As NotifyDataDirtyHandler

    ' return a new control
    Function CreateControl() As Control

    ' return a new control, initialised by passed Object.
    Function CreateContol(ByRef controlInfo As Object) As Control

    ' is control selected
    Property ControlSelected() As Boolean

    Property MouseClicked() As Boolean

    ' get the control location
    Property ControlLocation() As Point

    ' get the current selected control
    Property SelectedControl() As Control

    ' get the control size
    Property ControlSize() As Size

    ' set/get the dirty property
    Property DataDirty() As Boolean
End Interface
