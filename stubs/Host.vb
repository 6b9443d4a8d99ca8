' Stand-in for Outlook itself, the host program that loads this add-in. It starts the add-in as
' Office does, takes its ribbon XML and shows an explorer window: the current folder's name, its
' items (read from an items file) and a button for each ribbon button, the context-menu buttons
' on the list's right-click menu. A click calls the button's onAction method by its name.
' Usage: OutlookStub.exe <add-in assembly> <items file>
' Items file: the folder's name on the first line, then one item a line, as
' kind|subject (a task's body)|sent date (mails only), kind being mail, contact, appointment,
' task or meeting.
Imports System.Reflection
Imports System.Xml.Linq
Imports Microsoft.Office.Core
Imports Microsoft.Office.Tools
Imports Microsoft.VisualStudio.Tools.Applications.Runtime
Imports Outlook = Microsoft.Office.Interop.Outlook

Public Class Host
    Inherits Form
    Implements IServiceProvider, IRibbonUI

    Public ReadOnly OutlookApplication As New Outlook.Application
    Public ReadOnly AddIn As AddInBase
    Public ReadOnly Ribbon As IRibbonExtensibility
    Public ReadOnly FolderName As New Label With {.Dock = DockStyle.Top, .Font = New Drawing.Font(Font.FontFamily, 12)}
    Public ReadOnly Buttons As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
    Public ReadOnly Items As New ListBox With {.Dock = DockStyle.Fill, .ContextMenuStrip = New ContextMenuStrip}
    Private ReadOnly _folderItems As New List(Of Object)

    <STAThread>
    Shared Sub Main(ByVal args As String())
        System.Windows.Forms.Application.Run(New Host(args(0), args(1)))
    End Sub

    Public Sub New(ByVal addInPath As String, ByVal itemsPath As String)
        Text = "Outlook"
        Size = New Drawing.Size(800, 500)
        LoadItems(itemsPath)
        Controls.AddRange({Items, Buttons, FolderName})

        Dim addInType As Type = Assembly.LoadFrom(addInPath).GetTypes().First(Function(t) t.IsDefined(GetType(StartupObjectAttribute), False))
        AddIn = CType(Activator.CreateInstance(addInType, New Microsoft.Office.Tools.Outlook.Factory, Me), AddInBase)
        AddIn.Initialize()
        AddIn.InitializeDataBindings()
        AddIn.FinishInitialization()
        Ribbon = AddIn.CreateRibbonExtensibilityObject()

        Dim ui As XElement = XElement.Parse(Ribbon.GetCustomUI("Microsoft.Outlook.Explorer"))
        Callback(ui.Attribute("onLoad").Value, Me)
        For Each button As XElement In ui.Descendants(ui.Name.Namespace + "button")
            Dim control As New RibbonControl(button.Attribute("id").Value)
            Dim action As String = button.Attribute("onAction").Value
            Dim label As String = button.Attribute("label").Value
            If button.Ancestors(ui.Name.Namespace + "contextMenus").Any() Then
                Items.ContextMenuStrip.Items.Add(New ToolStripMenuItem(label, Nothing, Sub() Callback(action, control), control.Id))
            Else
                Dim ribbonButton As New Button With {.Name = control.Id, .Text = label, .AutoSize = True}
                AddHandler ribbonButton.Click, Sub() Callback(action, control)
                Buttons.Controls.Add(ribbonButton)
            End If
        Next
    End Sub

    Private Sub LoadItems(ByVal path As String)
        Dim lines As String() = IO.File.ReadAllLines(path)
        Dim explorer As Outlook.Explorer = OutlookApplication.ActiveExplorer()
        explorer.CurrentFolder.Name = lines(0)
        FolderName.Text = lines(0)
        For Each line As String In lines.Skip(1).Where(Function(l) l.Trim() <> "")
            Dim fields As String() = line.Split("|"c)
            Select Case fields(0)
                Case "mail" : _folderItems.Add(New Outlook.MailItem With {.Subject = fields(1), .SentOn = Date.Parse(fields(2), Globalization.CultureInfo.InvariantCulture)})
                Case "contact" : _folderItems.Add(New Outlook.ContactItem With {.Subject = fields(1)})
                Case "appointment" : _folderItems.Add(New Outlook.AppointmentItem With {.Subject = fields(1)})
                Case "task" : _folderItems.Add(New Outlook.TaskItem With {.Body = fields(1)})
                Case "meeting" : _folderItems.Add(New Outlook.MeetingItem With {.Subject = fields(1)})
                Case Else : Throw New FormatException("Unknown item kind: " & line)
            End Select
            Items.Items.Add(fields(0) & " : " & fields(1))
        Next
        AddHandler Items.SelectedIndexChanged,
            Sub()
                explorer.Selection.Items.Clear()
                For Each index As Integer In Items.SelectedIndices
                    explorer.Selection.Items.Add(_folderItems(index))
                Next
            End Sub
    End Sub

    ''' <summary>Calls the ribbon object's method of that name, as Office calls a callback.</summary>
    Private Sub Callback(ByVal name As String, ByVal argument As Object)
        Ribbon.GetType().GetMethod(name).Invoke(Ribbon, {argument})
    End Sub

    Private Function GetHostService(ByVal serviceType As Type) As Object Implements IServiceProvider.GetService
        Return If(serviceType Is GetType(Outlook.Application), OutlookApplication, Nothing)
    End Function

    Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
        AddIn.OnShutdown()
        MyBase.OnFormClosed(e)
    End Sub

    Private Class RibbonControl
        Implements IRibbonControl

        Public ReadOnly Property Id As String Implements IRibbonControl.Id

        Public Sub New(ByVal id As String)
            Me.Id = id
        End Sub
    End Class
End Class
