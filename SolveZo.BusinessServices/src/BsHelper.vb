''' <summary>
''' Normalises a typed mobile number to international form, adding the +46 prefix for numbers
''' written with a leading zero.
''' </summary>
Public Class BsHelper

    Public Shared Function ConvertFormatedMobileNumber(ByVal mobileNumber As String) As String

        If mobileNumber.Trim = String.Empty Then
            Return String.Empty
        Else

            mobileNumber = mobileNumber.Replace("-", "").Replace(" ", "")
            mobileNumber = mobileNumber.Replace("(0)", "")

            ' For example, "070-123 45 67" becomes "0701234567" above, then "+46701234567" here.
            mobileNumber = If(mobileNumber.StartsWith("0"), "+46" & mobileNumber.Substring(1), mobileNumber)
            mobileNumber = If(mobileNumber.StartsWith("+"), mobileNumber, "+" & mobileNumber)

            Return mobileNumber.Trim()
        End If

    End Function
End Class
