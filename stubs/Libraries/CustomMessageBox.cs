// Stand-in for the CustomMessageBox dialog library: ShowBox shows the text under the caption in a
// modal dialog with an OK button.
using System.Drawing;
using System.Windows.Forms;

namespace CustomMessageBox
{
    public class MyMessageBox : Form
    {
        public static DialogResult ShowBox(string text, string caption)
        {
            using (MyMessageBox box = new MyMessageBox())
            {
                box.Text = caption;
                box.FormBorderStyle = FormBorderStyle.FixedDialog;
                box.StartPosition = FormStartPosition.CenterScreen;
                box.ClientSize = new Size(360, 120);
                Label label = new Label { Text = text, Location = new Point(12, 12), Size = new Size(336, 64) };
                Button ok = new Button { Text = "OK", DialogResult = DialogResult.OK, Location = new Point(273, 84) };
                box.Controls.Add(label);
                box.Controls.Add(ok);
                box.AcceptButton = ok;
                return box.ShowDialog();
            }
        }
    }
}
