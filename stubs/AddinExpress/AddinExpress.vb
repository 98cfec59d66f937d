' Stand-in for Add-in Express (AddinExpress.MSO, AddinExpress.OL): only the members the add-in calls.
' The module and its controls are components in the module's container (GetContainer); they hold what
' the designer sets and raise their events when the host program (stubs/OutlookHost) asks through the
' Perform*/Raise* methods. ADXRegister registers the module as a COM add-in of Outlook: the add-in key
' Software\Microsoft\Office\Outlook\AddIns\<ProgId> (LoadBehavior 3, FriendlyName) and the COM class
' (Software\Classes\<ProgId>\CLSID, Software\Classes\CLSID\{guid}\InprocServer32 CodeBase), under HKCU.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Namespace AddinExpress.MSO

    <Flags> Public Enum ADXRibbons
        msrOutlookMailRead = 1
        msrOutlookMailCompose = 2
        msrOutlookExplorer = 4
    End Enum

    Public Enum ADXRibbonXControlSize
        Regular = 0
        Large = 1
    End Enum

    Public Enum ADXMsoBarPosition
        adxMsoBarLeft = 0
        adxMsoBarTop = 1
        adxMsoBarRight = 2
        adxMsoBarBottom = 3
        adxMsoBarFloating = 4
        adxMsoBarPopup = 5
        adxMsoBarMenuBar = 6
    End Enum

    Public Enum ADXMsoButtonStyle
        adxMsoButtonAutomatic = 0
        adxMsoButtonIcon = 1
        adxMsoButtonCaption = 2
        adxMsoButtonIconAndCaption = 3
    End Enum

    Public Enum ADXOfficeHostApp
        ohaOutlook = 16
    End Enum

    Public Interface IRibbonControl
        ReadOnly Property Id As String
    End Interface

    Public Class ADXAddinModule
        Inherits Component
        Private Const AddinsKey As String = "Software\Microsoft\Office\Outlook\AddIns\"

        Public Property HostApplication As Object
        Public Property AddinName As String
        Public Property SupportedApps As ADXOfficeHostApp
        Public Event AddinStartupComplete As EventHandler
        Public Event AddinBeginShutdown As EventHandler

        Public Overridable Function GetContainer() As IContainer
            Return Nothing
        End Function

        ' The stand-in's command bar controls live only as long as the host: nothing is left to remove.
        Public Overridable Sub UninstallControls()
        End Sub

        ' Host: Outlook has started with the add-in connected to host.
        Public Sub RaiseStartupComplete(host As Object)
            HostApplication = host
            RaiseEvent AddinStartupComplete(Me, EventArgs.Empty)
        End Sub

        Public Sub RaiseBeginShutdown()
            RaiseEvent AddinBeginShutdown(Me, EventArgs.Empty)
        End Sub

        Private Shared Function ProgIdOf(t As Type) As String
            Dim a = CType(Attribute.GetCustomAttribute(t, GetType(ProgIdAttribute)), ProgIdAttribute)
            Return If(a Is Nothing, t.FullName, a.Value)
        End Function

        Public Shared Sub ADXRegister(t As Type)
            Dim progId = ProgIdOf(t), clsid = t.GUID.ToString("B").ToUpper()
            Using k = Registry.CurrentUser.CreateSubKey(AddinsKey & progId)
                k.SetValue("LoadBehavior", 3, RegistryValueKind.DWord)
                k.SetValue("FriendlyName", t.Assembly.GetName().Name)
            End Using
            Registry.SetValue("HKEY_CURRENT_USER\Software\Classes\" & progId & "\CLSID", "", clsid)
            Registry.SetValue("HKEY_CURRENT_USER\Software\Classes\CLSID\" & clsid & "\InprocServer32", "CodeBase", New Uri(t.Assembly.Location).AbsoluteUri)
        End Sub

        Public Shared Sub ADXUnregister(t As Type)
            Dim progId = ProgIdOf(t)
            Registry.CurrentUser.DeleteSubKeyTree(AddinsKey & progId, False)
            Registry.CurrentUser.DeleteSubKeyTree("Software\Classes\" & progId, False)
            Registry.CurrentUser.DeleteSubKeyTree("Software\Classes\CLSID\" & t.GUID.ToString("B").ToUpper(), False)
        End Sub
    End Class

    ' A component of the module's container, as the designer creates it.
    Public MustInherit Class ADXComponent
        Inherits Component
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub
        Public Property Caption As String
        Public Property Visible As Boolean = True
        Public Property Enabled As Boolean = True
        Public Property Image As Integer = -1
        Public Property ImageList As System.Windows.Forms.ImageList
        Public Property ImageTransparentColor As System.Drawing.Color
        ' Child controls of a tab, group, command bar or popup, in order.
        Public ReadOnly Property Controls As New List(Of Object)
    End Class

    Public MustInherit Class ADXRibbonControl
        Inherits ADXComponent
        Implements IRibbonControl
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Public Property Id As String Implements IRibbonControl.Id
        Public Property Ribbons As ADXRibbons
        Public Property ScreenTip As String
        Public Property KeyTip As String
        Public Property Size As ADXRibbonXControlSize
    End Class

    Public Class ADXRibbonTab
        Inherits ADXRibbonControl
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXRibbonGroup
        Inherits ADXRibbonControl
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXRibbonButton
        Inherits ADXRibbonControl
        Public Event OnClick(sender As Object, control As IRibbonControl, pressed As Boolean)
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Public Sub PerformClick(Optional pressed As Boolean = False)
            RaiseEvent OnClick(Me, Me, pressed)
        End Sub
    End Class

    Public Class ADXRibbonItem
        Inherits ADXRibbonControl
    End Class

    ' Items are re-read by the host whenever the list opens, so Invalidate has nothing more to do.
    Public Class ADXRibbonDropDown
        Inherits ADXRibbonControl
        Public Event OnAction(sender As Object, control As IRibbonControl, selectedId As String, selectedIndex As Integer)
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Public ReadOnly Property Items As New System.Collections.ObjectModel.Collection(Of ADXRibbonItem)
        Public Property SelectedItemIndex As Integer
        Public Sub Invalidate()
        End Sub
        Public Sub PerformAction(index As Integer)
            SelectedItemIndex = index
            RaiseEvent OnAction(Me, Me, Items(index).Id, index)
        End Sub
    End Class

    Public MustInherit Class ADXCommandBarControl
        Inherits ADXComponent
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Public Property ControlTag As String
        Public Property Temporary As Boolean
        Public Property UpdateCounter As Integer
        Public Property BeginGroup As Boolean
        Public Property DescriptionText As String
        Public Property FaceID As Integer
        Public Property Style As ADXMsoButtonStyle
        Public Property AfterID As Integer
    End Class

    Public Class ADXCommandBarPopup
        Inherits ADXCommandBarControl
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXCommandBarButton
        Inherits ADXCommandBarControl
        Public Event Click(sender As Object)
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Public Sub PerformClick()
            RaiseEvent Click(Me)
        End Sub
    End Class

    ' ListIndex is 1-based (0: nothing chosen); Text is the chosen entry.
    Public Class ADXCommandBarDropDownList
        Inherits ADXCommandBarControl
        Public Event Change(sender As Object)
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Public ReadOnly Property Items As New System.Collections.ObjectModel.Collection(Of String)
        Public Property ListIndex As Integer
        Public ReadOnly Property Text As String
            Get
                Return If(ListIndex > 0 AndAlso ListIndex <= Items.Count, Items(ListIndex - 1), "")
            End Get
        End Property
        ' The host re-reads Items when the list opens.
        Public Sub UpdateControlObj(owner As Object)
        End Sub
        Public Sub PerformChange(index As Integer)
            ListIndex = index
            RaiseEvent Change(Me)
        End Sub
    End Class

    Public MustInherit Class ADXCommandBar
        Inherits ADXComponent
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Public Property CommandBarName As String
        Public Property CommandBarTag As String
        Public Property Position As ADXMsoBarPosition
        Public Property RowIndex As Integer
        Public Property Temporary As Boolean
        Public Property UpdateCounter As Integer
    End Class

    Public Class ADXOlExplorerCommandBar
        Inherits ADXCommandBar
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXOlInspectorCommandBar
        Inherits ADXCommandBar
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXOutlookAppEvents
        Inherits ADXComponent
        Public Event NewInspector(sender As Object, inspector As Object, folderName As String)
        Public Event InspectorActivate(sender As Object, inspector As Object, folderName As String)
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Public Sub RaiseNewInspector(inspector As Object, folderName As String)
            RaiseEvent NewInspector(Me, inspector, folderName)
        End Sub
        Public Sub RaiseInspectorActivate(inspector As Object, folderName As String)
            RaiseEvent InspectorActivate(Me, inspector, folderName)
        End Sub
    End Class
End Namespace

Namespace AddinExpress.OL

    Public Enum ADXOlExplorerItemTypes
        oletCalendarItem = 2
    End Enum

    Public Enum ADXOlExplorerLayout
        ollCustom = 0
    End Enum

    Public Enum ADXOlInspectorItemTypes
        oliCalendarItem = 2
    End Enum

    Public Enum ADXOlInspectorLayout
        olwcCustom = 0
    End Enum

    ' A form the forms manager shows in an Outlook window (side pane).
    Public Class ADXOlForm
        Inherits System.Windows.Forms.Form
        Public Event ADXBeforeFormShow()
        Public Event ADXSelectionChange()
        Public Property InspectorObj As Object
        Public Property OutlookAppObj As Object
        Public Sub RaiseBeforeFormShow()
            RaiseEvent ADXBeforeFormShow()
        End Sub
        Public Sub RaiseSelectionChange()
            RaiseEvent ADXSelectionChange()
        End Sub
    End Class

    Public Class ADXOlFormsCollectionItem
        Inherits AddinExpress.MSO.ADXComponent
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Public Property ExplorerItemTypes As ADXOlExplorerItemTypes
        Public Property ExplorerLayout As ADXOlExplorerLayout
        Public Property FormClassName As String
        Public Property InspectorItemTypes As ADXOlInspectorItemTypes
        Public Property InspectorLayout As ADXOlInspectorLayout
    End Class

    Public Class ADXOlFormsManager
        Inherits AddinExpress.MSO.ADXComponent
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Public ReadOnly Property Items As New List(Of ADXOlFormsCollectionItem)
        Public Property Owner As AddinExpress.MSO.ADXAddinModule
        Public Sub SetOwner(addin As AddinExpress.MSO.ADXAddinModule)
            Owner = addin
        End Sub
    End Class
End Namespace
