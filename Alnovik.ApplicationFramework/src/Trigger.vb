#Region " Triggers "

''' <summary>
''' A 'trigger' represents a class that can 'tap' into the behavior
''' of an <see cref="AutoCompleteTextbox"/> and cause the 
''' <see cref="AutoCompleteTextbox"/> to show or hide the list used 
''' to perform auto-completion.
''' </summary>
Public Class TextLengthTrigger
  Inherits AutoCompleteTrigger

#Region " Declarations "

  ''' <summary>
  ''' By default the list is shown once two or more characters are typed.
  ''' </summary>
  Private _textLength As Integer = 2

#End Region

#Region " Properties "

  Public Property TextLength() As Integer
    Get
      Return _textLength
    End Get
    Set(ByVal value As Integer)
      _textLength = value
    End Set
  End Property

#End Region

#Region " Constructors "

  Public Sub New()
    MyBase.New()
  End Sub

  ''' <summary>
  ''' Sets the character count at which the list starts to be shown.
  ''' </summary>
  Public Sub New(ByVal length As Integer)
    MyBase.New()
    _textLength = length
  End Sub

#End Region

#Region " Members "

  Public Overrides Function OnTextChanged(ByVal text As String) As TriggerState
    ' Text at or above the threshold gives Show and shorter text gives Hide; with the default of
    ' 2, "a" hides the list and "ab" shows it.
    Return If(text.Length >= _textLength, TriggerState.Show, If(text.Length < _textLength, TriggerState.Hide, TriggerState.None))
  End Function

#End Region

End Class

''' <summary>
''' A trigger that reacts to one configured key combination and reports a chosen state for it.
''' </summary>
Public Class ShortCutTrigger
  Inherits AutoCompleteTrigger

#Region " Declarations "

  Private _shortCut As System.Windows.Forms.Keys = System.Windows.Forms.Keys.None
  ''' <summary>
  ''' The state returned when the shortcut matches, None unless set.
  ''' </summary>
  Private _result As TriggerState = TriggerState.None

#End Region

#Region " Properties "

  Public Property ShortCut() As System.Windows.Forms.Keys
    Get
      Return _shortCut
    End Get
    Set(ByVal value As System.Windows.Forms.Keys)
      _shortCut = value
    End Set
  End Property

  Public Property ResultState() As TriggerState
    Get
      Return _result
    End Get
    Set(ByVal value As TriggerState)
      _result = value
    End Set
  End Property

#End Region

#Region " Constructors "

  Public Sub New(ByVal shortCutKeys As System.Windows.Forms.Keys, ByVal resultState As TriggerState)
    MyBase.New()
    _shortCut = shortCutKeys
    _result = resultState
  End Sub

#End Region

#Region " Members "

  Public Overrides Function OnCommandKey(ByVal keyData As System.Windows.Forms.Keys) As TriggerState
    ' The whole key value, modifiers included, must equal the shortcut, so Ctrl+Space does not
    ' match a plain Space; any other key gives None.
    Return If(keyData = _shortCut, ResultState, TriggerState.None)
  End Function

#End Region

End Class

#End Region
