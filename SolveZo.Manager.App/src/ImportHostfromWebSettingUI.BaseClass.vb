Partial Public Class ImportHostfromWebSettingUI
    Inherits System.Windows.Forms.Form
    Implements Alnovik.ApplicationFramework.ILocalizable

End Class
