' A settings dialog for the modem's serial port, which can also send, read and delete SMS
' messages. Init fills the port list and copies the stored values from the shared
' Main.gParamXMLConfig into the controls. Confirming copies the controls back into that object and
' writes each value to the XML file under the "USB3G" section; cancelling changes neither. The
' send, read and delete actions each open a port from the values currently in the controls rather
' than the saved ones, run one operation and report the result in message boxes. They then close
' the port in a separate Try.
Imports System.Windows.Forms
Imports System.IO.Ports


Public Class frmParam3Gmodem

    ''' <summary>
    ''' Call this before showing the form. Port names are appended, so calling it twice lists each
    ''' port twice. Setting Text can show a saved port that is no longer present.
    ''' </summary>
    Public Function Init() As Boolean
        Dim SerialPortNames As String() = SerialPort.GetPortNames()        'Načítanie COM Portov

        For Each SerialPortName As String In SerialPortNames
            cboPortName.Items.Add(SerialPortName)
        Next

        With Main.gParamXMLConfig
            cboPortName.Text = .USB3GPort
            cboBaudRate.Text = .USB3GBaudRate
            cboDataBits.Text = .USB3GDataBits
            cboParityBits.Text = .USB3GParityBits
            cboStopBits.Text = .USB3GStopBits
            txtReadTimeOut.Text = .USB3GReadTimeout
            txtWriteTimeOut.Text = .USB3GWriteTimeout
            ' Only the exact string "1" checks the box; any other stored value leaves the
            ' designer's default.
            If .USB3GActive = "1" Then
                ChkAktivny.Checked = True
            End If
        End With
    End Function

    Private Sub cmdZrusit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrusit.Click
        ' On a form shown with ShowDialog, setting DialogResult closes it, and the caller gets
        ' Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel  'Zmena hodnoty DialogResult na Cancel pri stlačení tlačidla Zrusit
    End Sub
    Private Sub cmdPotvrdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrdit.Click
        ' Saving runs before the dialog closes, so the caller sees the updated shared config once
        ' OK is returned.
        Call UlozParam()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub UlozParam()
        With Main.gParamXMLConfig
            .USB3GPort = cboPortName.Text
            .USB3GBaudRate = cboBaudRate.Text
            .USB3GDataBits = cboDataBits.Text
            .USB3GParityBits = cboParityBits.Text
            .USB3GStopBits = cboStopBits.Text
            .USB3GReadTimeout = txtReadTimeOut.Text
            .USB3GWriteTimeout = txtWriteTimeOut.Text
            ' Active is stored as "1" or "0" so that Init's comparison against "1" reads it back.
            If ChkAktivny.Checked = True Then
                .USB3GActive = "1"
            Else : .USB3GActive = "0"
            End If
        End With
        ' Each key is written on its own under the "USB3G" section, with a key name equal to the
        ' config property name.
        Dim iniXML As New CXMLINI(Main.gSuborXML)
        iniXML.SaveSetting("USB3G", "USB3GActive", Main.gParamXMLConfig.USB3GActive)
        iniXML.SaveSetting("USB3G", "USB3GBaudRate", Main.gParamXMLConfig.USB3GBaudRate)
        iniXML.SaveSetting("USB3G", "USB3GDataBits", Main.gParamXMLConfig.USB3GDataBits)
        iniXML.SaveSetting("USB3G", "USB3GParityBits", Main.gParamXMLConfig.USB3GParityBits)
        iniXML.SaveSetting("USB3G", "USB3GPort", Main.gParamXMLConfig.USB3GPort)
        iniXML.SaveSetting("USB3G", "USB3GReadTimeout", Main.gParamXMLConfig.USB3GReadTimeout)
        iniXML.SaveSetting("USB3G", "USB3GStopBits", Main.gParamXMLConfig.USB3GStopBits)
        iniXML.SaveSetting("USB3G", "USB3GWriteTimeout", Main.gParamXMLConfig.USB3GWriteTimeout)
    End Sub

    Private Sub cmdSendSMS_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSendSMS.Click
        Dim udtSMSPort As New SerialPort
        Dim clsSms As New SMS.clsSMS
        Try
            ' Convert.ToInt32 throws on text that is not a number, such as an empty timeout box,
            ' and the Catch below reports it. Parity and stop bits are not passed to OpenPort.
            udtSMSPort = clsSms.OpenPort((Me.cboPortName.Text), (Convert.ToInt32(Me.cboBaudRate.Text)), (Convert.ToInt32(Me.cboDataBits.Text)), (Convert.ToInt32(Me.txtReadTimeOut.Text)), (Convert.ToInt32(Me.txtWriteTimeOut.Text)))
            ' If OpenPort returns Nothing, no message is shown at all.
            If Not udtSMSPort Is Nothing Then
                If clsSms.sendMsg(udtSMSPort, Me.txtTelCislo.Text, Me.txtSMStext.Text) Then
                    MsgBox("SMS bola odoslaná.", MsgBoxStyle.Information)
                Else
                    MsgBox("SMS nebola odoslaná.", MsgBoxStyle.Critical)
                End If
            End If
        Catch ex As Exception
            MsgBox("Pri odoslaní SMS došlo k chybe: " & ex.Message, MsgBoxStyle.Critical)
        End Try
        ' The close has its own Try so that it is still attempted after the send has failed.
        Try
            Call clsSms.ClosePort(udtSMSPort)
        Catch ex As Exception
            MsgBox("Pri zatváraní portu došlo k chybe: " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub btnReadSMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadSMS.Click
        lvwMessages.Items.Clear()
        Dim udtSMSPort As New SerialPort
        Dim clsSms As New SMS.clsSMS
        Dim SMSs As New SMS.ShortMessageCollection
        Dim itm As ListViewItem
        Dim str As String
        Try
            udtSMSPort = clsSms.OpenPort((Me.cboPortName.Text), (Convert.ToInt32(Me.cboBaudRate.Text)), (Convert.ToInt32(Me.cboDataBits.Text)), (Convert.ToInt32(Me.txtReadTimeOut.Text)), (Convert.ToInt32(Me.txtWriteTimeOut.Text)))
            If Not udtSMSPort Is Nothing Then
                ' The message count is checked first. With zero messages no list command is sent,
                ' and the user is told the SIM is empty.
                If clsSms.CountSMSmessages(udtSMSPort) > 0 Then
                    ' The "ALL" status is the preset value, so it is used when none of the radio
                    ' buttons is checked.
                    str = "AT+CMGL=""ALL"""
                    If Me.rbReadAll.Checked Then
                        str = "AT+CMGL=""ALL"""
                    ElseIf Me.rbReadUnRead.Checked Then
                        str = "AT+CMGL=""" & "REC UNREAD" & """"
                    ElseIf Me.rbReadStoreSent.Checked Then
                        str = "AT+CMGL=""" & "STO SENT" & """"
                    ElseIf Me.rbReadStoreUnSent.Checked Then
                        str = "AT+CMGL=""" & "STO UNSENT" & """"
                    End If
                    SMSs = clsSms.ReadSMS(udtSMSPort, str)
                    For Each msg As SMS.ShortMessage In SMSs
                        ' The columns are index, sent time, sender and text. Tag holds the whole
                        ' ShortMessage for later use.
                        itm = New ListViewItem(New String() {msg.Index, msg.Sent, msg.Sender, msg.Message})
                        itm.Tag = msg
                        Me.lvwMessages.Items.Add(itm)
                    Next
                Else
                    lvwMessages.Items.Clear()

                    MsgBox("V SIM karte nie sú uložené žiadne SMS.", MsgBoxStyle.Information)
                End If
            End If
        Catch ex As Exception
            MsgBox("Pri načítaní SMS došlo k chybe: " & ex.Message, MsgBoxStyle.Critical)
        End Try
        Try
            ' This closes the port on both success and failure of the read, matching the send
            ' handler.
            clsSms.ClosePort(udtSMSPort)
        Catch ex As Exception
            MsgBox("Pri zatváraní portu došlo k chybe: " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub cmdDelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelAll.Click
        ' True selects the delete-all command in DeleteSMS.
        Call DeleteSMS(True)
    End Sub

    Private Sub cmdDelRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelRead.Click
        Call DeleteSMS(False)
    End Sub

    ''' <summary>
    ''' Vsetky picks the AT+CMGD delete flag. The user is asked to confirm only when the SIM reports
    ''' at least one message.
    ''' </summary>
    Private Sub DeleteSMS(ByVal Vsetky As Boolean)

        Dim udtSMSPort As New SerialPort
        Dim clsSms As New SMS.clsSMS
        Try
            udtSMSPort = clsSms.OpenPort((Me.cboPortName.Text), (Convert.ToInt32(Me.cboBaudRate.Text)), (Convert.ToInt32(Me.cboDataBits.Text)), (Convert.ToInt32(Me.txtReadTimeOut.Text)), (Convert.ToInt32(Me.txtWriteTimeOut.Text)))
            If Not udtSMSPort Is Nothing Then
                If clsSms.CountSMSmessages(udtSMSPort) > 0 Then
                    If MsgBox("Skutočne chcete odstrániť SMS?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Dim str As String = "AT+CMGD=1,4"
                        If Vsetky Then
                            ' Flag 4 deletes every stored message. Flag 3 deletes read,
                            ' stored-sent and stored-unsent messages, which leaves unread ones in
                            ' place.
                            str = "AT+CMGD=1,4"
                        Else : str = "AT+CMGD=1,3"
                        End If
                        ' DeleteMsg's Boolean result decides which message box is shown. Both
                        ' outcomes use the Information style.
                        If clsSms.DeleteMsg(udtSMSPort, str) Then
                            MsgBox("SMS boli odránené", MsgBoxStyle.Information)
                        Else
                            MsgBox("SMS sa nepodarilo odstrániť", MsgBoxStyle.Information)
                        End If
                    End If
                Else
                    MsgBox("V SIM karte nie sú uložené žiadne SMS.", MsgBoxStyle.Information)
                End If
            End If
        Catch ex As Exception
            MsgBox("Pri odstraňovaní SMS došlo k chybe: " & ex.Message, MsgBoxStyle.Critical)
        End Try
        Try
            ' The port is closed even if the user declined the deletion or the count check failed.
            clsSms.ClosePort(udtSMSPort)
        Catch ex As Exception
            MsgBox("Pri zatváraní portu došlo k chybe: " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

End Class
