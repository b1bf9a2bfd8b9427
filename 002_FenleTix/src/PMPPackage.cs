/*
 * Describes a downloadable muxer tool package that counts as required only while the current
 * project's video encoder uses a PMPMuxer.
 */
using Stax;
using System;
using System.Windows.Forms;

namespace FenleTix
{
    public class PMPPackage : Package
    {
        public PMPPackage()
        {
            Name = "PMPMuxer";
            Filename = "pmp_muxer.exe";
            Version = "1.02";
            Website = "http://pmpmuxer.example/";
            Description = "PMPMuxer is a PMP Muxer.";
            VersionDate = new DateTime(2006, 1, 25);
            DownLoadURL = "http://files.example/PMPMuxer/PMPMuxer.zip";
            TreeFolder = "General";
        }

        public override bool IsRequired()
        {
            // The check runs at call time, so changing the muxer changes the result.
            return ShortcutModule.p.VideoEncoder.Muxer is PMPMuxer;
        }
    }
}
