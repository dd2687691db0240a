Imports System.IO.Ports
Imports ValtaVo
Imports Xunit

Public Class Form1Tests
    <Fact>
    Public Sub StartFillsThePortListAndTheDefaults()
        Using bench As New Bench()
            Dim form As Form1 = bench.Form
            Assert.Equal(SerialPort.GetPortNames(), bench.On(Function() form.ComboBox1.Items.Cast(Of String)().ToArray()))
            Assert.Equal(0, bench.On(Function() form.ComboBox1.SelectedIndex))
            Assert.True(bench.On(Function() form.RadioButton2.Checked))
            Assert.Equal("なし", bench.On(Function() form.ComboBox2.Text))
            Assert.Equal("", bench.On(Function() form.RcvTextBox.Text))
        End Using
    End Sub
End Class
