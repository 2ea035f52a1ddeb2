' Stand-in for IHSEnvironmentClass of the maker's library Class_IHS001Online, which cannot be had.
' FAmort only creates it; it calls none of its members.
Namespace Class_IHS001Online
    Public Class IHSEnvironmentClass
    End Class
End Namespace
