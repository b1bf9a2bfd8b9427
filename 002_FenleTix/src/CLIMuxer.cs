/*
 * Runs user-written command lines as the muxing step instead of a built-in tool. Edit shows a
 * settings dialog over copies of the name, output type and command text, and writes them back only
 * on OK. Mux solves macros in the stored text, splits it into lines and runs each line as its own
 * process. It logs the command line and timing statistics for each process.
 */
using System;
using System.Windows.Forms;
using Stax;
using Stax.AppFramework;
using Stax.ComponentModel;
using Stax.UI;

namespace FenleTix
{
    [Serializable()]
    public class CLIMuxer : Muxer
    {
        /// <summary>
        /// Holds the multi-line command text, whose macros are solved only when Mux runs.
        /// </summary>
        SettingBag<string> CommandLinesValue;
        public SettingBag<string> CommandLines
        {
            get { return CommandLinesValue; }
            set { CommandLinesValue = value; }
        }

        public CLIMuxer(StreamType outputType)
            : base("Command Line", "Command Line Muxer")
        {
            CommandLinesValue = new SettingBag<string>("");
            OutputTypeValue = outputType;
        }

        /// <summary>
        /// Reports every stream type as supported, so this muxer rejects no input.
        /// </summary>
        public override bool IsStreamSupported(StreamType type)
        {
            return true;
        }

        public override void Mux()
        {
            Log.WriteHeader("Muxing");
            Log.WriteLine("Muxer Type: " + TypeName);

            // Macros are solved over the whole text before splitting, so a macro that expands to
            // several lines yields several commands.
            foreach(string commandLine in StringHelp.SplitLines(ShortcutModule.g.SolveMacros(CommandLines.Value)))
            {
                DateTime sTime = DateTime.Now;

                ProcessWrapper proc = new ProcessWrapper();
                proc.CommandLine = commandLine;
                proc.Wait = true;
                proc.Minimized = ShortcutModule.s.RunAppsMinimized.Value;
                proc.Priority = ShortcutModule.s.ProcessPriority.Value;

                Log.WriteLine("Command Line: " + commandLine);

                ProcessForm.ProcessWrapper = proc;
                proc.Start();

                Log.WriteHeader("Muxing Statistics");
                // Statistics use the time taken just before this line's process was created and
                // the frame count of the target script document.
                Log.WriteStats(sTime, ShortcutModule.p.TargetAVSDoc.GetFrames());
            }
        }

        public override DialogResult Edit()
        {
            string orgName = Name;

            using(SettingTreeViewForm f = new SettingTreeViewForm(orgName, "The Command Line Muxer dialog can be used to configure any command line compatible Muxer. Parameters may be accessed with macros."))
            {
                // The dialog edits copies, so Cancel leaves the muxer unchanged.
                SettingBag<string> nameSetting = new SettingBag<string>(Name);
                SettingBag<StreamType> outputTypeSetting = new SettingBag<StreamType>(OutputType);
                SettingBag<string> commandLinesSetting = new SettingBag<string>(CommandLines.Value);

                f.SettingTreeView.AddSetting(new TextBoxTreeNodeSetting("Name", "General", nameSetting, null));
                f.SettingTreeView.AddSetting(new ComboboxTreeNodeSetting<StreamType>("Output Type", "General", outputTypeSetting, null));
                f.SettingTreeView.AddSetting(new CLIScriptTreeNodeSetting("Command Lines", "General", commandLinesSetting, "Multiple command lines may be executed using a new line as separator. The command lines may contain macros.", false));

                f.SettingTreeView.Nodes[0].ExpandAll();
                f.Document.WriteTable("Macros", Macro.GetTips());

                DialogResult dr = f.ShowDialog();

                if(dr == DialogResult.OK)
                {
                    Name = nameSetting.Value;
                    OutputTypeValue = outputTypeSetting.Value;
                    // On OK the edited bag itself replaces CommandLines rather than having its
                    // value copied into the old bag.
                    CommandLines = commandLinesSetting;
                }

                return dr;
            }
        }
    }
}
