Partial Friend Class Globals

    ''' <summary>
    ''' Shared, so one Winged value serves the whole add-in process.
    ''' </summary>
    Private Shared _Winged As Winged
End Class
