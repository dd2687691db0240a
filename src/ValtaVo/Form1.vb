' A serial-port terminal: on load it lists the port names reported by the system, preselects 9600
' bps and no flow control, and clears the receive box. The connect button opens SerialPort1 with
' the chosen port, speed, 8 data bits, no parity, one stop bit and handshake, or closes it again.
' The send buttons write CRLF-terminated lines starting with ":". Incoming text is read on the
' port's event thread, handed to the UI thread with BeginInvoke and appended to RcvTextBox. While
' FileWrite is 1, each received chunk also rewrites FileName with the whole box.
Imports System.Management

Namespace ValtaVo
Public Class Form1
    ''' <summary>
    ''' Only 0 (not saving) and 1 (saving to FileName) are ever assigned; RcvDataToTextBox reads it
    ''' to decide whether to write the file.
    ''' </summary>
    Public FileWrite As Integer
    Public FileName As String
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'シリアルポート選択のコンボボックスに項目追加
        Dim portList As New Dictionary(Of String, String)
        Dim searcher As New ManagementClass("Win32_SerialPort")
        For Each device As ManagementObject In searcher.GetInstances()
            portList.Add(CType(device.GetPropertyValue("Caption"), String),
                         CType(device.GetPropertyValue("DeviceID"), String))
        Next

        ' The combo box is filled from GetPortNames. The first entry is selected so connect works
        ' without a choice; with no ports it stays empty and Button3 refuses to connect.
        Dim portnames() As String = System.IO.Ports.SerialPort.GetPortNames()
        'ComboBox1に追加
        ComboBox1.Items.Clear()
        For Each port As String In portnames
            ComboBox1.Items.Add(port)
        Next
        If ComboBox1.Items.Count > 0 Then
            ComboBox1.SelectedIndex = 0
        End If

        'bps初期値で9600
        RadioButton2.Select()

        'フロー制御
        ComboBox2.Items.Clear()
        ' Item order matters: ComboBox2_SelectedIndexChanged maps index 0 ("なし") to no handshake
        ' and any other index to XOn/XOff.
        With ComboBox2
            .Items.Add("なし")
            .Items.Add("XOn/XOff")
            .Text = "なし"
        End With

        '保存用ファイル
        FileWrite = 0
        RcvTextBox.Clear()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If SerialPort1.IsOpen = False Then
            MsgBox("接続ボタンが押されていません。")
            Exit Sub
        End If
        Dim s As String
        ' The bytes sent are ':' '*' and then CR LF, because NewLine is set to vbCrLf before
        ' WriteLine.
        s = ":*"
        If String.IsNullOrEmpty(s) Then
            Exit Sub
        End If
        Try
            SerialPort1.NewLine = vbCrLf
            SerialPort1.WriteLine(s)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If SerialPort1.IsOpen = False Then
            MsgBox("接続ボタンが押されていません。")
            Exit Sub
        End If
        Dim s As String
        s = TextBox1.Text
        If s = "" Then
            MsgBox("コメント（半角英大文字，数字など）を入力してください。")
            Return
        End If
        ' For example, TextBox1 holding "ABC" sends ":ABC" plus CR LF. Empty input was already
        ' rejected before the prefix is added.
        s = ":" & s
        If String.IsNullOrEmpty(s) Then
            Exit Sub
        End If
        Try
            SerialPort1.NewLine = vbCrLf
            SerialPort1.WriteLine(s)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If SerialPort1.IsOpen Then
            'ポートが開いていれば閉じる
            SerialPort1.Close()
            Button3.Text = "接続"
            '保存中なら保存を停止する
            If FileWrite = 1 Then
                Button4.Text = "ファイル保存"
                Button4.BackColor = System.Drawing.SystemColors.Control
                FileWrite = 0
            End If
        Else
            If ComboBox1.SelectedItem Is Nothing Then
                MsgBox("シリアルポートが選択されていません。")
                Exit Sub
            End If
            'ポート名、転送速度、パリティなどを設定する
            SerialPort1.PortName = ComboBox1.SelectedItem.ToString  '選択されているポート名
            ' If no button is checked, BaudRate keeps its previous value, either the default or
            ' the one set by the radio click handlers.
            If RadioButton1.Checked Then
                SerialPort1.BaudRate = 4800
            End If
            If RadioButton2.Checked Then
                SerialPort1.BaudRate = 9600
            End If
            If RadioButton3.Checked Then
                SerialPort1.BaudRate = 19200
            End If
            SerialPort1.DataBits = 8
            SerialPort1.Parity = IO.Ports.Parity.None
            SerialPort1.StopBits = IO.Ports.StopBits.One
            'フロー制御: 制御“なし”の場合はフロー制御を行わない
            Dim fc As String
            ' If nothing is selected, fc is Nothing and the Else branch picks no handshake.
            fc = ComboBox2.SelectedItem
            If fc = "XOn/XOff" Then
                SerialPort1.Handshake = IO.Ports.Handshake.XOnXOff
            Else
                SerialPort1.Handshake = IO.Ports.Handshake.None
            End If
            SerialPort1.Encoding = System.Text.Encoding.UTF8
            Try
                SerialPort1.Close() '一度閉じるとエラーにならない
                SerialPort1.Open() 'シリアルポートオープン
                ' The caption changes only when Open succeeds. After a failure the button still
                ' reads "接続" and the next click tries again.
                Button3.Text = "切断"
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        If SerialPort1.IsOpen = False Then
            MsgBox("接続ボタンが押されていません。")
            Exit Sub
        End If
        ' The first click chooses a file and starts saving; a second click stops it.
        ' CheckFileExists is False so a new name can be typed. The default name is a 14-digit
        ' timestamp plus ".log".
        If FileWrite = 0 Then
            'ファイル名を入力する
            Dim ofd As New OpenFileDialog()
            'はじめのファイル名を指定する
            'はじめから存在している時刻の名前を付ける(LOGファイル)
            Dim dt As DateTime
            dt = DateTime.Now
            Dim saveTime As String
            saveTime = dt.ToString("yyyyMMddHHmmss")

            ofd.FileName = saveTime & ".log"
            '初期表示するディレクトリを指定する
            ofd.InitialDirectory = ""
            '[ファイルの種類]に表示される選択肢を指定する
            ofd.Filter = "LOGファイル(*.log;*.log)|*.log;*.log|すべてのファイル(*.*)|*.*"
            'デフォルトで表示される[ファイルの種類]を選択する
            ofd.FilterIndex = 1
            'タイトルを設定する
            ofd.Title = "保存するファイル名を入力してください"
            'ダイアログボックスを閉じる前に現在のディレクトリを復元する
            ofd.RestoreDirectory = True
            '[ファイル名]で存在しないファイル名が指定されたとき,警告メッセージを表示するかどうかを指定する
            ofd.CheckFileExists = False
            '[ファイル名]で存在しないパスが指定されたとき,警告メッセージを表示するかどうかを指定する
            ofd.CheckPathExists = True

            Dim rc As DialogResult
            'ダイアログを表示する
            rc = ofd.ShowDialog()
            'OKボタンがクリックされたか調べる
            If rc = System.Windows.Forms.DialogResult.OK Then
                'OKボタンがクリックされたとき
                FileName = ofd.FileName
                FileWrite = 1
                Button4.Text = "データ" + vbCrLf + "保存中"
                Button4.BackColor = Color.Red
                ' Clearing the box here means the file holds only data received after saving
                ' starts.
                RcvTextBox.Clear()
            Else
                'キャンセルやウィンドウの閉じるボタンがクリックされたとき
                FileWrite = 0
                Button4.Text = "データ保存"
                Button4.BackColor = System.Drawing.SystemColors.Control
            End If
        Else
            FileWrite = 0
            Button4.Text = "データ保存"
            Button4.BackColor = System.Drawing.SystemColors.Control
        End If
    End Sub

    ''' <summary>
    ''' This runs on a worker thread, not the UI thread, so controls are reached only through
    ''' BeginInvoke. ReadExisting decodes with the UTF8 encoding set at connect.
    ''' </summary>
    Private Sub SerialPort1_DataReceived(sender As Object, e As IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
        'シリアルポートが開いた後に呼び出される
        If SerialPort1.IsOpen = False Then
            Exit Sub
        End If
        '受信データを読み込んで表示する
        Try
            If SerialPort1.BytesToRead <> 0 Then
                '受信した文字列を読み込む
                Dim data As String = SerialPort1.ReadExisting()
                'TextBoxに追記する
                ' BeginInvoke does not wait for the UI thread, so Close there cannot wait on this handler.
                Me.BeginInvoke(New Delegate_RcvDataToTextBox(AddressOf RcvDataToTextBox), data)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '文字列 dataをRcvTextBoxに追加する
    Private Delegate Sub Delegate_RcvDataToTextBox(ByVal data As String)

    ''' <summary>
    ''' Runs on the UI thread. With append set to False, each call overwrites the file with the
    ''' entire box in the system default encoding, so the file mirrors the box and every write grows
    ''' with its length.
    ''' </summary>
    Private Sub RcvDataToTextBox(ByVal data As String)
        If Not IsNothing(data) Then
            RcvTextBox.AppendText(data)
        End If
        If FileWrite = 1 Then
            Dim sw As New System.IO.StreamWriter(
        FileName, False, System.Text.Encoding.Default)
            sw.Write(RcvTextBox.Text)
            sw.Close()
        End If
    End Sub


    Private Sub RadioButton1_Click(sender As Object, e As EventArgs) Handles RadioButton1.Click
        RadioButton1.Select()
        ' The speed is applied at once; SerialPort accepts BaudRate changes while open, so this
        ' also affects a live connection.
        SerialPort1.BaudRate = 4800
    End Sub

    Private Sub RadioButton2_Click(sender As Object, e As EventArgs) Handles RadioButton2.Click
        RadioButton2.Select()
        SerialPort1.BaudRate = 9600
    End Sub

    Private Sub RadioButton3_Click(sender As Object, e As EventArgs) Handles RadioButton3.Click
        RadioButton3.Select()
        SerialPort1.BaudRate = 19200
    End Sub

    Private Sub ComboBox1_Click(sender As Object, e As EventArgs) Handles ComboBox1.Click
        ' This only warns and the selection may still change. PortName is read only when
        ' connecting, so a new choice takes effect at the next connect.
        If SerialPort1.IsOpen = True Then
            MsgBox("シリアル接続中は変更できません。")
            Exit Sub
        End If
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        '制御“なし”の場合はフロー制御を行わない
        Dim n As Integer
        ' This also fires during Load, when .Text selects "なし", so the handshake starts as None.
        n = ComboBox2.SelectedIndex
        If n = 0 Then
            SerialPort1.Handshake = IO.Ports.Handshake.None
        Else
            SerialPort1.Handshake = IO.Ports.Handshake.XOnXOff
        End If
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged

    End Sub
End Class
End Namespace
