using System.Windows.Forms;

namespace DRANOLOR
{
    /// <summary>
    /// Нижняя панель окна с кнопками OK/Отмена (или одной «Закрыть»).
    /// </summary>
    internal static class DialogButtons
    {
        /// <summary>Adds the panel to the form, makes Отмена its CancelButton, returns the OK button.</summary>
        internal static Button AddOkCancel(Form form, bool cancel = true)
        {
            Panel p = new Panel { Dock = DockStyle.Bottom, Height = 35 };
            Button bOK = new Button { Text = cancel ? "OK" : "Закрыть", DialogResult = DialogResult.OK, Anchor = AnchorStyles.Top | AnchorStyles.Right };
            bOK.SetBounds(p.Width - (cancel ? 170 : 85), 6, 75, 23);
            p.Controls.Add(bOK);
            if (cancel)
            {
                Button bCancel = new Button { Text = "Отмена", DialogResult = DialogResult.Cancel, Anchor = AnchorStyles.Top | AnchorStyles.Right };
                bCancel.SetBounds(p.Width - 85, 6, 75, 23);
                p.Controls.Add(bCancel);
                form.CancelButton = bCancel;
            }
            form.Controls.Add(p);
            return bOK;
        }
    }
}
