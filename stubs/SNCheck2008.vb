' Stand-in for the maker's licence check SN_Check2008, which cannot be had. It stands in for a
' licence server and always refuses: CheckSN returns False whatever the date or setting, and no key
' is made or accepted.
Namespace SN_Check2008
    Public Class SNCheck2008
        Dim sProductID As String
        Dim sP3 As String
        Dim sPurchaseURL As String
        Dim sURL As String
        Dim nTrialDays As Integer
        Dim sFriendlyName As String

        Public WriteOnly Property SetProductID() As String
            Set(ByVal value As String)
                sProductID = value
            End Set
        End Property

        Public WriteOnly Property SetP3() As String
            Set(ByVal value As String)
                sP3 = value
            End Set
        End Property

        Public WriteOnly Property SetPurchaseURL() As String
            Set(ByVal value As String)
                sPurchaseURL = value
            End Set
        End Property

        Public WriteOnly Property SetURL() As String
            Set(ByVal value As String)
                sURL = value
            End Set
        End Property

        Public WriteOnly Property SetLengthOfTrialInDays() As Integer
            Set(ByVal value As Integer)
                nTrialDays = value
            End Set
        End Property

        Public WriteOnly Property SetFriendlyName() As String
            Set(ByVal value As String)
                sFriendlyName = value
            End Set
        End Property

        Public Function CheckSN() As Boolean
            Return False
        End Function
    End Class
End Namespace
