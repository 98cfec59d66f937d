Namespace My

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "10.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)

#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region

        Public Shared ReadOnly Property [Default]() As MySettings
            Get

#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("15")>  _
        Public ReadOnly Property CONNECT_TIME() As Integer
            Get
                Return CType(Me("CONNECT_TIME"),Integer)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("30")>  _
        Public ReadOnly Property CONNECT_DATE() As Integer
            Get
                Return CType(Me("CONNECT_DATE"),Integer)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("AT2")>  _
        Public ReadOnly Property L_RLK() As String
            Get
                Return CType(Me("L_RLK"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Microsoft")>  _
        Public ReadOnly Property L_RK() As String
            Get
                Return CType(Me("L_RK"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Office")>  _
        Public ReadOnly Property L_NAME() As String
            Get
                Return CType(Me("L_NAME"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Outlook")>  _
        Public ReadOnly Property L_OPTIONS() As String
            Get
                Return CType(Me("L_OPTIONS"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("""G.o.M.a.i.l.N.E.T.E.x.e.c.u.t.e.I.T""")>  _
        Public ReadOnly Property L_SNAME() As String
            Get
                Return CType(Me("L_SNAME"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("AT1")>  _
        Public ReadOnly Property L_RCK() As String
            Get
                Return CType(Me("L_RCK"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("AT3")>  _
        Public ReadOnly Property L_RLRDK() As String
            Get
                Return CType(Me("L_RLRDK"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("AT4")>  _
        Public ReadOnly Property L_RIRDK() As String
            Get
                Return CType(Me("L_RIRDK"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("AT5")>  _
        Public ReadOnly Property L_RRK() As String
            Get
                Return CType(Me("L_RRK"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Connected")>  _
        Public ReadOnly Property CONNECT_STATUS() As String
            Get
                Return CType(Me("CONNECT_STATUS"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Disconnected")>  _
        Public ReadOnly Property CONNECT_STATUS_1() As String
            Get
                Return CType(Me("CONNECT_STATUS_1"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute(".msg")>  _
        Public ReadOnly Property L_OUT() As String
            Get
                Return CType(Me("L_OUT"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("UsageCount")>  _
        Public ReadOnly Property L_TAXI() As String
            Get
                Return CType(Me("L_TAXI"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("AT6")>  _
        Public ReadOnly Property L_CAT() As String
            Get
                Return CType(Me("L_CAT"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("The trial period has expired. Purchase to re-activate.")>  _
        Public ReadOnly Property SAY_HELLO() As String
            Get
                Return CType(Me("SAY_HELLO"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Buy Now")>  _
        Public ReadOnly Property INFO_5() As String
            Get
                Return CType(Me("INFO_5"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://www.telmevio.net/buy.html")>  _
        Public ReadOnly Property URL_1006() As String
            Get
                Return CType(Me("URL_1006"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("LOST CONNECTION TO OUTLOOK")>  _
        Public ReadOnly Property INFO_2() As String
            Get
                Return CType(Me("INFO_2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("NET NOTFOUND")>  _
        Public ReadOnly Property INFO_1() As String
            Get
                Return CType(Me("INFO_1"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Session ID")>  _
        Public ReadOnly Property MSG_SESSION() As String
            Get
                Return CType(Me("MSG_SESSION"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("GUID-ID")>  _
        Public ReadOnly Property MSG_TYPE() As String
            Get
                Return CType(Me("MSG_TYPE"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Failed to load webpage.  Visit the website www.telmevio.com and click on purchase menu to" & _ 
            " place an order")>  _
        Public ReadOnly Property URLTEXT_1006() As String
            Get
                Return CType(Me("URLTEXT_1006"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("License Status: Activated [No further action required]")>  _
        Public ReadOnly Property INFO_6() As String
            Get
                Return CType(Me("INFO_6"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Activation failed")>  _
        Public ReadOnly Property INFO_8() As String
            Get
                Return CType(Me("INFO_8"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("INCORRECT CONFIGURATIONS")>  _
        Public ReadOnly Property INFO_9() As String
            Get
                Return CType(Me("INFO_9"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("License Status: Evaluation period has expired")>  _
        Public ReadOnly Property INFO_3() As String
            Get
                Return CType(Me("INFO_3"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("I've bought BeltaVik and now want to activate it.")>  _
        Public ReadOnly Property INFO_4() As String
            Get
                Return CType(Me("INFO_4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Failed to load webpage.  Visit http://users.telmevio.net to activate this copy of GoMa"& _ 
            "il.")>  _
        Public ReadOnly Property URLTEXT_1007() As String
            Get
                Return CType(Me("URLTEXT_1007"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("BeltaVik is now activated")>  _
        Public ReadOnly Property INFO_7() As String
            Get
                Return CType(Me("INFO_7"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Failed to load webpage.  Visit http://www.telmevio.net/users/gomailproductid.html for "& _ 
            "the 3-step activation guide.")>  _
        Public ReadOnly Property URLTEXT_1007_1() As String
            Get
                Return CType(Me("URLTEXT_1007_1"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("E-Mail Header")>  _
        Public ReadOnly Property menuMailHeader() As String
            Get
                Return CType(Me("menuMailHeader"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Performance")>  _
        Public ReadOnly Property menuPerformance() As String
            Get
                Return CType(Me("menuPerformance"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Custom Menu")>  _
        Public ReadOnly Property menuCustomDropList() As String
            Get
                Return CType(Me("menuCustomDropList"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Sender E-mail")>  _
        Public ReadOnly Property menuSenderEmail() As String
            Get
                Return CType(Me("menuSenderEmail"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Personalized Email")>  _
        Public ReadOnly Property menuSendMode() As String
            Get
                Return CType(Me("menuSendMode"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("E-Mail Account")>  _
        Public ReadOnly Property menuISP() As String
            Get
                Return CType(Me("menuISP"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Advanced")>  _
        Public ReadOnly Property menuAdvanced() As String
            Get
                Return CType(Me("menuAdvanced"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Indicates required data")>  _
        Public ReadOnly Property LabelLegend() As String
            Get
                Return CType(Me("LabelLegend"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Yes, I want to send email to a group of people and I want the email to show this group"& _ 
            " name in the TO: box.")>  _
        Public ReadOnly Property RadioButtonBcc() As String
            Get
                Return CType(Me("RadioButtonBcc"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Group Name : ")>  _
        Public ReadOnly Property LabelGroupMode() As String
            Get
                Return CType(Me("LabelGroupMode"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("No, I just want to send individual email to each person so the email appears as if it w"& _ 
            "as sent to the recipient only.")>  _
        Public ReadOnly Property RadioButtonPersonalized1() As String
            Get
                Return CType(Me("RadioButtonPersonalized1"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Use this option for personalized email (mail merge)")>  _
        Public ReadOnly Property RadioButtonPersonalized2() As String
            Get
                Return CType(Me("RadioButtonPersonalized2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Mail Server (SMTP) :")>  _
        Public ReadOnly Property LabelMailServer() As String
            Get
                Return CType(Me("LabelMailServer"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Port No :")>  _
        Public ReadOnly Property LabelSMTPPort() As String
            Get
                Return CType(Me("LabelSMTPPort"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Login Name :")>  _
        Public ReadOnly Property LabelLoginName() As String
            Get
                Return CType(Me("LabelLoginName"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Password :")>  _
        Public ReadOnly Property LabelSMTPPassword() As String
            Get
                Return CType(Me("LabelSMTPPassword"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Sender Name :")>  _
        Public ReadOnly Property LabelSenderName() As String
            Get
                Return CType(Me("LabelSenderName"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Sender Email :")>  _
        Public ReadOnly Property LabelSenderEmail() As String
            Get
                Return CType(Me("LabelSenderEmail"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Reply Email (if different to Sender Email) :")>  _
        Public ReadOnly Property LabelReplyEmail() As String
            Get
                Return CType(Me("LabelReplyEmail"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("No. of Connections (1-150) :")>  _
        Public ReadOnly Property LinkLabelNumThread() As String
            Get
                Return CType(Me("LinkLabelNumThread"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Server Timeout :")>  _
        Public ReadOnly Property LinkLabelTimeout() As String
            Get
                Return CType(Me("LinkLabelTimeout"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("For example: marketing,bulk,mass,promotion")>  _
        Public ReadOnly Property LabelKeywordSample() As String
            Get
                Return CType(Me("LabelKeywordSample"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Keywords :")>  _
        Public ReadOnly Property LabelKeyword() As String
            Get
                Return CType(Me("LabelKeyword"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("For example: Charity Brochure")>  _
        Public ReadOnly Property LabelComment() As String
            Get
                Return CType(Me("LabelComment"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Custom Phase : ")>  _
        Public ReadOnly Property LabelAddWord() As String
            Get
                Return CType(Me("LabelAddWord"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Click next to step through the required settings.  If you are familiar with the setti"& _ 
            "ngs, you can click on each menu item to skip ahead.")>  _
        Public ReadOnly Property Q_Intro() As String
            Get
                Return CType(Me("Q_Intro"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Do you wish to send email in group mode?")>  _
        Public ReadOnly Property Q_BccMode() As String
            Get
                Return CType(Me("Q_BccMode"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Advanced settings are optional")>  _
        Public ReadOnly Property Q_Advanced() As String
            Get
                Return CType(Me("Q_Advanced"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("The phases added here will be part of the mail merge menu.  Suitable for frequently a"& _ 
            "cce"& _ 
            "ss phases like greetings, header, footer, etc.")>  _
        Public ReadOnly Property Q_Custom() As String
            Get
                Return CType(Me("Q_Custom"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Enter your the email account info as given to you by your ISP.  This may be the same"& _ 
            " as your Outlook mail setting.")>  _
        Public ReadOnly Property Q_EmailAccounts() As String
            Get
                Return CType(Me("Q_EmailAccounts"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Enter your information. The sender email address is mandatory and must be the addres"& _ 
            "s for which you have entered the login + password for in the previous st"& _ 
            "ep, Email Accounts.")>  _
        Public ReadOnly Property Q_Sender() As String
            Get
                Return CType(Me("Q_Sender"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("These keywords or phase will appear in the email header. It will let you describe the "& _ 
            "nature of your email.")>  _
        Public ReadOnly Property Q_Mailheader() As String
            Get
                Return CType(Me("Q_Mailheader"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("25")>  _
        Public ReadOnly Property ButtonDefaultPortValue() As String
            Get
                Return CType(Me("ButtonDefaultPortValue"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Advanced settings to tune BeltaVik performance.  Accept the current settings if unsure"& _ 
            ".")>  _
        Public ReadOnly Property Q_Performance() As String
            Get
                Return CType(Me("Q_Performance"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://www.telmevio.com/help/common/numconnectcalc.html")>  _
        Public ReadOnly Property Url_NumConnectCalc() As String
            Get
                Return CType(Me("Url_NumConnectCalc"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Configurations saved successfully.")>  _
        Public ReadOnly Property SaveData() As String
            Get
                Return CType(Me("SaveData"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Exceeding limit. Maximum {0} phases allow.")>  _
        Public ReadOnly Property Err_TooMany_CustomPhase() As String
            Get
                Return CType(Me("Err_TooMany_CustomPhase"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("is a required setting")>  _
        Public ReadOnly Property Err_RequiredParam() As String
            Get
                Return CType(Me("Err_RequiredParam"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Sender name must not contain email address")>  _
        Public ReadOnly Property Err_SenderName() As String
            Get
                Return CType(Me("Err_SenderName"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Invalid email address format")>  _
        Public ReadOnly Property Err_EmailFormat() As String
            Get
                Return CType(Me("Err_EmailFormat"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("You are not authorized to use this email address")>  _
        Public ReadOnly Property Err_SenderEmail_ForgeVendor() As String
            Get
                Return CType(Me("Err_SenderEmail_ForgeVendor"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("The number of connections must be between 1 and 150")>  _
        Public ReadOnly Property Err_NumConnect() As String
            Get
                Return CType(Me("Err_NumConnect"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Server Timeout must be at least 1 minute or less than X minutes. ")>  _
        Public ReadOnly Property Err_Timeout() As String
            Get
                Return CType(Me("Err_Timeout"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Username for logging into your email account")>  _
        Public ReadOnly Property TipLogin() As String
            Get
                Return CType(Me("TipLogin"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Password for logging into your email account")>  _
        Public ReadOnly Property TipPassword() As String
            Get
                Return CType(Me("TipPassword"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Your name? Email address is not accepted here")>  _
        Public ReadOnly Property TipSenderName() As String
            Get
                Return CType(Me("TipSenderName"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Provide a reply-to email address only if different to the sender address")>  _
        Public ReadOnly Property TipReplyEmail() As String
            Get
                Return CType(Me("TipReplyEmail"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Your email address? You must enter the email address that you used to login the ISP sys"& _ 
            "tem.")>  _
        Public ReadOnly Property TipSenderEmail() As String
            Get
                Return CType(Me("TipSenderEmail"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Click Next to be stepped through settings")>  _
        Public ReadOnly Property TipMenu() As String
            Get
                Return CType(Me("TipMenu"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Click here to get the best estimate for the no. of connections")>  _
        Public ReadOnly Property TipCalcNumConnect() As String
            Get
                Return CType(Me("TipCalcNumConnect"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Increase this value if you are receiving timeout messages in the delivery report")>  _
        Public ReadOnly Property TipTimeout() As String
            Get
                Return CType(Me("TipTimeout"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Indicate nature of the email so the email is filter friendly. Leave blank if unsure.")>  _
        Public ReadOnly Property TipXKeyword() As String
            Get
                Return CType(Me("TipXKeyword"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://www.telmevio.com/help/common/numconnect.html")>  _
        Public ReadOnly Property Url_NumConnect() As String
            Get
                Return CType(Me("Url_NumConnect"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://www.telmevio.com/help/common/timeout.html")>  _
        Public ReadOnly Property Url_ServerTimeout() As String
            Get
                Return CType(Me("Url_ServerTimeout"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Comma is a reseved word and is not acceptable in the Sender Name.")>  _
        Public ReadOnly Property Err_SenderName_ReservedCh() As String
            Get
                Return CType(Me("Err_SenderName_ReservedCh"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Provider=Microsoft.Jet.OLEDB.4.0;Data Source={0};Extended Properties='Text;HDR={1};FMT"& _ 
            "=Delimited'")>  _
        Public ReadOnly Property CONNECT_CSV() As String
            Get
                Return CType(Me("CONNECT_CSV"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("SELECT * FROM [{0}]")>  _
        Public ReadOnly Property SQL_DEFAULT_CSV() As String
            Get
                Return CType(Me("SQL_DEFAULT_CSV"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Select one outlook distribution list (highlighted in blue).")>  _
        Public ReadOnly Property INFO_DISTLIST() As String
            Get
                Return CType(Me("INFO_DISTLIST"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Provider=Microsoft.Jet.OLEDB.4.0;Data Source={0};Extended Properties=Excel 8.0;")>  _
        Public ReadOnly Property CONNECT_EXCEL() As String
            Get
                Return CType(Me("CONNECT_EXCEL"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Provider=Microsoft.ACE.OLEDB.12.0;Data Source={0};Extended Properties=Excel 12.0;")>  _
        Public ReadOnly Property CONNECT_EXCEL2007() As String
            Get
                Return CType(Me("CONNECT_EXCEL2007"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://www.telmevio.com/help/common/sendbycategory.html")>  _
        Public ReadOnly Property URL_1002() As String
            Get
                Return CType(Me("URL_1002"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("SELECT {0} FROM [{1}] WHERE [{2}] LIKE '{3}'")>  _
        Public ReadOnly Property SQL_CATEGORY_EQUALS() As String
            Get
                Return CType(Me("SQL_CATEGORY_EQUALS"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("SELECT {0} FROM [{1}] WHERE [{2}] NOT LIKE '{3}'")>  _
        Public ReadOnly Property SQL_CATEGORY_NOT_EQUALS() As String
            Get
                Return CType(Me("SQL_CATEGORY_NOT_EQUALS"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("HTML Source Edit")>  _
        Public ReadOnly Property HTMLEditPage() As String
            Get
                Return CType(Me("HTMLEditPage"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Message")>  _
        Public ReadOnly Property MessagePage() As String
            Get
                Return CType(Me("MessagePage"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("This edit mode is not available for your editing mode, it is only for editing HTML me"& _ 
            "ssage.\n"& _ 
            "\n"& _ 
            "Do you want to switch to HTML now?")>  _
        Public ReadOnly Property HTMLEditPage_Warning() As String
            Get
                Return CType(Me("HTMLEditPage_Warning"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://www.telmevio.com/help/std")>  _
        Public ReadOnly Property URL_1008() As String
            Get
                Return CType(Me("URL_1008"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Failed to load webpage.  Visit http://www.telmevio.com/help/std")>  _
        Public ReadOnly Property URLTEXT_1008() As String
            Get
                Return CType(Me("URLTEXT_1008"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Check for software version update failed.  Try again at the later time.")>  _
        Public ReadOnly Property URLTEXT_1005() As String
            Get
                Return CType(Me("URLTEXT_1005"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://www.telmevio.com/news/beltavik.html")>  _
        Public ReadOnly Property URL_1005() As String
            Get
                Return CType(Me("URL_1005"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("No reports available")>  _
        Public ReadOnly Property REPORTS_UNAVAILABLE() As String
            Get
                Return CType(Me("REPORTS_UNAVAILABLE"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Enter a campaign name")>  _
        Public ReadOnly Property AskCampaignName() As String
            Get
                Return CType(Me("AskCampaignName"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("BeltaVik Email Campaign")>  _
        Public ReadOnly Property DefaultCampaignName() As String
            Get
                Return CType(Me("DefaultCampaignName"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://www.telmevio.com/help/common/mailinglist.html")>  _
        Public ReadOnly Property URL_1009() As String
            Get
                Return CType(Me("URL_1009"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Click here to see how to select distribution file/list")>  _
        Public ReadOnly Property URLTEXT_1009() As String
            Get
                Return CType(Me("URLTEXT_1009"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Path not found. The distribution file/list is invalid.\n\nUse 'To...Distribution List' "& _ 
            "menu to specify Outlook Distribution List.")>  _
        Public ReadOnly Property INFO_INVALID_TO_FIELD() As String
            Get
                Return CType(Me("INFO_INVALID_TO_FIELD"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://www.telmevio.com/news/WELLANO_features.html")>  _
        Public ReadOnly Property URL_1003() As String
            Get
                Return CType(Me("URL_1003"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("www.telmevio.net")>  _
        Public ReadOnly Property TelmeVioDomain() As String
            Get
                Return CType(Me("TelmeVioDomain"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1000")>  _
        Public ReadOnly Property PingTimeout() As String
            Get
                Return CType(Me("PingTimeout"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("features.html")>  _
        Public ReadOnly Property URL_1004() As String
            Get
                Return CType(Me("URL_1004"),String)
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ESELL_SN() As String
            Get
                Return CType(Me("ESELL_SN"),String)
            End Get
            Set
                Me("ESELL_SN") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ESELL_NAME() As String
            Get
                Return CType(Me("ESELL_NAME"),String)
            End Get
            Set
                Me("ESELL_NAME") = value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("YOUR_PUBLISHER_KEY")>  _
        Public ReadOnly Property ESELL_PUK() As String
            Get
                Return CType(Me("ESELL_PUK"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("YOUR_ACTIVATION_SETTINGS")>  _
        Public ReadOnly Property ESELL_ACTSET() As String
            Get
                Return CType(Me("ESELL_ACTSET"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("YOUR_ESELLER_ID")>  _
        Public ReadOnly Property ESELL_ID() As String
            Get
                Return CType(Me("ESELL_ID"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("YOUR_PUBLISHER_ID")>  _
        Public ReadOnly Property ESELL_PUBID() As String
            Get
                Return CType(Me("ESELL_PUBID"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("An error has occurred. This order has not gone through.\nYou could also place the order "& _ 
            "from our website at http://www.telmevio.net/buy.html")>  _
        Public ReadOnly Property INFO_10() As String
            Get
                Return CType(Me("INFO_10"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Data Source={0};")>  _
        Public ReadOnly Property DbConnectionString() As String
            Get
                Return CType(Me("DbConnectionString"),String)
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ESELL_D() As Long
            Get
                Return CType(Me("ESELL_D"),Long)
            End Get
            Set
                Me("ESELL_D") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ESELL_T() As Integer
            Get
                Return CType(Me("ESELL_T"),Integer)
            End Get
            Set
                Me("ESELL_T") = value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("CREATE TABLE IF NOT EXISTS act(id INTEGER PRIMARY KEY AUTOINCREMENT, ver TEXT, sn TEXT"& _ 
            ", name TEXT, count INTEGER DEFAULT 0, date LONG DEFAULT 0)")>  _
        Public ReadOnly Property ESELL_TABLE_A() As String
            Get
                Return CType(Me("ESELL_TABLE_A"),String)
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("CREATE TABLE IF NOT EXISTS schedule(id INTEGER PRIMARY KEY AUTOINCREMENT,date LONG, di"& _ 
            "splay_date TEXT, campaign_name TEXT, list_path TEXT, schedule_path TEXT,"& _ 
            " session TEXT, session_path TEXT, run_status TINYINT,status TEXT) ")>  _
        Public Property ESELL_TABLE_S() As String
            Get
                Return CType(Me("ESELL_TABLE_S"),String)
            End Get
            Set
                Me("ESELL_TABLE_S") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ESELL_V() As String
            Get
                Return CType(Me("ESELL_V"),String)
            End Get
            Set
                Me("ESELL_V") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Do you want to buy now?")>  _
        Public Property SAY_BYO() As String
            Get
                Return CType(Me("SAY_BYO"),String)
            End Get
            Set
                Me("SAY_BYO") = value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("License Status: Evaluation")>  _
        Public ReadOnly Property INFO_11() As String
            Get
                Return CType(Me("INFO_11"),String)
            End Get
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.BeltaVik.My.MySettings
            Get
                Return Global.BeltaVik.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
