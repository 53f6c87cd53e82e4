Namespace SeltevanRegistration

    ''' <summary>
    ''' Data contract of the licence service. The add-in reads none of its members.
    ''' </summary>
    <System.Runtime.Serialization.DataContractAttribute()> _
    Partial Public Class world_country
    End Class

End Namespace
