Namespace melvaRix
''' <summary>
''' Base of the machine enquiries (one WMI class each, named by GetEnquiryID).
''' </summary>
Public MustInherit Class InfoBase
    Public MustOverride Function Enquiry() As Boolean
    Public MustOverride Function GetEnquiryID() As String
    Public MustOverride Function EnquiryNeccessary() As Boolean
End Class

''' <summary>
''' One property of an enquired object.
''' </summary>
Public Class KeyValue
    Public Name As String = ""
    Public Value As String = ""
End Class
End Namespace
