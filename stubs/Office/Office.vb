' Stand-in for Office's object model (Microsoft.Office.Core: an Outlook inspector's CommandBars, Outlook's
' COMAddIns), MSForms (Microsoft.Vbe.Interop.Forms: the form page and its TextBox) and stdole, as far as
' the suite calls them.
Imports System.Linq
Imports Microsoft.Win32

Namespace Microsoft.Office.Core

    ' An inspector's command bars: the menu bar holds Edit, whose Paste (Id 22) runs the inspector's paste.
    Public Class CommandBars
        Public ReadOnly Property ActiveMenuBar As New CommandBar

        Public Sub New(paste As Action)
            Dim edit As New CommandBar
            edit.Controls.Add(New CommandBarButton With {.Caption = "&Paste", .Id = 22, .OnExecute = paste})
            ActiveMenuBar.Controls.Add(New CommandBarPopup With {.Caption = "&Edit", .Id = 30003, .CommandBar = edit})
        End Sub
    End Class

    Public Class CommandBar
        Public ReadOnly Property Controls As New CommandBarControls

        Public Function FindControl(Optional Type As Object = Nothing, Optional Id As Object = Nothing, Optional Tag As Object = Nothing, Optional Visible As Object = Nothing, Optional Recursive As Object = Nothing) As CommandBarControl
            Return Controls.List.FirstOrDefault(Function(c) (Id Is Nothing OrElse c.Id = CInt(Id)) AndAlso (Tag Is Nothing OrElse c.Tag = CStr(Tag)))
        End Function
    End Class

    Public Class CommandBarControls
        Friend ReadOnly List As New List(Of CommandBarControl)

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        ' 1-based index or caption (without its "&").
        Default Public ReadOnly Property Item(index As Object) As CommandBarControl
            Get
                If TypeOf index Is String Then Return List.First(Function(c) c.Caption.Replace("&", "") = index)
                Return List(CInt(index) - 1)
            End Get
        End Property

        Friend Sub Add(c As CommandBarControl)
            List.Add(c)
        End Sub
    End Class

    Public Class CommandBarControl
        Public Property Caption As String
        Public Property Id As Integer
        Public Property Tag As String = ""
        Friend OnExecute As Action

        Public Sub Execute()
            If OnExecute IsNot Nothing Then OnExecute()
        End Sub
    End Class

    Public Class CommandBarButton
        Inherits CommandBarControl
    End Class

    Public Class CommandBarPopup
        Inherits CommandBarControl
        Public Property CommandBar As CommandBar
    End Class

    ' The COM add-ins registered for Outlook (HKCU, then HKLM, Software\Microsoft\Office\Outlook\Addins\<ProgId>).
    Public Class COMAddIns
        Implements IEnumerable
        Private ReadOnly list As New List(Of COMAddIn)

        Public Sub New()
            For Each hive As RegistryKey In {Registry.CurrentUser, Registry.LocalMachine}
                Using k As RegistryKey = hive.OpenSubKey("Software\Microsoft\Office\Outlook\Addins")
                    If k Is Nothing Then Continue For
                    For Each progId As String In k.GetSubKeyNames()
                        If list.Exists(Function(a) a.ProgId = progId) Then Continue For
                        Using a As RegistryKey = k.OpenSubKey(progId)
                            list.Add(New COMAddIn With {.ProgId = progId, .Description = a.GetValue("Description", a.GetValue("FriendlyName", progId)),
                                                        .Connect = (CInt(a.GetValue("LoadBehavior", 0)) And 1) = 1})
                        End Using
                    Next
                End Using
            Next
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return list.Count
            End Get
        End Property

        ' 1-based index or ProgId.
        Default Public ReadOnly Property Item(index As Object) As COMAddIn
            Get
                If TypeOf index Is String Then Return list.First(Function(a) String.Equals(a.ProgId, index, StringComparison.OrdinalIgnoreCase))
                Return list(CInt(index) - 1)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return list.GetEnumerator()
        End Function
    End Class

    Public Class COMAddIn
        Public Property ProgId As String
        Public Property Description As String
        ' Loaded (LoadBehavior bit 1).
        Public Property Connect As Boolean
        Public Property [Object] As Object
    End Class
End Namespace

Namespace Microsoft.Vbe.Interop.Forms

    Public Enum fmScrollBars
        fmScrollBarsNone = 0
        fmScrollBarsHorizontal = 1
        fmScrollBarsVertical = 2
        fmScrollBarsBoth = 3
    End Enum

    Public Class NewFont
        Public Property Name As String
        Public Property Size As Single
    End Class

    ' A custom form page of an Outlook inspector.
    Public Class UserForm
        Public Sub New(name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String
        Public Property Visible As Boolean = True
        Public Property ScrollBars As fmScrollBars
        Public Property InsideHeight As Single = 300
        Public Property InsideWidth As Single = 400
        Public ReadOnly Property Controls As New Controls
    End Class

    Public Class Controls
        Implements IEnumerable
        Private ReadOnly list As New List(Of Object)

        Public ReadOnly Property Count As Integer
            Get
                Return list.Count
            End Get
        End Property

        ' Only "Forms.TextBox.1" is served.
        Public Function Add(bstrProgID As String, Optional name As Object = Nothing, Optional visible As Object = Nothing) As Object
            If bstrProgID <> "Forms.TextBox.1" Then Throw New NotSupportedException("The MSForms stand-in has no " & bstrProgID)
            Dim t As New TextBox With {.Name = CStr(name), .Visible = If(visible, True)}
            list.Add(t)
            Return t
        End Function

        ' 0-based.
        Public Function _GetItemByIndex(lIndex As Integer) As Object
            Return list(lIndex)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return list.GetEnumerator()
        End Function
    End Class

    ' Setting Text raises Change, as in MSForms.
    Public Class TextBox
        Private t As String = ""
        Public Event Change()

        Public Property Text As String
            Get
                Return t
            End Get
            Set(value As String)
                If value = t Then Return
                t = If(value, "")
                RaiseEvent Change()
            End Set
        End Property

        Public Property Name As String
        Public Property Visible As Boolean
        Public Property MultiLine As Boolean
        Public Property WordWrap As Boolean
        Public Property EnterKeyBehavior As Boolean
        Public Property TabKeyBehavior As Boolean
        Public Property Left As Single
        Public Property Top As Single
        Public Property Height As Single
        Public Property Width As Single
        Public Property Font As NewFont
        Public Property ScrollBars As fmScrollBars
        Public Property LayoutFlags As Integer
    End Class
End Namespace

Namespace stdole
    Public Interface IPictureDisp
    End Interface
End Namespace
