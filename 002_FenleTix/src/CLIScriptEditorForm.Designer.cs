using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Stax;
using Stax.UI;
using FenleTix;

namespace FenleTix
{
    public partial class CLIScriptEditorForm : Stax.UI.ExtendedForm
    {
            
        //Form overrides dispose to clean up the component list.
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        //Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;
        internal virtual Stax.UI.Design.SmartTagProvider SmartTagProvider
        {
            get
            {
                return _SmartTagProvider;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _SmartTagProvider = value;
            }
        }

        internal virtual Button bOK
        {
            get
            {
                return _bOK;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _bOK = value;
            }
        }

        internal virtual Button bCancel
        {
            get
            {
                return _bCancel;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _bCancel = value;
            }
        }

        internal virtual TextBox tbPreview
        {
            get
            {
                return _tbPreview;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _tbPreview = value;
            }
        }

        internal virtual TextBox tbCommandline
        {
            get
            {
                return _tbCommandline;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_tbCommandline != null)
                {
                    _tbCommandline.TextChanged -= tbCommandline_TextChanged;
                }
                _tbCommandline = value;
                if (_tbCommandline != null)
                {
                    _tbCommandline.TextChanged += tbCommandline_TextChanged;
                }
            }
        }

        internal virtual Button bExecute
        {
            get
            {
                return _bExecute;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_bExecute != null)
                {
                    _bExecute.Click -= bExecute_Click;
                }
                _bExecute = value;
                if (_bExecute != null)
                {
                    _bExecute.Click += bExecute_Click;
                }
            }
        }

        internal virtual System.ComponentModel.BackgroundWorker BackgroundWorker
        {
            get
            {
                return _BackgroundWorker;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_BackgroundWorker != null)
                {
                    _BackgroundWorker.DoWork -= BackgroundWorker_DoWork;
                }
                _BackgroundWorker = value;
                if (_BackgroundWorker != null)
                {
                    _BackgroundWorker.DoWork += BackgroundWorker_DoWork;
                }
            }
        }

        internal virtual Button bMacros
        {
            get
            {
                return _bMacros;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_bMacros != null)
                {
                    _bMacros.Click -= bMacros_Click;
                }
                _bMacros = value;
                if (_bMacros != null)
                {
                    _bMacros.Click += bMacros_Click;
                }
            }
        }

        internal virtual Stax.UI.TipProvider TipProvider
        {
            get
            {
                return _TipProvider;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _TipProvider = value;
            }
        }

        internal virtual Button bHelp
        {
            get
            {
                return _bHelp;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_bHelp != null)
                {
                    _bHelp.Click -= bHelp_Click;
                }
                _bHelp = value;
                if (_bHelp != null)
                {
                    _bHelp.Click += bHelp_Click;
                }
            }
        }
        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.  
        //Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.bOK = new Button();
            this.bCancel = new Button();
            this.tbPreview = new TextBox();
            this.tbCommandline = new TextBox();
            this.bExecute = new Button();
            this.BackgroundWorker = new System.ComponentModel.BackgroundWorker();
            this.bMacros = new Button();
            this.SmartTagProvider = new Stax.UI.Design.SmartTagProvider();
            this.bHelp = new Button();
            this.TipProvider = new Stax.UI.TipProvider(this.components);
            ((System.ComponentModel.ISupportInitialize)(this.TipProvider)).BeginInit();
            this.SuspendLayout();
            //
            //bOK
            //
            this.bOK.Anchor = ((AnchorStyles)(AnchorStyles.Bottom | AnchorStyles.Right));
            this.bOK.DialogResult = DialogResult.OK;
            this.bOK.Location = new System.Drawing.Point(525, 265);
            this.bOK.Name = "bOK";
            this.bOK.Size = new System.Drawing.Size(75, 24);
            this.bOK.TabIndex = 0;
            this.bOK.Text = "OK";
            //
            //bCancel
            //
            this.bCancel.Anchor = ((AnchorStyles)(AnchorStyles.Bottom | AnchorStyles.Right));
            this.bCancel.DialogResult = DialogResult.Cancel;
            this.bCancel.Location = new System.Drawing.Point(606, 265);
            this.bCancel.Name = "bCancel";
            this.bCancel.Size = new System.Drawing.Size(75, 24);
            this.bCancel.TabIndex = 1;
            this.bCancel.Text = "Cancel";
            //
            //tbPreview
            //
            this.tbPreview.Anchor = ((AnchorStyles)(AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right));
            this.tbPreview.Location = new System.Drawing.Point(12, 138);
            this.tbPreview.Multiline = true;
            this.tbPreview.Name = "tbPreview";
            this.tbPreview.ReadOnly = true;
            this.tbPreview.Size = new System.Drawing.Size(669, 121);
            this.tbPreview.TabIndex = 9;
            this.TipProvider.SetTipName(this.tbPreview, "Preview");
            this.TipProvider.SetTipText(this.tbPreview, "The second text box previews the command lines or scripts with solved macros.");
            //
            //tbCommandline
            //
            this.tbCommandline.Anchor = ((AnchorStyles)(AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right));
            this.tbCommandline.Location = new System.Drawing.Point(12, 12);
            this.tbCommandline.Multiline = true;
            this.tbCommandline.Name = "tbCommandline";
            this.tbCommandline.Size = new System.Drawing.Size(669, 120);
            this.tbCommandline.TabIndex = 8;
            this.TipProvider.SetTipName(this.tbCommandline, "Editing");
            this.TipProvider.SetTipText(this.tbCommandline, "The first text box allows to edit the command lines and scripts.");
            //
            //bExecute
            //
            this.bExecute.Location = new System.Drawing.Point(255, 265);
            this.bExecute.Name = "bExecute";
            this.bExecute.Size = new System.Drawing.Size(75, 24);
            this.bExecute.TabIndex = 10;
            this.bExecute.Text = "Execute";
            this.TipProvider.SetTipText(this.bExecute, "Executes the command lines.");
            this.bExecute.UseVisualStyleBackColor = true;
            //
            //bMacros
            //
            this.bMacros.Location = new System.Drawing.Point(336, 265);
            this.bMacros.Name = "bMacros";
            this.bMacros.Size = new System.Drawing.Size(75, 24);
            this.bMacros.TabIndex = 11;
            this.bMacros.Text = "Macros...";
            this.TipProvider.SetTipText(this.bMacros, "Macros are documented in the Macros dialog.");
            this.bMacros.UseVisualStyleBackColor = true;
            //
            //bHelp
            //
            this.bHelp.Location = new System.Drawing.Point(417, 265);
            this.bHelp.Name = "bHelp";
            this.bHelp.Size = new System.Drawing.Size(75, 24);
            this.bHelp.TabIndex = 12;
            this.bHelp.Text = "Help...";
            this.bHelp.UseVisualStyleBackColor = true;
            //
            //CLIScriptEditorForm
            //
            this.ClientSize = new System.Drawing.Size(693, 301);
            this.Controls.Add(this.bHelp);
            this.Controls.Add(this.bMacros);
            this.Controls.Add(this.bExecute);
            this.Controls.Add(this.tbPreview);
            this.Controls.Add(this.tbCommandline);
            this.Controls.Add(this.bCancel);
            this.Controls.Add(this.bOK);
            this.FormBorderStyle = FormBorderStyle.FixedDialog;
            this.HelpButton = true;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "CLIScriptEditorForm";
            this.ShowIcon = false;
            this.ShowInTaskbar = false;
            this.StartPosition = FormStartPosition.CenterParent;
            this.Text = "CLIScriptEditorForm";
            ((System.ComponentModel.ISupportInitialize)(this.TipProvider)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
        private Stax.UI.Design.SmartTagProvider _SmartTagProvider;
        private Button _bOK;
        private Button _bCancel;
        private TextBox _tbPreview;
        private TextBox _tbCommandline;
        private Button _bExecute;
        private System.ComponentModel.BackgroundWorker _BackgroundWorker;
        private Button _bMacros;
        private TipProvider _TipProvider;
        private Button _bHelp;
    }
}
