/*
 * Subclasses ToolTip so it can be registered with a designer container and keeps its own empty
 * component container; the tooltip itself behaves as the base ToolTip does.
 */
using System.ComponentModel;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace quameVik.Components
{
    #region tbToolTip
    ///<summary>Extends the default ToolTip component with custom drawing.</summary>
    public partial class tbToolTip : ToolTip
    {
        private IContainer components;

        #region Construction

        public tbToolTip()
        {
            InitializeComponent();
        }

        public tbToolTip(System.ComponentModel.IContainer container)
        {
            // Adding this tooltip to the container ties its disposal to the container's; a null
            // container throws here before InitializeComponent runs.
            container.Add(this);
            InitializeComponent();
        }

        private void InitializeComponent()
        {
            components = new Container();
        }

        #endregion

        #region Protected Interface

        protected override void Dispose(bool disposing)
        {
            // Run base method
            base.Dispose(disposing);
        }

        #endregion
    }
    #endregion
}
