' Stand-in for Microsoft.Office.Interop.Outlook: the Outlook objects that the add-in reads, with
' only the members it calls. Host.vb fills them from an items file.
Namespace Microsoft.Office.Interop.Outlook

    Public Enum OlSaveAsType
        olMSG = 3
    End Enum

    Public Class Application
        Private ReadOnly _explorer As New Explorer

        Public Function ActiveExplorer() As Explorer
            Return _explorer
        End Function
    End Class

    ''' <summary>The window that shows a folder; Selection is what its list has selected.</summary>
    Public Class Explorer
        Public Property CurrentFolder As New MAPIFolder
        Public ReadOnly Property Selection As New Selection
    End Class

    Public Class Inspector
    End Class

    Public Class MAPIFolder
        Public Property Name As String
    End Class

    ''' <summary>The selected items; as in Outlook, the first one is Item(1).</summary>
    Public Class Selection
        Friend ReadOnly Items As New List(Of Object)

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Object
            Get
                Return Items(index - 1)
            End Get
        End Property
    End Class

    Public Class MailItem
        Public Property Subject As String
        Public Property SentOn As Date

        ''' <summary>Writes the mail's own fields to the file, as text.</summary>
        Public Sub SaveAs(ByVal path As String, ByVal type As OlSaveAsType)
            IO.File.WriteAllText(path, "Subject: " & Subject & vbCrLf & "SentOn: " & SentOn.ToString("o") & vbCrLf)
        End Sub
    End Class

    Public Class ContactItem
        Public Property Subject As String
    End Class

    Public Class AppointmentItem
        Public Property Subject As String
    End Class

    Public Class TaskItem
        Public Property Body As String
    End Class

    Public Class MeetingItem
        Public Property Subject As String
    End Class

End Namespace
