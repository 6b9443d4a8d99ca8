Partial Public Class Globals

    Friend Shared Property Factory As Microsoft.Office.Tools.Outlook.Factory
        Get
            Return _factory
        End Get
        Set(value As Microsoft.Office.Tools.Outlook.Factory)
            ' Set once only. Later assignments are ignored without notice, so the first factory
            ' stays for the whole session.
            If _factory Is Nothing Then Globals._factory = value
        End Set
    End Property

    Private Shared _ThisAddIn As Winged

    Friend Shared Property Winged As Winged
        Get
            Return _ThisAddIn
        End Get
        Set(value As Winged)
            ' Assigned in Initialize. It is Nothing until then.
            If _ThisAddIn Is Nothing Then Globals._ThisAddIn = value
        End Set
    End Property
End Class
