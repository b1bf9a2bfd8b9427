/*
 * Describes a codec package that is always reported as required. After the base install it
 * registers its DLL under the machine-wide Drivers32 registry key as the YV12 video decoder.
 */
using System;
using System.Windows.Forms;
using Stax;

namespace FenleTix
{
    public class HelixYV12Package : Package
    {
        public HelixYV12Package()
        {
            Name = "Helix YV12";
            Filename = "yv12vfw.dll";
            Version = "1.2";
            Website = "http://forum.doom9.org/showthread.php?s=&threadid=56972";
            Description = "Helix YV12 is required to decode YV12 sources.";
            VersionDate = new DateTime(2004, 1, 25);
            DownloadFilename = "Helix_YV12_1.2.exe";            
            TreeFolder = "Codecs";
        }

        public override void Install()
        {
            base.Install();            
            RegistryHelp.LocalMachine.SetValue(@"SOFTWARE\Microsoft\Windows NT\CurrentVersion\Drivers32",
                "VIDC.YV12", "yv12vfw.dll");
        }

        /// <summary>
        /// Returns true unconditionally, so this package counts as required for every project.
        /// </summary>
        public override bool IsRequired()
        {
            return true;
        }
    }
}
