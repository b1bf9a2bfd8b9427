/*
 * Dialog for editing multi-line command text with a live preview of that text after macro
 * expansion. Every edit recomputes the preview, using a caller-supplied function when one is set
 * and the global macro solver otherwise. Execute runs the previewed lines one after another on a
 * background worker. On the first activation of this form type, help opens automatically and the
 * type name is added to a settings list, so later activations skip it.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;

using Stax;
using Stax.AppFramework;
using Stax.UI;

namespace FenleTix
{
    partial class CLIScriptEditorForm : ExtendedForm
    {
        public CLIScriptEditorForm(bool isScript)
        {
            ActivatedFirstTime += CLIScriptEditorForm_ActivatedFirstTime;

            InitializeComponent();

            if(isScript)
            {
                Text = "Script Editor";
                // In script mode Execute is hidden, which leaves editing and preview only.
                bExecute.Visible = false;
            }
            else
                Text = "Command Line Editor";
        }

        void tbCommandline_TextChanged(object sender, EventArgs e)
        {
            if(SolveMacroFunction == null)
                tbPreview.Text = ShortcutModule.g.SolveMacros(tbCommandline.Text);
            else
                tbPreview.Text = SolveMacroFunction(tbCommandline.Text);
        }

        ParamFunctionDelegate<string> SolveMacroFunctionValue;
        public ParamFunctionDelegate<string> SolveMacroFunction
        {
            get { return SolveMacroFunctionValue; }
            set { SolveMacroFunctionValue = value; }
        }

        void bExecute_Click(object sender, EventArgs e)
        {
            // Clicks are ignored while a previous run is still busy, because RunWorkerAsync throws
            // when the worker is busy.
            if(!BackgroundWorker.IsBusy)
                BackgroundWorker.RunWorkerAsync(tbPreview.Text);
        }

        /// <summary>
        /// Runs on a worker thread and receives the preview text, meaning the macro-expanded lines
        /// rather than the raw edit text.
        /// </summary>
        void BackgroundWorker_DoWork(object sender, DoWorkEventArgs e)
        {
            string[] commandLines = StringHelp.SplitLines((string)e.Argument);

            foreach(string commandLine in commandLines)
            {
                ProcessWrapper proc = new ProcessWrapper();
                proc.CommandLine = commandLine;
                proc.Wait = true;
                proc.Start();                
            }
        }

        void bMacros_Click(object sender, EventArgs e)
        {
            using(MacrosForm form = new MacrosForm())
                form.ShowDialog();
        }

        void CLIScriptEditorForm_ActivatedFirstTime()
        {
            if(!ShortcutModule.s.StringList.Contains(this.GetType().FullName))
            {
                bHelp.PerformClick();
                ShortcutModule.s.StringList.Add(this.GetType().FullName);
            }
        }

        void bHelp_Click(object sender, EventArgs e)
        {
            HelpForm form = new HelpForm();
            form.Document.WriteStart(Text);
            form.Document.WriteElement("p", "The Command Line/Script Editor allows the convenient editing of command lines and scripts.");
            form.Document.WriteTips(TipProvider.GetTips());
            form.Document.WriteTable("Macros", Macro.GetTips());
            form.Show();
        }
    }
}
