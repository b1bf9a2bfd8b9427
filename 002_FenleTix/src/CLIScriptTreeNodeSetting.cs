/*
 * A text setting node whose button opens the command line or script editor on the current value.
 * It copies the edited text back into the node's text box only when the dialog returns OK.
 */
using Stax;
using Stax.UI;
using System.Windows.Forms;

namespace FenleTix
{
    public class CLIScriptTreeNodeSetting : TextBoxButtonTreeNodeSetting
    {
        bool IsScript;

        public CLIScriptTreeNodeSetting(string text, string path, SettingBag<string> setting, string description, bool isScript)
            : base(text, path, setting, description)
        {
            IsScript = isScript;
        }

        protected override void ButtonClick()
        {
            CLIScriptEditorForm form = new CLIScriptEditorForm(IsScript);
            form.tbCommandline.Text = Value;

            if(form.ShowDialog() == DialogResult.OK)
                TextBox.Text =  form.tbCommandline.Text; 

            form.Dispose();
        }
    }
}
