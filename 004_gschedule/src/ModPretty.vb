' Maps the stored serial number and name to a window state through eSellerClass: Minimized when
' the serial fails validation, Normal once activation succeeds, and Maximized when the serial
' passes but activation fails. Name and Sn here read and write only My.Settings.
Imports ESELLERATECONTROL365Lib

Module ModPretty

    Friend Property Name() As String
        Get
            Return My.Settings.ESELL_NAME
        End Get
        Set(ByVal Value As String)
            My.Settings.ESELL_NAME = Value
        End Set
    End Property
    Friend Property Sn() As String
        Get
            Return My.Settings.ESELL_SN
        End Get
        Set(ByVal Value As String)
            My.Settings.ESELL_SN = Value
        End Set
    End Property

    Friend ReadOnly Property WinFormState() As FormWindowState
        Get
            ' 初始化合法为最大化窗体
            Dim stateVal As FormWindowState = FormWindowState.Maximized
            Dim obj = New eSellerClass()

            '序列号合法性验证
            If obj.ValidateSerialNumber(Sn, [Name], "", My.Settings.ESELL_PUK) < 0 Then Return FormWindowState.Minimized

            '若未激活, 再进行激活
            Dim nError As Integer = obj.ValidateActivation(My.Settings.ESELL_PUBID, My.Settings.ESELL_ACTSET, Sn)
            ' A nonzero ValidateActivation result triggers an activation attempt; only a zero from
            ' whichever call ran last gives Normal.
            If nError <> 0 Then
                nError = obj.ActivateSerialNumber(My.Settings.ESELL_PUBID, My.Settings.ESELL_ACTSET, Sn, 0)
            End If

            If nError = 0 Then stateVal = FormWindowState.Normal

            obj = Nothing
            Return stateVal
        End Get
    End Property

End Module
