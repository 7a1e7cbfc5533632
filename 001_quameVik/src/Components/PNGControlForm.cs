/*
 * Sizes and places the companion window again before the inherited load handling.
 */
using System;

namespace quameVik.Components
{
    public class PNGControlForm : PNGControlFormEx
    {
        protected override void OnLoad(EventArgs e)
        {
            base.SetPngFormSize(true);
            base.OnLoad(e);
        }
    }
}
