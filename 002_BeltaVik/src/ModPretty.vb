' Wraps the eSeller serial-number calls around the name and serial held by ModPicture. Two
' read-only properties first validate the serial against ESELL_PUK and then report the activation
' outcome as a form enum value. Invalid serials map to FixedToolWindow or Minimized, success maps
' to None or Normal, and the Fixed3D or Maximized defaults cover the remaining cases. Manual
' activation and purchase copy the serial key and number of the last entry into ModPicture, whose
' setters persist them to settings and the database.
Imports ESELLERATECONTROL365Lib
Friend Module ModPretty


    Friend ReadOnly Property WinBorderStyle() As FormBorderStyle
        Get
            Dim br As FormBorderStyle = FormBorderStyle.Fixed3D
            Dim seller As New eSeller
            ' Reading ModPicture.Sn or Name triggers ModPicture.Load when its table is not loaded
            ' yet.
            Dim rtn As Integer = seller.ValidateSerialNumber(ModPicture.Sn, ModPicture.Name, "", My.Settings.ESELL_PUK)
            If rtn < 0 Then
                Return FormBorderStyle.FixedToolWindow
            Else
                ' The standardized serial is written back through the setter before activation, so
                ' the stored value takes the form eSeller returns.
                ModPicture.Sn = seller.StandardizeSerialNumber(ModPicture.Sn)
                Dim vRes As Long
                vRes = seller.ActivateSerialNumber(My.Settings.ESELL_PUBID, My.Settings.ESELL_ACTSET, ModPicture.Sn, 2)
                If vRes = 0 Then
                    br = FormBorderStyle.None
                Else
                    Dim vMsg As String
                    vMsg = "[" + vRes.ToString() + "] " + My.Settings.INFO_8
                    MessageBox.Show(vMsg, "Information", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
            seller = Nothing
            Return br

        End Get
    End Property

    Friend ReadOnly Property WinFormState() As FormWindowState
        Get
            Dim br As FormWindowState = FormWindowState.Maximized
            Dim seller As New eSeller
            Dim rtn As Integer = seller.ValidateSerialNumber(ModPicture.Sn, ModPicture.Name, String.Empty, My.Settings.ESELL_PUK)
            If rtn < 0 Then
                Return FormWindowState.Minimized
            Else
                Dim vRes As Integer
                vRes = seller.ValidateActivation(My.Settings.ESELL_PUBID, My.Settings.ESELL_ACTSET, ModPicture.Sn)

                If vRes = 0 Then
                    vRes = seller.ActivateSerialNumber(My.Settings.ESELL_PUBID, My.Settings.ESELL_ACTSET, ModPicture.Sn, 0)
                    ' An activation result of -1 counts as success here, the same as 0.
                    If vRes = -1 Then
                        vRes = 0
                    End If
                End If

                If vRes = 0 Then
                    br = FormWindowState.Normal
                End If
            End If
            seller = Nothing
            Return br
        End Get
    End Property

    ''' <summary>
    ''' Validate license
    ''' </summary>
    Friend Function SetHotColor() As Integer

        ' Returns the raw eSeller code. 0 copies the last serial entry into ModPicture, -1 does
        ' nothing, and any other code shows INFO_8 with literal "\n" sequences turned into line
        ' breaks.
        Dim seller As New eSeller

        Dim vRes As Integer
        vRes = seller.ManualActivateSerialNumber(My.Settings.ESELL_PUBID, My.Settings.ESELL_ACTSET, ModPicture.Sn, My.Application.Info.Title, String.Empty)
        Select Case vRes
            Case 0
                Dim vSNC = seller.GetSerialNumberCount
                If vSNC > 0 Then
                    ' The entry at index vSNC, the count itself, is the one copied.
                    ModPicture.Name = seller.GetSerialNumberKey(vSNC)
                    ModPicture.Sn = seller.GetSerialNumber(vSNC)
                End If
            Case -1
            Case Else
                Dim vMsg As String
                vMsg = "[" + vRes.ToString() + "] " + My.Settings.INFO_8
                vMsg = vMsg.Replace("\n", System.Environment.NewLine)
                MessageBox.Show(vMsg, "Information", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
        seller = Nothing

        Return vRes
    End Function

    ''' <summary>
    ''' Purchase
    ''' </summary>
    Friend Sub SetGreenColor()

        Dim seller As New eSeller
        ' -3 is ignored silently and 0 copies the last serial entry. Other codes show INFO_10 and
        ' then open URL_1006 through the shell.
        Dim vPur As Long = seller.Purchase(My.Settings.ESELL_PUBID, My.Settings.ESELL_ID,
                                    "", My.Settings.URL_1006, String.Empty, String.Empty, 0, _
                                    String.Empty, String.Empty, String.Empty, My.Settings.ESELL_ACTSET, String.Empty)
        Select Case vPur
            Case -3
            Case 0
                Dim vSNC = seller.GetSerialNumberCount
                If vSNC > 0 Then

                    ModPicture.Name = seller.GetSerialNumberKey(vSNC)
                    ModPicture.Sn = seller.GetSerialNumber(vSNC)

                End If
            Case Else
                Dim vMsg As String
                vMsg = "[" + vPur.ToString() + "] " + My.Settings.INFO_10
                vMsg = vMsg.Replace("\n", System.Environment.NewLine)
                MessageBox.Show(vMsg, "Information", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' A failure to open the URL is swallowed so the warning path always finishes.
                Try
                    System.Diagnostics.Process.Start(My.Settings.URL_1006)
                Catch ex As Exception
                End Try
        End Select
        seller = Nothing

    End Sub

End Module
