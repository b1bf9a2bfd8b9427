/*
 * A property grid editor that opens the macro reference dialog as a modal window and returns the
 * value unchanged. It shows the macros without editing the property.
 */
using Stax;
using Stax.UI;
using System;
using System.ComponentModel;
using System.Drawing.Design;

namespace FenleTix
{
    public class MacrosEditor : UITypeEditor
    {
        public MacrosEditor()
        {
        }

        public override object EditValue(ITypeDescriptorContext context, IServiceProvider provider, object value)
        {
            using(MacrosForm form = new MacrosForm())
                form.ShowDialog();

            return value;
        }

        public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context)
        {
            return UITypeEditorEditStyle.Modal;
        }
    }
}
