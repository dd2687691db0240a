using System.IO.Ports;
using System.Linq;
using RENTAREL_Serial_Monitor3;
using Xunit;

public class Form1Tests
{
    [Fact]
    public void StartFillsThePortListAndTheDefaults()
    {
        using (var bench = new Bench())
        {
            Form1 form = bench.Form;
            Assert.Equal(SerialPort.GetPortNames(), bench.On(() => form.ComboBox1.Items.Cast<string>().ToArray()));
            Assert.Equal(0, bench.On(() => form.ComboBox1.SelectedIndex));
            Assert.True(bench.On(() => form.RadioButton2.Checked));
            Assert.Equal("なし", bench.On(() => form.ComboBox2.Text));
            Assert.True(bench.On(() => form.RadioButton4.Checked));
            Assert.Equal(40, form.PrintSpeed);
            Assert.Equal("", bench.On(() => form.RcvTextBox.Text));
        }
    }
}
