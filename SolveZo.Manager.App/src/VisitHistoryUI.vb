''' <summary>
''' Form that shows the visit history of a single visit occasion. The constructor stores the
''' occasion, localizes the form and its embedded history control, and then asks that control to
''' list records whose occasion ID equals this occasion's number. The cancel button closes the form.
''' </summary>
Public Class VisitHistoryUI
    Implements Alnovik.ApplicationFramework.ILocalizable

#Region " Constructors "
    Private _vo As SolveZo.BusinessObjects.VisitOccasion

    Public Sub New(ByVal vo As SolveZo.BusinessObjects.VisitOccasion)
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _vo = vo

        Me.Localize()
        VisitHistoryControl1.LocalizePage()

        ' No date range applies, and images and user-defined field values are not fetched, so the
        ' listing is narrowed only by occasion ID.
        Dim options As New SolveZo.BusinessServices.IVisitOccasionServices.GetListOptions
        options.GetImages = False
        options.GetUDFValues = False
        options.DateFilter = BusinessServices.IVisitOccasionServices.DateFilterType.NoDateFilter
        ' A null occasion fails here, because its ID feeds both this option and the field filter
        ' value.
        options.VisitOccasionID = _vo.ID.Number
        options.FieldFilter = BusinessServices.IVisitOccasionServices.FieldFilterType.OccasionID
        options.FieldFilterOp = BusinessServices.IVisitOccasionServices.FieldFilterOperation.Equals
        options.FieldFilterValue = _vo.ID.Number

        VisitHistoryControl1.ShowLocationHistoryList(options)
    End Sub
#End Region

    Public Sub Localize() Implements Alnovik.ApplicationFramework.ILocalizable.Localize
        Dim n As SolveZo.Common.ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        Me.Text = n.VisitHistoryUI_Text
        lblHeaderInfo.Text = n.VisitHistoryUI_lblHeaderInfo

        btnCancel.Text = n.ButtonCancel

        ' Clearing this local reference leaves the shared string table untouched.
        n = Nothing
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
