' Queries the WMI Win32_Processor class and joins the ProcessorId values of the returned
' processors into one underscore-separated string, exposed through ProcessorIdText. Enquiry walks
' each property of each result and builds a name/value pair for it, turning array values into
' space-separated text. EnquiryNeccessary gathers only the processor IDs. Both methods clear the
' ID text first, so ProcessorIdText reflects only the latest call and stays empty until one runs.
' GetEnquiryID supplies the WMI class name that both queries are built from.
Imports System.Management


Namespace melvaRix

    Public Class CpuInfo
        Inherits InfoBase
        Public Const C_EnquiryID = "Win32_Processor"
        Public Const C_ProcessorId = "ProcessorId"
        Private m_ProcessorIdText As String = ""

        Public Sub New()

        End Sub
        Public Overrides Function Enquiry() As Boolean
            ' The query text comes from GetEnquiryID, so an override there changes which WMI class
            ' is read.
            Dim mc As New ManagementObjectSearcher("select * from " + Me.GetEnquiryID())
            Dim Aitem As KeyValue
            Dim strValue As String

            m_ProcessorIdText = ""
            For Each mo As ManagementObject In mc.Get

                ' A result with no properties ends the call with False, leaving any IDs already
                ' gathered from earlier results in m_ProcessorIdText.
                If mo.Properties.Count <= 0 Then
                    Return False
                Else
                    For Each pd As PropertyData In mo.Properties
                        Aitem = New KeyValue

                        Aitem.Name = pd.Name
                        'My Added Procedure
                        If StrComp(Aitem.Name, C_ProcessorId, CompareMethod.Text) = 0 AndAlso pd.Value IsNot Nothing Then
                            ' The first ID is stored as it is, and later ones are appended after
                            ' an underscore, so two processors with IDs A and B give "A_B".
                            If Len(m_ProcessorIdText) < 1 Then
                                m_ProcessorIdText = pd.Value.ToString()
                            Else
                                m_ProcessorIdText = m_ProcessorIdText + "_" + pd.Value.ToString()
                            End If
                        End If


                        ' Null or empty values leave the pair's Value unset.
                        If Not (pd.Value Is Nothing OrElse pd.Value.ToString = "") Then
                            Select Case pd.Value.GetType().ToString
                                ' Dispatch on the runtime type name: string and UInt16 arrays are
                                ' flattened, so {1, 2} becomes "1 2 " with a trailing space, and
                                ' any other value uses ToString.
                                Case "System.String[]"
                                    Dim ms As String() = CType(pd.Value, String())
                                    Dim strValue2 As String = ""

                                    For Each astr As String In ms
                                        strValue2 += astr + " "
                                    Next
                                    Aitem.Value = strValue2

                                Case "System.UInt16[]"
                                    Dim ms As UInt16() = CType(pd.Value, UInt16())
                                    Dim strValue2 As String = ""

                                    For Each astr As UInt16 In ms
                                        strValue2 += astr.ToString() + " "
                                    Next
                                    Aitem.Value = strValue2

                                Case Else
                                    strValue = pd.Value.ToString
                                    Aitem.Value = strValue

                            End Select

                        End If

                    Next
                End If
            Next
            Return True
        End Function

        Public Overrides Function GetEnquiryID() As String
            Return C_EnquiryID
        End Function
        Public ReadOnly Property ProcessorIdText() As String
            Get
                Return Me.m_ProcessorIdText

            End Get
        End Property

        Public Overrides Function EnquiryNeccessary() As Boolean

            Using mc As New ManagementObjectSearcher("select * from " + Me.GetEnquiryID())
            Dim Aitem As KeyValue
            Aitem = New KeyValue
            m_ProcessorIdText = ""
            ' The searcher and the result collection are both disposed when the loop ends or when
            ' an early return leaves it.
            Using moc As ManagementObjectCollection = mc.Get()
            For Each mo As ManagementObject In moc
                If mo.Properties.Count <= 0 Then
                    Return False
                End If

                For Each pd As PropertyData In mo.Properties

                    Aitem.Name = pd.Name
                    'My Added Procedure
                    If StrComp(Aitem.Name, C_ProcessorId, CompareMethod.Text) = 0 AndAlso pd.Value IsNot Nothing Then
                        If Len(m_ProcessorIdText) < 1 Then
                            m_ProcessorIdText = pd.Value.ToString()
                        Else
                            m_ProcessorIdText = m_ProcessorIdText + "_" + pd.Value.ToString()
                        End If
                    End If

                Next

            Next
            End Using
            End Using
            Return True
        End Function


    End Class
End Namespace
